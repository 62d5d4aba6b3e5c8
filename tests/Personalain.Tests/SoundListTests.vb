''' <summary>
''' The sound list plays a chosen track, switches to full screen and back with the slide
''' animations, and can be dragged.
''' </summary>
Public Class SoundListTests
    Inherits PersonaTest

    <Fact>
    Public Sub ChosenRowPlaysAndTheListCanBeDragged()
        Start(IniText(showList:=True), Tracks(1, 1, 1))
        Dim list As SoundList = Form(Of SoundList)("oForm_SoundList")

        list.ListBox1.SelectedIndex = 2
        Invoke(list.ListBox1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(2, Persona.SndNextFile)
        Assert.True(Persona.SndAudios.Playing)

        Drag(list, 20, 30)
        Assert.Equal(New Point(440, 510), list.Location)
        Assert.Equal(440, Persona.Ini_SndListFormX)
        Assert.Equal(510, Persona.Ini_SndListFormY)
    End Sub

    <Fact>
    Public Sub ListButtonSlidesToFullScreenAndBackToItsPlace()
        Start(IniText(showList:=True))
        Dim list As SoundList = Form(Of SoundList)("oForm_SoundList")
        Dim screenSize As Rectangle = Screen.PrimaryScreen.Bounds

        list.Button1.PerformClick()
        Assert.Equal(6, Persona.SysAnim)
        RunAnimation()
        Assert.Equal(1, Persona.SLFullSc)
        Assert.Equal(New Point(0, 0), list.Location)
        Assert.Equal(CInt(screenSize.Width / 2), list.Width)

        list.Button1.PerformClick()
        Assert.Equal(5, Persona.SysAnim)
        RunAnimation()
        Assert.Equal(0, Persona.SLFullSc)
        Assert.Equal(New Point(420, 480), list.Location)
        Assert.Equal(300, list.Width)
    End Sub

    <Fact>
    Public Sub ListButtonWaitsWhileAnActionRowIsDue()
        Start(IniText(showList:=True))
        Dim list As SoundList = Form(Of SoundList)("oForm_SoundList")
        list.Button1.PerformClick()
        RunAnimation()

        ' At 8 the next tick runs an action row, which would stop the slide back after frame 0.
        Persona.TimerAllCT = 8
        list.Button1.PerformClick()
        RunAnimation()
        Assert.Equal(1, Persona.SLFullSc)
        Assert.Equal(New Point(0, 0), list.Location)
    End Sub
End Class
