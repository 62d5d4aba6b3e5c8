Imports System.Reflection

''' <summary>
''' Starts F_Persona as Main does, in a folder of its own holding img/ and the given
''' Plain.ini and SaveSnd.lis, and reaches its private parts by name. Every error box the
''' program opens is closed and fails the test.
''' </summary>
Public MustInherit Class PersonaTest
    Implements IDisposable

    Protected Persona As F_Persona
    Protected WorkDir As String
    Private ReadOnly ErrorBoxes As New List(Of String)
    Private WithEvents BoxTimer As New Timer With {.Interval = 200}

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' Settings in WriteIni's order, with the panels placed around (300, 600).
    ''' </summary>
    Public Shared Function IniText(Optional ByVal showList As Boolean = False, Optional ByVal showButton As Boolean = False, _
                                   Optional ByVal showInfo As Boolean = False, Optional ByVal repeat As Boolean = False, _
                                   Optional ByVal opAnimeOff As Boolean = True, Optional ByVal listSelect As Integer = 0) As String
        Return String.Join(vbCrLf, New String() {CStr(showList), CStr(showButton), CStr(showInfo), "300", "420", "480", _
            "410", "870", "450", "875", "490", "880", "370", "865", "750", "650", "850", "NextSoundItemX", "NextSoundItemY", _
            "4", "70", CStr(repeat), CStr(opAnimeOff), CStr(listSelect), "False", ""})
    End Function

    ''' <summary>
    ''' A silent 8 kHz, 8-bit mono WAV file of the given length.
    ''' </summary>
    Public Shared Sub WriteWav(ByVal path As String, ByVal seconds As Double)
        Dim size As Integer = CInt(8000 * seconds)
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        Using w As New BinaryWriter(File.Create(path))
            w.Write("RIFF".ToCharArray()) : w.Write(36 + size) : w.Write("WAVEfmt ".ToCharArray())
            w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1)) : w.Write(8000) : w.Write(8000)
            w.Write(CShort(1)) : w.Write(CShort(8)) : w.Write("data".ToCharArray()) : w.Write(size)
            w.Write(Enumerable.Repeat(CByte(128), size).ToArray())
        End Using
    End Sub

    Protected Sub New()
        WorkDir = Path.Combine(Path.GetTempPath(), "persona_" & Guid.NewGuid().ToString("N"))
        Dim imgDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "img")
        For Each f As String In Directory.GetFiles(imgDir, "*", SearchOption.AllDirectories)
            Dim target As String = Path.Combine(WorkDir, "img", f.Substring(imgDir.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.Copy(f, target)
        Next
        BoxTimer.Start()
    End Sub

    ''' <summary>
    ''' Writes the files that exist beside the program, then opens it in that folder.
    ''' </summary>
    Protected Sub Start(Optional ByVal ini As String = Nothing, Optional ByVal sndList As String = Nothing)
        If ini IsNot Nothing Then File.WriteAllText(Path.Combine(WorkDir, "Plain.ini"), ini)
        If sndList IsNot Nothing Then File.WriteAllText(Path.Combine(WorkDir, "SaveSnd.lis"), sndList)
        Environment.CurrentDirectory = WorkDir
        Persona = New F_Persona()
        Persona.Show()
    End Sub

    ''' <summary>
    ''' Writes the tracks as WAV files of the given lengths and returns their SaveSnd.lis text,
    ''' a line each as ReadSound builds it.
    ''' </summary>
    Protected Function Tracks(ByVal ParamArray seconds() As Double) As String
        Dim lines As New List(Of String)
        For i As Integer = 0 To seconds.Length - 1
            Dim wav As String = Path.Combine(WorkDir, "music", "track" & CStr(i) & ".wav")
            WriteWav(wav, seconds(i))
            lines.Add(CStr(i) & vbTab & "track" & CStr(i) & vbTab & wav & vbTab & "00:00")
        Next
        Return String.Join(vbCrLf, lines) & vbCrLf
    End Function

    ''' <summary>
    ''' A field, or the property that stands for a WithEvents field.
    ''' </summary>
    Protected Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Dim f As FieldInfo = owner.GetType().GetField(name, Flags)
        If f Is Nothing Then Return CType(owner.GetType().GetProperty(name, Flags).GetValue(owner), T)
        Return CType(f.GetValue(owner), T)
    End Function

    Protected Function Form(Of T)(ByVal name As String) As T
        Return Field(Of T)(Persona, name)
    End Function

    ''' <summary>
    ''' Calls a method by name, such as an event handler or a protected On... raiser.
    ''' </summary>
    Protected Function Invoke(ByVal owner As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim t As Type = owner.GetType()
        Do
            Dim m As MethodInfo = t.GetMethods(Flags Or BindingFlags.DeclaredOnly).FirstOrDefault( _
                Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
            If m IsNot Nothing Then Return m.Invoke(owner, args)
            t = t.BaseType
        Loop While t IsNot Nothing
        Throw New MissingMethodException(owner.GetType().Name, name)
    End Function

    ''' <summary>
    ''' Raises a left-button mouse event at (x, y).
    ''' </summary>
    Protected Sub Mouse(ByVal target As Control, ByVal eventName As String, ByVal x As Integer, ByVal y As Integer)
        Invoke(target, "On" & eventName, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ''' <summary>
    ''' Drags with the left button from (0, 0) by the given step.
    ''' </summary>
    Protected Sub Drag(ByVal target As Control, ByVal dx As Integer, ByVal dy As Integer)
        Mouse(target, "MouseDown", 0, 0)
        Mouse(target, "MouseMove", dx, dy)
        Mouse(target, "MouseUp", dx, dy)
    End Sub

    Protected Sub Key(ByVal target As Control, ByVal k As Keys)
        Invoke(target, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ''' <summary>
    ''' Runs the animation timer's tick until the running system or sound row ends.
    ''' </summary>
    Protected Sub RunAnimation()
        Dim ticks As Integer = 0
        Do
            Invoke(Persona, "TimerAnime_Tick", Persona, EventArgs.Empty)
            ticks += 1
        Loop While Field(Of Integer)(Persona, "SysActFlag") <> 0 And ticks < 100
    End Sub

    Protected Sub Pump(ByVal until As Func(Of Boolean), ByVal seconds As Integer)
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        Do While Not until() And DateTime.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Sub BoxTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles BoxTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", Flags)
                ErrorBoxes.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                f.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        BoxTimer.Stop()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        Environment.CurrentDirectory = Path.GetTempPath()
        Try
            Directory.Delete(WorkDir, True)
        Catch ex As IOException
        End Try
        Assert.Empty(ErrorBoxes)
    End Sub
End Class
