''' <summary>
''' Stand-in for the Audio class of the Managed DirectX sound library, a Windows-only sound
''' device library that cannot be had here. It makes no sound. The length is read from the
''' file itself and the position runs with the clock while playing, so the player's own code
''' sees tracks start, pause, seek and end as it would on a device.
''' </summary>
Public Class Audio
    Implements IDisposable

    Private LengthSec As Double
    Private StartSec As Double
    Private PlayClock As New Stopwatch()
    Private PlayFlag, PauseFlag As Boolean

    ''' <summary>
    ''' Reads the length of a .wav, .mp3, .wma or .ogg file; a file it cannot read throws.
    ''' </summary>
    Public Sub New(ByVal fileName As String)
        Using SndFile As TagLib.File = TagLib.File.Create(fileName)
            LengthSec = SndFile.Properties.Duration.TotalSeconds
        End Using
    End Sub

    ''' <summary>
    ''' Starts from the paused place, or from 0 after Stop.
    ''' </summary>
    Public Sub Play()
        PlayFlag = True
        PauseFlag = False
        PlayClock.Start()
    End Sub

    Public Sub Pause()
        PlayFlag = False
        PauseFlag = True
        PlayClock.Stop()
    End Sub

    ''' <summary>
    ''' Releases the track: it stops, as a released device buffer would.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        PlayFlag = False
        PauseFlag = False
        PlayClock.Stop()
    End Sub

    Public Sub [Stop]()
        PlayFlag = False
        PauseFlag = False
        PlayClock.Reset()
        StartSec = 0
    End Sub

    ''' <summary>
    ''' Stays True at the end of the file until Pause or Stop, as the caller checks the end by
    ''' comparing CurrentPosition with Duration.
    ''' </summary>
    Public ReadOnly Property Playing() As Boolean
        Get
            Return PlayFlag
        End Get
    End Property

    Public ReadOnly Property Paused() As Boolean
        Get
            Return PauseFlag
        End Get
    End Property

    ''' <summary>
    ''' Length in seconds.
    ''' </summary>
    Public ReadOnly Property Duration() As Double
        Get
            Return LengthSec
        End Get
    End Property

    ''' <summary>
    ''' Position in seconds, from 0 to Duration.
    ''' </summary>
    Public Property CurrentPosition() As Double
        Get
            Return Math.Min(Math.Max(StartSec + PlayClock.Elapsed.TotalSeconds, 0), LengthSec)
        End Get
        Set(ByVal value As Double)
            StartSec = value
            If PlayClock.IsRunning Then
                PlayClock.Restart()
            Else
                PlayClock.Reset()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Attenuation in hundredths of a decibel: 0 is full volume and -10000 silence.
    ''' </summary>
    Public Property Volume() As Integer
End Class
