Partial Public Class Volume
    Inherits System.Windows.Forms.Form
    Private MainForm As F_Persona

    Private mousePoint As Point
    Private VolumeSet As Integer
    Public InfoX As Integer
    Public InfoY As Integer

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
    Private Sub Volume_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Always draggable, with no edit-mode check.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            mousePoint = New Point(e.X, e.Y)

        End If
    End Sub

    Private Sub Volume_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' Snaps back into InfoX+290 to InfoX+390, the settings 0 to 100, keeping the slant.
            If InfoX + 290 > Me.Location.X Then Me.Left = InfoX + 290
            If InfoX + 390 < Me.Location.X Then Me.Left = InfoX + 390
            Me.Top = InfoY + 60 - (Me.Location.X - (InfoX + 290)) / 20
        End If
    End Sub

    Private Sub Volume_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            If InfoX + 290 <= Me.Location.X And InfoX + 390 >= Me.Location.X Then
                Me.Left = Me.Left + (e.X - mousePoint.X)
                ' The setting is the X offset, 0 to 100; the slider rises 1 px per 20.
                VolumeSet = Me.Location.X - (InfoX + 290)
                Me.Top = InfoY + 60 - VolumeSet / 20
                ' Sends the volume in DirectX units by FVolumePoint's mapping: below 1 mutes,
                ' otherwise 30 per unit from -3000, kept within -10000 to 0.
                If VolumeSet < 1 Then
                    MainForm.GetFVolume = -10000
                Else
                    MainForm.GetFVolume = Math.Min(VolumeSet * 30 - 3000, 0)
                End If
            End If
        End If
    End Sub

    'For the KeyDown
    '使用先で、どの形式があるかのテストが入る。
    Public Sub Volume_KeyDown(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Forwards keys to the main window's handler.
        MainForm.F_Persona_KeyDown(sender, e)

    End Sub

    Public Sub ShowWithoutActive()
        SetWindowPos(Me.Handle, (IntPtr.Zero), _
                0, 0, 0, 0, &H1 Or &H2 Or &H10 Or &H40)
    End Sub
End Class
