<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetFlCOnfirm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSetFlCOnfirm))
        Me.QCXL = New System.Windows.Forms.Button()
        Me.QOK = New System.Windows.Forms.Button()
        Me.QAutoCheck = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'QCXL
        '
        Me.QCXL.Location = New System.Drawing.Point(26, 80)
        Me.QCXL.Name = "QCXL"
        Me.QCXL.Size = New System.Drawing.Size(67, 29)
        Me.QCXL.TabIndex = 0
        Me.QCXL.Text = "ｷｬﾝｾﾙ"
        Me.QCXL.UseVisualStyleBackColor = True
        '
        'QOK
        '
        Me.QOK.Location = New System.Drawing.Point(99, 80)
        Me.QOK.Name = "QOK"
        Me.QOK.Size = New System.Drawing.Size(67, 29)
        Me.QOK.TabIndex = 7
        Me.QOK.Text = "OK"
        Me.QOK.UseVisualStyleBackColor = True
        '
        'QAutoCheck
        '
        Me.QAutoCheck.AutoSize = True
        Me.QAutoCheck.Location = New System.Drawing.Point(30, 55)
        Me.QAutoCheck.Name = "QAutoCheck"
        Me.QAutoCheck.Size = New System.Drawing.Size(136, 16)
        Me.QAutoCheck.TabIndex = 1
        Me.QAutoCheck.Text = "起動時に自動確認する"
        Me.QAutoCheck.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 26)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "ランチャ起動時にダウンロードセンターの" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "バージョ" &
    "ンアップ情報を自動確認しますか？"
        '
        'FrmSetFlCOnfirm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(291, 124)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.QAutoCheck)
        Me.Controls.Add(Me.QOK)
        Me.Controls.Add(Me.QCXL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmSetFlCOnfirm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "（自動確認設定）"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents QCXL As System.Windows.Forms.Button
    Friend WithEvents QOK As System.Windows.Forms.Button
    Friend WithEvents QAutoCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
