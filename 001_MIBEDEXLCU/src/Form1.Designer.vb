<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.QTargetLauncher = New System.Windows.Forms.TextBox()
        Me.LabelCurrentExe = New System.Windows.Forms.Label()
        Me.QGetLauncher = New System.Windows.Forms.Button()
        Me.QCXL = New System.Windows.Forms.Button()
        Me.QOK = New System.Windows.Forms.Button()
        Me.QDefaultPath = New System.Windows.Forms.TextBox()
        Me.QTargetLauncherVsn = New System.Windows.Forms.TextBox()
        Me.QSourceLauncher = New System.Windows.Forms.TextBox()
        Me.QSourceLauncherVsn = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelSelectError = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LabelNewExe = New System.Windows.Forms.Label()
        Me.QGetNewLauncher = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'QTargetLauncher
        '
        Me.QTargetLauncher.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QTargetLauncher.Location = New System.Drawing.Point(23, 37)
        Me.QTargetLauncher.Name = "QTargetLauncher"
        Me.QTargetLauncher.ReadOnly = True
        Me.QTargetLauncher.Size = New System.Drawing.Size(335, 19)
        Me.QTargetLauncher.TabIndex = 1
        Me.QTargetLauncher.TabStop = False
        '
        'LabelCurrentExe
        '
        Me.LabelCurrentExe.AutoSize = True
        Me.LabelCurrentExe.Location = New System.Drawing.Point(21, 22)
        Me.LabelCurrentExe.Name = "LabelCurrentExe"
        Me.LabelCurrentExe.Size = New System.Drawing.Size(128, 12)
        Me.LabelCurrentExe.TabIndex = 1
        Me.LabelCurrentExe.Text = "バージョンアップするランチャ"
        '
        'QGetLauncher
        '
        Me.QGetLauncher.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QGetLauncher.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QGetLauncher.Location = New System.Drawing.Point(364, 33)
        Me.QGetLauncher.Name = "QGetLauncher"
        Me.QGetLauncher.Size = New System.Drawing.Size(68, 26)
        Me.QGetLauncher.TabIndex = 2
        Me.QGetLauncher.Text = "参照(･･･)"
        Me.QGetLauncher.UseVisualStyleBackColor = True
        '
        'QCXL
        '
        Me.QCXL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.QCXL.Location = New System.Drawing.Point(23, 134)
        Me.QCXL.Name = "QCXL"
        Me.QCXL.Size = New System.Drawing.Size(65, 27)
        Me.QCXL.TabIndex = 0
        Me.QCXL.Text = "ｷｬﾝｾﾙ"
        Me.QCXL.UseVisualStyleBackColor = True
        '
        'QOK
        '
        Me.QOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.QOK.Location = New System.Drawing.Point(94, 134)
        Me.QOK.Name = "QOK"
        Me.QOK.Size = New System.Drawing.Size(70, 27)
        Me.QOK.TabIndex = 4
        Me.QOK.Text = "OK"
        Me.QOK.UseVisualStyleBackColor = True
        '
        'QDefaultPath
        '
        Me.QDefaultPath.BackColor = System.Drawing.SystemColors.Window
        Me.QDefaultPath.ForeColor = System.Drawing.Color.Red
        Me.QDefaultPath.Location = New System.Drawing.Point(406, 143)
        Me.QDefaultPath.Name = "QDefaultPath"
        Me.QDefaultPath.Size = New System.Drawing.Size(57, 19)
        Me.QDefaultPath.TabIndex = 7
        Me.QDefaultPath.Visible = False
        '
        'QTargetLauncherVsn
        '
        Me.QTargetLauncherVsn.ForeColor = System.Drawing.Color.Red
        Me.QTargetLauncherVsn.Location = New System.Drawing.Point(285, 116)
        Me.QTargetLauncherVsn.Name = "QTargetLauncherVsn"
        Me.QTargetLauncherVsn.Size = New System.Drawing.Size(40, 19)
        Me.QTargetLauncherVsn.TabIndex = 8
        Me.QTargetLauncherVsn.Visible = False
        '
        'QSourceLauncher
        '
        Me.QSourceLauncher.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QSourceLauncher.ForeColor = System.Drawing.SystemColors.WindowText
        Me.QSourceLauncher.Location = New System.Drawing.Point(23, 87)
        Me.QSourceLauncher.Name = "QSourceLauncher"
        Me.QSourceLauncher.ReadOnly = True
        Me.QSourceLauncher.Size = New System.Drawing.Size(335, 19)
        Me.QSourceLauncher.TabIndex = 3
        Me.QSourceLauncher.TabStop = False
        '
        'QSourceLauncherVsn
        '
        Me.QSourceLauncherVsn.ForeColor = System.Drawing.Color.Red
        Me.QSourceLauncherVsn.Location = New System.Drawing.Point(285, 140)
        Me.QSourceLauncherVsn.Name = "QSourceLauncherVsn"
        Me.QSourceLauncherVsn.Size = New System.Drawing.Size(40, 19)
        Me.QSourceLauncherVsn.TabIndex = 10
        Me.QSourceLauncherVsn.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(167, 119)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 12)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "QTargetLauncherVsn"
        Me.Label2.Visible = False
        '
        'LabelSelectError
        '
        Me.LabelSelectError.AutoSize = True
        Me.LabelSelectError.ForeColor = System.Drawing.Color.Red
        Me.LabelSelectError.Location = New System.Drawing.Point(21, 109)
        Me.LabelSelectError.Name = "LabelSelectError"
        Me.LabelSelectError.Size = New System.Drawing.Size(89, 12)
        Me.LabelSelectError.TabIndex = 12
        Me.LabelSelectError.Text = "LabelSelectError"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(167, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(114, 12)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "QSourceLauncherVsn"
        Me.Label4.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(327, 146)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 12)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "QDefaultPath"
        Me.Label6.Visible = False
        '
        'LabelNewExe
        '
        Me.LabelNewExe.AutoSize = True
        Me.LabelNewExe.Location = New System.Drawing.Point(21, 72)
        Me.LabelNewExe.Name = "LabelNewExe"
        Me.LabelNewExe.Size = New System.Drawing.Size(70, 12)
        Me.LabelNewExe.TabIndex = 16
        Me.LabelNewExe.Text = "新しいランチャ"
        '
        'QGetNewLauncher
        '
        Me.QGetNewLauncher.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QGetNewLauncher.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QGetNewLauncher.Location = New System.Drawing.Point(364, 83)
        Me.QGetNewLauncher.Name = "QGetNewLauncher"
        Me.QGetNewLauncher.Size = New System.Drawing.Size(68, 26)
        Me.QGetNewLauncher.TabIndex = 4
        Me.QGetNewLauncher.Text = "参照(･･･)"
        Me.QGetNewLauncher.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 185)
        Me.Controls.Add(Me.QGetNewLauncher)
        Me.Controls.Add(Me.LabelNewExe)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LabelSelectError)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.QSourceLauncherVsn)
        Me.Controls.Add(Me.QSourceLauncher)
        Me.Controls.Add(Me.QTargetLauncherVsn)
        Me.Controls.Add(Me.QDefaultPath)
        Me.Controls.Add(Me.QOK)
        Me.Controls.Add(Me.QCXL)
        Me.Controls.Add(Me.QGetLauncher)
        Me.Controls.Add(Me.LabelCurrentExe)
        Me.Controls.Add(Me.QTargetLauncher)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ランチャバージョンアップ"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents QTargetLauncher As System.Windows.Forms.TextBox
    Friend WithEvents LabelCurrentExe As System.Windows.Forms.Label
    Friend WithEvents QGetLauncher As System.Windows.Forms.Button
    Friend WithEvents QCXL As System.Windows.Forms.Button
    Friend WithEvents QOK As System.Windows.Forms.Button
    Friend WithEvents QDefaultPath As System.Windows.Forms.TextBox
    Friend WithEvents QTargetLauncherVsn As System.Windows.Forms.TextBox
    Friend WithEvents QSourceLauncher As System.Windows.Forms.TextBox
    Friend WithEvents QSourceLauncherVsn As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelSelectError As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LabelNewExe As System.Windows.Forms.Label
    Friend WithEvents QGetNewLauncher As System.Windows.Forms.Button

End Class
