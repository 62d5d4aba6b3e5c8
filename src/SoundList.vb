Partial Public Class SoundList
    Inherits System.Windows.Forms.Form
    Private MainForm As F_Persona

    Private mousePoint As Point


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
    '選択した曲を再生
    Private Sub ListBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        ' AudioPlay selects the row, stops the current track and starts the animations.
        If ListBox1.SelectedIndex >= 0 Then
            MainForm.SndNextFile = ListBox1.SelectedIndex
            MainForm.AudioPlay()
        End If
    End Sub

    '通常表示とフルスクリーンの切り替え
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Row 6 slides the list up and turns it full screen; row 5 brings it back. The frames
        ' of the row do the rest, as the other animation starters leave them to. From 8 on,
        ' TimerAnime_Tick runs an action row, which would cut the slide off after its first frame.
        If MainForm.TimerAllCT <= 7 Then
            If MainForm.SLFullSc = 0 Then
                MainForm.SysAnim = 6
            Else
                MainForm.SysAnim = 5
            End If
            MainForm.AnimeSys()
        End If
    End Sub

    '0229
    Private Sub SoundList_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Always draggable, with no edit-mode check.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    Private Sub SoundList_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' Move by the cursor's offset from the grab point and store the new position in
            ' the main window.
            Me.Left = Me.Left + (e.X - mousePoint.X)
            Me.Top = Me.Top + (e.Y - mousePoint.Y)
            MainForm.Ini_SndListFormX = Me.Location.X
            MainForm.Ini_SndListFormY = Me.Location.Y
        End If
    End Sub

    '表示時の最前面
    Private Sub SoundList_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' The saved setting decides whether the list stays on top.
        If Me.Visible Then
            Me.TopMost = MainForm.Ini_SndListTopMost
        End If
    End Sub

    'For the KeyDown
    '使用先で、どの形式があるかのテストが入る。
    Public Sub SoundList_KeyDown(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview brings the list box's keys here first; they go to the main window's
        ' handler.
        MainForm.F_Persona_KeyDown(sender, e)

    End Sub
End Class
