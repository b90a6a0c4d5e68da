' Form1 is the main launcher window: on load it wires ten run buttons to shared handlers, calls
' the settings routines and can run an update check. It also shows the option menu when a
' converter file is present. Launching writes a shortcut beside the executable that starts Access
' in runtime mode on a database, records that shortcut in stLinks, and runs it through
' WScript.Shell. The search region lets the user pick a folder, reads settingApps.inf, finds each
' listed database below that folder with FileSystemObject, and refills application slots 1 to 10.
Option Strict Off
Option Explicit On
Imports System.IO.Compression
Imports System.Net
Imports System.Text.Encoding
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

#Region "API"

#Region "API宣言"

    '-引数------------------------------------------------------------------------------
    Private Const SPI_GETWORKAREA As Short = 48
    ''' <summary>
    ''' These flag values are bits meant to be combined with Or, e.g. &amp;H1000 Or &amp;H800 gives
    ''' &amp;H1800.
    ''' </summary>
    Private Const OFN_HIDEREADONLY As Integer = &H4
    Private Const OFN_OVERWRITEPROMPT As Integer = &H2 '上書き確認メッセージが表示されます 
    Private Const OFN_FILEMUSTEXIST As Integer = &H1000 '存在するファイル名しか指定できません 
    Private Const OFN_PATHMUSTEXIST As Integer = &H800 '存在するパスしか指定できません 
    Private Const OFN_EXPLORER As Integer = &H80000 'エクスプローラで利用されるダイアログになります 
    ''' <summary>
    ''' Decimal forms of the Win32 codes: 12 is &amp;HC, 6 is &amp;H6 and 245 is &amp;HF5.
    ''' </summary>
    Private Const WM_SETTEXT As Integer = 12 'ウィンドウに文字列をセット
    Private Const WM_ACTIVATE As Integer = 6 'ウィンドウをアクティブにする
    Private Const WA_ACTIVE As Integer = 1 '非クリック
    Private Const BM_CLICK As Integer = 245 'ボタンクリック
    '-関数------------------------------------------------------------------------------
    Private Declare Function FindWindow Lib "User32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    ''' <summary>
    ''' lParam is ByRef, so the address of the Integer is sent, while PostMessage below passes its
    ''' lParam by value.
    ''' </summary>
    Private Declare Function SendMessage Lib "User32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    Private Declare Function PostMessage Lib "user32.dll" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Declare Function SetWindowText Lib "User32" Alias "SetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String) As Integer
    Private Declare Function FindWindowEx Lib "User32" Alias "FindWindowExA" (ByVal hWnd1 As Integer, ByVal hWnd2 As Integer, ByVal lpsz1 As String, ByVal lpsz2 As String) As Integer
    'アクティブウィンドウのタイトル名を取得
    Private Declare Function GetWindowText Lib "User32" Alias "GetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String, ByVal cch As Integer) As Integer
    'ワーキングエリア取得
    Private Declare Function SystemParametersInfo Lib "User32" Alias "SystemParametersInfoA" (ByVal uAction As Integer, ByVal uParam As Integer, ByRef lpvParam As Integer, ByVal fuWinIni As Integer) As Integer
    'ファイルOpen
    Private Declare Function GetOpenFileName Lib "comdlg32.dll" Alias "GetOpenFileNameA" (ByRef pOpenfilename As OPENFILENAME) As Integer
    Private Declare Function GetSaveFileName Lib "comdlg32.dll" Alias "GetSaveFileNameA" (ByRef pOpenfilename As OPENFILENAME) As Integer
    Private Declare Function SetCurrentDirectory Lib "kernel32" Alias "SetCurrentDirectoryA" (ByVal CurrentDir As String) As Integer
#End Region

#Region "データ型宣言"
#End Region

#End Region

#Region "変数宣言"
    Private strWRK As String   'ワーク
    Private intAppCount As Short 'アプリ登録数
    '-コンバート関連--------------------------------------------------------------------
    Private Const strConvertDBR As String = "JKR3000WRV.sye"
    Private Const strConvertDBK As String = "JKK3000WRV.sye"
    Private Const strConvertDBB As String = "JKB3000WRV.sye"
    Private Const strConvertDBZ As String = "JKZ3000WRV.sye"
    '-Downroad用変数------------------
    Private iiCount As Integer
    Private icCount As Integer
    ''' <summary>
    ''' Form1_Load resets this to one element, so index 0 stays empty and each shortcut path made by
    ''' pvsbSetLinkAndRun is appended from index 1.
    ''' </summary>
    Private stLinks() As String
    Private stMyVsn As String
    Private downloadClient As WebClient
#End Region

#Region "コントロール"
    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

#End Region

#Region "フォームロード"
    ''' <summary>
    ''' strAutoCheckDlUpdate is tested only after pbsbGetOSInfo and pvsbGetParams_DispBtns have run,
    ''' so that order is kept.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim idx As Integer
        Dim btn As Button

        stMyVsn = Application.ProductVersion
        ReDim stLinks(0)

        ' The run buttons share the QrunApp handlers, joined here by name.
        For idx = 1 To 10
            ' The same five handlers go on each of buttons 1 to 10, so those handlers must tell
            ' buttons apart by sender.
            btn = QrunButton(idx)
            AddHandler btn.Click, AddressOf QrunApp_Click
            AddHandler btn.Enter, AddressOf QrunApp_Enter
            AddHandler btn.MouseDown, AddressOf QrunApp_MouseDown
            AddHandler btn.LostFocus, AddressOf QrunApp_LostFocus
            AddHandler btn.MouseHover, AddressOf QrunApp_MouseHover
        Next

        Call pbsbGetOSInfo()
        Call pvsbGetParams_DispBtns()

        ' Only the exact text "1" starts the check.
        If strAutoCheckDlUpdate = "1" Then
            Call pbsbCheckDlVersionUp()
            Call pvsbDispDlAutoCheckInfo()
        End If

        ' ｵﾌﾟｼｮﾝ is shown only while a converter is installed.
        strWRK = My.Application.Info.DirectoryPath & "\System\Optional\"
        ' Dir returns an empty string when no file matches; Or evaluates all four Dir calls before
        ' the result is set.
        mnbar_QOPT.Visible = Dir(strWRK & strConvertDBR) <> "" Or Dir(strWRK & strConvertDBK) <> "" Or
                             Dir(strWRK & strConvertDBB) <> "" Or Dir(strWRK & strConvertDBZ) <> ""
    End Sub

