Partial Public Class PlaySeq
    Inherits System.Windows.Forms.Form
    Private MainForm As F_Persona

    Private mousePoint As Point
    Private PointY As Integer
    Public InfoX As Integer
    Public InfoY As Integer
    Private ReSeqence As Integer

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
    Private Sub PlaySeq_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Always draggable, with no edit-mode check.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            mousePoint = New Point(e.X, e.Y)

        End If
    End Sub

    Private Sub PlaySeq_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' Snaps back into InfoX+50 to InfoX+230. A drag can overshoot that range because the
            ' move handler checks the position from before the move.
            If InfoX + 50 > Me.Location.X Then Me.Left = InfoX + 50
            If InfoX + 230 < Me.Location.X Then Me.Left = InfoX + 230
        End If
    End Sub

    Private Sub PlaySeq_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            If InfoX + 50 <= Me.Location.X And InfoX + 230 >= Me.Location.X Then
                Me.Left = Me.Left + (e.X - mousePoint.X)
                ' Top follows the X offset with slope 1/8 up to 90 px, then 1/24. Offset 80 gives
                ' InfoY+46. Offset 180 gives 7.5, which rounds to even 8, so InfoY+52.
                If Me.Location.X <= InfoX + 50 + 90 Then
                    PointY = (Me.Location.X - (InfoX + 50)) / 8
                    Me.Top = InfoY + 36 + PointY
                Else
                    PointY = (Me.Location.X - (InfoX + 50)) / 24
                    Me.Top = InfoY + 44 + PointY
                End If
                ' Sends the offset, 0 to 180 inside the range.
                MainForm.GetFSeq = Me.Location.X - (InfoX + 50) '20→5(80→20)-a(18)
            End If
        End If
    End Sub

    'For the KeyDown
    '使用先で、どの形式があるかのテストが入る。
    Public Sub PlaySeq_KeyDown(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Forwards keys to the main window's handler.
        MainForm.F_Persona_KeyDown(sender, e)

    End Sub

    Public Sub ShowWithoutActive()
        SetWindowPos(Me.Handle, (IntPtr.Zero), _
                0, 0, 0, 0, &H1 Or &H2 Or &H10 Or &H40)
    End Sub
End Class
