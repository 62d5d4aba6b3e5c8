Partial Class SndTime
	Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで必要です。 "

	'Windows フォーム デザイナは、この手続きを必要とします。
	'この手続きは Windows フォーム デザイナを使用して修正できます。  
	'コード エディタを使って修正しないでください。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

#End Region

	Friend WithEvents Label_NowTime As System.Windows.Forms.Label
	Friend WithEvents Label_MaxTime As System.Windows.Forms.Label

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label_NowTime = New System.Windows.Forms.Label
		Me.Label_MaxTime = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'Label_NowTime
		'
		Me.Label_NowTime.BackColor = System.Drawing.SystemColors.ControlText
		Me.Label_NowTime.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label_NowTime.ForeColor = System.Drawing.Color.MediumSpringGreen
		Me.Label_NowTime.Location = New System.Drawing.Point(16, 8)
		Me.Label_NowTime.Name = "Label_NowTime"
		Me.Label_NowTime.Size = New System.Drawing.Size(56, 16)
		Me.Label_NowTime.TabIndex = 0
		Me.Label_NowTime.Text = "00:00"
		Me.Label_NowTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label_MaxTime
		'
		Me.Label_MaxTime.BackColor = System.Drawing.SystemColors.ControlText
		Me.Label_MaxTime.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label_MaxTime.ForeColor = System.Drawing.Color.Lime
		Me.Label_MaxTime.Location = New System.Drawing.Point(38, 36)
		Me.Label_MaxTime.Name = "Label_MaxTime"
		Me.Label_MaxTime.Size = New System.Drawing.Size(56, 16)
		Me.Label_MaxTime.TabIndex = 1
		Me.Label_MaxTime.Text = "00:00"
		Me.Label_MaxTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'SndTime
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(120, 64)
		Me.ControlBox = False
		Me.Controls.Add(Me.Label_MaxTime)
		Me.Controls.Add(Me.Label_NowTime)
		Me.Name = "SndTime"
		Me.ShowInTaskbar = False
		Me.TopMost = True
		Me.ResumeLayout(False)

	End Sub

End Class
