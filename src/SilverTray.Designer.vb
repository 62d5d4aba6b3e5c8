Partial Class SilverTray
#Region " Windows フォーム デザイナで必要です。 "
	Inherits System.Windows.Forms.Form
	'Windows フォーム デザイナは、この手続きを必要とします。
	'この手続きは Windows フォーム デザイナを使用して修正できます。
	'エディタを使って修正しないでください。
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
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents Label_Lef1 As System.Windows.Forms.Label
	Friend WithEvents Label_Lef2 As System.Windows.Forms.Label
	Friend WithEvents Label_Lef3 As System.Windows.Forms.Label
	Friend WithEvents Label_Rig2 As System.Windows.Forms.Label
	Friend WithEvents Label_Rig3 As System.Windows.Forms.Label
	Friend WithEvents Label_Rig1 As System.Windows.Forms.Label
	Friend WithEvents Label_F2 As System.Windows.Forms.Label
	Friend WithEvents Label_F5 As System.Windows.Forms.Label
    Friend WithEvents Label_F6 As System.Windows.Forms.Label
	Friend WithEvents Label_F3 As System.Windows.Forms.Label
	Friend WithEvents Label_F4 As System.Windows.Forms.Label
	Friend WithEvents Label_F1 As System.Windows.Forms.Label

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label_F2 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label_F5 = New System.Windows.Forms.Label
        Me.Label_F6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label_F3 = New System.Windows.Forms.Label
        Me.Label_F4 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label_F1 = New System.Windows.Forms.Label
        Me.Label_Lef1 = New System.Windows.Forms.Label
        Me.Label_Lef2 = New System.Windows.Forms.Label
        Me.Label_Lef3 = New System.Windows.Forms.Label
        Me.Label_Rig2 = New System.Windows.Forms.Label
        Me.Label_Rig3 = New System.Windows.Forms.Label
        Me.Label_Rig1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label_F2
        '
        Me.Label_F2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_F2.ForeColor = System.Drawing.Color.NavajoWhite
        Me.Label_F2.Location = New System.Drawing.Point(100, 16)
        Me.Label_F2.Name = "Label_F2"
        Me.Label_F2.Size = New System.Drawing.Size(112, 16)
        Me.Label_F2.TabIndex = 0
        Me.Label_F2.Text = "●●●●●●"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Navy
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkOrange
        Me.Label2.Location = New System.Drawing.Point(32, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(240, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "●●●●●●●●●●●●●●"
        '
        'Label_F5
        '
        Me.Label_F5.BackColor = System.Drawing.Color.Navy
        Me.Label_F5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_F5.ForeColor = System.Drawing.Color.NavajoWhite
        Me.Label_F5.Location = New System.Drawing.Point(66, 48)
        Me.Label_F5.Name = "Label_F5"
        Me.Label_F5.Size = New System.Drawing.Size(40, 16)
        Me.Label_F5.TabIndex = 2
        Me.Label_F5.Text = "●●"
        '
        'Label_F6
        '
        Me.Label_F6.BackColor = System.Drawing.Color.Navy
        Me.Label_F6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_F6.ForeColor = System.Drawing.Color.NavajoWhite
        Me.Label_F6.Location = New System.Drawing.Point(202, 48)
        Me.Label_F6.Name = "Label_F6"
        Me.Label_F6.Size = New System.Drawing.Size(40, 16)
        Me.Label_F6.TabIndex = 3
        Me.Label_F6.Text = "●●"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Navy
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkOrange
        Me.Label5.Location = New System.Drawing.Point(100, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "●●●●●●"
        '
        'Label_F3
        '
        Me.Label_F3.BackColor = System.Drawing.Color.Navy
        Me.Label_F3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_F3.ForeColor = System.Drawing.Color.NavajoWhite
        Me.Label_F3.Location = New System.Drawing.Point(82, 32)
        Me.Label_F3.Name = "Label_F3"
        Me.Label_F3.Size = New System.Drawing.Size(40, 16)
        Me.Label_F3.TabIndex = 5
        Me.Label_F3.Text = "●●"
        '
        'Label_F4
        '
        Me.Label_F4.BackColor = System.Drawing.Color.Navy
        Me.Label_F4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_F4.ForeColor = System.Drawing.Color.NavajoWhite
        Me.Label_F4.Location = New System.Drawing.Point(185, 32)
        Me.Label_F4.Name = "Label_F4"
        Me.Label_F4.Size = New System.Drawing.Size(40, 16)
        Me.Label_F4.TabIndex = 6
        Me.Label_F4.Text = "●●"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Navy
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkOrange
        Me.Label8.Location = New System.Drawing.Point(117, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "●●●●"
        '
        'Label_F1
        '
        Me.Label_F1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_F1.ForeColor = System.Drawing.Color.NavajoWhite
        Me.Label_F1.Location = New System.Drawing.Point(117, 0)
        Me.Label_F1.Name = "Label_F1"
        Me.Label_F1.Size = New System.Drawing.Size(72, 16)
        Me.Label_F1.TabIndex = 8
        Me.Label_F1.Text = "●●●●"
        '
        'Label_Lef1
        '
        Me.Label_Lef1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Lef1.ForeColor = System.Drawing.Color.DarkOrange
        Me.Label_Lef1.Location = New System.Drawing.Point(14, 64)
        Me.Label_Lef1.Name = "Label_Lef1"
        Me.Label_Lef1.Size = New System.Drawing.Size(20, 16)
        Me.Label_Lef1.TabIndex = 9
        Me.Label_Lef1.Text = "●"
        '
        'Label_Lef2
        '
        Me.Label_Lef2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Lef2.ForeColor = System.Drawing.Color.NavajoWhite
        Me.Label_Lef2.Location = New System.Drawing.Point(14, 48)
        Me.Label_Lef2.Name = "Label_Lef2"
        Me.Label_Lef2.Size = New System.Drawing.Size(20, 16)
        Me.Label_Lef2.TabIndex = 10
        Me.Label_Lef2.Text = "●"
        '
        'Label_Lef3
        '
        Me.Label_Lef3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Lef3.ForeColor = System.Drawing.Color.NavajoWhite
        Me.Label_Lef3.Location = New System.Drawing.Point(14, 32)
        Me.Label_Lef3.Name = "Label_Lef3"
        Me.Label_Lef3.Size = New System.Drawing.Size(20, 16)
        Me.Label_Lef3.TabIndex = 11
        Me.Label_Lef3.Text = "●"
        '
        'Label_Rig2
        '
        Me.Label_Rig2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Rig2.ForeColor = System.Drawing.Color.NavajoWhite
        Me.Label_Rig2.Location = New System.Drawing.Point(268, 48)
        Me.Label_Rig2.Name = "Label_Rig2"
        Me.Label_Rig2.Size = New System.Drawing.Size(20, 16)
        Me.Label_Rig2.TabIndex = 12
        Me.Label_Rig2.Text = "●"
        '
        'Label_Rig3
        '
        Me.Label_Rig3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Rig3.ForeColor = System.Drawing.Color.NavajoWhite
        Me.Label_Rig3.Location = New System.Drawing.Point(268, 32)
        Me.Label_Rig3.Name = "Label_Rig3"
        Me.Label_Rig3.Size = New System.Drawing.Size(20, 16)
        Me.Label_Rig3.TabIndex = 13
        Me.Label_Rig3.Text = "●"
        '
        'Label_Rig1
        '
        Me.Label_Rig1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Rig1.ForeColor = System.Drawing.Color.DarkOrange
        Me.Label_Rig1.Location = New System.Drawing.Point(268, 64)
        Me.Label_Rig1.Name = "Label_Rig1"
        Me.Label_Rig1.Size = New System.Drawing.Size(20, 16)
        Me.Label_Rig1.TabIndex = 14
        Me.Label_Rig1.Text = "●"
        '
        'SilverTray
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ClientSize = New System.Drawing.Size(296, 80)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label_Rig1)
        Me.Controls.Add(Me.Label_Rig3)
        Me.Controls.Add(Me.Label_Rig2)
        Me.Controls.Add(Me.Label_Lef3)
        Me.Controls.Add(Me.Label_Lef2)
        Me.Controls.Add(Me.Label_Lef1)
        Me.Controls.Add(Me.Label_F1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label_F4)
        Me.Controls.Add(Me.Label_F3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label_F6)
        Me.Controls.Add(Me.Label_F5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label_F2)
        Me.Name = "SilverTray"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub

End Class
