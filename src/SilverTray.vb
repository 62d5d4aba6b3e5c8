''' <summary>
''' Decorative panel only; all its content comes from the designer labels.
''' </summary>
Public Class SilverTray

#Region " Windows フォーム デザイナでサポートされている宣言 "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

End Class
