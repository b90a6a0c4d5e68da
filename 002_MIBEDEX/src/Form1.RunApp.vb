' Launches registered database applications through Microsoft Access and handles the launcher's
' related menu actions. pvsbAutoSearch finds MSACCESS.EXE and reads settingApps.inf. It then fills
' the shared slot arrays (strAppNames, strAppDbs, strAppIconFile, strAppStKey, strAppColor) for
' slots 1 to 10 and keeps the base System folder in strAppPath(0). RunApp and the reset menu take
' a slot's path from strAppPath and ask pvfncGetDoubleRun whether it is already running;
' pvsbResetAppDup clears that state by deleting the file named by pbfbcGetldbName. The optional
' tools each open a .sye file under System\Optional through AccessPath, and the removal menu
' renames those files so the launch handlers report them as unavailable.
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Reflection

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared with upper bound 10, so each of these arrays has indexes 0 to 10, matching the slot
    ''' numbers 1 to 10 used for applications.
    ''' </summary>
    Private cmdbtnRunApp(10) As Button
    Private mnubarRunApp(10) As ToolStripMenuItem
    Private lblVupApp(10) As Label
    Private swatch As Stopwatch = New Stopwatch()
    Private iDlTime As Integer = 0
    Private bRunbtnEnabled(10) As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Form1_Activated(eventSender As Object, eventArgs As EventArgs) Handles Me.Activated, Me.VisibleChanged
        ' The parameters and buttons are reloaded only when blnReActivate is set. Clearing it
        ' afterwards keeps ordinary focus changes from reloading. Hiding and showing the menu
        ' reloads it too, where that raises no activation.
        If blnReActivate Then
            pvsbGetParams_DispBtns()

            If strAutoCheckDlUpdate = "1" Then
                pvsbDispDlAutoCheckInfo()
            End If
        End If

        blnReActivate = False
    End Sub

    ''' <summary>
    ''' Removing the optional conversion tools does not delete them. Each of the four .sye files is
    ''' renamed with a leading underscore. Later, the Dir check in the matching launch handler finds
    ''' nothing and shows the unavailable message.
    ''' </summary>
    Private Sub mnbar_QOPTDel_Click(eventSender As Object, eventArgs As EventArgs) Handles mnbar_QOPTDel.Click
        On Error GoTo AtEr
        Dim strFiles(1) As String

        ' The first prompt defaults to No (vbDefaultButton2), so pressing Enter cancels; any
        ' answer other than Yes jumps straight to AtE.
        If MsgBox("旧ﾃﾞｰﾀｺﾝﾊﾞｰﾄ機能を除去します。" + vbCr + vbCr +
                  "ﾃﾞｰﾀｺﾝﾊﾞｰﾄを完了し、内容の確認が済んだ場合に行なって下さい。" + vbCr +
                  "（この機能を残したままでもｼｽﾃﾑには影響ありません。" + vbCr + vbCr +
                  "機能を除去しますか？", vbCritical + vbYesNo + vbDefaultButton2, "機能除去確認") _
                  <> vbYes Then
            GoTo AtE
        End If

        If MsgBox("本当に除去してよろしいですか？", vbCritical + vbYesNo, "再確認") <> vbYes Then
            GoTo AtE
        End If

        strFiles(0) = My.Application.Info.DirectoryPath + "\System\Optional\JKR3000WRV.sye"
        strFiles(1) = My.Application.Info.DirectoryPath + "\System\Optional\_JKR3000WRV.sye"

        ' Dir returns an empty string when the file is absent, so files that are already renamed
        ' or never installed are skipped without error. If the underscored name already exists,
        ' Rename raises an error and the generic handler below reports it.
        If Dir(strFiles(0)) <> "" Then
            Rename(strFiles(0), strFiles(1))
        End If

        strFiles(0) = My.Application.Info.DirectoryPath + "\System\Optional\JKK3000WRV.sye"
        strFiles(1) = My.Application.Info.DirectoryPath + "\System\Optional\_JKK3000WRV.sye"

        If Dir(strFiles(0)) <> "" Then
            Rename(strFiles(0), strFiles(1))
        End If

        strFiles(0) = My.Application.Info.DirectoryPath + "\System\Optional\JKB3000WRV.sye"
        strFiles(1) = My.Application.Info.DirectoryPath + "\System\Optional\_JKB3000WRV.sye"

        If Dir(strFiles(0)) <> "" Then
            Rename(strFiles(0), strFiles(1))
        End If

        strFiles(0) = My.Application.Info.DirectoryPath + "\System\Optional\JKZ3000WRV.sye"
        strFiles(1) = My.Application.Info.DirectoryPath + "\System\Optional\_JKZ3000WRV.sye"

        If Dir(strFiles(0)) <> "" Then
            Rename(strFiles(0), strFiles(1))
        End If

        ' The menu is hidden only after all four renames succeed; an error jumps to AtEr first and
        ' leaves the menu visible.
        mnbar_QOPT.Visible = False

AtE:
        Exit Sub
AtEr:
        MsgBox("予期せぬｴﾗｰが発生しました。" + vbCr + vbCr +
               "設定の確認をして下さい。", vbCritical, "予期せぬｴﾗｰ")
        Resume AtE
    End Sub

    Private Sub mnbar_QOPTK_Click(eventSender As Object, eventArgs As EventArgs) Handles mnbar_QOPTK.Click
        On Error GoTo AtEr
        ' This handler and the three after it differ only in the .sye file they open; each first
        ' checks that the file exists so a removed tool shows the unavailable message.
        Dim strPath As String = My.Application.Info.DirectoryPath + "\System\Optional\JKK3000WRV.sye"

        If Dir(strPath) = "" Then
            MsgBox("この機能は使用できません。", vbCritical, "使用不可")
            Exit Sub
        End If

        Dim winStyle As Integer = AppWinStyle.MinimizedFocus
        Dim slshPath As String = """" + strPath + """"
        ' Cuts the path at its last backslash to get the folder. For example,
        ' "C:\App\System\Optional\JKK3000WRV.sye" gives "C:\App\System\Optional", where the
        ' workgroup file JIKRSYS.sys is expected.
        Dim syspath As String = Strings.Left(strPath, InStrRev(strPath, "\", , CompareMethod.Text) - 1)
        Dim refferTojkzsys As String = syspath + "\JIKRSYS.sys "

        ' ｼｽﾃﾑﾌｧｲﾙの転送先
        Shell(AccessPath + " /runtime " + slshPath + " /nostartup /user suser /pwd YOUR_PASSWORD /wrkgrp """ + refferTojkzsys + """", winStyle, False)

AtE:
        Exit Sub
AtEr:
        MsgBox("予期せぬｴﾗｰが発生しました。" + vbCr + vbCr +
               "設定の確認をして下さい。", vbCritical, "予期せぬｴﾗｰ")
        Resume AtE
    End Sub

    Private Sub mnbar_QOPTR_Click(eventSender As Object, eventArgs As EventArgs) Handles mnbar_QOPTR.Click
        On Error GoTo AtEr
        Dim strPath As String = My.Application.Info.DirectoryPath + "\System\Optional\JKR3000WRV.sye"

        If Dir(strPath) = "" Then
            MsgBox("この機能は使用できません。", vbCritical, "使用不可")
            Exit Sub
        End If

        Dim winStyle As Integer = AppWinStyle.MinimizedFocus
        Dim slshPath As String = """" + strPath + """"
        Dim syspath As String = Strings.Left(strPath, InStrRev(strPath, "\", , CompareMethod.Text) - 1)
        Dim refferTojkzsys As String = syspath + "\JIKRSYS.sys"

        ' ｼｽﾃﾑﾌｧｲﾙの転送先
        Shell(AccessPath + " /runtime " + slshPath + " /nostartup /user suser /pwd YOUR_PASSWORD /wrkgrp """ + refferTojkzsys + """", winStyle, False)

AtE:
        Exit Sub
AtEr:
        MsgBox("予期せぬｴﾗｰが発生しました。" + vbCr + vbCr +
               "設定の確認をして下さい。", vbCritical, "予期せぬｴﾗｰ")
        Resume AtE
    End Sub

    Private Sub mnbar_QOPTB_Click(sender As Object, e As EventArgs) Handles mnbar_QOPTB.Click
        On Error GoTo AtEr
        Dim strPath As String = My.Application.Info.DirectoryPath + "\System\Optional\JKB3000WRV.sye"

        If Dir(strPath) = "" Then
            MsgBox("この機能は使用できません。", vbCritical, "使用不可")
            Exit Sub
        End If

        Dim winStyle As Integer = AppWinStyle.MinimizedFocus
        Dim slshPath As String = """" + strPath + """"
        Dim syspath As String = Strings.Left(strPath, InStrRev(strPath, "\", , CompareMethod.Text) - 1)
        Dim refferTojkzsys As String = syspath + "\JIKRSYS.sys "

        ' ｼｽﾃﾑﾌｧｲﾙの転送先
        Shell(AccessPath + " /runtime " + slshPath + " /nostartup /user suser /pwd YOUR_PASSWORD /wrkgrp """ + refferTojkzsys + """", winStyle, False)

AtE:
        Exit Sub
AtEr:
        MsgBox("予期せぬｴﾗｰが発生しました。" + vbCr + vbCr +
               "設定の確認をして下さい。", vbCritical, "予期せぬｴﾗｰ")
        Resume AtE
    End Sub

    Private Sub mnbar_QOPTZ_Click(sender As Object, e As EventArgs) Handles mnbar_QOPTZ.Click
        On Error GoTo AtEr
        Dim strPath As String = My.Application.Info.DirectoryPath + "\System\Optional\JKZ3000WRV.sye"

        If Dir(strPath) = "" Then
            MsgBox("この機能は使用できません。", vbCritical, "使用不可")
            Exit Sub
        End If

        Dim winStyle As Integer = AppWinStyle.MinimizedFocus
        Dim slshPath As String = """" + strPath + """"
        Dim syspath As String = Strings.Left(strPath, InStrRev(strPath, "\", , CompareMethod.Text) - 1)
        Dim refferTojkzsys As String = syspath + "\JIKRSYS.sys "

        ' ｼｽﾃﾑﾌｧｲﾙの転送先
        Shell(AccessPath + " /runtime " + slshPath + " /nostartup /user suser /pwd YOUR_PASSWORD /wrkgrp """ + refferTojkzsys + """", winStyle, False)

AtE:
        Exit Sub
AtEr:
        MsgBox("予期せぬｴﾗｰが発生しました。" + vbCr + vbCr +
               "設定の確認をして下さい。", vbCritical, "予期せぬｴﾗｰ")
        Resume AtE
    End Sub

    ' 各アプリケーションの２重起動解除
    Private Sub mnbar_ResetAppDbl_Click(eventSender As Object, eventArgs As EventArgs) Handles mnbar_ResetAppDbl.Click
        Dim cnt As Short
        Dim bAnyOneDup As Boolean = False
        Dim bOK As Boolean

        ' Slots are checked in order 1 to 10, and empty paths are skipped. The first slot the user
        ' agrees to reset ends the whole scan. Answering No moves on to the next slot that is
        ' running twice.
        For cnt = 1 To 10
            If strAppPath(cnt) <> "" Then
                If pvfncGetDoubleRun(strAppPath(cnt)) Then
                    bAnyOneDup = True

                    Dim ans = MsgBox(strAppNames(cnt) + "が２重起動中です。" + vbCr + vbCr +
                                     "ここで解除しますか？",
                                     MsgBoxStyle.Information + MsgBoxStyle.YesNo, "解除確認")
                    If ans = vbYes Then
                        pvsbResetAppDup(strAppPath(cnt), bOK)
                        Exit Sub
                    End If

                End If
            End If
        Next

        ' The all-clear message appears only when no slot was found running twice; declining every
        ' prompt shows nothing further.
        If Not bAnyOneDup Then
            MsgBox("２重起動中のアプリケーションはありません。", vbExclamation, "正常")
        End If
    End Sub

    ''' <summary>
    ''' blnOK is returned ByRef so RunApp can decide whether to go on launching after the reset
    ''' attempt.
    ''' </summary>
    Private Sub pvsbResetAppDup(ByRef strdbPath As String, ByRef blnOK As Boolean)
        On Error GoTo AtEr
        Dim strFilePath As String

        blnOK = False
        strFilePath = pbfbcGetldbName(strdbPath)
        ' Kill deletes the file whose path pbfbcGetldbName derives from the database path;
        ' removing it is what clears the second-run state.
        Kill(strFilePath)

        MsgBox("解除しました。", vbInformation, "確認")
        blnOK = True

AtE:
        Exit Sub
AtEr:
        Select Case Err.Number
            ' VB error 53 (file not found) means there was nothing to delete, so it counts as
            ' success with no message.
            Case 53
                blnOK = True
                Resume AtE
            ' Errors 55 (file already open) and 70 (permission denied) mean the file is held by a
            ' running instance, so the reset is refused and blnOK stays False.
            Case 55, 70  ' 解除機能には該当しない場合
                MsgBox("正常に起動中のため解除できません。", vbCritical, "正常起動中")
                Resume AtE
            Case Else
                MsgBox(Err.Number & " " & Err.Description)
                Resume AtE
        End Select
    End Sub

    ' ｼｽﾃﾑ・アプリケーション検索
    Private Sub pvsbAutoSearch()
        Dim strPath As String
        Dim bysFound As Boolean = False
        Dim strAccess As String = "MSACCESS.EXE"
        Dim AccessComFile As String
        Dim AccessResFiles(999) As String
        Dim AccessFileCount As Integer
        Dim objFSO As Object
        Dim OK As Boolean
        Dim StartPathAccess() As String = {
            "C:\Program Files (x86)\Microsoft Office\office14",
            "C:\Program Files\Microsoft Office\office14",
            "C:\Program Files (x86)\Microsoft Office\Office16",
            "C:\Program Files\Microsoft Office\Office16",
            "C:\Program Files\Microsoft Office 16\root\office16",
            "C:\Program Files (x86)\Microsoft Office\root\Office16",
            "C:\Program Files\Microsoft Office\root\Office16",
            "C:\Program Files (x86)\Microsoft Office\Office15",
            "C:\Program Files\Microsoft Office\Office15",
            "C:\Program Files\Microsoft Office 15\root\office15",
            "C:\Program Files (x86)\Microsoft Office\office15",
            "C:\Program Files\Microsoft Office\office15"}
        Dim iStAc As Short

        ' ACCESS 検索
        For iStAc = 0 To 11
            strPath = StartPathAccess(iStAc)
            AccessComFile = strPath + "\" + strAccess

            AccessPath = ""
            objFSO = CreateObject("Scripting.FileSystemObject")
            AccessFileCount = -1
            OK = SchFile(objFSO, AccessComFile, True, AccessResFiles, AccessFileCount, Label1)

            If OK Then
                If AccessFileCount = -1 Then Continue For
                bysFound = True
                ' The Access path is the entry that SchFile placed at index AccessFileCount in the
                ' result array.
                AccessPath = AccessResFiles(AccessFileCount)
                Exit For
            End If
        Next

        ' This runs before stAccBit is read below to choose between the x64 and x86 folders.
        pbsbGetAccessInfo()     ' ACCESSﾊﾞｰｼﾞｮﾝが特定された前提

        Dim strAppDir(10) As String
        Dim strAppNm(10) As String
        Dim strAppIcon(10) As String
        Dim strAppKey(10) As String
        Dim strAppClr(10) As String
        Dim strAppCal(10) As String
        Dim cnt As Short

        ' Clears index 0 to 10 of both the shared arrays and the local staging arrays, so slots
        ' from an earlier search cannot survive a shorter settings file.
        For cnt = 0 To 10
            strAppNames(cnt) = ""
            strAppDbs(cnt) = ""
            strAppIconFile(cnt) = ""
            strAppStKey(cnt) = ""
            strAppColor(cnt) = ""

            strAppNm(cnt) = ""
            strAppDir(cnt) = ""
            strAppIcon(cnt) = "" : strAppKey(cnt) = "" : strAppClr(cnt) = "" : strAppCal(cnt) = ""
        Next

        Dim enc As Encoding = Encoding.UTF8
        Dim strPathName = My.Application.Info.DirectoryPath + "\settingApps.inf"
        Dim strWord As String
        Dim strLine As String
        Dim iSep As Integer
        Dim strVL As String
        Dim strAppName As String, strDb As String = ""
        Dim strIconFile As String
        Dim strAppStartupKey As String = ""
        Dim strColor As String = ""
        Dim strAppDayWeekCalendar As String = ""

        Dim sr As StreamReader = Nothing
        Try

            sr = New StreamReader(strPathName, enc)

            cnt = 0

            While Not sr.EndOfStream
                strLine = sr.ReadLine()
                ' Only lines that contain "=" are parsed. For the line "AppSystem=xyz", iSep is
                ' 10, the key is "AppSystem" and the value is "xyz".
                iSep = InStr(1, strLine, "=") ' セパレータの位置取得　1:一文字目から検索　無事は０
                If iSep > 0 Then
                    strVL = Mid$(strLine, 1, iSep - 1) '左側の文字列（項目名）を取得
                    strWord = Mid$(strLine, iSep + 1) '右側の文字列（設定値）を取得

                    If strVL = "AppSystem" Then
                        ' cnt counts AppSystem lines, so the nth AppSystem line fills staging slot
                        ' n even when it is skipped as unregistered.
                        cnt = cnt + 1

                        strAppName = "" : strDb = "" : strIconFile = ""
                        strAppStartupKey = "" : strColor = "" : strAppDayWeekCalendar = ""
                        Call pvsbGetAppParams(strWord, strAppName, strDb, strIconFile,
                                              strAppStartupKey, strColor, strAppDayWeekCalendar)

                        ' Entries named "未登録" leave their staging slot empty; the database check
                        ' below then ignores that slot.
                        If strAppName <> "未登録" Then
                            strAppNm(cnt) = strAppName
                            strAppDir(cnt) = strDb
                            strAppIcon(cnt) = strIconFile
                            strAppKey(cnt) = strAppStartupKey
                            strAppClr(cnt) = strColor
                            strAppCal(cnt) = strAppDayWeekCalendar
                        End If
                    End If
                End If
            End While

            sr.Close()
            sr = Nothing

        Catch e As Exception
            ' Any failure while opening or reading the file is reported as the file not being
            ' found. Whatever was staged before the failure is still used below.
            If sr IsNot Nothing Then sr.Close()
            MsgBox("Get settingApps.inf Not Found", MsgBoxStyle.Critical, "ｼｽﾃﾑｴﾗｰ")
        End Try

        For cnt = 0 To 10
            strAppPath(cnt) = ""
        Next

        For cnt = 0 To 10
            blnExistApp(cnt) = False
        Next

        Dim bAppOK As Boolean = False
        ' A stAccBit value of "64" selects System\x64; any other value selects System\x86.
        strPath = My.Application.Info.DirectoryPath + "\System" & IIf(stAccBit = "64", "\x64", "\x86")

        objFSO = CreateObject("Scripting.FileSystemObject")
        Dim iCtAppEx As Integer = 0

        ' Only applications whose database file SchFile finds under the bit-specific folder are
        ' copied into the shared arrays. They are packed into consecutive slots in order. For
        ' example, if staging slots 1 and 3 exist but 2 does not, they become shared slots 1 and
        ' 2.
        For cnt = 1 To 10
            If strAppDir(cnt) <> "" Then
                AccessComFile = strPath + "\" + strAppDir(cnt)
                AccessFileCount = -1
                OK = SchFile(objFSO, AccessComFile, True, AccessResFiles, AccessFileCount, Label1)

                If OK Then
                    If AccessFileCount <> -1 Then

                        bAppOK = True
                        blnExistApp(cnt) = True

                        iCtAppEx = iCtAppEx + 1
                        strAppNames(iCtAppEx) = strAppNm(cnt)
                        strAppDbs(iCtAppEx) = strAppDir(cnt)
                        strAppIconFile(iCtAppEx) = strAppIcon(cnt)
                        strAppStKey(iCtAppEx) = strAppKey(cnt)
                        ' The button color comes from pbsgGetDefaultColor for the database name
                        ' and is stored again as a string through pbfncColor2String.
                        pbbtnColor(iCtAppEx) = pbsgGetDefaultColor(strAppDbs(iCtAppEx))
                        strAppColor(iCtAppEx) = pbfncColor2String(pbbtnColor(iCtAppEx))
                    End If
                End If
            End If
        Next

        ' Removes the "x86" or "x64" folder at the end of the path. For example, "...\System\x64"
        ' becomes "...\System\". The trailing backslash that is left is what RunApp relies on when
        ' it appends the icon file name.
        strAppPath(0) = Mid(strPath, 1, Len(strPath) - 3)

        ' ユーザID/権限パス等の保存
        Dim strInDB As String = ""
        ' Parameters are saved whether or not Access or any application was found; the warnings
        ' follow afterwards.
        sbSaveAppParams()

        ' Both warnings can appear one after the other when Access and every application are
        ' missing.
        If bysFound And bAppOK Then
        Else
            If Not bysFound Then
                strInDB = strInDB & IIf(strInDB = "", "", " AND ") & "MSACCESS"
                MsgBox(strInDB & "が見つかりません" + vbCr + "手動検索を行って下さい。",
                        MsgBoxStyle.Critical, "ｼｽﾃﾑ検索未確定")
            End If

            If Not bAppOK Then
                MsgBox("ｱﾌﾟﾘｹｰｼｮﾝが未登録です。" + vbCr + vbCr +
                       "ｼｽﾃﾑ運用設定(U) ﾒﾆｭｰ の ｱﾌﾟﾘｹｰｼｮﾝﾊﾞｰｼﾞｮﾝｱｯﾌﾟ(V) で" + vbCr +
                       "登録して下さい。", MsgBoxStyle.Exclamation, "ｱﾌﾟﾘｹｰｼｮﾝ未登録")
            End If
        End If
    End Sub

    Private Sub mnbar_VSN_Click_1(sender As Object, e As EventArgs) Handles mnbar_VSN.Click
        Dim copyright As AssemblyCopyrightAttribute
        copyright = System.Attribute.GetCustomAttribute(System.Reflection.Assembly.GetExecutingAssembly(),
                                                        GetType(AssemblyCopyrightAttribute))
        MsgBox("ランチャバージョンは " + stMyVsn + " です。" + vbCr + vbCr +
               "各アプリケーション（寺院管理等）のバージョンは" + vbCr +
               "それぞれを起動して 総合メニューのバージョン情報 で確認して下さい。" +
               vbCr + vbCr +
               copyright.Copyright, MsgBoxStyle.Information, "バージョン情報")
    End Sub

    Private Sub mnbar_home_Click(sender As Object, e As EventArgs) Handles mnbar_home.Click
        ' Any failure to open the site in the default browser is swallowed, so the menu item just
        ' does nothing.
        Try
            Process.Start("https://evnerel.jp")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub QrunApp_Click(sender As Object, e As EventArgs)
        ' The slot number comes from the button's name. For example, "QrunApp3" becomes "3" and
        ' then 3, so buttons must be named QrunApp followed by their slot index.
        Dim strMNMName As String = CType(sender, Button).Name
        Dim strIdx As String = Replace(strMNMName, "QrunApp", "")
        Dim iIdx As Integer = CInt(strIdx)
        RunApp(iIdx)
    End Sub

    ' run ｼｽﾃﾑ
    Private Sub RunApp(ByVal iAppIDX As Integer)
        On Error GoTo AtEr
        Dim rXX As Long
        Dim strPath As String = strAppPath(iAppIDX)

        ' 起動確認
        If strPath = "" Then
            MsgBox("このメニューにはアプリケーションの設定がありません。",
                    vbCritical, "アプリケーション設定無 iAppIDX=" + iAppIDX.ToString)
            Exit Sub
        End If

        If pvfncGetDoubleRun(strPath) Then
            MsgBox("このｼｽﾃﾑは起動中です。" + vbCr + "2重起動することはできません。",
                    vbExclamation, "起動中")
            rXX = MsgBox("ここで2重起動解除を試みますか？", vbYesNo + vbCritical, "2重起動解除")
            If rXX = vbYes Then
                Dim bOK As Boolean
                ' A reset that succeeds, including when the file was already gone, lets the launch
                ' continue; a refused or failed reset stops here.
                pvsbResetAppDup(strPath, bOK)
                If Not bOK Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If

        ' A path ending in .syd is launched as the .sye file with the same name.
        If strPath Like "*.syd" Then
            strPath = Replace(strPath, ".syd", ".sye")
        End If


        ' ウインドウズサイズが リストに無い場合 標準は 1
        Dim winStyle As Integer = lngStartupWindowSize

        ' Only the window styles 1 (normal) and 3 (maximized) from lngStartupWindowSize are
        ' honored; any other value falls back to 1.
        Select Case winStyle
            Case 1, 3
                ' 1:標準ウインドウ
                ' 3:最大化ウインドウ
            Case Else
                winStyle = 1
        End Select

        ' 2021.08.20 JMU3000.sye を追加
        If strPath Like "*JMU3000.sye" Or strPath Like "*JSC3000.sye" Then
            ' These two applications always start minimized with focus (style 2), overriding the
            ' configured size.
            winStyle = 2
        End If

        Dim strAlikeTitle As String = strAppNames(iAppIDX)
        Dim strIcon As String = strAppIconFile(iAppIDX)
        ' strAppPath(0) already ends with a backslash, so the icon file name is appended directly.
        ' A missing icon is passed on as an empty string.
        strIcon = strAppPath(0) + strIcon

        If Not System.IO.File.Exists(strIcon) Then strIcon = ""

        ' pvsbSetLinkAndRun receives the launch path, the application name as the title, the icon
        ' path and the window style.
        Call pvsbSetLinkAndRun(strPath, strAlikeTitle, strIcon, winStyle)

AtE:
        Exit Sub
AtEr:
        ' Any runtime error in the steps above ends here with the generic message, and nothing
        ' more is launched.
        MsgBox("予期せぬｴﾗｰが発生しました。" +
                vbCr + vbCr + "設定の確認をして下さい。", vbCritical, "予期せぬｴﾗｰ")
        Resume AtE
    End Sub
End Class
