<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMenuOdr
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナによって生成されたコード "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMenuOdr))
		Me._QrunApp9 = New System.Windows.Forms.Button
		Me._QrunApp8 = New System.Windows.Forms.Button
		Me._QrunApp7 = New System.Windows.Forms.Button
		Me._QrunApp6 = New System.Windows.Forms.Button
		Me.DRemove = New System.Windows.Forms.Button
		Me._QrunApp5 = New System.Windows.Forms.Button
		Me._QrunApp4 = New System.Windows.Forms.Button
		Me._QrunApp3 = New System.Windows.Forms.Button
		Me._QrunApp2 = New System.Windows.Forms.Button
		Me._QrunApp1 = New System.Windows.Forms.Button
		Me.QDoDn = New System.Windows.Forms.Button
		Me.QDoUp = New System.Windows.Forms.Button
		Me.OKButton = New System.Windows.Forms.Button
		Me.CancelButton_Renamed = New System.Windows.Forms.Button
		Me._QrunApp0 = New System.Windows.Forms.Button
		Me.SuspendLayout
		'
		'_QrunApp9
		'
		Me._QrunApp9.BackColor = System.Drawing.SystemColors.Control
		Me._QrunApp9.Cursor = System.Windows.Forms.Cursors.Default
		Me._QrunApp9.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._QrunApp9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._QrunApp9.Location = New System.Drawing.Point(57, 241)
		Me._QrunApp9.Name = "_QrunApp9"
		Me._QrunApp9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._QrunApp9.Size = New System.Drawing.Size(121, 25)
		Me._QrunApp9.TabIndex = 29
		Me._QrunApp9.Text = "未登録"
		Me._QrunApp9.UseVisualStyleBackColor = false
		'
		'_QrunApp8
		'
		Me._QrunApp8.BackColor = System.Drawing.SystemColors.Control
		Me._QrunApp8.Cursor = System.Windows.Forms.Cursors.Default
		Me._QrunApp8.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._QrunApp8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._QrunApp8.Location = New System.Drawing.Point(57, 217)
		Me._QrunApp8.Name = "_QrunApp8"
		Me._QrunApp8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._QrunApp8.Size = New System.Drawing.Size(121, 25)
		Me._QrunApp8.TabIndex = 28
		Me._QrunApp8.Text = "未登録"
		Me._QrunApp8.UseVisualStyleBackColor = false
		'
		'_QrunApp7
		'
		Me._QrunApp7.BackColor = System.Drawing.SystemColors.Control
		Me._QrunApp7.Cursor = System.Windows.Forms.Cursors.Default
		Me._QrunApp7.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._QrunApp7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._QrunApp7.Location = New System.Drawing.Point(57, 193)
		Me._QrunApp7.Name = "_QrunApp7"
		Me._QrunApp7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._QrunApp7.Size = New System.Drawing.Size(121, 25)
		Me._QrunApp7.TabIndex = 27
		Me._QrunApp7.Text = "未登録"
		Me._QrunApp7.UseVisualStyleBackColor = false
		'
		'_QrunApp6
		'
		Me._QrunApp6.BackColor = System.Drawing.SystemColors.Control
		Me._QrunApp6.Cursor = System.Windows.Forms.Cursors.Default
		Me._QrunApp6.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._QrunApp6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._QrunApp6.Location = New System.Drawing.Point(57, 169)
		Me._QrunApp6.Name = "_QrunApp6"
		Me._QrunApp6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._QrunApp6.Size = New System.Drawing.Size(121, 25)
		Me._QrunApp6.TabIndex = 26
		Me._QrunApp6.Text = "未登録"
		Me._QrunApp6.UseVisualStyleBackColor = false
		'
		'DRemove
		'
		Me.DRemove.BackColor = System.Drawing.SystemColors.Control
		Me.DRemove.Cursor = System.Windows.Forms.Cursors.Default
		Me.DRemove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DRemove.Location = New System.Drawing.Point(197, 219)
		Me.DRemove.Name = "DRemove"
		Me.DRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.DRemove.Size = New System.Drawing.Size(57, 25)
		Me.DRemove.TabIndex = 25
		Me.DRemove.Text = "除去"
		Me.DRemove.UseVisualStyleBackColor = false
		'
		'_QrunApp5
		'
		Me._QrunApp5.BackColor = System.Drawing.SystemColors.Control
		Me._QrunApp5.Cursor = System.Windows.Forms.Cursors.Default
		Me._QrunApp5.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._QrunApp5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._QrunApp5.Location = New System.Drawing.Point(57, 144)
		Me._QrunApp5.Name = "_QrunApp5"
		Me._QrunApp5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._QrunApp5.Size = New System.Drawing.Size(121, 25)
		Me._QrunApp5.TabIndex = 24
		Me._QrunApp5.Text = "未登録"
		Me._QrunApp5.UseVisualStyleBackColor = false
		'
		'_QrunApp4
		'
		Me._QrunApp4.BackColor = System.Drawing.SystemColors.Control
		Me._QrunApp4.Cursor = System.Windows.Forms.Cursors.Default
		Me._QrunApp4.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._QrunApp4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._QrunApp4.Location = New System.Drawing.Point(57, 118)
		Me._QrunApp4.Name = "_QrunApp4"
		Me._QrunApp4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._QrunApp4.Size = New System.Drawing.Size(121, 25)
		Me._QrunApp4.TabIndex = 23
		Me._QrunApp4.Text = "未登録"
		Me._QrunApp4.UseVisualStyleBackColor = false
		'
		'_QrunApp3
		'
		Me._QrunApp3.BackColor = System.Drawing.SystemColors.Control
		Me._QrunApp3.Cursor = System.Windows.Forms.Cursors.Default
		Me._QrunApp3.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._QrunApp3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._QrunApp3.Location = New System.Drawing.Point(57, 93)
		Me._QrunApp3.Name = "_QrunApp3"
		Me._QrunApp3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._QrunApp3.Size = New System.Drawing.Size(121, 25)
		Me._QrunApp3.TabIndex = 22
		Me._QrunApp3.Text = "未登録"
		Me._QrunApp3.UseVisualStyleBackColor = false
		'
		'_QrunApp2
		'
		Me._QrunApp2.BackColor = System.Drawing.SystemColors.Control
		Me._QrunApp2.Cursor = System.Windows.Forms.Cursors.Default
		Me._QrunApp2.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._QrunApp2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._QrunApp2.Location = New System.Drawing.Point(57, 68)
		Me._QrunApp2.Name = "_QrunApp2"
		Me._QrunApp2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._QrunApp2.Size = New System.Drawing.Size(121, 25)
		Me._QrunApp2.TabIndex = 21
		Me._QrunApp2.Text = "未登録"
		Me._QrunApp2.UseVisualStyleBackColor = false
		'
		'_QrunApp1
		'
		Me._QrunApp1.BackColor = System.Drawing.SystemColors.Control
		Me._QrunApp1.Cursor = System.Windows.Forms.Cursors.Default
		Me._QrunApp1.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._QrunApp1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._QrunApp1.Location = New System.Drawing.Point(57, 42)
		Me._QrunApp1.Name = "_QrunApp1"
		Me._QrunApp1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._QrunApp1.Size = New System.Drawing.Size(121, 25)
		Me._QrunApp1.TabIndex = 20
		Me._QrunApp1.Text = "未登録"
		Me._QrunApp1.UseVisualStyleBackColor = false
		'
		'QDoDn
		'
		Me.QDoDn.BackColor = System.Drawing.SystemColors.Control
		Me.QDoDn.Cursor = System.Windows.Forms.Cursors.Default
		Me.QDoDn.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.QDoDn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.QDoDn.Location = New System.Drawing.Point(227, 187)
		Me.QDoDn.Name = "QDoDn"
		Me.QDoDn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.QDoDn.Size = New System.Drawing.Size(27, 25)
		Me.QDoDn.TabIndex = 19
		Me.QDoDn.TabStop = false
		Me.QDoDn.Text = "↓"
		Me.QDoDn.UseVisualStyleBackColor = false
		'
		'QDoUp
		'
		Me.QDoUp.BackColor = System.Drawing.SystemColors.Control
		Me.QDoUp.Cursor = System.Windows.Forms.Cursors.Default
		Me.QDoUp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.QDoUp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.QDoUp.Location = New System.Drawing.Point(197, 187)
		Me.QDoUp.Name = "QDoUp"
		Me.QDoUp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.QDoUp.Size = New System.Drawing.Size(27, 25)
		Me.QDoUp.TabIndex = 18
		Me.QDoUp.TabStop = false
		Me.QDoUp.Text = "↑"
		Me.QDoUp.UseVisualStyleBackColor = false
		'
		'OKButton
		'
		Me.OKButton.BackColor = System.Drawing.SystemColors.Control
		Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OKButton.Location = New System.Drawing.Point(121, 289)
		Me.OKButton.Name = "OKButton"
		Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OKButton.Size = New System.Drawing.Size(81, 33)
		Me.OKButton.TabIndex = 17
		Me.OKButton.Text = "OK"
		Me.OKButton.UseVisualStyleBackColor = false
		'
		'CancelButton_Renamed
		'
		Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
		Me.CancelButton_Renamed.DialogResult = System.Windows.Forms.DialogResult.No
		Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CancelButton_Renamed.Location = New System.Drawing.Point(33, 289)
		Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
		Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 33)
		Me.CancelButton_Renamed.TabIndex = 15
		Me.CancelButton_Renamed.Text = "ｷｬﾝｾﾙ"
		Me.CancelButton_Renamed.UseVisualStyleBackColor = false
		'
		'_QrunApp0
		'
		Me._QrunApp0.Cursor = System.Windows.Forms.Cursors.Default
		Me._QrunApp0.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._QrunApp0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._QrunApp0.Location = New System.Drawing.Point(57, 17)
		Me._QrunApp0.Name = "_QrunApp0"
		Me._QrunApp0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._QrunApp0.Size = New System.Drawing.Size(121, 25)
		Me._QrunApp0.TabIndex = 16
		Me._QrunApp0.Text = "未登録"
		Me._QrunApp0.UseVisualStyleBackColor = false
		'
		'FrmMenuOdr
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(280, 334)
		Me.Controls.Add(Me._QrunApp9)
		Me.Controls.Add(Me._QrunApp8)
		Me.Controls.Add(Me._QrunApp7)
		Me.Controls.Add(Me._QrunApp6)
		Me.Controls.Add(Me.DRemove)
		Me.Controls.Add(Me._QrunApp5)
		Me.Controls.Add(Me._QrunApp4)
		Me.Controls.Add(Me._QrunApp3)
		Me.Controls.Add(Me._QrunApp2)
		Me.Controls.Add(Me._QrunApp1)
		Me.Controls.Add(Me.QDoDn)
		Me.Controls.Add(Me.QDoUp)
		Me.Controls.Add(Me.OKButton)
		Me.Controls.Add(Me.CancelButton_Renamed)
		Me.Controls.Add(Me._QrunApp0)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.Name = "FrmMenuOdr"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "ﾒﾆｭｰ順序変更"
		Me.ResumeLayout(false)

End Sub
    Public WithEvents _QrunApp9 As System.Windows.Forms.Button
    Public WithEvents _QrunApp8 As System.Windows.Forms.Button
    Public WithEvents _QrunApp7 As System.Windows.Forms.Button
    Public WithEvents _QrunApp6 As System.Windows.Forms.Button
    Public WithEvents DRemove As System.Windows.Forms.Button
    Public WithEvents _QrunApp5 As System.Windows.Forms.Button
    Public WithEvents _QrunApp4 As System.Windows.Forms.Button
    Public WithEvents _QrunApp3 As System.Windows.Forms.Button
    Public WithEvents _QrunApp2 As System.Windows.Forms.Button
    Public WithEvents _QrunApp1 As System.Windows.Forms.Button
    Public WithEvents QDoDn As System.Windows.Forms.Button
    Public WithEvents QDoUp As System.Windows.Forms.Button
    Public WithEvents OKButton As System.Windows.Forms.Button
    Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
    Public WithEvents _QrunApp0 As System.Windows.Forms.Button
#End Region 
End Class
