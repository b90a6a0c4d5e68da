Imports System.IO
Public Class FrmSelectApp
    ''' <summary>
    ''' Set at the start of Load from AccessPath; when it is empty, Load closes the form before
    ''' anything else is read.
    ''' </summary>
    Dim strAccessVersion As String

    Dim strSubFolder As String
    ''' <summary>
    ''' Parallel per-slot tables filled by Load, first from setting.ini and then from the media's
    ''' inf file; slot N always belongs to checkbox row N and serial box N.
    ''' </summary>
    Dim strUpdateAppName(10) As String, strUpdateAppSyd(10) As String, strUpdateAppCode(10) As String
    ''' <summary>
    ''' Column 0 is 1 for an app already registered in setting.ini and 2 for an app the media offers
    ''' as an addition. Column 2 is 1 when the app's update file exists on the media and 9 when it
    ''' does not. Column 3 is 1 when the slot's AppSystem line must be written back to setting.ini.
    ''' </summary>
    Dim intUpdateAppMode(10, 3) As Short
    ''' <summary>
    ''' Icon file name from the third field of the AppSystem value; it is copied to the icons folder
    ''' when that app is updated.
    ''' </summary>
    Dim strUpdateIcon(10) As String
    ''' <summary>
    ''' Filled during the copy with the codes of the apps actually updated; pvsbUpdateSettingini
    ''' uses it to pick the lines that get a new version field.
    ''' </summary>
    Dim sUpdatedCode(10) As String
    ''' <summary>
    ''' Number of failed copies in this run; OKButton_Click resets it before copying and shows
    ''' sErrorFiles when it ends non-zero.
    ''' </summary>
    Dim iCopyErrCount As Integer = 0
    ''' <summary>
    ''' Target paths that failed to copy, grown by one entry per failure in pvsbUpdateFile.
    ''' </summary>
    Dim sErrorFiles() As String
    ''' <summary>
    ''' Lines kept for rewriting setting.ini: A holds up to six lines with other keys, and B holds
    ''' the AppSystem line of each slot.
    ''' </summary>
    Dim strUpdateSetiniA(5) As String, strUpdateSetiniB(10) As String
    Dim strSerialNo(10) As String, strCurrentSerial As String
    ''' <summary>
    ''' True when the postal-code dictionary database is on the media; only then can checking a
    ''' listed app tick CheckZip.
    ''' </summary>
    Dim blnExistSourceZip As Boolean
    ''' <summary>
    ''' True when a slot with one of the listed app codes has its update file on the media; it
    ''' decides whether CheckZip is enabled.
    ''' </summary>
    Dim blnNeedUpdateZip As Boolean
    ''' <summary>
    ''' Normal serial box color, kept as an OLE value so OKButton_Click can clear the error
    ''' highlight before each check.
    ''' </summary>
    Dim svBackColor As Integer
    Private f1 As Form1
    ''' <summary>
    ''' The passed form is stored in a Form1 field, and Load and Shown use its lblProcessMsg label,
    ''' so the caller must pass a Form1.
    ''' </summary>
    Public Sub New(f As Form)
        f1 = f
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Call InitializeComponent()
    End Sub
    ''' <summary>
    ''' With bUpdateIsDL set, the user is warned that cancelling means downloading again. Yes exits
    ''' and restarts the application, and No leaves the form open. Otherwise the form simply closes.
    ''' </summary>
    Private Sub QCXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QCXL.Click
        If bUpdateIsDL = True Then
            Dim rtn As MsgBoxResult
            rtn = MsgBox("ダウンロードセンターからのバージョンアップです。" & vbCr &
                          "ここで中止すると改めてダウンロードが必要になります。" & vbCr &
                          "このままバージョンアップをキャンセルしますか？", vbYesNo + vbCritical, "バージョンアップ中止確認")
            If rtn = MsgBoxResult.Yes Then
                MsgBox("ダウンロードセンターからのバージョンアップはキャンセルされました。" & vbCr &
                    "次回正常にダウンロードするためにランチャを再起動します。", vbExclamation, "バージョンアップ中止")
                Application.Exit()
                Application.Restart()
            Else
                Exit Sub
            End If
        Else
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Row controls are found by name, so the designer must name them _Check0 to _Check9 and
    ''' _QSerialNumber0 to _QSerialNumber9. A name not found gives Nothing, and any member access on
    ''' it then fails.
    ''' </summary>
    Private Function QSelectApp(ByVal index As Integer) As CheckBox
        QSelectApp = Me.Controls.Item("_Check" & index.ToString)
    End Function
    Private Function QSerialNumber(ByVal index As Integer) As TextBox
        QSerialNumber = Me.Controls.Item("_QSerialNumber" & index.ToString)
    End Function
    Private Sub FrmSelectApp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        ' An empty result means AccessPath is empty or has no folder before MSACCESS.EXE, and the
        ' form then closes at once.
        strAccessVersion = pvfncGetMyAccessVersion()
        If strAccessVersion = "" Then
            MsgBox("Accessの登録が必要です", MsgBoxStyle.Exclamation, "Access未登録")
            Me.Close()
            Exit Sub
        End If
        ' Refresh paints the message before the file reads below; the Shown handler clears it
        ' again.
        f1.lblProcessMsg.Text = "バージョンアップ情報を検索しています･･･"
        f1.lblProcessMsg.Visible = True
        f1.Refresh()
        Dim j As Integer

        Dim intvs As Short, i2 As Short
        Dim strWk As String, strHensuu As String, strChikuji As String, stTargetApp(3) As String
        Dim strSydFileName As String
        Dim bAvailableUpdate As Boolean
        Dim strWorkVersion As String
        Dim arWk() As String, arWk2() As String
        Dim strSetting As String
        Dim verUTF8 As System.Text.Encoding
        Dim sr As StreamReader
        Dim strZipUpdate As String

        '------------------------------------------------------------------------------------------
        For j = 0 To 9
            '←追加 ChangeEvent時に発生させるため
            AddHandler QSelectApp(j).CheckedChanged, AddressOf QSelectApp_CheckStateChanged
            '←追加 Enterキー押下時
            AddHandler QSerialNumber(j).KeyDown, AddressOf QSerialNumber_KeyDown
        Next
        ' Row 1's color is taken as the normal color for every serial box.
        svBackColor = Drawing.ColorTranslator.ToOle(QSerialNumber(1).BackColor)
        '------------------------------------------------------------------------------------------
        For intvs = 0 To 9
            ' An empty name marks an unused slot, which sbSetSelectApps shows as a disabled
            ' placeholder row.
            strUpdateAppName(intvs) = ""
            strUpdateAppSyd(intvs) = ""
            strUpdateAppCode(intvs) = ""
            strUpdateIcon(intvs) = ""
            For i2 = 0 To 3
                intUpdateAppMode(intvs, i2) = 0
            Next
            ' strUpdateSetiniA has only six entries, so it is cleared only for indices 0 to 5.
            If intvs <= 5 Then strUpdateSetiniA(intvs) = ""
            strUpdateSetiniB(intvs) = ""
        Next intvs
        ' settingsys.bps beside the executable is read only for AppPath, the folder of the
        ' installed apps.
        strSetting = My.Application.Info.DirectoryPath & "\settingsys.bps"

        verUTF8 = System.Text.Encoding.UTF8
        sr = New StreamReader(strSetting, verUTF8)
        While sr.EndOfStream = False
            strWk = sr.ReadLine()
            arWk = Split(strWk, "=")
            If arWk.Length < 1 Then Continue While
            strHensuu = arWk(0)
            Select Case strHensuu
                Case "AppPath"
                    strAppFolder = arWk(1) '現在の運用中Appフォルダ
            End Select
        End While
        sr.Close()
        sr = Nothing
        ' Example: an AppPath of D:\Apps\System gives a master folder of D:\Apps\Master.
        strMasterFolder = Replace(strAppFolder, "\System", "\Master")
        strSetting = My.Application.Info.DirectoryPath & "\setting.ini"
        ' Both counters start at -1 so that the first increment fills index 0.
        intvs = -1 : i2 = -1
        sr = New StreamReader(strSetting, verUTF8)
        While sr.EndOfStream = False
            strWk = sr.ReadLine()
            arWk = Split(strWk, "=")
            ' Lines without a value after "=" are skipped, so they are absent from the rewritten
            ' file.
            If arWk.Length < 2 Then Continue While
            strHensuu = arWk(0)
            ' An AppSystem value is a comma list of name, system file name, icon name and further
            ' fields; the first three characters of the file name serve as the app code.
            arWk2 = Split(arWk(1), ",")
            Select Case strHensuu
                Case "AppSystem"
                    stTargetApp(0) = arWk2(0)
                    stTargetApp(1) = arWk2(1)
                    stTargetApp(2) = Mid$(stTargetApp(1), 1, 3)
                    stTargetApp(3) = arWk2(2) 'アイコン名
                    ' Only Access database files count; other AppSystem lines are kept in neither
                    ' table, so pvsbUpdateSettingini does not write them back.
                    If stTargetApp(1) Like "*.accde" _
                    Or stTargetApp(1) Like "*.accdb" Then
                        ' 実行ファイルのイニシャル名から実行中か確認
                        strWorkVersion = pbfbcGetldbName(stTargetApp(1))
                        ' If the file named by pbfbcGetldbName exists in the app folder, the app
                        ' is treated as running and the form closes, because its files are not to
                        ' be replaced while open.
                        strSydFileName = strAppFolder & "\" & strWorkVersion
                        If Dir(strSydFileName) <> "" Then
                            MsgBox(stTargetApp(0) & "が起動中です。" & vbCr & vbCr &
                                stTargetApp(0) & "を終了後、もう一度行って下さい", vbCritical, "起動中")
                            GoTo vbsbLauncherProcExit
                        End If
                        'システムファイルが存在する場合のみ
                        strSydFileName = strAppFolder & "\" & pbAppSubPath & "\" & stTargetApp(1)
                        ' An app counts as registered only when its system file exists under
                        ' pbAppSubPath in the app folder.
                        If Dir(strSydFileName) <> "" Then
                            intvs = intvs + 1
                            ' The tables run from 0 to 10, so eleven registered apps fit and a
                            ' twelfth aborts the load.
                            If intvs > 10 Then
                                MsgBox("Current setting.ini AppSystem LineNumber is Over 10", vbCritical, "MaxLine=10")
                                GoTo vbsbLauncherProcExit
                            End If
                            strUpdateSetiniB(intvs) = strWk
                            strUpdateAppName(intvs) = stTargetApp(0)
                            strUpdateAppSyd(intvs) = stTargetApp(1)
                            strUpdateAppCode(intvs) = stTargetApp(2)
                            intUpdateAppMode(intvs, 0) = 1
                            strUpdateIcon(intvs) = arWk2(2)
                            If Dir(strAppSourceDrive & "UpdateFiles\SystemFile\" & strUpdateAppCode(intvs) & "\" & pbAppSubPath & "\" & strUpdateAppSyd(intvs)) <> "" Then
                                intUpdateAppMode(intvs, 2) = 1
                            Else
                                intUpdateAppMode(intvs, 2) = 9
                            End If
                            ' i remembers the last filled slot, so the inf pass appends after it.
                            i = intvs
                        End If
                    End If
                Case Else
                    ' Every line with another key is kept verbatim for the rewrite, up to six of
                    ' them.
                    i2 = i2 + 1
                    If i2 > 5 Then
                        MsgBox("Setting.ini Not AppSystem LineNumber is Over 5", vbCritical, "MaxLine=5")
                        GoTo vbsbLauncherProcExit
                    End If
                    strUpdateSetiniA(i2) = strWk
            End Select
        End While
        sr.Close()
        sr = Nothing
        strZipUpdate = ""
        ' Numbering of addable apps continues after the last registered slot.
        intvs = i
        ' The inf file at the root of strAppSourceDrive lists what the media offers.
        strSetting = strAppSourceDrive & "MIBEDEX_Update.inf"
        sr = New StreamReader(strSetting, verUTF8)
        While sr.EndOfStream = False
            strWk = sr.ReadLine()
            arWk = Split(strWk, "=")
            If arWk.Length < 2 Then Continue While
            strHensuu = arWk(0)
            strChikuji = arWk(1)
            Select Case strHensuu
                Case "AppSystem"
                    arWk2 = Split(strChikuji, ",")
                    ' Entries with fewer than three fields are skipped.
                    If arWk2.Length < 3 Then Continue While
                    bAvailableUpdate = True
                    stTargetApp(0) = arWk2(0)
                    stTargetApp(1) = arWk2(1)
                    stTargetApp(2) = Mid$(stTargetApp(1), 1, 3)
                    ' Only .accde entries are offered as additions, and a code already held by a
                    ' slot is never added a second time.
                    If stTargetApp(1) Like "*.accde" Then
                        For i2 = 0 To 9
                            If stTargetApp(2) = strUpdateAppCode(i2) Then
                                ' This is already setting main app
                                bAvailableUpdate = False
                                Exit For
                            End If
                        Next
                        If bAvailableUpdate Then
                            intvs = intvs + 1
                            ' Entries that would go past slot 10 are dropped without a message.
                            If intvs <= 10 Then
                                strUpdateSetiniB(intvs) = strWk
                                strUpdateAppName(intvs) = stTargetApp(0)
                                strUpdateAppSyd(intvs) = stTargetApp(1)
                                strUpdateAppCode(intvs) = stTargetApp(2)
                                ' Mode 2 marks an addable app, which needs a valid serial number
                                ' before OKButton_Click goes on.
                                intUpdateAppMode(intvs, 0) = 2
                                If Dir(strAppSourceDrive & "UpdateFiles\SystemFile\" & strUpdateAppCode(intvs) & "\" & pbAppSubPath & "\" & strUpdateAppSyd(intvs)) <> "" Then
                                    intUpdateAppMode(intvs, 2) = 1
                                Else
                                    intUpdateAppMode(intvs, 2) = 9
                                End If
                                strUpdateIcon(intvs) = arWk2(2)
                            End If
                        Else
                            ' no have to do anything
                        End If
                        i = intvs
                    End If
                ' ZipUpdate gives the dictionary date shown on CheckZip, unless the database on
                ' the media supplies one below.
                Case "ZipUpdate"
                    strZipUpdate = strChikuji
                    Continue While
                Case Else
                    Continue While
            End Select
        End While
        sr.Close()
        sr = Nothing
        blnExistSourceZip = False : blnNeedUpdateZip = False
        CheckZip.Text = "郵便番号辞書"
        '↓追加
        Dim sA As String, sB As String
        ' A non-empty date read from the dictionary database on the media overrides the inf value.
        sA = strAppSourceDrive & "UpdateFiles\SystemFile\COM\" & "MIBEDEXZip.accdb"
        sB = ""
        If Dir(sA) <> "" Then
            sB = fncGetZipUpdateDate(sA)
            If sB <> "" Then
                strZipUpdate = sB
            End If
            blnExistSourceZip = True
        End If
        If strZipUpdate <> "" Then CheckZip.Text = CheckZip.Text & " (更新日：" & strZipUpdate & ")"

        ' Dictionary updating is offered only when one of these listed app codes has its update
        ' file on the media.
        For intvs = 0 To 9
            If strUpdateAppCode(intvs) = "JKR" _
                    Or strUpdateAppCode(intvs) = "JKB" _
                    Or strUpdateAppCode(intvs) = "JKT" _
                    Or strUpdateAppCode(intvs) = "JKU" _
                    Or strUpdateAppCode(intvs) = "JKG" _
                    Or strUpdateAppCode(intvs) = "SKT" Then
                If intUpdateAppMode(intvs, 2) = 1 Then
                    blnNeedUpdateZip = True
                    Exit For
                End If
            End If
        Next intvs
        ' The handlers are already attached, so every Checked change made in sbSetSelectApps and
        ' pvsbSet代理店用 runs QSelectApp_CheckStateChanged; the message is set only after all of
        ' them.
        Call sbSetSelectApps()
        If bln代理店用 Then Call pvsbSet代理店用()
        pvsbDispMsg01()
        ' The bit choice starts out matching the bitness of the running Access, held in stAccBit.
        If stAccBit = "64" Then
            QSelctX64.Checked = True
        Else
            QSelctX86.Checked = True
        End If
        Exit Sub
' Every abort during the reads jumps here; sr is the reader open at that moment, and closing the
' form ends the selection.
vbsbLauncherProcExit:
        sr.Close()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Registered apps are stacked first. Then the first unregistered row gets a separator line and
    ''' label above it. The remaining rows follow, each svMove pixels below the one before.
    ''' </summary>
    Private Sub sbSetSelectApps()
        Dim intvs As Short
        Dim objCurrentCheck(1) As CheckBox
        Dim blnExistAlreadyReg As Boolean = False
        Dim svMove As Integer = 23
        Dim intAppendLine As Short = 0
        Dim blnNeedAppend As Boolean = False
        Dim iSyouriNumber As Integer = 0
        For intvs = 0 To 9
            objCurrentCheck(0) = QSelectApp(intvs)
            If intvs > 0 Then
                objCurrentCheck(1) = QSelectApp(intvs - 1)
            End If
            If strUpdateAppName(intvs) <> "" Then
                Select Case intUpdateAppMode(intvs, 0)
                        Case 1 'Already Regist main app
                            If intUpdateAppMode(intvs, 2) = 1 Then
                                objCurrentCheck(0).Text = strUpdateAppName(intvs) & " （ﾊﾞｰｼﾞｮﾝｱｯﾌﾟします）"
                                ' Setting Checked here already runs the CheckedChanged handler,
                                ' which sets the row's text and color.
                                objCurrentCheck(0).Checked = True
                                intUpdateAppMode(intvs, 3) = 1
                                objCurrentCheck(0).Enabled = True
                            Else
                                objCurrentCheck(0).Text = strUpdateAppName(intvs)
                                ' 更新ファイルが無くても登録は setting.ini に残す
                                intUpdateAppMode(intvs, 3) = 1
                                ' With no update file the row is shown disabled, but column 3
                                ' stays 1, so the app is still written back.
                                objCurrentCheck(0).Enabled = False
                            End If
                            blnExistAlreadyReg = True
                            If intvs > 0 Then objCurrentCheck(0).Top = objCurrentCheck(1).Top + svMove
                            ' Registered apps need no serial number, so their box is hidden.
                            QSerialNumber(intvs).Visible = False
                            intAppendLine = intAppendLine + 1
                        Case 2 'may append app
                            If intUpdateAppMode(intvs, 2) = 1 Then
                                objCurrentCheck(0).Text = strUpdateAppName(intvs) & " （追加できます）"
                                objCurrentCheck(0).Enabled = True
                                ' A serial box appears only for an addable app whose file is on
                                ' the media.
                                QSerialNumber(intvs).Visible = True
                                blnNeedAppend = True
                            Else
                                objCurrentCheck(0).Text = strUpdateAppName(intvs)
                                objCurrentCheck(0).Enabled = False
                            End If
                            ' iSyouriNumber records that the separator has been placed, so only
                            ' the first unregistered row gets it.
                            If iSyouriNumber = 0 Then
                                ' Example: with rows 0 and 1 registered and row 1 at top 50, the
                                ' line goes to 74, the label to 76 and row 2 just below the label.
                                lnAppendLine.Top = objCurrentCheck(1).Top + svMove + 1
                                iSyouriNumber = 1
                                lblAppendApps.Top = lnAppendLine.Top + 2
                                objCurrentCheck(0).Top = lblAppendApps.Top + lblAppendApps.Height + 1
                                lnAppendLine.Visible = True
                                lblAppendApps.Visible = True
                            Else
                                If intvs > 0 Then objCurrentCheck(0).Top = objCurrentCheck(1).Top + svMove
                            End If
                End Select
            Else
                ' An empty slot 0 keeps its designer position and gets no separator.
                If intvs > 0 Then
                    If iSyouriNumber = 0 Then
                        lnAppendLine.Top = objCurrentCheck(1).Top + svMove + 1
                        iSyouriNumber = 1
                        lblAppendApps.Top = lnAppendLine.Top + 2
                        objCurrentCheck(0).Top = lblAppendApps.Top + lblAppendApps.Height + 1
                        lnAppendLine.Visible = True
                        lblAppendApps.Visible = True
                    Else
                        If intvs > 0 Then objCurrentCheck(0).Top = objCurrentCheck(1).Top + svMove
                    End If
                End If
                objCurrentCheck(0).Enabled = False '未登録
                ' The same placeholder text is tested at the end to hide the serial boxes of empty
                ' rows.
                objCurrentCheck(0).Text = "未登録"
            End If
       Next intvs
        ' With no registered app, row 0 and its box are hidden and the label says so in blue.
        If blnExistAlreadyReg = False Then
            QSelectApp(0).Visible = False : QSerialNumber(0).Visible = False
            lblAlreadyExist.Text = "登録されているｱﾌﾟﾘｹｰｼｮﾝはありません"
            lblAlreadyExist.ForeColor = Color.Blue
        End If
        If blnNeedAppend = True Then
            lblAppendApps.Text = "追加できるｱﾌﾟﾘｹｰｼｮﾝ                   　　　　ｼﾘｱﾙ番号"
        End If
        For intvs = 0 To 9
            ' Serial boxes are moved to their checkbox rows after all the moves above.
            QSerialNumber(intvs).Top = QSelectApp(intvs).Top
        Next intvs
        ' CheckZip sits one row below slot 9 and is enabled only when a listed app has an update
        ' file.
        CheckZip.Top = QSelectApp(9).Top + svMove
        CheckZip.Enabled = blnNeedUpdateZip
        ' Check for already install application
        For intvs = 0 To 9
            If QSelectApp(intvs).Text = "未登録" Then QSerialNumber(intvs).Visible = False
        Next intvs
    End Sub
    ''' <summary>
    ''' The prompt is black (OLE 0) when any row or CheckZip is checked, and red (OLE 255) when
    ''' nothing would be updated.
    ''' </summary>
    Private Sub pvsbDispMsg01()
        Dim i As Short
        Dim blnSomeChecked As Boolean = False
        For i = 0 To 9
            If QSelectApp(i).Checked = True Then
                blnSomeChecked = True
                Exit For
            End If
        Next i
        If blnSomeChecked = False Then
            If CheckZip.CheckState = CheckState.Checked Then
                blnSomeChecked = True
            End If
        End If
        If blnSomeChecked = True Then
            lblMsg01.Text = "ﾊﾞｰｼﾞｮﾝｱｯﾌﾟまたは追加するｱﾌﾟﾘｹｰｼｮﾝを確認して下さい。"
            lblMsg01.ForeColor = Drawing.ColorTranslator.FromOle(0)
        Else
            lblMsg01.Text = "ﾊﾞｰｼﾞｮﾝｱｯﾌﾟまたは追加するｱﾌﾟﾘｹｰｼｮﾝはありません。"
            lblMsg01.ForeColor = Drawing.ColorTranslator.FromOle(255)
        End If
    End Sub
    Private Sub QSelectApp_CheckStateChanged(ByVal Sender As Object, ByVal eventArgs As EventArgs)
        Dim ctlname As String = CType(Sender, CheckBox).Name
        Dim stradds As String = "_Check"
        ' The row index is parsed from the control name, e.g. _Check4 gives 4, so names must be
        ' exactly the prefix followed by digits.
        Dim intAppIX As Integer = CType(ctlname.Substring(stradds.Length, ctlname.Length - stradds.Length), Integer)
        Dim i As Short
        Dim objCtrl As CheckBox
        objCtrl = QSelectApp(intAppIX)
        ' For an addable row, column 3 follows the checkbox. For a registered row with an update
        ' file it stays 1 whether checked or not, so its AppSystem line is kept either way.
        Select Case intUpdateAppMode(intAppIX, 0)
            Case 1
                If objCtrl.Checked Then
                    If intUpdateAppMode(intAppIX, 2) = 1 Then
                        objCtrl.Text = strUpdateAppName(intAppIX) & " （ﾊﾞｰｼﾞｮﾝｱｯﾌﾟします）"
                        objCtrl.ForeColor = Color.Brown
                        intUpdateAppMode(intAppIX, 3) = 1
                    Else
                        objCtrl.Text = strUpdateAppName(i)
                        objCtrl.ForeColor = Color.Black
                        intUpdateAppMode(intAppIX, 3) = 0
                    End If
                Else
                    If intUpdateAppMode(intAppIX, 2) = 1 Then
                        objCtrl.Text = strUpdateAppName(intAppIX) & " （現状のまま）"
                        objCtrl.ForeColor = Color.Black
                        intUpdateAppMode(intAppIX, 3) = 1
                    End If
                End If
            Case 2
                If objCtrl.CheckState = CheckState.Checked Then
                    objCtrl.Text = strUpdateAppName(intAppIX) & " （追加します）"
                    objCtrl.ForeColor = Color.Brown
                    intUpdateAppMode(intAppIX, 3) = 1
                    ' Focus moves to the serial box so the number can be typed at once; in agent
                    ' mode the box gets asterisks, which pvfncCheckSerialNumber accepts.
                    If QSerialNumber(intAppIX).Visible Then QSerialNumber(intAppIX).Focus()
                    If bln代理店用 Then QSerialNumber(intAppIX).Text = "**********"
                Else
                    objCtrl.Text = strUpdateAppName(intAppIX) & " （追加できます）"
                    objCtrl.ForeColor = Color.Black
                    intUpdateAppMode(intAppIX, 3) = 0
                    If bln代理店用 Then QSerialNumber(intAppIX).Text = ""
                End If
        End Select
        ' CheckZip is recomputed on every row change: it is checked when the dictionary is on the
        ' media and some listed app row is checked, so a manual tick is overwritten by the next
        ' row change.
        Dim blnShowZipCheck As Boolean
        blnShowZipCheck = False
        If blnExistSourceZip Then
            For i = 0 To 9
                If strUpdateAppCode(i) = "JKR" _
                    Or strUpdateAppCode(i) = "JKB" _
                    Or strUpdateAppCode(i) = "JKT" _
                    Or strUpdateAppCode(i) = "JKU" _
                    Or strUpdateAppCode(i) = "JKG" _
                    Or strUpdateAppCode(i) = "SKT" Then
                    If QSelectApp(i).Checked Then
                        blnShowZipCheck = True
                        Exit For
                    End If
                End If
            Next i
        Else
            ' No have to do anything
        End If
        If blnShowZipCheck = True Then
            CheckZip.Checked = True
        Else
            CheckZip.Checked = False
        End If
        ' Runs last so the message reflects the new CheckZip state.
        pvsbDispMsg01()
    End Sub
    Private Sub QSerialNumber_KeyDown(ByVal sender As System.Object,
            ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim ctlname As String = CType(sender, TextBox).Name
        Dim stradds As String = "_QSerialNumber"
        ' Enter in a serial box moves focus on; the index comes from the name, e.g.
        ' _QSerialNumber2 gives 2.
        Dim intAppIX As Integer = CType(ctlname.Substring(stradds.Length, ctlname.Length - stradds.Length), Integer)
        If e.KeyCode = Keys.Enter Then
            pvsbMoveFocus(CShort(Keys.Enter), intAppIX, 9, OKButton)
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus to the next row's serial box when it is visible, otherwise to ctl; from
    ''' the last row (ixmax) focus goes straight to ctl.
    ''' </summary>
    Private Sub pvsbMoveFocus(ByRef cd As Short, ByRef ix As Short, ByRef ixmax As Short, ByRef ctl As Control)
        If cd = CShort(Keys.Enter) Then
            cd = 0
            If ix = ixmax Then
                ctl.Focus()
            Else
                If QSerialNumber(ix + 1).Visible Then
                    QSerialNumber(ix + 1).Focus()
                Else
                    ctl.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Dim intvs As Short, intAppCheck As Short, strMsg As String, wbui As MsgBoxResult
        Dim strBit As String
        ' "32" or "64"; pvsbExecuteUpdate turns it into the x86 or x64 folder name.
        strBit = IIf(QSelctX86.Checked, "32", "64")

        intAppCheck = 0
        ' The loop stops at the first checked row, so intAppCheck is only 0 or 1.
        For intvs = 0 To 9
            If QSelectApp(intvs).Checked = True Then
                intAppCheck += 1
                Exit For
            End If
        Next
        If intAppCheck = 0 Then
            ' A checked CheckZip alone counts as a selection.
            If CheckZip.CheckState = CheckState.Unchecked Then
                MsgBox("ｱﾌﾟﾘｹｰｼｮﾝの選択がありません。", vbCritical, "未選択")
                Exit Sub
            End If
        End If
        '-------------------------------------------------------------------------------------
        'シリアル番号チェック
        '-------------------------------------------------------------------------------------
        Dim bSerialOK As Boolean = True
        Dim iSerialErrCount As Short = 0
        ' Colors are reset first, so only rows failing this time stay highlighted; only checked
        ' rows with mode 2 are tested.
        For intvs = 0 To 9
            QSerialNumber(intvs).BackColor = Drawing.ColorTranslator.FromOle(svBackColor)
            If intUpdateAppMode(intvs, 0) = 2 Then
                If QSelectApp(intvs).Checked Then
                    If pvfncCheckSerialNumber(QSerialNumber(intvs).Text, strUpdateAppCode(intvs)) = False Then
                        ' The index kept here decides which failing box gets focus after the
                        ' message.
                        If iSerialErrCount = 0 Then iSerialErrCount = intvs
                        bSerialOK = False
                        QSerialNumber(intvs).BackColor = Drawing.ColorTranslator.FromOle(&HA7FEFE)
                    End If
                End If
            End If
        Next
        If bSerialOK = False Then
            MsgBox("ｼﾘｱﾙ番号が不正です", vbCritical, "ｼﾘｱﾙ番号")
            QSerialNumber(iSerialErrCount).Focus()
            Exit Sub
        End If
        '-------------------------------------------------------------------------------------
        'システムビット数チェック
        '-------------------------------------------------------------------------------------
        If CDbl(QBitError.Text) <> 0 Then
            wbui = MsgBox("運用中のAccessとビット数が異なります。" & vbCr &
                          "インストールはできますが動作の保証はできません。" & vbCr &
                          "それでも続けますか？", vbYesNo + vbCritical + vbDefaultButton2, "システムビット数注意")
            If wbui <> MsgBoxResult.Yes Then Exit Sub
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'ユーザー確認
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        strMsg = "バージョンアップを行います。" & vbCr &
            "(システムは" & strBit & "ビット版です)" & vbCr & vbCr &
            "続けてもよろしいですか？"
        wbui = MsgBox(strMsg, vbYesNo + vbInformation, "続行確認")
        If wbui <> MsgBoxResult.Yes Then Exit Sub
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'バージョンアップ処理
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        iCopyErrCount = 0
        pvsbExecuteUpdate(strBit)
        ' 更新ファイルが無く中断した時（ボタンが戻る）は setting.ini を書き換えない
        If OKButton.Enabled Then Exit Sub
        ' pvsbExecuteUpdate leaves OKButton disabled after any copy run, even one with copy
        ' errors, so setting.ini is rewritten in that case too.
        pvsbUpdateSettingini()
        ProgressBar1.Visible = False
        lblKProgressBar1.Text = "バージョンアップ進捗状況・・・終了"
        If bUpdateIsDL = True Then
            pbsbPutDownloadTime()
        End If
        If iCopyErrCount = 0 Then
            strMsg = "バージョンアップが終了しました。" & vbCr &
                     "このランチャは一旦終了しますので" &
                     IIf(bUpdateIsDL = False, vbCr & "バージョンアップ用メディアを取り出し後に" & vbCr & "ランチャを再度起動して下さい。",
                         "改めてランチャを起動して下さい。") & "(Windows再起動は不要です)"
            wbui = MsgBox(strMsg, vbInformation, "終了")
        Else
            MsgBox("バージョンアップは正しく終了できませんでした。", vbCritical, "異常終了")
            Dim s As String = ""
            ' sErrorFiles is allocated only on the first failure, so this loop runs only when
            ' iCopyErrCount is non-zero.
            For intvs = LBound(sErrorFiles) To UBound(sErrorFiles)
                If sErrorFiles(intvs) <> "" Then
                    s = s & IIf(s = "", "", vbCrLf) & sErrorFiles(intvs)
                End If
            Next
            MsgBox(s, MsgBoxStyle.OkOnly)
        End If
        ' The launcher ends after every completed run, and the message tells the user to start it
        ' again.
        Me.Hide()
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Returns True in three cases: a 10-character number whose last four characters equal a fixed
    ''' value; in agent mode, the asterisk filler; or an all-numeric number that passes the check
    ''' below. Empty input and every other length give False.
    ''' </summary>
    Private Function pvfncCheckSerialNumber(ByRef strCheckNumber As String, ByRef strAPP As String) As Boolean
        Dim blnCheck As Boolean = False
        Dim intCheck As Integer
        Dim strCodeNumber As Short
        Dim iCodeTotal As Integer
        If strCheckNumber = "" Then
        Else
            If Len(strCheckNumber) = 10 Then
                If Mid$(strCheckNumber, 7, 4) = "1409" Then
                    blnCheck = True
                ElseIf bln代理店用 AndAlso strCheckNumber = "**********" Then
                    blnCheck = True
                ElseIf IsNumeric(strCheckNumber) Then
                    ' The first eight digits minus the sum of the character codes of the
                    ' three-letter app code must leave, modulo 13, the number in the last two
                    ' digits; for JKR the sum is 74+75+82=231. VB Mod keeps the dividend's sign,
                    ' so a negative difference gives a remainder of zero or below and can match
                    ' only 00.
                    intCheck = CInt(Mid$(strCheckNumber, 1, 8))
                    strCodeNumber = CShort(Mid$(strCheckNumber, 9, 2))
                    iCodeTotal = 0
                    Dim i As Short
                    For i = 1 To 3
                        iCodeTotal = iCodeTotal + Asc(Mid$(strAPP, i, 1))
                    Next i
                    intCheck = intCheck - iCodeTotal
                    If intCheck Mod 13 = strCodeNumber Then blnCheck = True
                End If
            End If
        End If
        pvfncCheckSerialNumber = blnCheck
    End Function

    ''' <summary>
    ''' Copies in a fixed order: AppInfo into the folder above AppPath, then Master, the common
    ''' System files and the common bit files. After that, each checked and enabled row's files, bit
    ''' files and icon are copied. Every copied file advances the progress bar.
    ''' </summary>
    Private Sub pvsbExecuteUpdate(sBit As String)
        Dim sBitPath As String = IIf(sBit = "64", "x64", "x86")
        Dim iUpdateFileCount As Integer
        Dim intvs As Short
        ' Both buttons stay disabled after copying; they come back only when there is nothing to
        ' copy, which OKButton_Click reads as an abort.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        QCXL.Enabled = False
        OKButton.Enabled = False
        Dim sFileList() As String
        ReDim sFileList(99)
        For intvs = 0 To 99
            sFileList(intvs) = ""
        Next

        '-----------------------------------------------------------------------------
        '関連ファイルの総数を得る
        '-----------------------------------------------------------------------------
        iUpdateFileCount = 0
        ' A missing or unreadable media folder makes the count 0, so the run stops before any file
        ' is copied.
        iUpdateFileCount = pvfncGetUpdateFileCount(strAppSourceDrive, sBitPath)
        If iUpdateFileCount <= 0 Then
            MsgBox("バージョンアップするファイルはありません。", vbExclamation, "更新ファイル数無")
            GoTo vbsbUpdateProcExit
        End If
        '-----------------------------------------------------------------------------
        '初期設定
        '-----------------------------------------------------------------------------
        Dim intNowUpdateFileCount As Short = 0
        If iUpdateFileCount = 0 Then
            iUpdateFileCount = 1
        End If
        ' The bar runs from 0 to one above the expected count, and pvfncUpdateProgress sets it to
        ' the running file number.
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = iUpdateFileCount + 1
        ProgressBar1.Value = 0
        lblKProgressBar1.Visible = True
        ProgressBar1.Visible = True
        Application.DoEvents()
        '------------------------------------------------------------------------------
        'Module関連フォルダの設定
        '------------------------------------------------------------------------------

        Dim strLastChar As String


        Dim strModuelFolder As String
        Dim strTargetFolder As String
        strTargetFolder = strAppFolder
        ' The trailing backslash is removed so that GetParent returns the folder above AppPath;
        ' e.g. D:\Apps\System\ gives D:\Apps, and Master and System are then built under it.
        strLastChar = Microsoft.VisualBasic.Right(strTargetFolder, 1)
        If strLastChar = "\" Then
            strTargetFolder = Mid(strTargetFolder, 1, Len(strTargetFolder) - 1)
        Else
            '(Do nothing)
        End If
        strTargetFolder = Directory.GetParent(strTargetFolder.Replace("\", "/")).ToString
        '-----------------------------------------------------------------------------
        'メインモジュールのコピー
        '-----------------------------------------------------------------------------
        strModuelFolder = strAppSourceDrive & "UpdateFiles\AppInfo"
        pvsbUpdateFiles(strModuelFolder, strTargetFolder, True, iUpdateFileCount, intNowUpdateFileCount)
        'Main使用ファイルのコピー
        strModuelFolder = strAppSourceDrive & "UpdateFiles\Master"
        pvsbUpdateFiles(strModuelFolder, strTargetFolder & "\Master", True, iUpdateFileCount, intNowUpdateFileCount)
        'Common使用ファイルのコピー
        strModuelFolder = strAppSourceDrive & "UpdateFiles\SystemFile\COM"
        Dim strOmitFiles As String = ""
        ' A non-empty strOmitFiles makes pvsbUpdateFiles copy the dictionary database, so it is
        ' copied only when CheckZip is checked.
        If CheckZip.Checked Then
            strOmitFiles = "MIBEDEXZip.accdb"
        End If
        pvsbUpdateFiles(strModuelFolder, strTargetFolder & "\System", True, iUpdateFileCount, intNowUpdateFileCount, strOmitFiles)
        'BitVersion使用ファイルのコピー
        strModuelFolder = strAppSourceDrive & "UpdateFiles\SystemFile\COM\" & sBitPath
        pvsbUpdateFiles(strModuelFolder, strTargetFolder & "\System\" & sBitPath, True, iUpdateFileCount, intNowUpdateFileCount)
        For intvs = 0 To 9
            If QSelectApp(intvs).Checked And QSelectApp(intvs).Enabled Then
                'Common使用ファイルのコピー
                strModuelFolder = strAppSourceDrive & "UpdateFiles\SystemFile\" & strUpdateAppCode(intvs)
                ' Per-app base files are copied with overwrite off, so existing files whose names
                ' contain CTL keep the installed copy; the bit folder overwrites everything.
                pvsbUpdateFiles(strModuelFolder, strTargetFolder & "\System", False, iUpdateFileCount, intNowUpdateFileCount)
                strModuelFolder = strAppSourceDrive & "UpdateFiles\SystemFile\" & strUpdateAppCode(intvs) & "\" & sBitPath
                pvsbUpdateFiles(strModuelFolder, strTargetFolder & "\System\" & sBitPath, True, iUpdateFileCount, intNowUpdateFileCount)
                ' Icons go to a fixed folder; an exception here is swallowed, while pvsbUpdateFile
                ' still records a failed copy.
                If strUpdateIcon(intvs) <> "" Then
                    strModuelFolder = strAppSourceDrive & "UpdateFiles\AppIcons"
                    Try
                        pvsbUpdateFile(strModuelFolder, "C:\DORRODOR_Apps\AppIcons", strUpdateIcon(intvs), True)
                    Catch ex As Exception
                    End Try
                End If
                ' Records the code so that pvsbUpdateSettingini can set the version field of this
                ' app's line.
                sUpdatedCode(intvs) = strUpdateAppCode(intvs)
            End If
        Next
        QCXL.Enabled = False
        OKButton.Enabled = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
vbsbUpdateProcExit:
        QCXL.Enabled = True
        OKButton.Enabled = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
    End Sub

    Private Sub pvsbUpdateFiles(ByVal stSourcePath As String, ByVal stTargetPath As String, bOverWrite As Boolean, iCounterMax As Integer, ByRef iCounter As Integer, Optional sZip As String = "")
        Dim fi As String
        Dim fn As String
        Dim blnOW As Boolean
        ' Only top-level files are taken; the x86 and x64 subfolders are handled by separate
        ' calls.
        For Each fi In Directory.GetFiles(stSourcePath, "*.*", System.IO.SearchOption.TopDirectoryOnly)
            fn = System.IO.Path.GetFileName(fi)
            If bOverWrite Then
                blnOW = True
            Else
                ' Like compares case-sensitively under the default Option Compare Binary.
                If fn Like "*CTL*" Then
                    blnOW = False
                Else
                    blnOW = True
                End If
            End If
            ' The dictionary database is copied and counted only when sZip is non-empty; otherwise
            ' it is skipped without a progress step, in line with the one subtracted in
            ' pvfncGetUpdateFileCount.
            If fn = "MIBEDEXZip.accdb" Then
                If sZip <> "" Then
                    pvsbUpdateFile(stSourcePath, stTargetPath, fn, blnOW)
                    iCounter = iCounter + 1
                    pvfncUpdateProgress(iCounterMax, iCounter)
                Else
                    '何もしない
                End If
            Else
                pvsbUpdateFile(stSourcePath, stTargetPath, fn, blnOW)
                iCounter = iCounter + 1
                pvfncUpdateProgress(iCounterMax, iCounter)
            End If
        Next
    End Sub
    ''' <summary>
    ''' With overwrite on, the copy replaces the target, and a failure is both shown and listed.
    ''' With overwrite off, an existing target is left alone and a failed copy is only listed.
    ''' </summary>
    Private Sub pvsbUpdateFile(ByRef strSourceFolder As String, ByRef strAppFolder As String, ByRef strFileName As String, ByRef blnOverWrite As Boolean)
        Dim strSource As String, strTarget As String
        strSource = strSourceFolder & "\" & strFileName
        strTarget = strAppFolder & "\" & strFileName
        If blnOverWrite Then
            Try
                My.Computer.FileSystem.CopyFile(strSource, strTarget, True)
            Catch ex As Exception
                ' The first failure allocates the array and later ones grow it with Preserve, so
                ' index iCopyErrCount is always the new last entry.
                If iCopyErrCount = 0 Then
                    ReDim sErrorFiles(0)
                Else
                    ReDim Preserve sErrorFiles(iCopyErrCount)
                End If
                sErrorFiles(iCopyErrCount) = strTarget
                iCopyErrCount += 1
                MsgBox(ex.Message)
            End Try
        Else
            If File.Exists(strTarget) Then
                '' 何もしない
            Else
                Try
                    My.Computer.FileSystem.CopyFile(strSource, strTarget)
                Catch ex As Exception
                    If iCopyErrCount = 0 Then
                        ReDim sErrorFiles(0)
                    Else
                        ReDim Preserve sErrorFiles(iCopyErrCount)
                    End If
                    sErrorFiles(iCopyErrCount) = strTarget
                    iCopyErrCount += 1
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds setting.ini from the start. Kept lines with other keys come first, then the
    ''' AppSystem lines of slots whose column 3 is 1, then placeholder lines that bring the
    ''' AppSystem entries up to ten.
    ''' </summary>
    Private Sub pvsbUpdateSettingini()
        Try
            Dim intvs As Integer, intvsXX As Integer, intUpdateCount As Integer
            Dim stSetting As String
            stSetting = My.Application.Info.DirectoryPath & "\setting.ini"
            ' The StreamWriter replaces the whole file, so any line not held in the two tables is
            ' lost.
            Dim sr As New StreamWriter(stSetting)

            For intvs = LBound(strUpdateSetiniA) To UBound(strUpdateSetiniA)
                If strUpdateSetiniA(intvs) <> "" Then
                    If strUpdateSetiniA(intvs) Like "AppSystem=*" Then
                    Else
                        sr.WriteLine(strUpdateSetiniA(intvs))
                    End If
                End If
            Next intvs
            intUpdateCount = 0
            For intvs = 0 To 9
                Select Case intUpdateAppMode(intvs, 3)
                    Case 1 'already add app
                        If strUpdateSetiniB(intvs) <> "" Then
                            If strUpdateSetiniB(intvs) Like "AppSystem=*" Then
                                intUpdateCount = intUpdateCount + 1
                                Dim arWk As String()
                                Dim arWk2 As String()
                                Dim bAddVersion As Boolean = False

                                arWk = Split(strUpdateSetiniB(intvs), "=")
                                arWk2 = Split(arWk(1), ",")
                                For intvsXX = LBound(sUpdatedCode) To UBound(sUpdatedCode)
                                    ' A system file name that begins with a code updated in this
                                    ' run marks the line for a new version field.
                                    If sUpdatedCode(intvsXX) <> "" And arWk2(1) Like sUpdatedCode(intvsXX) & "*" Then
                                        bAddVersion = True
                                        Exit For
                                    End If
                                Next intvsXX
                                ' When JKP3301.pbsTargetApp is set, the sixth field takes the
                                ' JKP3301.pbDlInfoVsn entry whose app prefix matches, or stays
                                ' empty when none matches; the line is rebuilt with a trailing
                                ' comma.
                                If JKP3301.pbsTargetApp <> "" And bAddVersion Then
                                    If UBound(arWk2) < 5 Then
                                        ' Shorter lines are padded so that index 5 exists; fields
                                        ' 0 to 4 keep their values.
                                        ReDim Preserve arWk2(5)
                                    End If
                                    arWk2(5) = ""
                                    For intvsXX = LBound(JKP3301.pbDlInfoApp) To UBound(JKP3301.pbDlInfoApp)
                                        If JKP3301.pbDlInfoApp(intvsXX) <> "" And arWk2(1) Like JKP3301.pbDlInfoApp(intvsXX) & "*" Then
                                            arWk2(5) = JKP3301.pbDlInfoVsn(intvsXX)
                                            Exit For
                                        End If
                                    Next intvsXX
                                    strUpdateSetiniB(intvs) = arWk(0) & "=" &
                                        arWk2(0) & "," &
                                        arWk2(1) & "," &
                                        arWk2(2) & "," &
                                        arWk2(3) & "," &
                                        arWk2(4) & "," &
                                        arWk2(5) & ","
                                End If
                                sr.WriteLine(strUpdateSetiniB(intvs))

                            End If
                        End If
                    Case 9 'Not have to update
                End Select
            Next intvs
            ' Pads to ten AppSystem lines; e.g. three written lines get seven placeholder lines.
            If intUpdateCount <= 10 Then
                For intvs = intUpdateCount + 1 To 10
                    sr.WriteLine("AppSystem=未登録,未登録,未登録,未登録,,,")
                Next
            End If
            sr.Close()
            sr = Nothing
        Catch ex As Exception
            MsgBox("Setting.ini 更新エラー" & Err.Description, MsgBoxStyle.OkOnly, "pvsbUpdateSettingini")
        End Try
    End Sub
    ''' <summary>
    ''' Sums the top-level file counts of the same folders pvsbExecuteUpdate copies from. Any folder
    ''' that cannot be read sets ErrFlag, and the total becomes 0 after a message.
    ''' </summary>
    Private Function pvfncGetUpdateFileCount(ByRef strAppSourceDrive As String, ByVal sBitPath As String) As Integer
        Dim strFolder As String = ""
        Dim iCount As Integer = 0
        Dim ErrFlag As Boolean = True

        '-----------------------------------------------------------------------------
        'Common AppInfoファイルのカウント
        '-----------------------------------------------------------------------------
        strFolder = strAppSourceDrive & "UpdateFiles\AppInfo"
        Try
            iCount += Directory.GetFiles(strFolder).Length()
        Catch ex As Exception
            ErrFlag = False
        End Try

        '-----------------------------------------------------------------------------
        'Common Masterファイルのカウント
        '-----------------------------------------------------------------------------
        strFolder = strAppSourceDrive & "UpdateFiles\Master"
        Try
            iCount += Directory.GetFiles(strFolder).Length()
        Catch ex As Exception
            ErrFlag = False
        End Try

        '-----------------------------------------------------------------------------
        'Common Systemファイルのカウント
        '-----------------------------------------------------------------------------
        strFolder = strAppSourceDrive & "UpdateFiles\SystemFile\COM"
        Try
            iCount += Directory.GetFiles(strFolder).Length()
        Catch ex As Exception
            ErrFlag = False
        End Try
        ' One is subtracted for the dictionary database in COM, which pvsbUpdateFiles skips when
        ' CheckZip is unchecked.
        If CheckZip.Checked = False Then
            iCount = iCount - 1
        End If

        '-----------------------------------------------------------------------------
        'Common BitVersionファイルのカウント
        '-----------------------------------------------------------------------------
        strFolder = strAppSourceDrive & "UpdateFiles\SystemFile\COM\" & sBitPath
        Try
            iCount += Directory.GetFiles(strFolder).Length()
        Catch ex As Exception
            ErrFlag = False
        End Try

        '-----------------------------------------------------------------------------
        '''アップデートファイルＣount
        '-----------------------------------------------------------------------------
        Dim intVS As Integer
        For intVS = 0 To 9
            If QSelectApp(intVS).Checked And QSelectApp(intVS).Enabled Then
                strFolder = strAppSourceDrive & "UpdateFiles\SystemFile\" & strUpdateAppCode(intVS)
                Try
                    iCount += Directory.GetFiles(strFolder).Length()
                Catch ex As Exception
                    ErrFlag = False
                End Try
                strFolder = strAppSourceDrive & "UpdateFiles\SystemFile\" & strUpdateAppCode(intVS) & "\" & sBitPath
                Try
                    iCount += Directory.GetFiles(strFolder).Length()
                Catch ex As Exception
                    ErrFlag = False
                End Try
                ' The icon is counted only when its file is present on the media.
                If strUpdateIcon(intVS) <> "" Then
                    strFolder = strAppSourceDrive & "UpdateFiles\AppIcons"
                    If File.Exists(strFolder & "\" & strUpdateIcon(intVS)) Then
                        iCount += 1
                    End If
                End If
            End If
        Next

        '-----------------------------------------------------------------------------
        ''' ファイル不足の為にバージョンアップ不可の場合
        '-----------------------------------------------------------------------------
        If ErrFlag = False Then
            MsgBox("バージョンアップメディアに不具合があるようです。", vbCritical, "バージョンアップメディアに不具合")
            iCount = 0
        End If
        pvfncGetUpdateFileCount = iCount
    End Function
    ''' <summary>
    ''' Sets the bar to the file number and shows a whole percentage, e.g. file 7 of 20 gives
    ''' Int(35) = 35%; DoEvents lets the form repaint inside the copy loop.
    ''' </summary>
    Private Sub pvfncUpdateProgress(ByVal intCounterMax As Integer, ByVal intCurrentFileNumber As Integer) '追加
        'Visualのナビゲータのプログレスバーの値を更新する
        On Error GoTo vbsbSetProComputeValue_Error
        ProgressBar1.Value = intCurrentFileNumber
        Dim intPercent As Integer
        intPercent = Int(intCurrentFileNumber * 100 / intCounterMax)
        lblKProgressBar1.Text = "ﾊﾞｰｼﾞｮﾝｱｯﾌﾟ進捗状況・・・" & intPercent & "%"
        Application.DoEvents()
