Partial Public Class PlayingInfo_Hid
    Inherits System.Windows.Forms.Form
    Private MainForm As F_Persona

    Public FormXY_PlayInfo_Hid As Boolean = False

    Private mousePoint As Point

    Private Declare Function SetWindowPos Lib "user32.dll" ( _
    ByVal hWnd As IntPtr, _
    ByVal hWndInsertAfter As IntPtr, _
    ByVal x As Int32, _
    ByVal y As Int32, _
    ByVal width As Int32, _
    ByVal height As Int32, _
    ByVal flags As Int32) As UInt32


#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

    Public Sub New(ByVal fr As F_Persona)

        MainForm = fr

        InitializeComponent()

    End Sub
    '0229
    Private Sub PlayingInfo_Hid_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Only edit mode reacts here; a press outside it sends no command.
        If FormXY_PlayInfo_Hid = True Then
            If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
                mousePoint = New Point(e.X, e.Y)
            End If
        End If
    End Sub


    Private Sub PlayingInfo_Hid_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If FormXY_PlayInfo_Hid = True Then
            If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
                ' Vertical drag only. The Top goes to GetFPoint, and unlike the front bar no saved
                ' Y is updated.
                Me.Top = Me.Top + (e.Y - mousePoint.Y)
                MainForm.GetFPoint = Me.Top
            End If
        End If
    End Sub

    Public Sub ShowWithoutActive()
        ' Shows with no size, position or focus change; this form is not TopMost.
        SetWindowPos(Me.Handle, (IntPtr.Zero), _
                0, 0, 0, 0, &H1 Or &H2 Or &H10 Or &H40)
    End Sub
End Class
