''' <summary>
''' The menu items, saving on exit and reading back on start, and the tray icon's click.
''' </summary>
Public Class MenuTests
    Inherits PersonaTest

    Private Function Item(ByVal name As String) As MenuItem
        Return Field(Of MenuItem)(Persona, name)
    End Function

    <Fact>
    Public Sub MenuShowsAndHidesTheGroupsStopsTheAnimationAndMinimises()
        Start(IniText())
        Dim list As SoundList = Form(Of SoundList)("oForm_SoundList")
        Dim stopButton As Button_Stop = Form(Of Button_Stop)("oForm_Button_Stop")
        Dim slider As Volume = Form(Of Volume)("oForm_SndVolume")

        Item("MMenu_List").PerformClick()
        Item("MMenu_ShowSndButton").PerformClick()
        Item("MMenu_SndInfo").PerformClick()
        Assert.True(list.Visible And stopButton.Visible And slider.Visible)
        Item("MMenu_SndInfo").PerformClick()
        Assert.False(slider.Visible)

        Item("MMenu_Repeat").PerformClick()
        Assert.True(Item("MMenu_Repeat").Checked)
        Item("MMenu_OPAnime").PerformClick()
        Assert.False(Item("MMenu_OPAnime").Checked)
        Item("MMenu_AnimeStop").PerformClick()
        Assert.False(Field(Of Timer)(Persona, "TimerAnime").Enabled)
        Item("MMenu_AnimeStop").PerformClick()
        Assert.True(Field(Of Timer)(Persona, "TimerAnime").Enabled)

        Item("MMenu_Mini").PerformClick()
        Assert.False(Persona.Visible Or list.Visible Or stopButton.Visible)
        Item("MMenu_Mini").PerformClick()
        Assert.True(Persona.Visible And list.Visible And stopButton.Visible)
        Assert.False(slider.Visible)
    End Sub

    <Fact>
    Public Sub ExitSavesSettingsAndPlaylistAndTheNextStartReadsThemBack()
        Start(IniText(), Tracks(1, 1))
        Item("MMenu_List").PerformClick()
        Item("MMenu_Repeat").PerformClick()
        Drag(Form(Of SoundList)("oForm_SoundList"), 100, 0)
        Persona.GetSndFlag = 1
        Persona.GetSndFlag = 3

        Item("MMenu_End").PerformClick()
        Assert.True(Persona.IsDisposed)

        Start()
        Assert.True(Item("MMenu_Repeat").Checked)
        Assert.Equal(New Point(520, 480), Form(Of SoundList)("oForm_SoundList").Location)
        Assert.Equal(2, Persona.SndFiles.Length)
        Assert.Equal(1, Persona.SndNextFile)

        ' Force quit leaves the saved files as they were.
        Dim saved As String = File.ReadAllText("Plain.ini")
        Item("MMenu_Repeat").PerformClick()
        Item("MMenu_ForceEnd").PerformClick()
        Assert.True(Persona.IsDisposed)
        Assert.Equal(saved, File.ReadAllText("Plain.ini"))
    End Sub

    <Fact>
    Public Sub TrayIconClickBringsTheShownWindowsToTheFront()
        Start(IniText(showButton:=True, showInfo:=True))
        Dim status As String() = Field(Of String())(Persona, "ArrayOPAnime")
        status(36) = Nothing

        Invoke(Field(Of NotifyIcon)(Persona, "NotifyIcon1"), "OnClick", EventArgs.Empty)
        Assert.Equal("Acutivate" & vbTab & "0", status(36))
        Assert.True(Form(Of Button_PP)("oForm_Button_PP").Visible And Form(Of PlaySeq)("oForm_PlaySeq").Visible)
    End Sub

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
End Class
