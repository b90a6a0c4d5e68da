' Loads the launcher's settings from files beside the executable into per-slot arrays for up to
' ten registered applications (slots 1 to 10), then lays out the matching buttons, menu items and
' picture. pvsbGetParams_DispBtns drives startup. It reads setting.ini through sbGetSystemParam,
' which parses each AppSystem line with pvsbGetAppParams, and then reads or creates
' settingsys.bps. It then calls sbSetApps, ButtonEnable, sbSetAppNames and sbDispPicture in that
' order, because each uses arrays filled by the step before. sbSaveAppParams writes both files
' back from the arrays, and the picture routines share strPicPath(0) with the Image1 and Image3
' controls.
Imports System.Drawing.Drawing2D
Imports System.IO

Partial Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Startup entry point: binds controls to slot arrays, loads both settings files into the
    ''' shared fields, and then runs the layout steps; any unhandled runtime error jumps to
    ''' errHandle.
    ''' </summary>
    Private Sub pvsbGetParams_DispBtns()
        On Error GoTo errHandle
        Dim wkChrList() As String
        Dim idx As Integer
        Dim strInText As String
        Dim sName As String = ""

        Dim wkStr As String = ""

        ' Binds the designer controls to arrays indexed 1 to 10 so the later loops can address
        ' slot n directly; index 0 of these arrays is not set here.
        cmdbtnRunApp(1) = QrunApp1 : cmdbtnRunApp(2) = QrunApp2 : cmdbtnRunApp(3) = QrunApp3 : cmdbtnRunApp(4) = QrunApp4 : cmdbtnRunApp(5) = QrunApp5
        cmdbtnRunApp(6) = QrunApp6 : cmdbtnRunApp(7) = QrunApp7 : cmdbtnRunApp(8) = QrunApp8 : cmdbtnRunApp(9) = QrunApp9 : cmdbtnRunApp(10) = QrunApp10
        mnubarRunApp(1) = mnbar_RunApp1 : mnubarRunApp(2) = mnbar_RunApp2 : mnubarRunApp(3) = mnbar_RunApp3 : mnubarRunApp(4) = mnbar_RunApp4 : mnubarRunApp(5) = mnbar_RunApp5
        mnubarRunApp(6) = mnbar_RunApp6 : mnubarRunApp(7) = mnbar_RunApp7 : mnubarRunApp(8) = mnbar_RunApp8 : mnubarRunApp(9) = mnbar_RunApp9 : mnubarRunApp(10) = mnbar_RunApp10
        lblVupApp(1) = lblUp1 : lblVupApp(2) = lblUp2 : lblVupApp(3) = lblUp3 : lblVupApp(4) = lblUp4 : lblVupApp(5) = lblUp5
        lblVupApp(6) = lblUp6 : lblVupApp(7) = lblUp7 : lblVupApp(8) = lblUp8 : lblVupApp(9) = lblUp9 : lblVupApp(10) = lblUp10

        ' Clears slots 0 to 10 before setting.ini is read, so a slot with no AppSystem line stays
        ' empty and later shows as unregistered.
        For idx = 0 To 10
            strAppNames(idx) = "" : strAppDbs(idx) = "" : strAppStKey(idx) = ""
        Next

        Dim blnNeedSetDefault As Boolean = False
        ' sbGetSystemParam sets the flag when any AppSystem line lacks a color field; the save is
        ' delayed until after settingsys.bps is read, so the rewrite keeps the values loaded
        ' below.
        Call sbGetSystemParam(blnNeedSetDefault)

        Dim strST As String = My.Application.Info.DirectoryPath & "\settingsys.bps" '<<設定ファイル
        ' pvsbAutoSearch may or may not produce the file, which is why existence is checked again
        ' just after it.
        If File.Exists(strST) = False Then
            Call pvsbAutoSearch()
        End If

        If File.Exists(strST) = False Then
            ' Writes a skeleton with the six known keys and empty values, so the read loop below
            ' always has a file to open and every setting starts empty.
            Dim fw As StreamWriter = File.CreateText(strST)
            ' 書き込み
            fw.WriteLine("AccessPath=")
            fw.WriteLine("AccessBit=")
            fw.WriteLine("AppPath=")
            fw.WriteLine("AppPic=")
            fw.WriteLine("WinSize=")
            fw.WriteLine("DlAutoCheck=")
            fw.Close() : fw = Nothing
        Else
            '★★★ ↓ 2020.07.08 仕様を変更し、後のコードは削除した
            '       (アクセスパスが変わっているときは更新としてそのまま使用する)
        End If

        strInText = ""

        Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim sr As New System.IO.StreamReader(strST, enc)
        Do Until sr.EndOfStream

            strInText = sr.ReadLine()

            ' Split cuts at every "=", so a value that itself contains "=" keeps only the part
            ' before the second one, e.g. "AppPath=a=b" gives "a".
            wkChrList = Microsoft.VisualBasic.Split(strInText, "=")
            If wkChrList.Length >= 1 Then

                ' 設定データの解釈
                Select Case wkChrList(0)
                    Case "AccessPath"
                        AccessPath = wkChrList(1)
                    Case "AccessBit"
                        stAccBit = wkChrList(1)
                    Case "AppPath"
                        strAppPath(0) = wkChrList(1)
                    Case "AppPic"
                        strPicPath(0) = wkChrList(1)
                    Case "WinSize"
                        wkStr = wkChrList(1)
                    Case "DlAutoCheck"
                        strAutoCheckDlUpdate = wkChrList(1)
                    Case Else
                End Select
            End If
        Loop
        sr.Close() : sr = Nothing

        ' Rewrites both files so default colors chosen during loading are persisted; this runs
        ' before the WinSize value below is parsed.
        If blnNeedSetDefault = True Then
            Call sbSaveAppParams()
        End If

        ' ウィンドウサイズ
        ' 1:Normal／2:Minimized／3:Maximized
        If wkStr = "" Then
            ' WinSize codes: 1 normal, 2 minimized, 3 maximized; an empty value falls back to
            ' normal.
            lngStartupWindowSize = 1
        Else
            ' A numeric string such as "3" is stored as 3, while non-numeric text such as "max"
            ' falls back to 1; sbSaveAppParams later turns any value other than 1 or 3 into 1.
            If IsNumeric(wkStr) Then
                lngStartupWindowSize = wkStr
            Else
                lngStartupWindowSize = 1
            End If
        End If

        ' 該当データの有無をチェックし初期状態でコンボに設定する
        Call pbsbGetAccessInfo()

        ' sbSetApps must run first: it fills strAppPath and intAppCount, which ButtonEnable uses
        ' to enable slots and choose the layout, and sbSetAppNames then labels the positioned
        ' buttons.
        Call sbSetApps()
        Call ButtonEnable()
        Call sbSetAppNames()
        Call sbDispPicture()

' Shared exit label that both the normal path and the error handler resume to.
endSub:
        Return

errHandle:

        ' Error 53 is file-not-found and 62 is reading past end of file; sName is only ever empty
        ' in this method, so a 53 takes the generic message branch and ends the routine.
        Select Case Err.Number
            Case 53
                If sName = "Get Setting.ini" Then
                    MsgBox("Setting.ini Not Found", MsgBoxStyle.Critical, "ｼｽﾃﾑｴﾗｰ")
                    Resume endSub
                ElseIf sName = "Get System Picture" Then
                    Resume Next
                ElseIf sName = "Get System Icon" Then
                    Resume Next
                Else
                    MsgBox(Err.Number & " " & Err.Description, MsgBoxStyle.Critical, "")
                    Resume endSub
                End If
            Case 62
                Resume Next
            Case Else
                MsgBox(Err.Number & " " & Err.Description, , "未対応のエラー")
                Resume endSub
        End Select

    End Sub

    ''' <summary>
    ''' Splits one comma-separated AppSystem value into name, database, icon, key, color and
    ''' version, in that order; missing trailing fields stay empty and any fields past the sixth are
    ''' ignored. For example, "Sales,sales.accdb" yields only a name and a database, with the other
    ''' four fields empty.
    ''' </summary>
    Private Sub pvsbGetAppParams(strIn As String, ByRef strAppName0 As String, ByRef strAppDB0 As String,
                                 ByRef strAppIcon0 As String, ByRef strAppStkey0 As String, ByRef strAppColor0 As String, ByRef strAppVsn0 As String)

        Dim wkStr() As String
        Dim idx As Integer

        strAppName0 = "" : strAppDB0 = "" : strAppIcon0 = "" : strAppStkey0 = "" : strAppColor0 = ""
        strAppVsn0 = ""
        wkStr = Microsoft.VisualBasic.Split(strIn, ",")
        If wkStr.Length >= 1 Then
            For idx = LBound(wkStr) To UBound(wkStr)
                If idx = 0 Then strAppName0 = wkStr(idx)
                If idx = 1 Then strAppDB0 = wkStr(idx)
                If idx = 2 Then strAppIcon0 = wkStr(idx)
                If idx = 3 Then strAppStkey0 = wkStr(idx)
                If idx = 4 Then strAppColor0 = wkStr(idx)
                If idx = 5 Then strAppVsn0 = wkStr(idx)
            Next
        End If
        ' When the icon field does not end in ".ico", both the icon and the key are replaced by
        ' pvsbGetIconFromApp, even if a key was given in the line.
        If strAppIcon0 Like "*.ico" = False Then Call pvsbGetIconFromApp(strAppDB0, strAppIcon0, strAppStkey0)

    End Sub

    ''' <summary>
    ''' Looks up settingApps.inf for the first AppSystem line whose second field equals sAppDB
    ''' exactly, and returns that line's third and fourth fields as the icon and key.
    ''' </summary>
    Private Sub pvsbGetIconFromApp(sAppDB As String, ByRef sRetIco As String, ByRef sRetKey As String)

        Dim sStrBuf As String
        Dim sParseList1() As String
        Dim sParseList2() As String

        sRetIco = ""
        sRetKey = ""

        Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim wkPath As String = My.Application.Info.DirectoryPath & "\settingApps.inf"
        Dim sr As System.IO.StreamReader = Nothing
        ' Any exception, such as a missing file or a line with too few fields, is swallowed; the
        ' loop stops and the fallbacks below fill whatever is still empty.
        Try
            sr = New System.IO.StreamReader(wkPath, enc)
            Do Until sr.EndOfStream

                sStrBuf = sr.ReadLine()

                sParseList1 = Microsoft.VisualBasic.Split(sStrBuf, "=")

                If sParseList1(0) = "AppSystem" Then

                    sParseList2 = Microsoft.VisualBasic.Split(sParseList1(1), ",")

                    If sParseList2(1) = sAppDB Then

                        sRetIco = sParseList2(2)
                        sRetKey = sParseList2(3)

                        Exit Do
                    End If
                End If

            Loop
            sr.Close() : sr = Nothing
        Catch ex As Exception
            If sr IsNot Nothing Then sr.Close()
        End Try


        ' Fallback icon name: strips from the last dot onward and adds ".ico", so "sales.accdb"
        ' becomes "sales.ico"; a name with no dot leaves the icon empty.
        If sRetIco = "" Then
            Dim intCnt As Integer = Len(sAppDB)

            For i As Integer = intCnt To 1 Step -1
                If Mid(sAppDB, i, 1) = "." Then
                    sRetIco = Mid(sAppDB, 1, i - 1) & ".ico"
                    Exit For
                End If
            Next

        End If
        ' Fallback key is the second character of the database name, so "sales.accdb" gives "a"; a
        ' name shorter than two characters gives an empty key.
        If sRetKey = "" Then
            sRetKey = Mid(sAppDB, 2, 1)
        End If

    End Sub

    ''' <summary>
    ''' True only when the access path and the given application path are both non-empty; the ByRef
    ''' argument is not modified.
    ''' </summary>
    Private Function EnableCheck(ByRef str_Renamed As String) As Boolean
        EnableCheck = True
        If AccessPath = "" Then EnableCheck = False
        If str_Renamed = "" Then EnableCheck = False
    End Function
    ''' <summary>
    ''' Enables each slot that has a resolved path and mirrors that state to its menu item, then
    ''' stacks the buttons down from Image1's top edge. Button height and gap shrink as intAppCount
    ''' grows, so that more buttons fit in the same space.
    ''' </summary>
    Private Sub ButtonEnable()

        Dim idx As Short
        Dim indent As Short
        For idx = 1 To 10
            cmdbtnRunApp(idx).Enabled = EnableCheck(strAppPath(idx))
            mnubarRunApp(idx).Enabled = cmdbtnRunApp(idx).Enabled
        Next

        cmdbtnRunApp(1).Top = Me.Image1.Top

        Select Case intAppCount

            ' Also covers 0 when no database is registered. Slots 1 to 6 keep their current
            ' visibility; with height 38 and gap 5, each button sits 43 pixels below the previous
            ' one.
            Case Is <= 6
                For idx = 1 To 10
                    cmdbtnRunApp(idx).Height = 38
                Next
                cmdbtnRunApp(7).Visible = False : Me.mnubarRunApp(7).Visible = False
                cmdbtnRunApp(8).Visible = False : Me.mnubarRunApp(8).Visible = False
                cmdbtnRunApp(9).Visible = False : Me.mnubarRunApp(9).Visible = False
                cmdbtnRunApp(10).Visible = False : Me.mnubarRunApp(10).Visible = False
                indent = 5
                For idx = 2 To 6
                    cmdbtnRunApp(idx).Top = cmdbtnRunApp(idx - 1).Top + cmdbtnRunApp(1).Height + indent
                Next
            Case 7
                For idx = 1 To 10
                    cmdbtnRunApp(idx).Height = 32
                Next
                cmdbtnRunApp(7).Visible = True : Me.mnubarRunApp(7).Visible = True
                cmdbtnRunApp(8).Visible = False : Me.mnubarRunApp(8).Visible = False
                cmdbtnRunApp(9).Visible = False : Me.mnubarRunApp(9).Visible = False
                cmdbtnRunApp(10).Visible = False : Me.mnubarRunApp(10).Visible = False
                indent = 5
                For idx = 2 To 7
                    cmdbtnRunApp(idx).Top = cmdbtnRunApp(idx - 1).Top + cmdbtnRunApp(1).Height + indent
                Next
            ' Example for eight slots: height 30 and gap 3, so button n's top is Image1.Top + (n -
            ' 1) * 33.
            Case 8
                For idx = 1 To 10
                    cmdbtnRunApp(idx).Height = 30
                Next
                cmdbtnRunApp(7).Visible = True : Me.mnubarRunApp(7).Visible = True
                cmdbtnRunApp(8).Visible = True : Me.mnubarRunApp(8).Visible = True
                cmdbtnRunApp(9).Visible = False : Me.mnubarRunApp(9).Visible = False
                cmdbtnRunApp(10).Visible = False : Me.mnubarRunApp(10).Visible = False
                indent = 3
                For idx = 2 To 8
                    cmdbtnRunApp(idx).Top = cmdbtnRunApp(idx - 1).Top + cmdbtnRunApp(1).Height + indent
                Next
            Case 9
                For idx = 1 To 10
                    cmdbtnRunApp(idx).Height = 29
                Next
                cmdbtnRunApp(7).Visible = True : Me.mnubarRunApp(7).Visible = True
                cmdbtnRunApp(8).Visible = True : Me.mnubarRunApp(8).Visible = True
                cmdbtnRunApp(9).Visible = True : Me.mnubarRunApp(9).Visible = True
                cmdbtnRunApp(10).Visible = False : Me.mnubarRunApp(10).Visible = False
                indent = 2
                For idx = 2 To 9
                    cmdbtnRunApp(idx).Top = cmdbtnRunApp(idx - 1).Top + cmdbtnRunApp(1).Height + indent
                Next
            Case 10
                For idx = 1 To 10
                    cmdbtnRunApp(idx).Height = 27
                Next
                cmdbtnRunApp(7).Visible = True : Me.mnubarRunApp(7).Visible = True
                cmdbtnRunApp(8).Visible = True : Me.mnubarRunApp(8).Visible = True
                cmdbtnRunApp(9).Visible = True : Me.mnubarRunApp(9).Visible = True
                cmdbtnRunApp(10).Visible = True : Me.mnubarRunApp(10).Visible = True
                indent = 0
                For idx = 2 To 10
                    cmdbtnRunApp(idx).Top = cmdbtnRunApp(idx - 1).Top + cmdbtnRunApp(1).Height + indent
                Next
        End Select

        ' Update labels move 8 pixels below the top of their button only for slots that are both
        ' visible and enabled; other labels keep their previous position.
        For idx = 1 To 10
            If cmdbtnRunApp(idx).Visible And cmdbtnRunApp(idx).Enabled Then
                lblVupApp(idx).Top = cmdbtnRunApp(idx).Top + 8
            End If
        Next
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' An empty name shows "未登録". The menu text adds the key as an "(&amp;K)" accelerator, and the
    ''' font size follows the text length: 8 characters gives 9, 7 gives 10, and any other length,
    ''' shorter or longer, gives 12.
    ''' </summary>
    Private Sub sbSetAppNames()

        Dim idx As Short
        Dim fs As Integer

        For idx = 1 To 10
            cmdbtnRunApp(idx).Text = IIf(strAppNames(idx) <> "", strAppNames(idx), "未登録")
            mnubarRunApp(idx).Text = cmdbtnRunApp(idx).Text & IIf(strAppStKey(idx) <> "", "(&" & strAppStKey(idx) & ")", "")

            ' もし文字数が多い場合はフォントサイズを１段階下げる
            Select Case Len(cmdbtnRunApp(idx).Text)
                Case 8
                    fs = 9
                Case 7
                    fs = 10
                Case Else
                    fs = 12
            End Select

            ' Skips creating a new Font when the size already matches, which also leaves any
            ' non-bold style unchanged in that case.
            If fs = cmdbtnRunApp(idx).Font.Size Then Continue For
            cmdbtnRunApp(idx).Font = New Font(cmdbtnRunApp(idx).Font.Name, fs, FontStyle.Bold)
        Next
    End Sub

    ''' <summary>
    ''' Reads setting.ini line by line, splitting each line at its first "=" only (InStr), so values
    ''' may contain "=". Picture and icon lines set form visuals, and each AppSystem line fills the
    ''' next slot in file order.
    ''' </summary>
    Private Sub sbGetSystemParam(ByRef bNeedSetDefaultColor As Boolean)

        Dim iCnt As Short

        Dim sPos As Integer

        Dim sLeftStr As String
        Dim sRightStr As String

        Dim saryDebug(20) As String
        Dim idx As Integer = 0

        Dim sStrBuf As String
        Dim wkStr0 As String
        Dim wkStr1 As String
        Dim wkStr2 As String
        Dim wkStr3 As String
        Dim wkStr4 As String
        Dim wkStr5 As String


        Dim wkPath As String = My.Application.Info.DirectoryPath & "\setting.ini"
        Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8

        For i As Integer = 0 To 20
            saryDebug(i) = ""
        Next

        Dim sr As System.IO.StreamReader = Nothing
        Try
            iCnt = 0
            idx = 0
            sr = New System.IO.StreamReader(wkPath, enc)
            Do Until sr.EndOfStream

                sStrBuf = sr.ReadLine()
                If idx <= 20 Then saryDebug(idx) = sStrBuf : idx += 1

                sPos = InStr(1, sStrBuf, "=")
                If sPos > 0 Then

                    sLeftStr = Mid(sStrBuf, 1, sPos - 1)
                    sRightStr = Mid(sStrBuf, sPos + 1)


                    Select Case sLeftStr

                        Case "AppName"
                        Case "AppPicture"
                            ' Paths are relative to the executable's folder, and load failures are
                            ' ignored, so the designer image stays in place.
                            sRightStr = My.Application.Info.DirectoryPath & "\" & sRightStr
                            Try
                                Me.Image1.Image = System.Drawing.Image.FromFile(sRightStr)
                            Catch ex As Exception

                            End Try
                        Case "AppIconS"
                            sRightStr = My.Application.Info.DirectoryPath & "\" & sRightStr
                            Try
                                Me.Icon = New Icon(sRightStr)
                            Catch ex As Exception
                            End Try
                        Case "AppSystem"
                            iCnt += 1

                            wkStr0 = "" : wkStr1 = "" : wkStr2 = "" : wkStr3 = "" : wkStr4 = "" : wkStr5 = ""

                            Call pvsbGetAppParams(sRightStr, wkStr0, wkStr1, wkStr2, wkStr3, wkStr4, wkStr5)

                            ' Reports a missing color to the caller, which then saves the files so
                            ' the default chosen below is written out.
                            If wkStr4 = "" Then bNeedSetDefaultColor = True

                            ' A placeholder name leaves the slot's arrays as cleared by the
                            ' caller, so the default color is then derived from an empty database
                            ' name.
                            If wkStr0 <> "未登録" Then
                                strAppNames(iCnt) = wkStr0 : strAppDbs(iCnt) = wkStr1 : strAppIconFile(iCnt) = wkStr2 : strAppStKey(iCnt) = wkStr3 : strAppColor(iCnt) = wkStr4
                                strAppVersion(iCnt) = wkStr5

                            End If

                            If strAppColor(iCnt) <> "" Then
                                ' A stored color string is converted to a Color; otherwise a
                                ' default is derived from the database name and also stored back
                                ' as a string, so the next save writes it.
                                pbbtnColor(iCnt) = pbfncGetColorFromRGB(strAppColor(iCnt))
                            Else
                                pbbtnColor(iCnt) = pbsgGetDefaultColor(strAppDbs(iCnt))
                                strAppColor(iCnt) = pbfncColor2String(pbbtnColor(iCnt))
                            End If

                        Case "xxxxx"

                        Case Else


                    End Select

                End If
            Loop
            sr.Close() : sr = Nothing

        Catch ex As Exception
            ' Every exception raised in this block, not only a missing file, ends reading early
            ' and shows the same not-found message.
            If sr IsNot Nothing Then sr.Close()
            MsgBox("Setting.ini Not Found", MsgBoxStyle.Critical, "ｼｽﾃﾑｴﾗｰ")

        End Try

    End Sub

    ''' <summary>
    ''' Resets slot existence and paths, then scans from slot 10 down to 1 so that intAppCount
    ''' becomes the highest slot that has a database name; for example, names in slots 1, 2 and 5
    ''' give 5.
    ''' </summary>
    Private Sub sbSetApps()

        On Error GoTo ERRHD

        Dim cnt As Short
        Dim sDb As String

        For cnt = 1 To 10
            blnExistApp(cnt) = False
        Next

        For cnt = 1 To 10
            strAppPath(cnt) = ""
        Next

        intAppCount = 0
        For cnt = 10 To 1 Step -1
            If strAppDbs(cnt) <> "" Then
                If intAppCount = 0 Then
                    intAppCount = cnt
                End If
                ' Full path is the base application path plus pbAppSubPath plus the file name; Dir
                ' returns a non-empty result when the file exists, and otherwise the slot's path
                ' stays empty, so ButtonEnable disables it.
                sDb = strAppPath(0) & pbAppSubPath & "\" & strAppDbs(cnt)

                If Dir(sDb) <> "" Then
                    blnExistApp(cnt) = True
                    strAppPath(cnt) = sDb
                End If
            End If
        Next

endSub:
        Return

ERRHD:
        MsgBox(Err.Number & " " & Err.Description)
        Resume endSub

    End Sub

    ''' <summary>
    ''' Overwrites settingsys.bps with the current values, removing CRLFs so that no value can break
    ''' into extra lines, and then rebuilds setting.ini from the slot arrays.
    ''' </summary>
    Private Sub sbSaveAppParams()

        Dim cnt As Integer
        Dim strSaveFile As String = My.Application.Info.DirectoryPath & "\settingsys.bps"
        Dim fw As StreamWriter = New System.IO.StreamWriter(strSaveFile)

        fw.WriteLine("AccessPath=" & Replace(AccessPath, vbCrLf, ""))
        fw.WriteLine("AccessBit=" & stAccBit)

        fw.WriteLine("AppPath=" & Replace(strAppPath(0), vbCrLf, ""))   '' 設定のアプリケーションアドレス

        fw.WriteLine("AppPic=" & Replace(strPicPath(0), vbCrLf, ""))

        '' ウィンドウサイズ
        ' 1:Normal／2:Minimized／3:Maximized
        Select Case lngStartupWindowSize
            ' Only 1 and 3 are kept; 2 (minimized) and any other value are saved as 1.
            Case 1, 3
            Case Else
                lngStartupWindowSize = 1
        End Select
        fw.WriteLine("WinSize=" & CStr(lngStartupWindowSize))

        fw.WriteLine("DlAutoCheck=" & strAutoCheckDlUpdate)

        fw.Close() : fw = Nothing

        'アプリでのバックアップは取らない

        Dim strAppData(10) As String

        For cnt = 0 To 10
            strAppData(cnt) = ""
        Next

        Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim wkPath As String = My.Application.Info.DirectoryPath & "\setting.ini"

        Dim sr As New System.IO.StreamReader(wkPath, enc)
        cnt = 0
        ' Keeps every line of setting.ini except the AppSystem lines, in order, but stops reading
        ' at the eleventh such line, so at most ten are carried over.
        Do While Not sr.EndOfStream
            strAppData(0) = sr.ReadLine
            If strAppData(0) Like "AppSystem=*" = False Then
                cnt += 1
                If cnt > 10 Then
                    Exit Do
                End If
                strAppData(cnt) = strAppData(0)
            End If
        Loop
        sr.Close() : sr = Nothing

        ' Writes the carried-over lines first and then exactly ten AppSystem lines, one per slot.
        ' An empty slot gets the "未登録" placeholder, which sbGetSystemParam skips on the next load.
        fw = File.CreateText(wkPath)
        For cnt = 1 To 10
            If strAppData(cnt) <> "" Then
                fw.WriteLine(strAppData(cnt))
            End If
        Next

        For cnt = 1 To 10

            If strAppNames(cnt) <> "" Then

                ' The trailing comma produces a seventh, empty field, which pvsbGetAppParams
                ' ignores.
                strAppData(0) = "AppSystem=" & strAppNames(cnt) & "," & strAppDbs(cnt) & "," & strAppIconFile(cnt) & "," & strAppStKey(cnt) & "," & strAppColor(cnt) & "," & strAppVersion(cnt) & ","
            Else
                strAppData(0) = "AppSystem=未登録,未登録,未登録,未登録,,,"
            End If
            fw.WriteLine(strAppData(0))
        Next
        fw.Close() : fw = Nothing

        ' Any error from removing shortcuts is ignored, so the save still counts as complete.
        On Error Resume Next
        pvsbRemoveShortCuts()

    End Sub

    ''' <summary>
    ''' Previews the chosen file in Image3 straight away, but only a Yes answer stores its path.
    ''' sbDispPicture then redraws from the stored path, so after No the earlier picture or the
    ''' default image replaces the preview, and the settings are saved either way.
    ''' </summary>
    Private Sub sbSetMyPicture()

        Dim strPicName As String
        Dim iRetStatus As Long
        Dim dlg As New OpenFileDialog
        dlg.Filter = "JPEG形式(*.jpg)|*.JPG|ﾋﾞｯﾄﾏｯﾌﾟ形式(*.bmp)|*.bmp|すべてのファイル (*.*)|*.*"
        ' ダイアログを表示
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            strPicName = dlg.FileName
            Me.Image1.Visible = False
            Me.Image3.Visible = True
            Me.Image3.Image = System.Drawing.Image.FromFile(strPicName)
            iRetStatus = MsgBox("この画像を保存しますか？", vbYesNo, "確認")
            If iRetStatus = vbYes Then
                strPicPath(0) = strPicName
            Else

            End If
            Call sbDispPicture()
            Call sbSaveAppParams()
        Else

        End If
    End Sub

    ''' <summary>
    ''' A custom path shows Image3 and hides the default Image1 and its message label; an empty path
    ''' restores the default.
    ''' </summary>
    Private Sub sbDispPicture()

        On Error GoTo errHand

        If strPicPath(0) <> "" Then
            Me.Image1.Visible = False
            Me.Image3.Visible = True
            Me.Image3.Image = System.Drawing.Image.FromFile(strPicPath(0))
            lblImageMsg1.Visible = False
        Else
            Me.Image1.Visible = True
            Me.Image3.Visible = False
            lblImageMsg1.Visible = True
        End If
endSub:
        Return

errHand:
        Select Case Err.Number
            ' When the stored picture file is missing, the path is cleared and saved, and the
            ' display is redrawn; with an empty path that second call takes the default branch and
            ' cannot hit this error again.
            Case 53 ' ファイルが検索されなかった場合
                MsgBox("ﾒﾆｭｰ用画像がみつかりません。" & vbCr &
                       "画像ﾃﾞｰﾀが削除された可能性があります。" & vbCr &
                       "初期画像に戻しますので必要なら再指定して下さい。", MsgBoxStyle.Critical, "ﾒﾆｭｰ画像不明")
                strPicPath(0) = ""
                Call sbSaveAppParams()
                Call sbDispPicture()
                Resume endSub
            Case Else
        End Select
        ' Reached only by errors other than 53, because that case resumes at endSub itself.
        MsgBox(Err.Number & " " & Err.Description)
        Resume endSub

    End Sub

End Class
