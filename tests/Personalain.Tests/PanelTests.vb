''' <summary>
''' The seek marker and the volume slider are dragged along their slants, the character carries
''' the panels, and in reposition mode a panel moves on its own.
''' </summary>
Public Class PanelTests
    Inherits PersonaTest

    <Fact>
    Public Sub DraggingTheSeekMarkerSeeks()
        Start(IniText(showInfo:=True), Tracks(90))
        ' Played, then paused, so the position stays where the drag puts it.
        Persona.GetSndFlag = 1
        Persona.GetSndFlag = 1
        Dim seq As PlaySeq = Form(Of PlaySeq)("oForm_PlaySeq")
        Dim info As Point = Form(Of PlayingInfo_Front)("oForm_PlayInfo_Front").Location

        Drag(seq, 60, 0)
        ' 60 steps of 90 / 180 seconds; the marker drops 1 px per 8.
        Assert.Equal(30, Persona.SndAudios.CurrentPosition, 3)
        Assert.Equal(New Point(info.X + 110, info.Y + 44), seq.Location)
    End Sub

    <Fact>
    Public Sub DraggingTheVolumeSliderSetsTheVolumeAtBothEndsAndBetween()
        Start(IniText(showInfo:=True), Tracks(5))
        Persona.GetSndFlag = 1
        Dim slider As Volume = Form(Of Volume)("oForm_SndVolume")
        Dim info As Point = Form(Of PlayingInfo_Front)("oForm_PlayInfo_Front").Location
        Assert.Equal(info.X + 360, slider.Left)

        Drag(slider, -70, 0)
        Assert.Equal(-10000, Persona.SndAudios.Volume)
        Assert.Equal(New Point(info.X + 290, info.Y + 60), slider.Location)
        Drag(slider, 50, 0)
        Assert.Equal(-1500, Persona.SndAudios.Volume)
        Assert.Equal(New Point(info.X + 340, info.Y + 58), slider.Location)
        Drag(slider, 50, 0)
        Assert.Equal(0, Persona.SndAudios.Volume)
        Assert.Equal(New Point(info.X + 390, info.Y + 55), slider.Location)
    End Sub

    <Fact>
    Public Sub CharacterCarriesThePanelsAndRepositionModeMovesOneAlone()
        Start(IniText(showButton:=True, showInfo:=True, showList:=True))
        Dim front As PlayingInfo_Front = Form(Of PlayingInfo_Front)("oForm_PlayInfo_Front")
        Dim hid As PlayingInfo_Hid = Form(Of PlayingInfo_Hid)("oForm_PlayInfo_Hid")
        Dim pp As Button_PP = Form(Of Button_PP)("oForm_Button_PP")
        Dim panels As Form() = {pp, Form(Of SoundList)("oForm_SoundList"), front, hid, Form(Of SndTime)("oForm_SndTime")}
        Dim before As Point() = panels.Select(Function(f) f.Location).ToArray()
        Dim mainX As Integer = Persona.Left

        Mouse(Persona, "MouseDown", 10, 10)
        Mouse(Persona, "MouseMove", 40, 10)
        Assert.Equal(mainX + 30, Persona.Left)
        For i As Integer = 0 To panels.Length - 1
            Assert.Equal(New Point(before(i).X + 30, before(i).Y), panels(i).Location)
        Next

        Field(Of MenuItem)(Persona, "MMenu_ChangeSndForms").PerformClick()
        Drag(pp, 15, -20)
        Assert.Equal(New Point(before(0).X + 45, before(0).Y - 20), pp.Location)
        Assert.Equal(pp.Location, New Point(Persona.Ini_ButtonPPX, Persona.Ini_ButtonPPY))
        Assert.Equal(before(1).X + 30, panels(1).Left)
    End Sub
End Class