#End Region

#Region "終了処理"

#End Region

#Region "バージョン情報表示"


#End Region

#Region "クローズボタン"
    Private Sub QClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QClose.Click
        Me.Close()
    End Sub
#End Region

#Region "Quit(mousedown)"
#End Region


#Region "Quit(clickくファイル出力）"

#End Region

#Region "システムのプロセス名取得"

#End Region

#Region "UnyoSetteiクリック"


#End Region

#Region "Qの表示順位の変更"
#End Region

#Region "Winサイズ変更"


#End Region

#Region "OP通常（間接）"
    ' The application is running while its lock file exists.
    Private Function pvfncGetDoubleRun(ByVal strPath As String) As Boolean
        ' Any match Dir finds for the returned name gives True.
        pvfncGetDoubleRun = Dir(pbfbcGetldbName(strPath)) <> ""
    End Function

    ' A shortcut named after the application starts Access on it with the runtime arguments.
    Private Sub pvsbSetLinkAndRun(ByVal strPath As String, ByVal strAlikeTitle As String, ByVal strIcon As String, ByVal winStyle As Integer)
        Dim objShell As Object
        Dim objLink As Object
        ' The shortcut name comes from strAlikeTitle, so launching the same title again rewrites
        ' the same .lnk file.
        Dim strLink As String = My.Application.Info.DirectoryPath & "\" & strAlikeTitle & ".lnk"
        ' syspath is the database folder without its trailing backslash, e.g.
        ' C:\Apps\Sales\sales.mdb gives C:\Apps\Sales; strPath must contain a backslash, as Left
        ' with length -1 raises an error.
        Dim syspath As String = Strings.Left(strPath, InStrRev(strPath, "\", , CompareMethod.Text) - 1)

        objShell = CreateObject("WScript.Shell")
        objLink = objShell.CreateShortcut(strLink)
        objLink.TargetPath = AccessPath
        ' The workgroup file strSysMdw is looked for in the database's own folder.
        objLink.Arguments = "/runtime """ & strPath & """ /nostartup /user " & strMyUsr & " /pwd " & strMyPwd &
                            " /wrkgrp """ & syspath & "\" & strSysMdw & """"
        ' With no icon given, the shortcut keeps the icon of its target.
        If strIcon <> "" Then objLink.IconLocation = strIcon
        objLink.Save()

        ' stLinks grows by one on every launch, so the same path can appear more than once.
        ReDim Preserve stLinks(UBound(stLinks) + 1)
        stLinks(UBound(stLinks)) = strLink

        ' Passing False means Run returns at once rather than waiting for Access to exit; winStyle
        ' is the WshShell window style number.
        objShell.Run("""" & strLink & """", winStyle, False)
        objLink = Nothing
        objShell = Nothing
    End Sub
#End Region

#Region "Search"
    ' Looks for the file's name in its folder, and below it when bSubFolders is True. Each hit goes
    ' into asResult at the next index; the result is True when the folder could be searched.
    Private Function SchFile(ByVal objFSO As Object, ByVal sFile As String, ByVal bSubFolders As Boolean,
                             ByRef asResult() As String, ByRef iCount As Integer, ByVal lblMsg As Label) As Boolean
        Dim sFolder As String = objFSO.GetParentFolderName(sFile)
        Dim sName As String = objFSO.GetFileName(sFile)
        Dim objFolder As Object
        Dim objItem As Object

        SchFile = False
        If Not objFSO.FolderExists(sFolder) Then Exit Function
        objFolder = objFSO.GetFolder(sFolder)
        ' Refresh repaints the label while the search keeps the UI thread busy.
        lblMsg.Text = sFolder
        lblMsg.Refresh()

        For Each objItem In objFolder.Files
            ' Text comparison makes the name match case-insensitive.
            If StrComp(objItem.Name, sName, CompareMethod.Text) = 0 Then
                ' iCount is raised before storing, so a caller that starts at -1 gets its first
                ' hit at index 0; asResult must be large enough for every hit.
                iCount = iCount + 1
                asResult(iCount) = objItem.Path
            End If
        Next
        If bSubFolders Then
            For Each objItem In objFolder.SubFolders
                ' The recursive result is ignored; hits gather through the shared ByRef iCount,
                ' depth first.
                SchFile(objFSO, objItem.Path & "\" & sName, True, asResult, iCount, lblMsg)
            Next
        End If
        ' True means only that the folder existed; callers check iCount for hits.
        SchFile = True
    End Function

    Private Function SearchAccess(ByVal strName As String) As String
        Dim dlg As New OpenFileDialog
        ' The filter lets only files named exactly strName be chosen; a cancel returns "".
        dlg.Filter = strName & "|" & strName
        SearchAccess = ""
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            SearchAccess = dlg.FileName
        End If
    End Function

    ' The applications of settingApps.inf found below the chosen folder fill slots 1 to 10.
    Private Function sbSearchApps(ByRef strGrandParentFolder As String) As Boolean
        Dim objFSO As Object = CreateObject("Scripting.FileSystemObject")
        Dim strDir As String = ""
        Dim strLine As String
        ' One result buffer serves every application; iCount is reset to -1 per entry, so earlier
        ' hits are overwritten.
        Dim strResult(999) As String
        Dim iCount As Integer
        Dim strName As String = "", strDb As String = "", strIcon As String = "", strKey As String = ""
        Dim strColor As String = "", strVsn As String = ""
        ' Index 0 is unused; slots fill from 1 in the order entries appear in settingApps.inf.
        Dim strNm(10) As String, strDbs(10) As String, strIco(10) As String, strKy(10) As String
        Dim iFound As Integer = 0
        Dim idx As Integer

        sbSearchApps = False
        Using fldDlg As New FolderBrowserDialog
            fldDlg.SelectedPath = My.Application.Info.DirectoryPath
            If fldDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then strDir = fldDlg.SelectedPath
        End Using
        ' A cancelled folder dialog leaves strDir empty and returns False with the slots
        ' unchanged.
        If strDir = "" Then Exit Function

        Dim sr As New System.IO.StreamReader(My.Application.Info.DirectoryPath & "\settingApps.inf", System.Text.Encoding.UTF8)
        ' Reading stops after ten found applications even if more lines remain.
        Do Until sr.EndOfStream Or iFound = 10
            strLine = sr.ReadLine()
            If strLine Like "AppSystem=*" Then
                Call pvsbGetAppParams(Mid(strLine, InStr(strLine, "=") + 1), strName, strDb, strIcon, strKey, strColor, strVsn)
                iCount = -1
                ' Entries with no database name or named 未登録 are skipped.
                If strDb <> "" And strName <> "未登録" Then
                    If SchFile(objFSO, strDir & "\" & strDb, True, strResult, iCount, Label1) And iCount <> -1 Then
                        iFound = iFound + 1
                        strNm(iFound) = strName : strDbs(iFound) = strDb : strIco(iFound) = strIcon : strKy(iFound) = strKey
                        ' Taken from the last hit, two levels up, e.g. D:\Root\Sales\Bin\sales.mdb
                        ' gives D:\Root\Sales\; each found application overwrites it, so the last
                        ' one wins.
                        strGrandParentFolder = objFSO.GetParentFolderName(objFSO.GetParentFolderName(strResult(iCount))) & "\"
                    End If
                End If
            End If
        Loop
        sr.Close()

        ' All ten slots are replaced only when something was found; slots past iFound get Nothing,
        ' and their colour entries keep earlier values because colours are set only where a
        ' database name exists.
        If iFound > 0 Then
            For idx = 1 To 10
                strAppNames(idx) = strNm(idx) : strAppDbs(idx) = strDbs(idx)
                strAppIconFile(idx) = strIco(idx) : strAppStKey(idx) = strKy(idx)
                If strDbs(idx) <> "" Then
                    pbbtnColor(idx) = pbsgGetDefaultColor(strDbs(idx))
                    strAppColor(idx) = pbfncColor2String(pbbtnColor(idx))
                End If
            Next
            sbSearchApps = True
        End If
    End Function
#End Region

End Class