vbsbSetProComputeValue_Exit:
        Exit Sub
' Any error here, such as a value above Maximum, is shown and the sub ends without stopping the
' copy.
vbsbSetProComputeValue_Error:
        MsgBox(Err.Number & " " & Err.Description)
        Resume vbsbSetProComputeValue_Exit
    End Sub
    ''' <summary>
    ''' Takes the folder name just before \MSACCESS.EXE. Example: C:\A\B\MSACCESS.EXE gives intPos
    ''' 6, folder C:\A\B, last backslash at 4 and the result \B, backslash included. The result is
    ''' empty when AccessPath is empty, or when the exe name is missing or at the start.
    ''' </summary>
    Private Function pvfncGetMyAccessVersion() As String
        Dim strMyAccessVersion As String = ""
        Dim strMyAccessFolder As String
        Dim intPos As Integer, intPos2 As Integer
        If AccessPath <> "" Then
            ' A path picked on a system that separates folders with "/" is read the same way.
            strMyAccessFolder = AccessPath.Replace("/", "\")
            intPos = strMyAccessFolder.IndexOf("\MSACCESS.EXE")
            If intPos > 0 Then
                strMyAccessFolder = Mid$(strMyAccessFolder, 1, intPos)
                intPos2 = strMyAccessFolder.LastIndexOf("\")
                If intPos2 > 0 Then
                    strMyAccessVersion = Mid$(strMyAccessFolder, intPos2 + 1)
                End If
            End If
        End If
        pvfncGetMyAccessVersion = strMyAccessVersion
    End Function
    ''' <summary>
    ''' Agent mode checks every enabled, unchecked row and fills its serial box with asterisks; each
    ''' check runs the CheckedChanged handler first.
    ''' </summary>
    Private Sub pvsbSet代理店用()
        Dim intvs As Integer
        Dim objChk As CheckBox
        Dim objT As Control
        For intvs = 0 To 9
            objChk = QSelectApp(intvs)
            objT = QSerialNumber(intvs)
            If objChk.Enabled Then
                If objChk.Checked = False Then
                    objChk.Checked = True
                    objT.Text = "**********"
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' QBitError gets -1 when the chosen bitness differs from stAccBit and 0 otherwise; the warning
    ''' label shows exactly when it is non-zero.
    ''' </summary>
    Private Sub QSelectBit_CheckedChanged(sender As Object, e As EventArgs) Handles QSelctX64.CheckedChanged, QSelctX86.CheckedChanged
        LblSelectBitError.Text = "運用中のAccessと" & vbCrLf &
                                 "ビット数が異なります。"
        If (QSelctX86.Checked And stAccBit = "64") Or (QSelctX64.Checked And stAccBit = "32") Then
            QBitError.Text = -1
        Else
            QBitError.Text = 0
        End If
        LblSelectBitError.Visible = CBool(CDbl(QBitError.Text))
    End Sub

    ''' <summary>
    ''' Runs whenever the form closes, including the Close calls in Load and QCXL_Click.
    ''' </summary>
    Private Sub FrmSelectApp_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Call pbsbRemoveDlPath()
    End Sub

    ''' <summary>
    ''' Clears the status message that Load put on f1 once this form is visible.
    ''' </summary>
    Private Sub FrmSelectApp_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        f1.lblProcessMsg.Text = ""
        f1.lblProcessMsg.Visible = False
    End Sub
End Class
