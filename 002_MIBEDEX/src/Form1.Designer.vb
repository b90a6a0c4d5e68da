Partial Class Form1
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード"

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.QrunApp10 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmdPopSetCaption = New System.Windows.Forms.ToolStripMenuItem()
        Me.QrunApp9 = New System.Windows.Forms.Button()
        Me.QrunApp7 = New System.Windows.Forms.Button()
        Me.QrunApp6 = New System.Windows.Forms.Button()
        Me.QrunApp5 = New System.Windows.Forms.Button()
        Me.QrunApp4 = New System.Windows.Forms.Button()
        Me.QrunApp1 = New System.Windows.Forms.Button()
        Me.QrunApp2 = New System.Windows.Forms.Button()
        Me.QrunApp3 = New System.Windows.Forms.Button()
        Me.QrunApp8 = New System.Windows.Forms.Button()
        Me.QClose = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Image3 = New System.Windows.Forms.PictureBox()
        Me.lblImageMsg1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me._mnbar_popfile_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_RunApp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_RunApp1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_RunApp2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_RunApp3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_RunApp4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_RunApp5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_RunApp6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_RunApp7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_RunApp8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_RunApp9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_RunApp10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_ResetAppDbl = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_Quit = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnbar_Hozonkanri = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_UnyoSettei = New System.Windows.Forms.ToolStripMenuItem()
        Me.BajonnappuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_QVerUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnbar_QVerUpDL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_QSetDlConfirm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnbar_QVerUpLC = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnbar_QChangeOdr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_QWinSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_SetSystem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_Search = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_SearchAuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_SearchManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_SearcnACC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_SearchAPP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_SetImages = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_SearchImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_ResetImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_QSystems = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnbar_QSecurityB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_HLP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_VSN = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnbar_home = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_QOPT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_QVNV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_QOPTR = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_QOPTK = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_QOPTB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_QOPTZ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnbar_QOPTDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.lblProcessMsg = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.QDlCXL = New System.Windows.Forms.Button()
        Me.LabelTimer = New System.Windows.Forms.Label()
        Me.lblDLinfo = New System.Windows.Forms.Label()
        Me.lblUp1 = New System.Windows.Forms.Label()
        Me.lblUp2 = New System.Windows.Forms.Label()
        Me.lblUp4 = New System.Windows.Forms.Label()
        Me.lblUp3 = New System.Windows.Forms.Label()
        Me.lblUp8 = New System.Windows.Forms.Label()
        Me.lblUp7 = New System.Windows.Forms.Label()
        Me.lblUp6 = New System.Windows.Forms.Label()
        Me.lblUp5 = New System.Windows.Forms.Label()
        Me.lblUp10 = New System.Windows.Forms.Label()
        Me.lblUp9 = New System.Windows.Forms.Label()
        Me.lblDLinfoS = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.Image3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'QrunApp10
        '
        Me.QrunApp10.BackColor = System.Drawing.SystemColors.Control
        Me.QrunApp10.ContextMenuStrip = Me.ContextMenuStrip1
        Me.QrunApp10.Cursor = System.Windows.Forms.Cursors.Default
        Me.QrunApp10.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QrunApp10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QrunApp10.Location = New System.Drawing.Point(47, 286)
        Me.QrunApp10.Name = "QrunApp10"
        Me.QrunApp10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QrunApp10.Size = New System.Drawing.Size(121, 25)
        Me.QrunApp10.TabIndex = 11
        Me.QrunApp10.UseVisualStyleBackColor = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdPopSetCaption})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(182, 26)
        '
        'cmdPopSetCaption
        '
        Me.cmdPopSetCaption.Name = "cmdPopSetCaption"
        Me.cmdPopSetCaption.ShowShortcutKeys = False
        Me.cmdPopSetCaption.Size = New System.Drawing.Size(181, 22)
        Me.cmdPopSetCaption.Text = "表示名と表示色を編集"
        '
        'QrunApp9
        '
        Me.QrunApp9.BackColor = System.Drawing.SystemColors.Control
        Me.QrunApp9.ContextMenuStrip = Me.ContextMenuStrip1
        Me.QrunApp9.Cursor = System.Windows.Forms.Cursors.Default
        Me.QrunApp9.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QrunApp9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QrunApp9.Location = New System.Drawing.Point(47, 254)
        Me.QrunApp9.Name = "QrunApp9"
        Me.QrunApp9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QrunApp9.Size = New System.Drawing.Size(121, 25)
        Me.QrunApp9.TabIndex = 10
        Me.QrunApp9.UseVisualStyleBackColor = False
        '
        'QrunApp7
        '
        Me.QrunApp7.BackColor = System.Drawing.SystemColors.Control
        Me.QrunApp7.ContextMenuStrip = Me.ContextMenuStrip1
        Me.QrunApp7.Cursor = System.Windows.Forms.Cursors.Default
        Me.QrunApp7.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QrunApp7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QrunApp7.Location = New System.Drawing.Point(47, 202)
        Me.QrunApp7.Name = "QrunApp7"
        Me.QrunApp7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QrunApp7.Size = New System.Drawing.Size(121, 25)
        Me.QrunApp7.TabIndex = 8
        Me.QrunApp7.UseVisualStyleBackColor = False
        '
        'QrunApp6
        '
        Me.QrunApp6.BackColor = System.Drawing.SystemColors.Control
        Me.QrunApp6.ContextMenuStrip = Me.ContextMenuStrip1
        Me.QrunApp6.Cursor = System.Windows.Forms.Cursors.Default
        Me.QrunApp6.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QrunApp6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QrunApp6.Location = New System.Drawing.Point(47, 176)
        Me.QrunApp6.Name = "QrunApp6"
        Me.QrunApp6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QrunApp6.Size = New System.Drawing.Size(121, 25)
        Me.QrunApp6.TabIndex = 7
        Me.QrunApp6.UseVisualStyleBackColor = False
        '
        'QrunApp5
        '
        Me.QrunApp5.BackColor = System.Drawing.SystemColors.Control
        Me.QrunApp5.ContextMenuStrip = Me.ContextMenuStrip1
        Me.QrunApp5.Cursor = System.Windows.Forms.Cursors.Default
        Me.QrunApp5.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QrunApp5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QrunApp5.Location = New System.Drawing.Point(47, 150)
        Me.QrunApp5.Name = "QrunApp5"
        Me.QrunApp5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QrunApp5.Size = New System.Drawing.Size(121, 25)
        Me.QrunApp5.TabIndex = 6
        Me.QrunApp5.UseVisualStyleBackColor = False
        '
        'QrunApp4
        '
        Me.QrunApp4.BackColor = System.Drawing.SystemColors.Control
        Me.QrunApp4.ContextMenuStrip = Me.ContextMenuStrip1
        Me.QrunApp4.Cursor = System.Windows.Forms.Cursors.Default
        Me.QrunApp4.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QrunApp4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QrunApp4.Location = New System.Drawing.Point(47, 124)
        Me.QrunApp4.Name = "QrunApp4"
        Me.QrunApp4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QrunApp4.Size = New System.Drawing.Size(121, 25)
        Me.QrunApp4.TabIndex = 5
        Me.QrunApp4.UseVisualStyleBackColor = False
        '
        'QrunApp1
        '
        Me.QrunApp1.BackColor = System.Drawing.SystemColors.Control
        Me.QrunApp1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.QrunApp1.Cursor = System.Windows.Forms.Cursors.Default
        Me.QrunApp1.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QrunApp1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QrunApp1.Location = New System.Drawing.Point(47, 46)
        Me.QrunApp1.Name = "QrunApp1"
        Me.QrunApp1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QrunApp1.Size = New System.Drawing.Size(121, 25)
        Me.QrunApp1.TabIndex = 2
        Me.QrunApp1.UseVisualStyleBackColor = False
        '
        'QrunApp2
        '
        Me.QrunApp2.BackColor = System.Drawing.SystemColors.Control
        Me.QrunApp2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.QrunApp2.Cursor = System.Windows.Forms.Cursors.Default
        Me.QrunApp2.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QrunApp2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QrunApp2.Location = New System.Drawing.Point(47, 72)
        Me.QrunApp2.Name = "QrunApp2"
        Me.QrunApp2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QrunApp2.Size = New System.Drawing.Size(121, 25)
        Me.QrunApp2.TabIndex = 3
        Me.QrunApp2.UseVisualStyleBackColor = False
        '
        'QrunApp3
        '
        Me.QrunApp3.BackColor = System.Drawing.SystemColors.Control
        Me.QrunApp3.ContextMenuStrip = Me.ContextMenuStrip1
        Me.QrunApp3.Cursor = System.Windows.Forms.Cursors.Default
        Me.QrunApp3.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QrunApp3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QrunApp3.Location = New System.Drawing.Point(47, 98)
        Me.QrunApp3.Name = "QrunApp3"
        Me.QrunApp3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QrunApp3.Size = New System.Drawing.Size(121, 25)
        Me.QrunApp3.TabIndex = 4
        Me.QrunApp3.UseVisualStyleBackColor = False
        '
        'QrunApp8
        '
        Me.QrunApp8.BackColor = System.Drawing.SystemColors.Control
        Me.QrunApp8.ContextMenuStrip = Me.ContextMenuStrip1
        Me.QrunApp8.Cursor = System.Windows.Forms.Cursors.Default
        Me.QrunApp8.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QrunApp8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QrunApp8.Location = New System.Drawing.Point(47, 228)
        Me.QrunApp8.Name = "QrunApp8"
        Me.QrunApp8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QrunApp8.Size = New System.Drawing.Size(121, 25)
        Me.QrunApp8.TabIndex = 9
        Me.QrunApp8.UseVisualStyleBackColor = False
        '
        'QClose
        '
        Me.QClose.BackColor = System.Drawing.SystemColors.Control
        Me.QClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.QClose.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QClose.Location = New System.Drawing.Point(47, 338)
        Me.QClose.Name = "QClose"
        Me.QClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QClose.Size = New System.Drawing.Size(121, 41)
        Me.QClose.TabIndex = 1
        Me.QClose.Text = "終　了"
        Me.QClose.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(223, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(345, 17)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "注意：ｺﾝﾊﾟｲﾙ時のﾊﾞｰｼﾞｮﾝ確認と修正"
        Me.Label4.Visible = False
        '
        'Image3
        '
        Me.Image3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image3.Location = New System.Drawing.Point(207, 46)
        Me.Image3.Name = "Image3"
        Me.Image3.Size = New System.Drawing.Size(377, 265)
        Me.Image3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Image3.TabIndex = 36
        Me.Image3.TabStop = False
        '
        'lblImageMsg1
        '
        Me.lblImageMsg1.BackColor = System.Drawing.SystemColors.Control
        Me.lblImageMsg1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblImageMsg1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblImageMsg1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblImageMsg1.Location = New System.Drawing.Point(335, 318)
        Me.lblImageMsg1.Name = "lblImageMsg1"
        Me.lblImageMsg1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblImageMsg1.Size = New System.Drawing.Size(249, 17)
        Me.lblImageMsg1.TabIndex = 21
        Me.lblImageMsg1.Text = "画像は任意に変更できます。"
        Me.lblImageMsg1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(207, 338)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(379, 20)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnbar_popfile_0, Me._mnbar_Hozonkanri, Me.mnbar_UnyoSettei, Me.mnbar_SetSystem, Me.mnbar_HLP, Me.mnbar_QOPT})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(631, 24)
        Me.MenuStrip1.TabIndex = 38
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '_mnbar_popfile_0
        '
        Me._mnbar_popfile_0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbar_RunApp, Me.mnbar_Quit})
        Me._mnbar_popfile_0.Name = "_mnbar_popfile_0"
        Me._mnbar_popfile_0.Size = New System.Drawing.Size(67, 20)
        Me._mnbar_popfile_0.Text = "ファイル(&F)"
        '
        'mnbar_RunApp
        '
        Me.mnbar_RunApp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbar_RunApp1, Me.mnbar_RunApp2, Me.mnbar_RunApp3, Me.mnbar_RunApp4, Me.mnbar_RunApp5, Me.mnbar_RunApp6, Me.mnbar_RunApp7, Me.mnbar_RunApp8, Me.mnbar_RunApp9, Me.mnbar_RunApp10, Me.mnbar_ResetAppDbl})
        Me.mnbar_RunApp.Name = "mnbar_RunApp"
        Me.mnbar_RunApp.Size = New System.Drawing.Size(183, 22)
        Me.mnbar_RunApp.Text = "アプリケーション起動(&U)"
        '
        'mnbar_RunApp1
        '
        Me.mnbar_RunApp1.Name = "mnbar_RunApp1"
        Me.mnbar_RunApp1.Size = New System.Drawing.Size(161, 22)
        Me.mnbar_RunApp1.Text = "未登録(&１)"
        '
        'mnbar_RunApp2
        '
        Me.mnbar_RunApp2.Name = "mnbar_RunApp2"
        Me.mnbar_RunApp2.Size = New System.Drawing.Size(161, 22)
        Me.mnbar_RunApp2.Text = "未登録(&2)"
        '
        'mnbar_RunApp3
        '
        Me.mnbar_RunApp3.Name = "mnbar_RunApp3"
        Me.mnbar_RunApp3.Size = New System.Drawing.Size(161, 22)
        Me.mnbar_RunApp3.Text = "未登録(&3)"
        '
        'mnbar_RunApp4
        '
        Me.mnbar_RunApp4.Name = "mnbar_RunApp4"
        Me.mnbar_RunApp4.Size = New System.Drawing.Size(161, 22)
        Me.mnbar_RunApp4.Text = "未登録(&4)"
        '
        'mnbar_RunApp5
        '
        Me.mnbar_RunApp5.Name = "mnbar_RunApp5"
        Me.mnbar_RunApp5.Size = New System.Drawing.Size(161, 22)
        Me.mnbar_RunApp5.Text = "未登録(&5)"
        '
        'mnbar_RunApp6
        '
        Me.mnbar_RunApp6.Name = "mnbar_RunApp6"
        Me.mnbar_RunApp6.Size = New System.Drawing.Size(161, 22)
        Me.mnbar_RunApp6.Text = "未登録(&6)"
        '
        'mnbar_RunApp7
        '
        Me.mnbar_RunApp7.Name = "mnbar_RunApp7"
        Me.mnbar_RunApp7.Size = New System.Drawing.Size(161, 22)
        Me.mnbar_RunApp7.Text = "未登録(&7)"
        '
        'mnbar_RunApp8
        '
        Me.mnbar_RunApp8.Name = "mnbar_RunApp8"
        Me.mnbar_RunApp8.Size = New System.Drawing.Size(161, 22)
        Me.mnbar_RunApp8.Text = "未登録(&8)"
        '
        'mnbar_RunApp9
        '
        Me.mnbar_RunApp9.Name = "mnbar_RunApp9"
        Me.mnbar_RunApp9.Size = New System.Drawing.Size(161, 22)
        Me.mnbar_RunApp9.Text = "未登録(&9)"
        '
        'mnbar_RunApp10
        '
        Me.mnbar_RunApp10.Name = "mnbar_RunApp10"
        Me.mnbar_RunApp10.Size = New System.Drawing.Size(161, 22)
        Me.mnbar_RunApp10.Text = "未登録(&10)"
        '
        'mnbar_ResetAppDbl
        '
        Me.mnbar_ResetAppDbl.Name = "mnbar_ResetAppDbl"
        Me.mnbar_ResetAppDbl.Size = New System.Drawing.Size(161, 22)
        Me.mnbar_ResetAppDbl.Text = "２重起動解除(&C)"
        '
        'mnbar_Quit
        '
        Me.mnbar_Quit.Image = CType(resources.GetObject("mnbar_Quit.Image"), System.Drawing.Image)
        Me.mnbar_Quit.Name = "mnbar_Quit"
        Me.mnbar_Quit.Size = New System.Drawing.Size(183, 22)
        Me.mnbar_Quit.Text = "終了(&X)"
        '
        '_mnbar_Hozonkanri
        '
        Me._mnbar_Hozonkanri.Image = CType(resources.GetObject("_mnbar_Hozonkanri.Image"), System.Drawing.Image)
        Me._mnbar_Hozonkanri.Name = "_mnbar_Hozonkanri"
        Me._mnbar_Hozonkanri.Size = New System.Drawing.Size(124, 20)
        Me._mnbar_Hozonkanri.Text = "保存管理起動(&H)"
        '
        'mnbar_UnyoSettei
        '
        Me.mnbar_UnyoSettei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BajonnappuToolStripMenuItem, Me.ToolStripMenuItem1, Me.mnbar_QChangeOdr, Me.mnbar_QWinSize})
        Me.mnbar_UnyoSettei.Image = CType(resources.GetObject("mnbar_UnyoSettei.Image"), System.Drawing.Image)
        Me.mnbar_UnyoSettei.Name = "mnbar_UnyoSettei"
        Me.mnbar_UnyoSettei.Size = New System.Drawing.Size(136, 20)
        Me.mnbar_UnyoSettei.Text = "システム運用設定(&U)"
        '
        'BajonnappuToolStripMenuItem
        '
        Me.BajonnappuToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbar_QVerUp, Me.ToolStripMenuItem5, Me.mnbar_QVerUpDL, Me.mnbar_QSetDlConfirm, Me.ToolStripMenuItem2, Me.mnbar_QVerUpLC})
        Me.BajonnappuToolStripMenuItem.Name = "BajonnappuToolStripMenuItem"
        Me.BajonnappuToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.BajonnappuToolStripMenuItem.Text = "バージョンアップ(&V)"
        '
        'mnbar_QVerUp
        '
        Me.mnbar_QVerUp.Name = "mnbar_QVerUp"
        Me.mnbar_QVerUp.Size = New System.Drawing.Size(197, 22)
        Me.mnbar_QVerUp.Text = "ローカルメディアから(&L)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(194, 6)
        '
        'mnbar_QVerUpDL
        '
        Me.mnbar_QVerUpDL.Image = CType(resources.GetObject("mnbar_QVerUpDL.Image"), System.Drawing.Image)
        Me.mnbar_QVerUpDL.Name = "mnbar_QVerUpDL"
        Me.mnbar_QVerUpDL.Size = New System.Drawing.Size(197, 22)
        Me.mnbar_QVerUpDL.Text = "ダウンロードセンターから(&U)"
        '
        'mnbar_QSetDlConfirm
        '
        Me.mnbar_QSetDlConfirm.Name = "mnbar_QSetDlConfirm"
        Me.mnbar_QSetDlConfirm.Size = New System.Drawing.Size(197, 22)
        Me.mnbar_QSetDlConfirm.Text = "（自動確認設定）"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(194, 6)
        '
        'mnbar_QVerUpLC
        '
        Me.mnbar_QVerUpLC.Name = "mnbar_QVerUpLC"
        Me.mnbar_QVerUpLC.Size = New System.Drawing.Size(197, 22)
        Me.mnbar_QVerUpLC.Text = "ランチャバージョンアップ"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(179, 6)
        '
        'mnbar_QChangeOdr
        '
        Me.mnbar_QChangeOdr.Image = CType(resources.GetObject("mnbar_QChangeOdr.Image"), System.Drawing.Image)
        Me.mnbar_QChangeOdr.Name = "mnbar_QChangeOdr"
        Me.mnbar_QChangeOdr.Size = New System.Drawing.Size(182, 22)
        Me.mnbar_QChangeOdr.Text = "メニュー順序変更(&O)"
        '
        'mnbar_QWinSize
        '
        Me.mnbar_QWinSize.Image = CType(resources.GetObject("mnbar_QWinSize.Image"), System.Drawing.Image)
        Me.mnbar_QWinSize.Name = "mnbar_QWinSize"
        Me.mnbar_QWinSize.Size = New System.Drawing.Size(182, 22)
        Me.mnbar_QWinSize.Text = "起動時サイズﾞ変更(&S)"
        '
        'mnbar_SetSystem
        '
        Me.mnbar_SetSystem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbar_Search, Me.mnbar_SetImages, Me.mnbar_QSystems, Me.ToolStripMenuItem3, Me.mnbar_QSecurityB})
        Me.mnbar_SetSystem.Image = CType(resources.GetObject("mnbar_SetSystem.Image"), System.Drawing.Image)
        Me.mnbar_SetSystem.Name = "mnbar_SetSystem"
        Me.mnbar_SetSystem.Size = New System.Drawing.Size(134, 20)
        Me.mnbar_SetSystem.Text = "システム環境設定(&S)"
        '
        'mnbar_Search
        '
        Me.mnbar_Search.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbar_SearchAuto, Me.mnbar_SearchManual})
        Me.mnbar_Search.Image = CType(resources.GetObject("mnbar_Search.Image"), System.Drawing.Image)
        Me.mnbar_Search.Name = "mnbar_Search"
        Me.mnbar_Search.Size = New System.Drawing.Size(199, 22)
        Me.mnbar_Search.Text = "アプリケーション検索(&A)"
        '
        'mnbar_SearchAuto
        '
        Me.mnbar_SearchAuto.Name = "mnbar_SearchAuto"
        Me.mnbar_SearchAuto.Size = New System.Drawing.Size(141, 22)
        Me.mnbar_SearchAuto.Text = "自動検索(&U)"
        '
        'mnbar_SearchManual
        '
        Me.mnbar_SearchManual.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbar_SearcnACC, Me.mnbar_SearchAPP})
        Me.mnbar_SearchManual.Name = "mnbar_SearchManual"
        Me.mnbar_SearchManual.Size = New System.Drawing.Size(141, 22)
        Me.mnbar_SearchManual.Text = "手動検索(&M)"
        '
        'mnbar_SearcnACC
        '
        Me.mnbar_SearcnACC.Name = "mnbar_SearcnACC"
        Me.mnbar_SearcnACC.Size = New System.Drawing.Size(182, 22)
        Me.mnbar_SearcnACC.Text = "Access検索(&A)"
        '
        'mnbar_SearchAPP
        '
        Me.mnbar_SearchAPP.Name = "mnbar_SearchAPP"
        Me.mnbar_SearchAPP.Size = New System.Drawing.Size(182, 22)
        Me.mnbar_SearchAPP.Text = "アプリケーション検索(&C)"
        '
        'mnbar_SetImages
        '
        Me.mnbar_SetImages.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbar_SearchImage, Me.mnbar_ResetImage})
        Me.mnbar_SetImages.Image = CType(resources.GetObject("mnbar_SetImages.Image"), System.Drawing.Image)
        Me.mnbar_SetImages.Name = "mnbar_SetImages"
        Me.mnbar_SetImages.Size = New System.Drawing.Size(199, 22)
        Me.mnbar_SetImages.Text = "メニュー画像設定(&I)"
        '
        'mnbar_SearchImage
        '
        Me.mnbar_SearchImage.Name = "mnbar_SearchImage"
        Me.mnbar_SearchImage.Size = New System.Drawing.Size(145, 22)
        Me.mnbar_SearchImage.Text = "画像を指定(&S)"
        '
        'mnbar_ResetImage
        '
        Me.mnbar_ResetImage.Name = "mnbar_ResetImage"
        Me.mnbar_ResetImage.Size = New System.Drawing.Size(145, 22)
        Me.mnbar_ResetImage.Text = "初期に戻す(&R)"
        '
        'mnbar_QSystems
        '
        Me.mnbar_QSystems.Image = CType(resources.GetObject("mnbar_QSystems.Image"), System.Drawing.Image)
        Me.mnbar_QSystems.Name = "mnbar_QSystems"
        Me.mnbar_QSystems.Size = New System.Drawing.Size(199, 22)
        Me.mnbar_QSystems.Text = "システム設定内容(&Q)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(196, 6)
        '
        'mnbar_QSecurityB
        '
        Me.mnbar_QSecurityB.Image = CType(resources.GetObject("mnbar_QSecurityB.Image"), System.Drawing.Image)
        Me.mnbar_QSecurityB.Name = "mnbar_QSecurityB"
        Me.mnbar_QSecurityB.Size = New System.Drawing.Size(199, 22)
        Me.mnbar_QSecurityB.Text = "信頼できる場所を登録(&U)"
        '
        'mnbar_HLP
        '
        Me.mnbar_HLP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbar_VSN, Me.ToolStripMenuItem4, Me.mnbar_home})
        Me.mnbar_HLP.Name = "mnbar_HLP"
        Me.mnbar_HLP.Size = New System.Drawing.Size(65, 20)
        Me.mnbar_HLP.Text = "ヘルプ(&H)"
        '
        'mnbar_VSN
        '
        Me.mnbar_VSN.Image = CType(resources.GetObject("mnbar_VSN.Image"), System.Drawing.Image)
        Me.mnbar_VSN.Name = "mnbar_VSN"
        Me.mnbar_VSN.Size = New System.Drawing.Size(180, 22)
        Me.mnbar_VSN.Text = "バージョン情報(&V)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(177, 6)
        '
        'mnbar_home
        '
        Me.mnbar_home.Image = CType(resources.GetObject("mnbar_home.Image"), System.Drawing.Image)
        Me.mnbar_home.Name = "mnbar_home"
        Me.mnbar_home.Size = New System.Drawing.Size(180, 22)
        Me.mnbar_home.Text = "https://www.vendor.example"
        '
        'mnbar_QOPT
        '
        Me.mnbar_QOPT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbar_QVNV, Me.mnbar_QOPTDel})
        Me.mnbar_QOPT.Name = "mnbar_QOPT"
        Me.mnbar_QOPT.Size = New System.Drawing.Size(72, 20)
        Me.mnbar_QOPT.Text = "ｵﾌﾟｼｮﾝ(&O)"
        Me.mnbar_QOPT.Visible = False
        '
        'mnbar_QVNV
        '
        Me.mnbar_QVNV.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnbar_QOPTR, Me.mnbar_QOPTK, Me.mnbar_QOPTB, Me.mnbar_QOPTZ})
        Me.mnbar_QVNV.Name = "mnbar_QVNV"
        Me.mnbar_QVNV.Size = New System.Drawing.Size(172, 22)
        Me.mnbar_QVNV.Text = "旧ﾃﾞｰﾀｺﾝﾊﾞｰﾄ(&C)"
        '
        'mnbar_QOPTR
        '
        Me.mnbar_QOPTR.Name = "mnbar_QOPTR"
        Me.mnbar_QOPTR.Size = New System.Drawing.Size(197, 22)
        Me.mnbar_QOPTR.Text = "寺院管理ﾃﾞｰﾀｺﾝﾊﾞｰﾄ(&R)"
        '
        'mnbar_QOPTK
        '
        Me.mnbar_QOPTK.Name = "mnbar_QOPTK"
        Me.mnbar_QOPTK.Size = New System.Drawing.Size(197, 22)
        Me.mnbar_QOPTK.Text = "寺院会計ﾃﾞｰﾀｺﾝﾊﾞｰﾄ(&K)"
        '
        'mnbar_QOPTB
        '
        Me.mnbar_QOPTB.Name = "mnbar_QOPTB"
        Me.mnbar_QOPTB.Size = New System.Drawing.Size(197, 22)
        Me.mnbar_QOPTB.Text = "墓地管理ﾃﾞｰﾀｺﾝﾊﾞｰﾄ(&B)"
        '
        'mnbar_QOPTZ
        '
        Me.mnbar_QOPTZ.Name = "mnbar_QOPTZ"
        Me.mnbar_QOPTZ.Size = New System.Drawing.Size(197, 22)
        Me.mnbar_QOPTZ.Text = "財産管理ﾃﾞｰﾀｺﾝﾊﾞｰﾄ(&Z)"
        '
        'mnbar_QOPTDel
        '
        Me.mnbar_QOPTDel.Name = "mnbar_QOPTDel"
        Me.mnbar_QOPTDel.Size = New System.Drawing.Size(172, 22)
        Me.mnbar_QOPTDel.Text = "ｺﾝﾊﾞｰﾄ機能除去(&E)"
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = Global.MIBEDEX.My.Resources.Resources._Pic001SanzenS
        Me.Image1.Location = New System.Drawing.Point(209, 46)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(375, 265)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Image1.TabIndex = 40
        Me.Image1.TabStop = False
        '
        'lblProcessMsg
        '
        Me.lblProcessMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblProcessMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProcessMsg.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProcessMsg.ForeColor = System.Drawing.Color.Blue
        Me.lblProcessMsg.Location = New System.Drawing.Point(206, 355)
        Me.lblProcessMsg.Name = "lblProcessMsg"
        Me.lblProcessMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProcessMsg.Size = New System.Drawing.Size(355, 26)
        Me.lblProcessMsg.TabIndex = 41
        Me.lblProcessMsg.Text = "lblProcessMsg"
        Me.lblProcessMsg.Visible = False
        '
        'Timer1
        '
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(209, 314)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(375, 18)
        Me.ProgressBar1.TabIndex = 42
        Me.ProgressBar1.Visible = False
        '
        'QDlCXL
        '
        Me.QDlCXL.Location = New System.Drawing.Point(516, 342)
        Me.QDlCXL.Name = "QDlCXL"
        Me.QDlCXL.Size = New System.Drawing.Size(67, 25)
        Me.QDlCXL.TabIndex = 43
        Me.QDlCXL.Text = "ｷｬﾝｾﾙ"
        Me.QDlCXL.UseVisualStyleBackColor = True
        Me.QDlCXL.Visible = False
        '
        'LabelTimer
        '
        Me.LabelTimer.AutoSize = True
        Me.LabelTimer.Location = New System.Drawing.Point(472, 338)
        Me.LabelTimer.Name = "LabelTimer"
        Me.LabelTimer.Size = New System.Drawing.Size(34, 12)
        Me.LabelTimer.TabIndex = 44
        Me.LabelTimer.Text = "Timer"
        Me.LabelTimer.Visible = False
        '
        'lblDLinfo
        '
        Me.lblDLinfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblDLinfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDLinfo.ForeColor = System.Drawing.Color.Blue
        Me.lblDLinfo.Location = New System.Drawing.Point(215, 31)
        Me.lblDLinfo.Name = "lblDLinfo"
        Me.lblDLinfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDLinfo.Size = New System.Drawing.Size(370, 12)
        Me.lblDLinfo.TabIndex = 46
        Me.lblDLinfo.Text = "lblDLinfo"
        Me.lblDLinfo.Visible = False
        '
        'lblUp1
        '
        Me.lblUp1.AutoSize = True
        Me.lblUp1.ForeColor = System.Drawing.Color.Red
        Me.lblUp1.Location = New System.Drawing.Point(170, 54)
        Me.lblUp1.Name = "lblUp1"
        Me.lblUp1.Size = New System.Drawing.Size(11, 12)
        Me.lblUp1.TabIndex = 47
        Me.lblUp1.Text = "*"
        Me.lblUp1.Visible = False
        '
        'lblUp2
        '
        Me.lblUp2.AutoSize = True
        Me.lblUp2.ForeColor = System.Drawing.Color.Red
        Me.lblUp2.Location = New System.Drawing.Point(170, 80)
        Me.lblUp2.Name = "lblUp2"
        Me.lblUp2.Size = New System.Drawing.Size(11, 12)
        Me.lblUp2.TabIndex = 48
        Me.lblUp2.Text = "*"
        Me.lblUp2.Visible = False
        '
        'lblUp4
        '
        Me.lblUp4.AutoSize = True
        Me.lblUp4.ForeColor = System.Drawing.Color.Red
        Me.lblUp4.Location = New System.Drawing.Point(170, 132)
        Me.lblUp4.Name = "lblUp4"
        Me.lblUp4.Size = New System.Drawing.Size(11, 12)
        Me.lblUp4.TabIndex = 50
        Me.lblUp4.Text = "*"
        Me.lblUp4.Visible = False
        '
        'lblUp3
        '
        Me.lblUp3.AutoSize = True
        Me.lblUp3.ForeColor = System.Drawing.Color.Red
        Me.lblUp3.Location = New System.Drawing.Point(170, 106)
        Me.lblUp3.Name = "lblUp3"
        Me.lblUp3.Size = New System.Drawing.Size(11, 12)
        Me.lblUp3.TabIndex = 49
        Me.lblUp3.Text = "*"
        Me.lblUp3.Visible = False
        '
        'lblUp8
        '
        Me.lblUp8.AutoSize = True
        Me.lblUp8.ForeColor = System.Drawing.Color.Red
        Me.lblUp8.Location = New System.Drawing.Point(170, 236)
        Me.lblUp8.Name = "lblUp8"
        Me.lblUp8.Size = New System.Drawing.Size(11, 12)
        Me.lblUp8.TabIndex = 54
        Me.lblUp8.Text = "*"
        Me.lblUp8.Visible = False
        '
        'lblUp7
        '
        Me.lblUp7.AutoSize = True
        Me.lblUp7.ForeColor = System.Drawing.Color.Red
        Me.lblUp7.Location = New System.Drawing.Point(170, 210)
        Me.lblUp7.Name = "lblUp7"
        Me.lblUp7.Size = New System.Drawing.Size(11, 12)
        Me.lblUp7.TabIndex = 53
        Me.lblUp7.Text = "*"
        Me.lblUp7.Visible = False
        '
        'lblUp6
        '
        Me.lblUp6.AutoSize = True
        Me.lblUp6.ForeColor = System.Drawing.Color.Red
        Me.lblUp6.Location = New System.Drawing.Point(170, 184)
        Me.lblUp6.Name = "lblUp6"
        Me.lblUp6.Size = New System.Drawing.Size(11, 12)
        Me.lblUp6.TabIndex = 52
        Me.lblUp6.Text = "*"
        Me.lblUp6.Visible = False
        '
        'lblUp5
        '
        Me.lblUp5.AutoSize = True
        Me.lblUp5.ForeColor = System.Drawing.Color.Red
        Me.lblUp5.Location = New System.Drawing.Point(170, 158)
        Me.lblUp5.Name = "lblUp5"
        Me.lblUp5.Size = New System.Drawing.Size(11, 12)
        Me.lblUp5.TabIndex = 51
        Me.lblUp5.Text = "*"
        Me.lblUp5.Visible = False
        '
        'lblUp10
        '
        Me.lblUp10.AutoSize = True
        Me.lblUp10.ForeColor = System.Drawing.Color.Red
        Me.lblUp10.Location = New System.Drawing.Point(170, 286)
        Me.lblUp10.Name = "lblUp10"
        Me.lblUp10.Size = New System.Drawing.Size(11, 12)
        Me.lblUp10.TabIndex = 56
        Me.lblUp10.Text = "*"
        Me.lblUp10.Visible = False
        '
        'lblUp9
        '
        Me.lblUp9.AutoSize = True
        Me.lblUp9.ForeColor = System.Drawing.Color.Red
        Me.lblUp9.Location = New System.Drawing.Point(170, 260)
        Me.lblUp9.Name = "lblUp9"
        Me.lblUp9.Size = New System.Drawing.Size(11, 12)
        Me.lblUp9.TabIndex = 55
        Me.lblUp9.Text = "*"
        Me.lblUp9.Visible = False
        '
        'lblDLinfoS
        '
        Me.lblDLinfoS.AutoSize = True
        Me.lblDLinfoS.ForeColor = System.Drawing.Color.Red
        Me.lblDLinfoS.Location = New System.Drawing.Point(207, 31)
        Me.lblDLinfoS.Name = "lblDLinfoS"
        Me.lblDLinfoS.Size = New System.Drawing.Size(11, 12)
        Me.lblDLinfoS.TabIndex = 57
        Me.lblDLinfoS.Text = "*"
        Me.lblDLinfoS.Visible = False
        '
        'Form1
        '
        Me.AccessibleName = "Image3"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(631, 396)
        Me.Controls.Add(Me.lblDLinfoS)
        Me.Controls.Add(Me.lblUp10)
        Me.Controls.Add(Me.lblUp9)
        Me.Controls.Add(Me.lblUp8)
        Me.Controls.Add(Me.lblUp7)
        Me.Controls.Add(Me.lblUp6)
        Me.Controls.Add(Me.lblUp5)
        Me.Controls.Add(Me.lblUp4)
        Me.Controls.Add(Me.lblUp3)
        Me.Controls.Add(Me.lblUp2)
        Me.Controls.Add(Me.lblUp1)
        Me.Controls.Add(Me.lblDLinfo)
        Me.Controls.Add(Me.LabelTimer)
        Me.Controls.Add(Me.QDlCXL)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Image1)
        Me.Controls.Add(Me.QrunApp10)
        Me.Controls.Add(Me.QrunApp9)
        Me.Controls.Add(Me.QrunApp7)
        Me.Controls.Add(Me.QrunApp6)
        Me.Controls.Add(Me.QrunApp5)
        Me.Controls.Add(Me.QrunApp4)
        Me.Controls.Add(Me.QrunApp1)
        Me.Controls.Add(Me.QrunApp2)
        Me.Controls.Add(Me.QrunApp3)
        Me.Controls.Add(Me.QrunApp8)
        Me.Controls.Add(Me.QClose)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Image3)
        Me.Controls.Add(Me.lblImageMsg1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.lblProcessMsg)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "寺院管理ｼｽﾃﾑｼﾘｰｽﾞ燦然 総合ﾒﾆｭｰ"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.Image3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region


End Class
