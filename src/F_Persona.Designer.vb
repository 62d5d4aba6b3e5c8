Partial Class F_Persona
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

#Region "NotifyIcon"
    '常駐アイコン
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    '常駐アイコンメニュー
    Public WithEvents MainMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MMenu_Topmost As System.Windows.Forms.MenuItem
    Friend WithEvents MMenu_ChangeSndForms As System.Windows.Forms.MenuItem
    Friend WithEvents MMenu_Mini As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MMenu_List As System.Windows.Forms.MenuItem
    Friend WithEvents MMenu_ShowSndButton As System.Windows.Forms.MenuItem
    Friend WithEvents MMenu_SndInfo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MMenu_Repeat As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MMenu_ForceEnd As System.Windows.Forms.MenuItem
    Friend WithEvents MMenu_AnimeStop As System.Windows.Forms.MenuItem
    Friend WithEvents MMenu_OPAnime As System.Windows.Forms.MenuItem
    Friend WithEvents MMenu_End As System.Windows.Forms.MenuItem
#End Region

#Region "タイマー"
    Friend WithEvents TimerAnime As System.Windows.Forms.Timer
    Friend WithEvents TimerSnd As System.Windows.Forms.Timer
    Friend WithEvents TimerEtc As System.Windows.Forms.Timer
    Friend WithEvents TimerBall As System.Windows.Forms.Timer
#End Region

    'コンポーネントの初期化
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F_Persona))
        Me.MainMenu = New System.Windows.Forms.ContextMenu
        Me.MMenu_Topmost = New System.Windows.Forms.MenuItem
        Me.MMenu_ChangeSndForms = New System.Windows.Forms.MenuItem
        Me.MMenu_Mini = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MMenu_List = New System.Windows.Forms.MenuItem
        Me.MMenu_ShowSndButton = New System.Windows.Forms.MenuItem
        Me.MMenu_SndInfo = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MMenu_Repeat = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MMenu_ForceEnd = New System.Windows.Forms.MenuItem
        Me.MMenu_AnimeStop = New System.Windows.Forms.MenuItem
        Me.MMenu_OPAnime = New System.Windows.Forms.MenuItem
        Me.MMenu_End = New System.Windows.Forms.MenuItem
        Me.TimerAnime = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSnd = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TimerEtc = New System.Windows.Forms.Timer(Me.components)
        Me.TimerBall = New System.Windows.Forms.Timer(Me.components)
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MMenu_Topmost, Me.MMenu_ChangeSndForms, Me.MMenu_Mini, Me.MenuItem1, Me.MMenu_List, Me.MMenu_ShowSndButton, Me.MMenu_SndInfo, Me.MenuItem2, Me.MMenu_Repeat, Me.MenuItem4, Me.MMenu_ForceEnd, Me.MMenu_AnimeStop, Me.MMenu_OPAnime, Me.MMenu_End})
        '
        'MMenu_Topmost
        '
        Me.MMenu_Topmost.Index = 0
        Me.MMenu_Topmost.Text = "常に最前面じゃない"
        '
        'MMenu_ChangeSndForms
        '
        Me.MMenu_ChangeSndForms.Index = 1
        Me.MMenu_ChangeSndForms.Text = "サウンドメニューの位置変更"
        '
        'MMenu_Mini
        '
        Me.MMenu_Mini.Index = 2
        Me.MMenu_Mini.Text = "最小化"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'MMenu_List
        '
        Me.MMenu_List.Index = 4
        Me.MMenu_List.Text = "リスト表示"
        '
        'MMenu_ShowSndButton
        '
        Me.MMenu_ShowSndButton.Index = 5
        Me.MMenu_ShowSndButton.Text = "再生ボタン表示"
        '
        'MMenu_SndInfo
        '
        Me.MMenu_SndInfo.Index = 6
        Me.MMenu_SndInfo.Text = "再生情報表示"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 7
        Me.MenuItem2.Text = "-"
        '
        'MMenu_Repeat
        '
        Me.MMenu_Repeat.Index = 8
        Me.MMenu_Repeat.Text = "リピート再生"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 9
        Me.MenuItem4.Text = "-"
        '
        'MMenu_ForceEnd
        '
        Me.MMenu_ForceEnd.Index = 10
        Me.MMenu_ForceEnd.Text = "強制終了"
        '
        'MMenu_AnimeStop
        '
        Me.MMenu_AnimeStop.Index = 11
        Me.MMenu_AnimeStop.Text = "アニメーションストップ"
        '
        'MMenu_OPAnime
        '
        Me.MMenu_OPAnime.Index = 12
        Me.MMenu_OPAnime.Text = "OPアニメ有効/無効"
        '
        'MMenu_End
        '
        Me.MMenu_End.Index = 13
        Me.MMenu_End.Text = "終了"
        '
        'TimerAnime
        '
        Me.TimerAnime.Interval = 33
        '
        'TimerSnd
        '
        Me.TimerSnd.Interval = 1000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenu = Me.MainMenu
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "ペルソナ"
        Me.NotifyIcon1.Visible = True
        '
        'TimerBall
        '
        Me.TimerBall.Interval = 30
        '
        'F_Persona
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(504, 357)
        Me.ContextMenu = Me.MainMenu
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_Persona"
        Me.ShowInTaskbar = False
        Me.Text = "ペルソナlain"
        Me.TopMost = True
    End Sub

End Class
