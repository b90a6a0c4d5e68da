' Handles the main form's menu commands: launching slot apps 1 to 10, choosing the startup window
' size, registering Access and the application folders, showing the current settings, launching
' two helper executables, and running a version update from media or a chosen folder. The update
' path runs mnbar_QVerUp_Click, then pvsbGetUpdateSourceMedia, then pvfncBlnUpdateMedia to find a
' folder holding MIBEDEX_Update.inf and the zip. It then copies the version info and zip to
' pbDLedInfo and pbDLedFile before passing control to pvsbExtractDL_Update. The handlers share
' form-level state such as strAppPath, strAppNames, AccessPath, strPicPath, lngStartupWindowSize
' and stLinks, and they persist changes through sbSaveAppParams.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the media root folder, ending in a backslash, in strAppSourceDrive. All three
    ''' outputs start empty, so an empty strAppSourceDrive on return means no media was found or the
    ''' user gave up. Drives are probed in the order GetLogicalDrives returns them and the first
    ''' match wins; if none matches, the user may browse for a folder instead.
    ''' </summary>
    Private Sub pvsbGetUpdateSourceMedia( _
        ByRef strAppSourceDrive As String, _
        ByRef strDeiveType As String, _
        ByRef strUpdateVirsion As String)
        ' blnRtn records whether a source was found, and it decides whether the browse prompt
        ' appears.
        Dim blnRtn As Boolean = False
        Dim rtnSelect As MsgBoxResult = MsgBoxResult.No
        ' The ByRef outputs are cleared first because the caller tests strAppSourceDrive = "" to
        ' decide whether to continue.
        strAppSourceDrive = ""
        strDeiveType = ""
        strUpdateVirsion = ""

        Try
            ' GetLogicalDrives returns roots like "C:\" that already end in a backslash, so
            ' pvfncBlnUpdateMedia can append file names directly. An exception while enumerating
            ' or probing is swallowed and leaves blnRtn False, which falls through to the browse
            ' prompt.
            For Each strDrive As String In Directory.GetLogicalDrives
                ' Drive A: is skipped. Every other drive is probed, including drives with no media
                ' inserted.
                If strDrive <> "A:\" Then
                    If pvfncBlnUpdateMedia(strDrive, strUpdateVirsion) Then
                        strAppSourceDrive = strDrive
                        strDeiveType = ""
                        blnRtn = True
                        Exit For
                    End If
                End If
            Next strDrive
        Catch ex As Exception
        End Try

        If Not blnRtn Then
            ' DefaultButton2 preselects No, so pressing Enter declines browsing.
            rtnSelect = MsgBox("バージョンアップ用メデイアが見つかりません。" & vbCr & _
                                "ここでメディアを参照選択しますか？", _
                                MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, _
                                "メディアを参照選択")
            If rtnSelect = MsgBoxResult.Yes Then
                Dim rtn As DialogResult
                Dim strDir As String = ""
                Try
                    Using fldDlg As New FolderBrowserDialog
                        With fldDlg
                            .Description = "バージョンアップ用メデイア(フォルダ)を選択してください。"
                        End With
                        ' If the dialog is cancelled or throws, strDir stays empty and the method
                        ' returns with no source and no further message.
                        rtn = fldDlg.ShowDialog
                        If rtn = System.Windows.Forms.DialogResult.OK Then
                            strDir = fldDlg.SelectedPath
                        End If
                    End Using
                Catch ex As Exception
                End Try

                If strDir <> "" Then
                    ' SelectedPath ends in a backslash only for a drive root, so one is added only
                    ' when missing. For example, "D:\Upd" becomes "D:\Upd\" and "D:\" is left as
                    ' it is.
                    If Strings.Right(strDir, 1) <> "\" Then
                        strDir = strDir & "\"
                    End If
                    ' A folder chosen by hand goes through the same check as the drives, so it
                    ' must also hold both update files.
                    If pvfncBlnUpdateMedia(strDir, strUpdateVirsion) Then
                        strAppSourceDrive = strDir
                        strDeiveType = ""
                        blnRtn = True
                    Else
                        MsgBox("指定のメデイア(フォルダ)にはバージョンアップ用データは見つかりません。" & vbCr & vbCr & _
                               "正しいメディアをセットしてもう一度行って下さい。", _
                                MsgBoxStyle.Critical, _
                                "バージョンアップ用メディアなし")
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True when MIBEDEX_Update.inf and MIBEDEX_Update.zip both exist, and the inf name is
    ''' appended directly, so strDrive must end in a backslash. The inf is read as UTF-8 key=value
    ''' lines: UpdateVsn goes into strUpdateVirsion, and AppExtend "1" sets bln代理店用 True. Nothing
    ''' here sets that flag back to False, so the caller resets it beforehand.
    ''' </summary>
    Private Function pvfncBlnUpdateMedia(ByRef strDrive As String, _
                                         ByRef strUpdateVirsion As String) As Boolean
        Dim strUpdInfo() As String = New String(1) {}   '0:-.inf 1:-.zip
        Dim strkey As String
        Dim strVal As String
        Dim blnRtn As Boolean = False

        strUpdInfo(0) = strDrive & "MIBEDEX_Update.inf"
        strUpdInfo(1) = strDrive & "\MIBEDEX_Update.zip"

        ' And, not AndAlso, evaluates both Exists calls. The result is True as soon as both files
        ' exist, whatever the inf contains.
        If System.IO.File.Exists(strUpdInfo(0)) And System.IO.File.Exists(strUpdInfo(1)) Then
            blnRtn = True
            Dim strTemp As String
            Dim stbuf() As String
            Dim strAppSystem As String
            Dim strAppExtend As String
            Dim strAppName As String
            Dim strAppDb As String
            Dim strAppIconFile As String
            Dim strAppStKey As String
            Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
            Dim reader As New System.IO.StreamReader(strUpdInfo(0), enc)
            Do While Not reader.EndOfStream
                strTemp = reader.ReadLine
                ' Only the first two pieces are used. For example, "UpdateVsn=2.1=beta" gives key
                ' "UpdateVsn" and value "2.1", and lines without "=" are ignored. Nothing is
                ' trimmed, so "UpdateVsn = 2.1" gives key "UpdateVsn " and matches no case.
                stbuf = Split(strTemp, "=")
                If stbuf.Length >= 2 Then
                    strkey = stbuf(0)
                    strVal = stbuf(1)
                    Select Case strkey
                        Case "UpdateVsn"
                            ' A later UpdateVsn line overwrites an earlier one.
                            strUpdateVirsion = strVal
                        Case "AppSystem"
                            ' The six locals are cleared before every AppSystem line, so nothing
                            ' from an earlier AppSystem line reaches pvsbGetAppParams.
                            strAppName = ""
                            strAppDb = ""
                            strAppSystem = ""
                            strAppIconFile = ""
                            strAppStKey = ""
                            strAppExtend = ""
                            Call pvsbGetAppParams(strVal, strAppName, strAppDb, _
                                                  strAppSystem, _
                                                  strAppIconFile, _
                                                  strAppStKey, _
                                                  strAppExtend)
                            If strAppName <> "未登録" Then
                            End If
                        Case "AppExtend"
                            If strVal = "1" Then
                                ' bln代理店用 is form-level state. mnbar_QVerUp_Click clears it before
                                ' the search, so only the media found in that run can set it.
                                bln代理店用 = True
                            End If
                        Case "xxxxx"
                    End Select
                End If
            Loop
            reader.Close()
            reader = Nothing
        End If

        pvfncBlnUpdateMedia = blnRtn

    End Function
    ''' <summary>
    ''' Each of the ten menu items passes its fixed slot number to RunApp, matching the 1 to 10 slot
    ''' range of strAppPath and strAppNames in this form.
    ''' </summary>
    Private Sub mnbar_RunApp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_RunApp1.Click
        RunApp(1)
    End Sub
    Private Sub mnbar_RunApp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_RunApp2.Click
        RunApp(2)
    End Sub
    Private Sub mnbar_RunApp3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_RunApp3.Click
        RunApp(3)
    End Sub
    Private Sub mnbar_RunApp4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_RunApp4.Click
        RunApp(4)
    End Sub
    Private Sub mnbar_RunApp5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_RunApp5.Click
        RunApp(5)
    End Sub
    Private Sub mnbar_RunApp6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_RunApp6.Click
        RunApp(6)
    End Sub
    Private Sub mnbar_RunApp7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_RunApp7.Click
        RunApp(7)
    End Sub
    Private Sub mnbar_RunApp8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_RunApp8.Click
        RunApp(8)
    End Sub
    Private Sub mnbar_RunApp9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_RunApp9.Click
        RunApp(9)
    End Sub
    Private Sub mnbar_RunApp10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_RunApp10.Click
        RunApp(10)
    End Sub

    ''' <summary>
    ''' End stops the process immediately, so the stLinks files are deleted first.
    ''' </summary>
    Private Sub mnbar_Quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_Quit.Click
        ' ### プログラム終了
        Call pvsbRemoveShortCuts()
        End
    End Sub

    ''' <summary>
    ''' Starts JMU3003.exe from the application folder. WaitForExit blocks the UI thread until the
    ''' program exits. A missing file gets a warning and a start failure gets an error message.
    ''' </summary>
    Private Sub _mnbar_Hozonkanri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnbar_Hozonkanri.Click
        Dim pprocess As Process
        Dim epath As String = Application.StartupPath & "\JMU3003.exe"

        Try
            If System.IO.File.Exists(epath) Then
                Try
                    pprocess = System.Diagnostics.Process.Start(epath)
                    pprocess.WaitForExit()
                Catch ex As Exception
                    MsgBox("不明なｴﾗｰで実行できませんでした。", _
                           MsgBoxStyle.Critical, _
                           "JMU3003.exe 不明なｴﾗｰ")
                End Try
            Else
                MsgBox("この機能はｲﾝｽﾄｰﾙされていません。", MsgBoxStyle.Exclamation, "保存管理（JMU3003.exe）不明")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens FrmMenuOdr modally and moves focus to QClose on OK. A form shown with ShowDialog is
    ''' not disposed on close, so Dispose is called here.
    ''' </summary>
    Private Sub mnbar_QChangeOdr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_QChangeOdr.Click
        Dim frmCh As Form

        frmCh = New FrmMenuOdr
        frmCh.ShowDialog()
        If frmCh.DialogResult = System.Windows.Forms.DialogResult.OK Then
            QClose.Focus()
        End If
        frmCh.Dispose()
        frmCh = Nothing
    End Sub

    Private Sub mnbar_QWinSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_QWinSize.Click
        Dim rtnsel As Object
        Dim rtnV As Integer = 0
        Dim strCap As String
        ' lngStartupWindowSize holds an AppWinStyle value, and this handler only ever writes
        ' MaximizedFocus or NormalFocus back to it.
        Select Case lngStartupWindowSize
            Case AppWinStyle.MaximizedFocus
                strCap = "最大化"
                ' DefaultButton2 makes "No" the preselected button. With 0, it is "Yes".
                rtnV = MsgBoxStyle.DefaultButton2
            Case AppWinStyle.NormalFocus
                strCap = "前回終了時のｻｲｽﾞ"
                rtnV = 0
            ' Any other stored value leaves rtnV at 0, so Yes is preselected and the caption shows
            ' the unknown label.
            Case Else
                strCap = "未定または不明"
        End Select
        strCap = "現在の起動時ｻｲｽﾞ=" & strCap & ""
        ' Adding rtnV to YesNoCancel combines the default-button flag with the button set. For
        ' example, DefaultButton2 (256) + YesNoCancel (3) = 259.
        rtnsel = MsgBox("ｱﾌﾟﾘｹｰｼｮﾝ起動時のｳｨﾝﾄﾞｩｻｲｽﾞ" & vbCr & vbCr & _
                        "　はい　= 最大化して起動" & vbCr & _
                        "　いいえ=前回終了時のｻｲｽﾞで起動" & vbCr & _
                        "　ｷｬﾝｾﾙ=変更無し" & vbCr & vbCr & _
                        "常に最大化して起動しますか？", _
                        rtnV + MsgBoxStyle.YesNoCancel, _
                        strCap)
        ' Only Cancel exits without saving. Yes stores MaximizedFocus and every other answer falls
        ' to the Else branch, which stores NormalFocus.
        If rtnsel = MsgBoxResult.Cancel Then
            Exit Sub
        ElseIf rtnsel = MsgBoxResult.Yes Then
            lngStartupWindowSize = AppWinStyle.MaximizedFocus
        Else
            lngStartupWindowSize = AppWinStyle.NormalFocus
        End If
        ' The choice is persisted only on Yes or No, because Cancel has already returned.
        sbSaveAppParams()

    End Sub

    ''' <summary>
    ''' Requires AccessPath to be set and no registered app to be running, then finds the media,
    ''' asks for confirmation, and copies MIBEDEX_Version.inf to pbDLedInfo and MIBEDEX_Update.zip
    ''' to pbDLedFile. A failed step appends a reason to strRtnMsg and the next step still runs.
    ''' pvsbExtractDL_Update is called only when no reason was recorded.
    ''' </summary>
    Private Sub mnbar_QVerUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_QVerUp.Click
        Dim strDeiveType As String = ""
        Dim strUpdateVirsion As String = ""
        Dim rtnSel As MsgBoxResult
        Dim strRtnMsg As String = ""
        Dim strRunningApp As String = ""

        If AccessPath = "" Then
            MsgBox("Accessが未登録です。" & vbCr & _
                   "[ｼｽﾃﾑ設定]→[ｱﾌﾟﾘｹｰｼｮﾝ検索]を行って下さい。", _
                   MsgBoxStyle.Critical, _
                   "ｱﾌﾟﾘｹｰｼｮﾝ未登録")
            Exit Sub
        End If
        ' pvfncAppIsRunning fills strRunningApp with the name shown in the message.
        If pvfncAppIsRunning(strRunningApp) Then
            MsgBox(strRunningApp & " が起動中です。" & vbCr & _
                    "終了させてから行って下さい。", _
                    MsgBoxStyle.Critical, _
                    "アプリケーションが起動中です")
            Exit Sub
        End If

        ' The flag is reset before the media search because pvfncBlnUpdateMedia only ever sets it
        ' to True.
        bln代理店用 = False

        ' strAppSourceDrive is a form-level field, not a local. After this call it holds the media
        ' root or "".
        pvsbGetUpdateSourceMedia(strAppSourceDrive, strDeiveType, strUpdateVirsion)
        If strAppSourceDrive = "" Then
            Exit Sub
        End If

        ' An empty version becomes "不明" for display only. strDeiveType is always empty on return,
        ' so the message shows only the path in brackets.
        strUpdateVirsion = IIf(strUpdateVirsion = "", "不明", strUpdateVirsion)
        rtnSel = MsgBox("バージョンアップ用メディアは " & _
                                strDeiveType & " （" & strAppSourceDrive & "） です。" & vbCr & _
                                "（バージョン番号: " & strUpdateVirsion & " ）" & vbCr & vbCr & _
                                "システムのバージョンアップを行いますか？", _
                                MsgBoxStyle.YesNo, _
                                "開始確認")
        ' A YesNo box returns Yes or No, so only No stops here.
        If rtnSel = MsgBoxResult.No Then
            Exit Sub
        End If


        lblProcessMsg.Text = "メディアの内容を検証しています（お待ち下さい）･･･"
        lblProcessMsg.ForeColor = Color.Brown
        lblProcessMsg.Visible = True
        ' DoEvents lets the label paint before the copies. The copies run on the UI thread, so the
        ' form would otherwise not show the label.
        System.Windows.Forms.Application.DoEvents()

        Cursor = Cursors.WaitCursor

        ' The download folder is created only when pbWebSavePath is set. A failure is recorded,
        ' but the copies below are still attempted.
        If pbWebSavePath <> "" Then
            Try
                If Not Directory.Exists(pbWebSavePath) Then
                    Directory.CreateDirectory(pbWebSavePath)
                End If
            Catch ex As Exception
                ' Reasons are joined with a full-width comma and the first reason has no
                ' separator. Two failures give "DLパス作成失敗，Version.inf取得失敗".
                strRtnMsg = strRtnMsg & IIf(strRtnMsg = "", "", "，") & "DLパス作成失敗"
            End Try
        End If

        ' The version check reads MIBEDEX_Version.inf, which is a different file from the
        ' MIBEDEX_Update.inf used to detect the media.
        Dim fromPath As String = strAppSourceDrive & "MIBEDEX_Version.inf"
        Dim toPath As String = pbDLedInfo
        Try
            ' Overwrite is True, so an existing file at pbDLedInfo is replaced.
            ' pbsbCheckDlVersionUp runs only when the copy and ReleaseReadOnly both succeed,
            ' because any exception jumps to the Catch.
            My.Computer.FileSystem.CopyFile(fromPath, toPath, True)
            ReleaseReadOnly(toPath)
            Call pbsbCheckDlVersionUp(True)
        Catch ex As Exception
            strRtnMsg = strRtnMsg & IIf(strRtnMsg = "", "", "，") & "Version.inf取得失敗"
        End Try

        ' The zip copy runs even when the version file step failed.
        fromPath = strAppSourceDrive & "MIBEDEX_Update.zip"
        toPath = pbDLedFile
        Try
            My.Computer.FileSystem.CopyFile(fromPath, toPath, True)
            ReleaseReadOnly(toPath)
        Catch ex As Exception
            strRtnMsg = strRtnMsg & IIf(strRtnMsg = "", "", "，") & "AppZipデータ取得失敗"
        End Try

        ' The cursor and label are reset on every path before the result is shown.
        Cursor = Cursors.Default
        lblProcessMsg.Text = ""
        lblProcessMsg.Visible = False
        System.Windows.Forms.Application.DoEvents()

        ' Extraction starts only when strRtnMsg is still empty, which means every step succeeded.
        ' Otherwise the collected reasons are listed on a new line below the heading text.
        If strRtnMsg = "" Then
            Call pvsbExtractDL_Update(True, True)
        Else
            MsgBox("下記の理由によりバージョンアップできません。" & _
                   vbCr & strRtnMsg, _
                    MsgBoxStyle.Critical, _
                    "バージョンアップ不可")
        End If


    End Sub
    ''' <summary>
    ''' Runs pvsbAutoSearch and then refreshes the buttons in the same order as
    ''' mnbar_SearchAPP_Click: sbSetApps, ButtonEnable, sbSetAppNames.
    ''' </summary>
    Private Sub mnbar_SearchAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_SearchAuto.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call pvsbAutoSearch()
        Call sbSetApps()
        ButtonEnable()
        Call sbSetAppNames()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        MsgBox("自動検索が終了しました", MsgBoxStyle.OkOnly, "終了")
    End Sub

    Private Sub mnbar_SearchImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_SearchImage.Click
        sbSetMyPicture()
    End Sub

    Private Sub mnbar_ResetImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_ResetImage.Click
        Dim rtn As Object
        rtn = MsgBox("ﾒﾆｭｰの画像を初期に戻します。" & vbCr & vbCr & "よろしいですか？", _
                     MsgBoxStyle.YesNo, _
                     "確認")
        ' Only Yes continues; any other answer leaves the image setting unchanged.
        If rtn <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        ' The value is saved before sbDispPicture redraws. An empty strPicPath(0) also makes
        ' mnbar_QSystems_Click leave out the image line.
        strPicPath(0) = ""
        sbSaveAppParams()
        sbDispPicture()
    End Sub
    ''' <summary>
    ''' Builds one multi-line summary of OS, Access, the registered folder and apps, and the image
    ''' file. strMessage is non-empty after this assignment, so every IIf(strMessage = "", ...)
    ''' below takes its second branch.
    ''' </summary>
    Private Sub mnbar_QSystems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_QSystems.Click
        Dim strMessage As String = ""

        strMessage = "設定内容は以下です。"
        ' The "OS：" label sits inside the IIf's second branch and is followed by a line break and
        ' the name. The bit suffix is added only when stOsBit is set, for example " (64bit)".
        If stOsName <> "" Then
            strMessage = strMessage _
                    & _
                    IIf(strMessage = "", "", vbCr & "OS：") _
                    & _
                    vbCr _
                    & _
                    stOsName _
                    & _
                    IIf(stOsBit <> "", " (" & stOsBit & "bit)", "") _
                    & _
                    vbCr
        End If

        ' Because strMessage is never empty here, the label with stAccName and stAccBit is always
        ' added, with AccessPath on the next line.
        If AccessPath <> "" Then
            strMessage = strMessage _
                    & _
                    IIf(strMessage = "", "", vbCr & "Access：" & stAccName & " (" & stAccBit & "bit)") _
                    & _
                    vbCr _
                    & _
                    AccessPath
        Else
            strMessage = strMessage _
                    & _
                    IIf(strMessage = "", "", vbCr) _
                    & _
                    "Access：未登録"
        End If

        strMessage = strMessage _
                    & _
                    IIf(strMessage = "", "", vbCr) _
                    & _
                    vbCr _
                    & _
                    "登録ｱﾌﾟﾘｹｰｼｮﾝ："
        ' Slot 0 holds the system folder. Only slots 1 to 10 that have a path are listed, by name.
        If strAppPath(0) <> "" Then
            strMessage = strMessage _
                        & _
                        IIf(strMessage = "", "", vbCr) _
                        & _
                        "（ｼｽﾃﾑﾌｫﾙﾀﾞ）　" _
                        & _
                        strAppPath(0)
            Dim strAppList As String = ""
            Dim i As Int16
            ' Names are joined with commas in slot order. For example, paths in slots 2 and 5 give
            ' "name2,name5".
            For i = 1 To 10
                If strAppPath(i) <> "" Then
                    strAppList = strAppList _
                                & _
                                IIf(strAppList = "", "", ",") _
                                & _
                                strAppNames(i)
                End If
            Next i
            If strAppList <> "" Then
                strMessage = strMessage _
                            & _
                            IIf(strMessage = "", "", vbCr) _
                            & _
                            "（ｱﾌﾟﾘｹｰｼｮﾝ）　" _
                            & _
                            strAppList
            End If
        Else
            ' Without a system folder, the application list is not shown at all, even if slots 1
            ' to 10 have paths.
            strMessage = strMessage _
                        & _
                        IIf(strMessage = "", "", vbCr) _
                        & _
                        "　" _
                        & _
                        "未登録"
        End If

        ' The image line appears only when strPicPath(0) is set.
        If strPicPath(0) <> "" Then
            strMessage = strMessage _
                        & _
                        IIf(strMessage = "", "", vbCr) _
                        & _
                        vbCr _
                        & _
                        "画像ﾌｧｲﾙ：" _
                        & _
                        strPicPath(0)
        End If
        MsgBox(strMessage, MsgBoxStyle.Information, "設定内容")

    End Sub

    ''' <summary>
    ''' Uses the same launch pattern as the JMU3003.exe handler, but passes a command-line argument
    ''' built from stAccName.
    ''' </summary>
    Private Sub mnbar_QSecurityB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_QSecurityB.Click
        Dim pprocess As Process
        Dim epath As String = Application.StartupPath & "\JKR3001.exe"

        ' The pattern removes every non-digit and keeps the digits in order. For example, "Access
        ' 2016" becomes "2016", and a name with no digits gives an empty argument.
        Dim r As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("[^\d]")

        Dim strNub As String = r.Replace(stAccName, "")

        Try
            If System.IO.File.Exists(epath) Then
                Try
                    pprocess = System.Diagnostics.Process.Start(epath, strNub)
                    pprocess.WaitForExit()
                Catch ex As Exception
                    MsgBox("不明なｴﾗｰで実行できませんでした。", _
                           MsgBoxStyle.Critical, _
                           "JKR3001.exe 不明なｴﾗｰ")
                End Try
            Else
                MsgBox("この機能はｲﾝｽﾄｰﾙされていません。", MsgBoxStyle.Exclamation, "セキュリティ設定（JKR3001.exe）不明")
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Finds MSACCESS.EXE with SearchAccess and rejects versions below 14. After confirmation it
    ''' stores the path in AccessPath, refreshes the Access details, saves settings and deletes the
    ''' stLinks files. ButtonEnable runs on every path, including when nothing was found.
    ''' </summary>
    Private Sub mnbar_SearcnACC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_SearcnACC.Click
        Dim strAccName As String = "MSACCESS.EXE"
        Dim strPath As String
        Dim rtn As Object

        strPath = SearchAccess(strAccName)
        If strPath <> "" Then
            ' Val reads the leading number of the version string. "16.0.5000" gives 16, "14.0"
            ' gives 14 and passes, and a non-numeric string gives 0 and is rejected.
            If Val(pbfncGetAccessVersion(strPath)) < 14 Then
                MsgBox("Accessのﾊﾞｰｼﾞｮﾝは14.xx(Access2010)以上でなければなりません。", _
                       MsgBoxStyle.Critical, _
                       "ﾊﾞｰｼﾞｮﾝｴﾗｰ")
            Else
                rtn = MsgBox("検索の結果を保存しますか？", MsgBoxStyle.YesNo, "保存確認")
                If rtn = MsgBoxResult.Yes Then
                    AccessPath = strPath
                    Call pbsbGetAccessInfo()
                    sbSaveAppParams()
                    ' From here on, errors in this method are ignored, so a failure while deleting
                    ' files cannot stop ButtonEnable.
                    On Error Resume Next
                    Call pvsbRemoveShortCuts()
                End If
            End If
        End If
        ButtonEnable()

    End Sub

    ''' <summary>
    ''' Snapshots names, databases, icons, start keys and colours for slots 0 to 10, and paths for
    ''' slots 1 to 10. The search overwrites these, and answering No restores them.
    ''' </summary>
    Private Sub mnbar_SearchAPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbar_SearchAPP.Click
        Dim rtn As Object
        Dim strSaveAppPath(10) As String
        Dim i As Integer
        Dim strSaveAppNames(10) As String
        Dim strSaveAppDbs(10) As String
        Dim strSaveAppIconFile(10) As String
        Dim strSaveStKey(10) As String
        Dim strSaveAppColor(10) As String
        Dim rgbSaveBtnColor(10) As Color

        For i = 0 To 10
            strSaveAppNames(i) = strAppNames(i)
            strSaveAppDbs(i) = strAppDbs(i)
            strSaveAppIconFile(i) = strAppIconFile(i)
            strSaveStKey(i) = strAppStKey(i)
            strSaveAppColor(i) = strAppColor(i)
            rgbSaveBtnColor(i) = pbbtnColor(i)
        Next i

        For i = 1 To 10
            strSaveAppPath(i) = strAppPath(i)
        Next i

        ' The prompt, the restore and the refresh all happen only when sbSearchApps returns True.
        ' Whatever it leaves in strGrandParentFolder becomes the slot 0 folder on Yes.
        Dim strGrandParentFolder As String = ""
        If sbSearchApps(strGrandParentFolder) Then
            rtn = MsgBox("検索の結果を保存しますか？", MsgBoxStyle.YesNo, "保存確認")
            If rtn = MsgBoxResult.Yes Then
                ' Removes an "x86" or "x64" folder from the folder path. For example,
                ' "C:\Apps\x86\" becomes "C:\Apps\".
                strAppPath(0) = Replace(Replace(strGrandParentFolder, "\x86\", "\"), "\x64\", "\")
                ' On Yes the arrays already hold the search results, so only the slot 0 path is
                ' set before saving.
                sbSaveAppParams()
            Else
                ' On No the snapshot is copied back. strAppPath(0) is not in the snapshot and
                ' keeps whatever value sbSearchApps left in it.
                For i = 1 To 10
                    strAppPath(i) = strSaveAppPath(i)
                Next i
                For i = 0 To 10
                    strAppNames(i) = strSaveAppNames(i)
                    strAppDbs(i) = strSaveAppDbs(i)
                    strAppIconFile(i) = strSaveAppIconFile(i)
                    strAppStKey(i) = strSaveStKey(i)
                    strAppColor(i) = strSaveAppColor(i)
                    pbbtnColor(i) = rgbSaveBtnColor(i)
                Next i
            End If
            ' The refresh runs after either answer, so the buttons show the kept or restored data.
            Call sbSetApps()
            ButtonEnable()
            Call sbSetAppNames()

        End If


    End Sub
    ''' <summary>
    ''' Deletes the stLinks files when the form closes. Error 53 resumes at the next statement, and
    ''' any other error is shown with its number and description before resuming.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As System.Object, _
                                  ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        On Error GoTo ERRPROC
        Call pvsbRemoveShortCuts()
        Exit Sub
ERRPROC:
        Select Case Err.Number
            Case 53     'ﾌｧｲﾙ無し
                Resume Next
            Case Else
                MsgBox(Err.Number & " " & Err.Description)
        End Select
        ' Only the Case Else branch reaches this line, after its message.
        Resume Next

    End Sub
    ''' <summary>
    ''' Deletes each non-empty path in stLinks from LBound to UBound. A failure on one entry is
    ''' swallowed, so the rest are still tried. Entries are not cleared, so a later call tries the
    ''' same paths, and File.Delete raises no error for a file that is already gone.
    ''' </summary>
    Private Sub pvsbRemoveShortCuts()
        Dim i As Integer
        For i = LBound(stLinks) To UBound(stLinks)
            If stLinks(i) <> "" Then
                Try
                    System.IO.File.Delete(stLinks(i))
                Catch ex As Exception
                End Try
            End If
        Next i

    End Sub


    ''' <summary>
    ''' Passes the download-based update to pvsbExecuteDlUpdate.
    ''' </summary>
    Private Sub mnbar_QVerUpDL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnbar_QVerUpDL.Click
        pvsbExecuteDlUpdate()
    End Sub


 End Class 'Form1
