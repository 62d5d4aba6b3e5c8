''' <summary>
''' Main opens F_Persona; Load reads the settings, the set files and the playlist, the opening
''' list reports them and the animation loop runs.
''' </summary>
Public Class StartTests
    Inherits PersonaTest

    <Fact>
    Public Sub OpeningListReportsWhatWasLoadedAndTheAnimationRuns()
        Start(IniText(repeat:=True, opAnimeOff:=False, listSelect:=1), Tracks(1, 2))
        Dim opening As EtcList = Form(Of EtcList)("oForm_EtcList")
        Pump(Function() opening.ListBox1.Items.Contains("　　Hello !"), 30)
        Dim lines As List(Of String) = opening.ListBox1.Items.Cast(Of String)().ToList()

        Assert.Contains("　　Loading Plain.Ini ... OK", lines)
        Assert.Contains("　　Loading Set file0 ... OK", lines)
        Assert.Contains("　　Loading Set file26 ... OK", lines)
        Assert.Contains("　　Loading Set file6 ... nothing", lines)
        Assert.Contains("　　Loading SaveSnd.lis ... OK", lines)
        Assert.Equal("　　Hello !", lines(lines.Count - 2))
        Assert.False(opening.Visible)
        Assert.True(Field(Of Timer)(Persona, "TimerAnime").Enabled)

        ' The settings and the playlist are read back.
        Assert.Equal(420, Persona.Ini_SndListFormX)
        Assert.True(Field(Of MenuItem)(Persona, "MMenu_Repeat").Checked)
        Assert.Equal(2, Persona.SndFiles.Length)
        Assert.Equal(1, Persona.SndNextFile)
    End Sub
End Class
