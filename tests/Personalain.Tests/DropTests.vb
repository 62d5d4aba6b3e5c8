''' <summary>
''' Audio files and folders dropped on the character replace the playlist; any other file
''' refuses the drop.
''' </summary>
Public Class DropTests
    Inherits PersonaTest

    ''' <summary>
    ''' Raises DragEnter and, when it allows a copy, DragDrop; returns the effect.
    ''' </summary>
    Private Function Drop(ByVal ParamArray paths() As String) As DragDropEffects
        Dim data As New DataObject(DataFormats.FileDrop, paths)
        Dim e As New DragEventArgs(data, 0, 10, 10, DragDropEffects.Copy, DragDropEffects.None)
        Invoke(Persona, "OnDragEnter", e)
        If e.Effect = DragDropEffects.Copy Then Invoke(Persona, "OnDragDrop", e)
        Return e.Effect
    End Function

    <Fact>
    Public Sub DroppedFolderReplacesThePlaylistAndPlaysWithTheTrayAndBall()
        Dim folder As String = Path.Combine(WorkDir, "drop")
        WriteWav(Path.Combine(folder, "one.wav"), 1)
        WriteWav(Path.Combine(folder, "sub", "two.WAV"), 1)
        WriteWav(Path.Combine(folder, "sub", "deeper", "three.wav"), 1)
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "")
        Start(IniText(), Tracks(1))
        Persona.GetSndFlag = 1

        Assert.Equal(DragDropEffects.Copy, Drop(folder))

        Dim list As SoundList = Form(Of SoundList)("oForm_SoundList")
        Assert.True(list.Visible)
        Assert.Equal({" 01 . one", " 02 . two", " 03 . three"}, list.ListBox1.Items.Cast(Of String)().ToArray())
        Assert.Equal(0, Persona.SndNextFile)
        Assert.True(Persona.SndAudios.Playing)
        Assert.True(Form(Of SilverTray)("oForm_SilverTray").Visible)
        Assert.True(Form(Of Ball)("oForm_Ball").Visible)
        Assert.True(Field(Of Timer)(Persona, "TimerBall").Enabled)
        Assert.Equal(1, Field(Of Integer)(Persona, "SysActFlag"))

        ' A file dropped with a folder is numbered in the order of the drop.
        WriteWav(Path.Combine(WorkDir, "single.wav"), 1)
        Assert.Equal(DragDropEffects.Copy, Drop(Path.Combine(WorkDir, "single.wav"), folder))
        Assert.Equal({" 01 . single", " 02 . one", " 03 . two", " 04 . three"}, list.ListBox1.Items.Cast(Of String)().ToArray())
    End Sub

    <Fact>
    Public Sub RefusedDropAndEmptyDropPlayTheirAnimations()
        Start(IniText())
        Dim empty As String = Path.Combine(WorkDir, "empty")
        Directory.CreateDirectory(empty)

        Assert.Equal(DragDropEffects.None, Drop(Path.Combine(WorkDir, "a.wav"), Path.Combine(WorkDir, "b.txt")))
        Assert.Equal(4, Persona.SysAnim)
        Assert.Equal(2, Field(Of Integer)(Persona, "SysActFlag"))
        RunAnimation()

        Assert.Equal(DragDropEffects.Copy, Drop(empty))
        Assert.Equal(1, Persona.SysAnim)
        Assert.Equal(2, Field(Of Integer)(Persona, "SysActFlag"))
        Assert.Null(Persona.SndFiles(0))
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
