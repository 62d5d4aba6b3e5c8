''' <summary>
''' The mended slips: the always-on-top item, the list box rebuilt with each new playlist.
''' The info panel's halves moving together is in PanelTests.
''' </summary>
Public Class SlipTests
    Inherits PersonaTest

    <Fact>
    Public Sub AlwaysOnTopItemTurnsTopMostOffAndBackOn()
        Start(IniText(showButton:=True))
        Dim item As MenuItem = Field(Of MenuItem)(Persona, "MMenu_Topmost")
        Dim pp As Button_PP = Form(Of Button_PP)("oForm_Button_PP")

        item.PerformClick()
        Assert.True(item.Checked)
        Assert.False(Persona.TopMost Or pp.TopMost)
        item.PerformClick()
        Assert.False(item.Checked)
        Assert.True(Persona.TopMost And pp.TopMost)
    End Sub

    <Fact>
    Public Sub SavedPlaylistPlaysBeforeTheListWasEverShown()
        Start(IniText(listSelect:=1), Tracks(1, 1))
        Dim list As SoundList = Form(Of SoundList)("oForm_SoundList")
        Assert.False(list.Visible)

        Key(Persona, Keys.X)
        Assert.True(Persona.SndAudios.Playing)
        Assert.Equal(1, list.ListBox1.SelectedIndex)
    End Sub

    <Fact>
    Public Sub DropOnAShownListRebuildsItsRows()
        Start(IniText(showList:=True), Tracks(1))
        Dim folder As String = Path.Combine(WorkDir, "more")
        WriteWav(Path.Combine(folder, "a", "x.wav"), 1)
        WriteWav(Path.Combine(folder, "b", "y.wav"), 1)
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, {folder}), 0, 10, 10, DragDropEffects.Copy, DragDropEffects.Copy)
        Invoke(Persona, "OnDragDrop", e)

        Dim list As SoundList = Form(Of SoundList)("oForm_SoundList")
        Assert.Equal(2, list.ListBox1.Items.Count)
        Key(Persona, Keys.B)
        Assert.Equal(1, list.ListBox1.SelectedIndex)
    End Sub
End Class
