Partial Public Class Button_PP
    Inherits System.Windows.Forms.Form
    Private MainForm As F_Persona

    Public FormXY_Button_PP As Boolean = False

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
    Private Sub Button_PP_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' In edit mode a left press only records the grab point. Otherwise any press sends command
        ' 1, and errors show in a message box.
        If FormXY_Button_PP = True Then
            If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
                mousePoint = New Point(e.X, e.Y)
            End If
        Else
            Try
                MainForm.GetSndFlag = 1
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub


    Private Sub Button_PP_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If FormXY_Button_PP = True Then
            If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
                ' Move by the cursor's offset from the grab point and store the new position in
                ' the main window.
                Me.Left = Me.Left + (e.X - mousePoint.X)
                Me.Top = Me.Top + (e.Y - mousePoint.Y)
                MainForm.Ini_ButtonPPX = Me.Location.X
                MainForm.Ini_ButtonPPY = Me.Location.Y
            End If
        End If
    End Sub

    Public Sub ShowWithoutActive()
        ' Shows the window on top with no size, position or focus change.
        SetWindowPos(Me.Handle, (IntPtr.Zero), _
                0, 0, 0, 0, &H1 Or &H2 Or &H10 Or &H40)
    End Sub
End Class
