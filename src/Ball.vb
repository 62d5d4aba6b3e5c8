Partial Public Class Ball
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナ生成コード "

    ''' <summary>
    ''' Designer layout only; this class attaches no handlers and keeps no main-window link.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します

    End Sub

#End Region

End Class
