Imports Microsoft.DirectX.AudioVideoPlayback

''' <summary>
''' The buttons and keys, the time window and the end of a track, on tracks played through the
''' Audio stand-in.
''' </summary>
Public Class PlaybackTests
    Inherits PersonaTest

    Private ReadOnly Property Audio As Audio
        Get
            Return Persona.SndAudios
        End Get
    End Property

    <Fact>
    Public Sub ButtonWindowsSendTheirCommandsAndSkipWrapsAtBothEnds()
        Start(IniText(showButton:=True), Tracks(1, 1, 1))
        Dim pp As Button_PP = Form(Of Button_PP)("oForm_Button_PP")

        Mouse(pp, "MouseDown", 5, 5)
        Assert.True(Audio.Playing)
        Assert.Equal(0, Persona.SndNextFile)
        Mouse(pp, "MouseDown", 5, 5)
        Assert.True(Audio.Paused)
        Mouse(pp, "MouseDown", 5, 5)
        Assert.True(Audio.Playing)

        Mouse(Form(Of Button_Pre)("oForm_Button_Pre"), "MouseDown", 5, 5)
        Assert.Equal(2, Persona.SndNextFile)
        Assert.True(Audio.Playing)
        Mouse(Form(Of Button_Next)("oForm_Button_Next"), "MouseDown", 5, 5)
        Assert.Equal(0, Persona.SndNextFile)

        Mouse(Form(Of Button_Stop)("oForm_Button_Stop"), "MouseDown", 5, 5)
        Assert.False(Audio.Playing Or Audio.Paused)
        ' Stopped, a skip moves only the index.
        Dim stopped As Audio = Audio
        Persona.GetSndFlag = 3
        Assert.Equal(1, Persona.SndNextFile)
        Assert.Same(stopped, Audio)
        Assert.False(Audio.Playing)
    End Sub

    <Fact>
    Public Sub KeysOnItsWindowsPlayPauseSkipSeekAndSetTheVolume()
        Start(IniText(showList:=True, showInfo:=True), Tracks(90, 1))
        Dim seq As PlaySeq = Form(Of PlaySeq)("oForm_PlaySeq")
        Dim list As SoundList = Form(Of SoundList)("oForm_SoundList")

        Key(Persona, Keys.X)
        Assert.True(Audio.Playing)
        ' FVolumePoint made SndVolX -900 from the setting 70.
        Assert.Equal(-900, Audio.Volume)
        Key(seq, Keys.X)
        Assert.True(Audio.Paused)

        Audio.CurrentPosition = 30
        Key(list, Keys.Right)
        Assert.Equal(30.5, Audio.CurrentPosition, 3)
        Key(Form(Of Volume)("oForm_SndVolume"), Keys.Left)
        Assert.Equal(30, Audio.CurrentPosition, 3)

        Key(seq, Keys.Down)
        Assert.Equal(-930, Audio.Volume)
        Key(seq, Keys.Up)
        Assert.Equal(-900, Audio.Volume)

        Key(list, Keys.X)
        Assert.True(Audio.Playing)
        Key(Form(Of Button_Next)("oForm_Button_Next"), Keys.B)
        Assert.Equal(1, Persona.SndNextFile)
        Key(Persona, Keys.Z)
        Assert.Equal(0, Persona.SndNextFile)
        Key(Persona, Keys.V)
        Assert.False(Audio.Playing)
    End Sub

    <Fact>
    Public Sub KeyVolumeStepsByThirtyAndJumpsBelowMinus3000()
        Start(IniText(), Tracks(5))
        Persona.GetSndFlag = 1

        Audio.Volume = -3000
        Persona.KeyVolume(0)
        Assert.Equal(-3030, Audio.Volume)
        Persona.KeyVolume(0)
        Assert.Equal(-10000, Audio.Volume)
        Assert.Equal(0, Persona.Ini_SndVolume)
        Persona.KeyVolume(1)
        Assert.Equal(-3000, Audio.Volume)
        Assert.Equal(1, Persona.Ini_SndVolume)

        Audio.Volume = -30
        Persona.KeyVolume(1)
        Assert.Equal(0, Audio.Volume)
        Assert.Equal(100, Persona.Ini_SndVolume)
        Persona.KeyVolume(1)
        Assert.Equal(0, Audio.Volume)
    End Sub

    <Fact>
    Public Sub TimeWindowShowsTheLengthRoundedUpAndThePosition()
        Start(IniText(showInfo:=True), Tracks(1.5, 65))
        Dim time As SndTime = Form(Of SndTime)("oForm_SndTime")

        Persona.GetSndFlag = 1
        Assert.Equal("00:02", time.Label_MaxTime.Text)
        Persona.GetSndFlag = 3
        Assert.Equal("01:05", time.Label_MaxTime.Text)

        Persona.GetSndFlag = 1
        Audio.CurrentPosition = 62
        Invoke(Persona, "TimerSnd_Tick", Persona, EventArgs.Empty)
        Assert.Equal("01:02", time.Label_NowTime.Text)
    End Sub

    <Fact>
    Public Sub EndOfTrackPlaysTheNextAndAfterTheLastRepeatsOrStops()
        Start(IniText(), Tracks(1, 1, 1))
        Persona.GetSndFlag = 1

        Audio.CurrentPosition = Audio.Duration
        Invoke(Persona, "TimerSnd_Tick", Persona, EventArgs.Empty)
        Assert.Equal(1, Persona.SndNextFile)
        Assert.True(Audio.Playing)

        Persona.GetSndFlag = 3
        Audio.CurrentPosition = Audio.Duration
        Invoke(Persona, "TimerSnd_Tick", Persona, EventArgs.Empty)
        Assert.Equal(0, Persona.SndNextFile)
        Assert.False(Audio.Playing)

        Field(Of MenuItem)(Persona, "MMenu_Repeat").PerformClick()
        Persona.SndNextFile = 2
        Persona.AudioPlay()
        Audio.CurrentPosition = Audio.Duration
        Invoke(Persona, "TimerSnd_Tick", Persona, EventArgs.Empty)
        Assert.Equal(0, Persona.SndNextFile)
        Assert.True(Audio.Playing)
    End Sub

    <Fact>
    Public Sub MissingFilesArePassedOverPastTheLastAndNoneLeftPlaysNothing()
        Start(IniText(listSelect:=1), Tracks(1, 1, 1))
        Dim timerSnd As Timer = Field(Of Timer)(Persona, "TimerSnd")
        Directory.Delete(Path.Combine(WorkDir, "music"), True)

        Key(Persona, Keys.X)
        Assert.Null(Audio)
        Assert.False(timerSnd.Enabled)

        WriteWav(Path.Combine(WorkDir, "music", "track0.wav"), 1)
        Key(Persona, Keys.X)
        Assert.Equal(0, Persona.SndNextFile)
        Assert.True(Audio.Playing)
        Assert.True(timerSnd.Enabled)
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
End Class
