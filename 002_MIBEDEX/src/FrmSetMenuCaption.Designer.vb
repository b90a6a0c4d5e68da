<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetMenuCaption
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public WithEvents OKButton As System.Windows.Forms.Button
    Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents DispName As System.Windows.Forms.TextBox
	Public WithEvents lblErrMsg01 As System.Windows.Forms.Label
	Public WithEvents Label31 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して修正できます。
	'コード エディタを使って修正しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSetMenuCaption))
        Me.OKButton = New System.Windows.Forms.Button()
        Me.CancelButton_Renamed = New System.Windows.Forms.Button()
        Me.DispName = New System.Windows.Forms.TextBox()
        Me.lblErrMsg01 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.QGetColor = New System.Windows.Forms.Button()
        Me.QResetColor = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(124, 144)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 33)
        Me.OKButton.TabIndex = 2
        Me.OKButton.Text = "登録"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.DialogResult = System.Windows.Forms.DialogResult.No
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(36, 144)
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 33)
        Me.CancelButton_Renamed.TabIndex = 0
        Me.CancelButton_Renamed.Text = "ｷｬﾝｾﾙ"
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'DispName
        '
        Me.DispName.AcceptsReturn = True
        Me.DispName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DispName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DispName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DispName.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DispName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DispName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.DispName.Location = New System.Drawing.Point(37, 48)
        Me.DispName.MaxLength = 8
        Me.DispName.Name = "DispName"
        Me.DispName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DispName.Size = New System.Drawing.Size(128, 20)
        Me.DispName.TabIndex = 1
        '
        'lblErrMsg01
        '
        Me.lblErrMsg01.BackColor = System.Drawing.SystemColors.Control
        Me.lblErrMsg01.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblErrMsg01.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblErrMsg01.ForeColor = System.Drawing.Color.Red
        Me.lblErrMsg01.Location = New System.Drawing.Point(24, 8)
        Me.lblErrMsg01.Name = "lblErrMsg01"
        Me.lblErrMsg01.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblErrMsg01.Size = New System.Drawing.Size(265, 17)
        Me.lblErrMsg01.TabIndex = 6
        Me.lblErrMsg01.Text = "続行できません。ｷｬﾝｾﾙして下さい。"
        Me.lblErrMsg01.Visible = False
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.SystemColors.Control
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(34, 28)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(89, 17)
        Me.Label31.TabIndex = 5
        Me.Label31.Text = "ﾒﾆｭｰ表示名"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(34, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(221, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "メニューボタンに表示する名称です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(34, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(193, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "8文字以内で登録して下さい。"
        '
        'QGetColor
        '
        Me.QGetColor.Location = New System.Drawing.Point(171, 44)
        Me.QGetColor.Name = "QGetColor"
        Me.QGetColor.Size = New System.Drawing.Size(74, 28)
        Me.QGetColor.TabIndex = 7
        Me.QGetColor.TabStop = False
        Me.QGetColor.Text = "背景色(…)"
        Me.QGetColor.UseVisualStyleBackColor = True
        '
        'QResetColor
        '
        Me.QResetColor.Location = New System.Drawing.Point(251, 43)
        Me.QResetColor.Name = "QResetColor"
        Me.QResetColor.Size = New System.Drawing.Size(83, 28)
        Me.QResetColor.TabIndex = 8
        Me.QResetColor.TabStop = False
        Me.QResetColor.Text = "元に戻す"
        Me.QResetColor.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(251, 84)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 28)
        Me.Button1.TabIndex = 9
        Me.Button1.TabStop = False
        Me.Button1.Text = "標準名にする"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FrmSetMenuCaption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(346, 218)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.QResetColor)
        Me.Controls.Add(Me.QGetColor)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.DispName)
        Me.Controls.Add(Me.lblErrMsg01)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "FrmSetMenuCaption"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "表示名編集"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Friend WithEvents QGetColor As Button
    Friend WithEvents QResetColor As Button
    Friend WithEvents Button1 As Button
End Class
