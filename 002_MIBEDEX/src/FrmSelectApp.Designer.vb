<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelectApp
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSelectApp))
        Me._QSerialNumber0 = New System.Windows.Forms.TextBox()
        Me._Check0 = New System.Windows.Forms.CheckBox()
        Me.lblAlreadyExist = New System.Windows.Forms.Label()
        Me.lblMsg01 = New System.Windows.Forms.Label()
        Me.CheckZip = New System.Windows.Forms.CheckBox()
        Me.QCXL = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me._QSerialNumber1 = New System.Windows.Forms.TextBox()
        Me._Check1 = New System.Windows.Forms.CheckBox()
        Me._QSerialNumber2 = New System.Windows.Forms.TextBox()
        Me._Check2 = New System.Windows.Forms.CheckBox()
        Me._QSerialNumber3 = New System.Windows.Forms.TextBox()
        Me._Check3 = New System.Windows.Forms.CheckBox()
        Me._QSerialNumber4 = New System.Windows.Forms.TextBox()
        Me._Check4 = New System.Windows.Forms.CheckBox()
        Me._QSerialNumber5 = New System.Windows.Forms.TextBox()
        Me._Check5 = New System.Windows.Forms.CheckBox()
        Me._QSerialNumber6 = New System.Windows.Forms.TextBox()
        Me._Check6 = New System.Windows.Forms.CheckBox()
        Me._QSerialNumber7 = New System.Windows.Forms.TextBox()
        Me._Check7 = New System.Windows.Forms.CheckBox()
        Me._QSerialNumber8 = New System.Windows.Forms.TextBox()
        Me._Check8 = New System.Windows.Forms.CheckBox()
        Me._QSerialNumber9 = New System.Windows.Forms.TextBox()
        Me._Check9 = New System.Windows.Forms.CheckBox()
        Me.lnAppendLine = New System.Windows.Forms.Label()
        Me.lblAppendApps = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblKProgressBar1 = New System.Windows.Forms.Label()
        Me.QSelectBit = New System.Windows.Forms.GroupBox()
        Me.QSelctX64 = New System.Windows.Forms.RadioButton()
        Me.QSelctX86 = New System.Windows.Forms.RadioButton()
        Me.LblSelectBitError = New System.Windows.Forms.Label()
        Me.QBitError = New System.Windows.Forms.TextBox()
        Me.QSelectBit.SuspendLayout()
        Me.SuspendLayout()
        '
        '_QSerialNumber0
        '
        Me._QSerialNumber0.AcceptsReturn = True
        Me._QSerialNumber0.BackColor = System.Drawing.SystemColors.Window
        Me._QSerialNumber0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._QSerialNumber0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._QSerialNumber0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._QSerialNumber0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._QSerialNumber0.Location = New System.Drawing.Point(258, 96)
        Me._QSerialNumber0.MaxLength = 10
        Me._QSerialNumber0.Name = "_QSerialNumber0"
        Me._QSerialNumber0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._QSerialNumber0.Size = New System.Drawing.Size(95, 20)
        Me._QSerialNumber0.TabIndex = 2
        '
        '_Check0
        '
        Me._Check0.BackColor = System.Drawing.SystemColors.Control
        Me._Check0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Check0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check0.Location = New System.Drawing.Point(27, 96)
        Me._Check0.Name = "_Check0"
        Me._Check0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check0.Size = New System.Drawing.Size(225, 17)
        Me._Check0.TabIndex = 1
        Me._Check0.Text = "_Check0"
        Me._Check0.UseVisualStyleBackColor = False
        '
        'lblAlreadyExist
        '
        Me.lblAlreadyExist.BackColor = System.Drawing.SystemColors.Control
        Me.lblAlreadyExist.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAlreadyExist.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAlreadyExist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlreadyExist.Location = New System.Drawing.Point(24, 76)
        Me.lblAlreadyExist.Name = "lblAlreadyExist"
        Me.lblAlreadyExist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAlreadyExist.Size = New System.Drawing.Size(308, 17)
        Me.lblAlreadyExist.TabIndex = 32
        Me.lblAlreadyExist.Text = "登録されているｱﾌﾟﾘｹｰｼｮﾝ"
        '
        'lblMsg01
        '
        Me.lblMsg01.BackColor = System.Drawing.SystemColors.Control
        Me.lblMsg01.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg01.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg01.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg01.Location = New System.Drawing.Point(24, 9)
        Me.lblMsg01.Name = "lblMsg01"
        Me.lblMsg01.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg01.Size = New System.Drawing.Size(329, 17)
        Me.lblMsg01.TabIndex = 31
        Me.lblMsg01.Text = "ﾊﾞｰｼﾞｮﾝｱｯﾌﾟまたは追加するｱﾌﾟﾘｹｰｼｮﾝを選択して下さい。"
        '
        'CheckZip
        '
        Me.CheckZip.BackColor = System.Drawing.SystemColors.Control
        Me.CheckZip.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckZip.Enabled = False
        Me.CheckZip.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckZip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckZip.Location = New System.Drawing.Point(27, 266)
        Me.CheckZip.Name = "CheckZip"
        Me.CheckZip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckZip.Size = New System.Drawing.Size(320, 17)
        Me.CheckZip.TabIndex = 21
        Me.CheckZip.Text = "郵便番号辞書"
        Me.CheckZip.UseVisualStyleBackColor = False
        '
        'QCXL
        '
        Me.QCXL.BackColor = System.Drawing.SystemColors.Control
        Me.QCXL.Cursor = System.Windows.Forms.Cursors.Default
        Me.QCXL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QCXL.Location = New System.Drawing.Point(26, 378)
        Me.QCXL.Name = "QCXL"
        Me.QCXL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QCXL.Size = New System.Drawing.Size(61, 28)
        Me.QCXL.TabIndex = 0
        Me.QCXL.Text = "ｷｬﾝｾﾙ"
        Me.QCXL.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(99, 378)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(61, 28)
        Me.OKButton.TabIndex = 22
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        '_QSerialNumber1
        '
        Me._QSerialNumber1.AcceptsReturn = True
        Me._QSerialNumber1.BackColor = System.Drawing.SystemColors.Window
        Me._QSerialNumber1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._QSerialNumber1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._QSerialNumber1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._QSerialNumber1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._QSerialNumber1.Location = New System.Drawing.Point(258, 114)
        Me._QSerialNumber1.MaxLength = 10
        Me._QSerialNumber1.Name = "_QSerialNumber1"
        Me._QSerialNumber1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._QSerialNumber1.Size = New System.Drawing.Size(95, 20)
        Me._QSerialNumber1.TabIndex = 4
        '
        '_Check1
        '
        Me._Check1.BackColor = System.Drawing.SystemColors.Control
        Me._Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check1.Location = New System.Drawing.Point(27, 113)
        Me._Check1.Name = "_Check1"
        Me._Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check1.Size = New System.Drawing.Size(225, 17)
        Me._Check1.TabIndex = 3
        Me._Check1.Text = "_Check1"
        Me._Check1.UseVisualStyleBackColor = False
        '
        '_QSerialNumber2
        '
        Me._QSerialNumber2.AcceptsReturn = True
        Me._QSerialNumber2.BackColor = System.Drawing.SystemColors.Window
        Me._QSerialNumber2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._QSerialNumber2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._QSerialNumber2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._QSerialNumber2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._QSerialNumber2.Location = New System.Drawing.Point(258, 131)
        Me._QSerialNumber2.MaxLength = 10
        Me._QSerialNumber2.Name = "_QSerialNumber2"
        Me._QSerialNumber2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._QSerialNumber2.Size = New System.Drawing.Size(95, 20)
        Me._QSerialNumber2.TabIndex = 6
        '
        '_Check2
        '
        Me._Check2.BackColor = System.Drawing.SystemColors.Control
        Me._Check2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Check2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check2.Location = New System.Drawing.Point(27, 130)
        Me._Check2.Name = "_Check2"
        Me._Check2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check2.Size = New System.Drawing.Size(225, 17)
        Me._Check2.TabIndex = 5
        Me._Check2.Text = "_Check2"
        Me._Check2.UseVisualStyleBackColor = False
        '
        '_QSerialNumber3
        '
        Me._QSerialNumber3.AcceptsReturn = True
        Me._QSerialNumber3.BackColor = System.Drawing.SystemColors.Window
        Me._QSerialNumber3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._QSerialNumber3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._QSerialNumber3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._QSerialNumber3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._QSerialNumber3.Location = New System.Drawing.Point(258, 148)
        Me._QSerialNumber3.MaxLength = 10
        Me._QSerialNumber3.Name = "_QSerialNumber3"
        Me._QSerialNumber3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._QSerialNumber3.Size = New System.Drawing.Size(95, 20)
        Me._QSerialNumber3.TabIndex = 8
        '
        '_Check3
        '
        Me._Check3.BackColor = System.Drawing.SystemColors.Control
        Me._Check3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Check3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check3.Location = New System.Drawing.Point(27, 147)
        Me._Check3.Name = "_Check3"
        Me._Check3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check3.Size = New System.Drawing.Size(225, 17)
        Me._Check3.TabIndex = 7
        Me._Check3.Text = "_Check3"
        Me._Check3.UseVisualStyleBackColor = False
        '
        '_QSerialNumber4
        '
        Me._QSerialNumber4.AcceptsReturn = True
        Me._QSerialNumber4.BackColor = System.Drawing.SystemColors.Window
        Me._QSerialNumber4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._QSerialNumber4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._QSerialNumber4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._QSerialNumber4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._QSerialNumber4.Location = New System.Drawing.Point(258, 165)
        Me._QSerialNumber4.MaxLength = 10
        Me._QSerialNumber4.Name = "_QSerialNumber4"
        Me._QSerialNumber4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._QSerialNumber4.Size = New System.Drawing.Size(95, 20)
        Me._QSerialNumber4.TabIndex = 10
        '
        '_Check4
        '
        Me._Check4.BackColor = System.Drawing.SystemColors.Control
        Me._Check4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Check4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check4.Location = New System.Drawing.Point(27, 164)
        Me._Check4.Name = "_Check4"
        Me._Check4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check4.Size = New System.Drawing.Size(225, 17)
        Me._Check4.TabIndex = 9
        Me._Check4.Text = "_Check4"
        Me._Check4.UseVisualStyleBackColor = False
        '
        '_QSerialNumber5
        '
        Me._QSerialNumber5.AcceptsReturn = True
        Me._QSerialNumber5.BackColor = System.Drawing.SystemColors.Window
        Me._QSerialNumber5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._QSerialNumber5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._QSerialNumber5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._QSerialNumber5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._QSerialNumber5.Location = New System.Drawing.Point(258, 182)
        Me._QSerialNumber5.MaxLength = 10
        Me._QSerialNumber5.Name = "_QSerialNumber5"
        Me._QSerialNumber5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._QSerialNumber5.Size = New System.Drawing.Size(95, 20)
        Me._QSerialNumber5.TabIndex = 12
        '
        '_Check5
        '
        Me._Check5.BackColor = System.Drawing.SystemColors.Control
        Me._Check5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Check5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check5.Location = New System.Drawing.Point(27, 181)
        Me._Check5.Name = "_Check5"
        Me._Check5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check5.Size = New System.Drawing.Size(225, 17)
        Me._Check5.TabIndex = 11
        Me._Check5.Text = "_Check5"
        Me._Check5.UseVisualStyleBackColor = False
        '
        '_QSerialNumber6
        '
        Me._QSerialNumber6.AcceptsReturn = True
        Me._QSerialNumber6.BackColor = System.Drawing.SystemColors.Window
        Me._QSerialNumber6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._QSerialNumber6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._QSerialNumber6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._QSerialNumber6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._QSerialNumber6.Location = New System.Drawing.Point(258, 199)
        Me._QSerialNumber6.MaxLength = 10
        Me._QSerialNumber6.Name = "_QSerialNumber6"
        Me._QSerialNumber6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._QSerialNumber6.Size = New System.Drawing.Size(95, 20)
        Me._QSerialNumber6.TabIndex = 14
        '
        '_Check6
        '
        Me._Check6.BackColor = System.Drawing.SystemColors.Control
        Me._Check6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Check6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check6.Location = New System.Drawing.Point(27, 198)
        Me._Check6.Name = "_Check6"
        Me._Check6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check6.Size = New System.Drawing.Size(225, 17)
        Me._Check6.TabIndex = 13
        Me._Check6.Text = "_Check6"
        Me._Check6.UseVisualStyleBackColor = False
        '
        '_QSerialNumber7
        '
        Me._QSerialNumber7.AcceptsReturn = True
        Me._QSerialNumber7.BackColor = System.Drawing.SystemColors.Window
        Me._QSerialNumber7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._QSerialNumber7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._QSerialNumber7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._QSerialNumber7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._QSerialNumber7.Location = New System.Drawing.Point(258, 216)
        Me._QSerialNumber7.MaxLength = 10
        Me._QSerialNumber7.Name = "_QSerialNumber7"
        Me._QSerialNumber7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._QSerialNumber7.Size = New System.Drawing.Size(95, 20)
        Me._QSerialNumber7.TabIndex = 16
        '
        '_Check7
        '
        Me._Check7.BackColor = System.Drawing.SystemColors.Control
        Me._Check7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Check7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check7.Location = New System.Drawing.Point(27, 215)
        Me._Check7.Name = "_Check7"
        Me._Check7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check7.Size = New System.Drawing.Size(225, 17)
        Me._Check7.TabIndex = 15
        Me._Check7.Text = "_Check7"
        Me._Check7.UseVisualStyleBackColor = False
        '
        '_QSerialNumber8
        '
        Me._QSerialNumber8.AcceptsReturn = True
        Me._QSerialNumber8.BackColor = System.Drawing.SystemColors.Window
        Me._QSerialNumber8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._QSerialNumber8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._QSerialNumber8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._QSerialNumber8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._QSerialNumber8.Location = New System.Drawing.Point(258, 233)
        Me._QSerialNumber8.MaxLength = 10
        Me._QSerialNumber8.Name = "_QSerialNumber8"
        Me._QSerialNumber8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._QSerialNumber8.Size = New System.Drawing.Size(95, 20)
        Me._QSerialNumber8.TabIndex = 18
        '
        '_Check8
        '
        Me._Check8.BackColor = System.Drawing.SystemColors.Control
        Me._Check8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Check8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check8.Location = New System.Drawing.Point(27, 232)
        Me._Check8.Name = "_Check8"
        Me._Check8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check8.Size = New System.Drawing.Size(225, 17)
        Me._Check8.TabIndex = 17
        Me._Check8.Text = "_Check8"
        Me._Check8.UseVisualStyleBackColor = False
        '
        '_QSerialNumber9
        '
        Me._QSerialNumber9.AcceptsReturn = True
        Me._QSerialNumber9.BackColor = System.Drawing.SystemColors.Window
        Me._QSerialNumber9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._QSerialNumber9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._QSerialNumber9.ForeColor = System.Drawing.SystemColors.WindowText
        Me._QSerialNumber9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._QSerialNumber9.Location = New System.Drawing.Point(258, 250)
        Me._QSerialNumber9.MaxLength = 10
        Me._QSerialNumber9.Name = "_QSerialNumber9"
        Me._QSerialNumber9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._QSerialNumber9.Size = New System.Drawing.Size(95, 20)
        Me._QSerialNumber9.TabIndex = 20
        '
        '_Check9
        '
        Me._Check9.BackColor = System.Drawing.SystemColors.Control
        Me._Check9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Check9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check9.Location = New System.Drawing.Point(27, 249)
        Me._Check9.Name = "_Check9"
        Me._Check9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check9.Size = New System.Drawing.Size(225, 17)
        Me._Check9.TabIndex = 19
        Me._Check9.Text = "_Check9"
        Me._Check9.UseVisualStyleBackColor = False
        '
        'lnAppendLine
        '
        Me.lnAppendLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lnAppendLine.Location = New System.Drawing.Point(26, 294)
        Me.lnAppendLine.Name = "lnAppendLine"
        Me.lnAppendLine.Size = New System.Drawing.Size(335, 1)
        Me.lnAppendLine.TabIndex = 33
        '
        'lblAppendApps
        '
        Me.lblAppendApps.BackColor = System.Drawing.SystemColors.Control
        Me.lblAppendApps.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAppendApps.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAppendApps.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAppendApps.Location = New System.Drawing.Point(24, 295)
        Me.lblAppendApps.Name = "lblAppendApps"
        Me.lblAppendApps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAppendApps.Size = New System.Drawing.Size(345, 17)
        Me.lblAppendApps.TabIndex = 34
        Me.lblAppendApps.Text = "追加できるｱﾌﾟﾘｹｰｼｮﾝ "
        Me.lblAppendApps.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(25, 409)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(331, 14)
        Me.ProgressBar1.TabIndex = 35
        Me.ProgressBar1.Visible = False
        '
        'lblKProgressBar1
        '
        Me.lblKProgressBar1.BackColor = System.Drawing.SystemColors.Control
        Me.lblKProgressBar1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKProgressBar1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKProgressBar1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKProgressBar1.Location = New System.Drawing.Point(166, 386)
        Me.lblKProgressBar1.Name = "lblKProgressBar1"
        Me.lblKProgressBar1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKProgressBar1.Size = New System.Drawing.Size(202, 11)
        Me.lblKProgressBar1.TabIndex = 36
        Me.lblKProgressBar1.Text = "ﾊﾞｰｼﾞｮﾝｱｯﾌﾟ 進捗状況"
        Me.lblKProgressBar1.Visible = False
        '
        'QSelectBit
        '
        Me.QSelectBit.Controls.Add(Me.QSelctX64)
        Me.QSelectBit.Controls.Add(Me.QSelctX86)
        Me.QSelectBit.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QSelectBit.Location = New System.Drawing.Point(25, 29)
        Me.QSelectBit.Name = "QSelectBit"
        Me.QSelectBit.Size = New System.Drawing.Size(202, 42)
        Me.QSelectBit.TabIndex = 37
        Me.QSelectBit.TabStop = False
        Me.QSelectBit.Text = "ｼｽﾃﾑﾋﾞｯﾄ選択"
        '
        'QSelctX64
        '
        Me.QSelctX64.AutoSize = True
        Me.QSelctX64.Location = New System.Drawing.Point(105, 18)
        Me.QSelctX64.Name = "QSelctX64"
        Me.QSelctX64.Size = New System.Drawing.Size(93, 17)
        Me.QSelctX64.TabIndex = 1
        Me.QSelctX64.Text = "64ビット(x64)"
        Me.QSelctX64.UseVisualStyleBackColor = True
        '
        'QSelctX86
        '
        Me.QSelctX86.AutoSize = True
        Me.QSelctX86.Location = New System.Drawing.Point(6, 18)
        Me.QSelctX86.Name = "QSelctX86"
        Me.QSelctX86.Size = New System.Drawing.Size(93, 17)
        Me.QSelctX86.TabIndex = 0
        Me.QSelctX86.Text = "32ビット(x86)"
        Me.QSelctX86.UseVisualStyleBackColor = True
        '
        'LblSelectBitError
        '
        Me.LblSelectBitError.AutoSize = True
        Me.LblSelectBitError.ForeColor = System.Drawing.Color.Red
        Me.LblSelectBitError.Location = New System.Drawing.Point(233, 42)
        Me.LblSelectBitError.Name = "LblSelectBitError"
        Me.LblSelectBitError.Size = New System.Drawing.Size(38, 12)
        Me.LblSelectBitError.TabIndex = 38
        Me.LblSelectBitError.Text = "Label1"
        Me.LblSelectBitError.Visible = False
        '
        'QBitError
        '
        Me.QBitError.ForeColor = System.Drawing.Color.Red
        Me.QBitError.Location = New System.Drawing.Point(313, 39)
        Me.QBitError.Name = "QBitError"
        Me.QBitError.Size = New System.Drawing.Size(34, 19)
        Me.QBitError.TabIndex = 39
        Me.QBitError.Text = "0"
        Me.QBitError.Visible = False
        '
        'FrmSelectApp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(372, 429)
        Me.ControlBox = False
        Me.Controls.Add(Me.QBitError)
        Me.Controls.Add(Me.LblSelectBitError)
        Me.Controls.Add(Me.QSelectBit)
        Me.Controls.Add(Me.lblKProgressBar1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lblAppendApps)
        Me.Controls.Add(Me.lnAppendLine)
        Me.Controls.Add(Me._QSerialNumber9)
        Me.Controls.Add(Me._Check9)
        Me.Controls.Add(Me._QSerialNumber8)
        Me.Controls.Add(Me._Check8)
        Me.Controls.Add(Me._QSerialNumber7)
        Me.Controls.Add(Me._Check7)
        Me.Controls.Add(Me._QSerialNumber6)
        Me.Controls.Add(Me._Check6)
        Me.Controls.Add(Me._QSerialNumber5)
        Me.Controls.Add(Me._Check5)
        Me.Controls.Add(Me._QSerialNumber4)
        Me.Controls.Add(Me._Check4)
        Me.Controls.Add(Me._QSerialNumber3)
        Me.Controls.Add(Me._Check3)
        Me.Controls.Add(Me._QSerialNumber2)
        Me.Controls.Add(Me._Check2)
        Me.Controls.Add(Me._QSerialNumber1)
        Me.Controls.Add(Me._Check1)
        Me.Controls.Add(Me.CheckZip)
        Me.Controls.Add(Me.QCXL)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me._QSerialNumber0)
        Me.Controls.Add(Me._Check0)
        Me.Controls.Add(Me.lblAlreadyExist)
        Me.Controls.Add(Me.lblMsg01)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmSelectApp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ﾊﾞｰｼﾞｮﾝｱｯﾌﾟｱﾌﾟﾘｹｰｼｮﾝ選択"
        Me.TopMost = True
        Me.QSelectBit.ResumeLayout(False)
        Me.QSelectBit.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents _QSerialNumber0 As System.Windows.Forms.TextBox
    Public WithEvents _Check0 As System.Windows.Forms.CheckBox
    Public WithEvents lblAlreadyExist As System.Windows.Forms.Label
    Public WithEvents lblMsg01 As System.Windows.Forms.Label
    Public WithEvents CheckZip As System.Windows.Forms.CheckBox
    Public WithEvents QCXL As System.Windows.Forms.Button
    Public WithEvents OKButton As System.Windows.Forms.Button
    Public WithEvents _QSerialNumber1 As System.Windows.Forms.TextBox
    Public WithEvents _Check1 As System.Windows.Forms.CheckBox
    Public WithEvents _QSerialNumber2 As System.Windows.Forms.TextBox
    Public WithEvents _Check2 As System.Windows.Forms.CheckBox
    Public WithEvents _QSerialNumber3 As System.Windows.Forms.TextBox
    Public WithEvents _Check3 As System.Windows.Forms.CheckBox
    Public WithEvents _QSerialNumber4 As System.Windows.Forms.TextBox
    Public WithEvents _Check4 As System.Windows.Forms.CheckBox
    Public WithEvents _QSerialNumber5 As System.Windows.Forms.TextBox
    Public WithEvents _Check5 As System.Windows.Forms.CheckBox
    Public WithEvents _QSerialNumber6 As System.Windows.Forms.TextBox
    Public WithEvents _Check6 As System.Windows.Forms.CheckBox
    Public WithEvents _QSerialNumber7 As System.Windows.Forms.TextBox
    Public WithEvents _Check7 As System.Windows.Forms.CheckBox
    Public WithEvents _QSerialNumber8 As System.Windows.Forms.TextBox
    Public WithEvents _Check8 As System.Windows.Forms.CheckBox
    Public WithEvents _QSerialNumber9 As System.Windows.Forms.TextBox
    Public WithEvents _Check9 As System.Windows.Forms.CheckBox
    Friend WithEvents lnAppendLine As System.Windows.Forms.Label
    Public WithEvents lblAppendApps As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents lblKProgressBar1 As System.Windows.Forms.Label
    Friend WithEvents QSelectBit As System.Windows.Forms.GroupBox
    Friend WithEvents QSelctX64 As System.Windows.Forms.RadioButton
    Friend WithEvents QSelctX86 As System.Windows.Forms.RadioButton
    Friend WithEvents LblSelectBitError As System.Windows.Forms.Label
    Friend WithEvents QBitError As System.Windows.Forms.TextBox
End Class
