''' <summary>
''' Checks a remote version list against the versions of installed application databases, and
''' replaces the launcher with a newer download. pbsbCheckDlVersionUp gets the list through
''' pbsbDownloadVersionInfo, or reads a file already in place when the data is on local media. It
''' records every listed app and version in pbDlInfoApp/pbDlInfoVsn and gathers the newer ones into
''' comma-joined pbsTargetApp/pbsTargetVsn, raising pbExistNewVsn. pbsbUpadateLauncher rebuilds the
''' LC folder, downloads an updater program and a zip, extracts the zip with pvsbUnzipDLFiles,
''' compares versions, then starts the updater and exits. Both paths share the downloadClient field.
''' </summary>
Module JKP3301
#Region "定数"
    ''' <summary>
    ''' Saved to pbDLedInfo; pbsbCheckDlVersionUp reads each line as an app name, a semicolon and a
    ''' version.
    ''' </summary>
    Private Const pvDlVerInfo As String = "https://downloads.example/MIBEDEX/DL/MIBEDEX_Version.inf" ':ダウンロードセットアップバージョン情報
    Private Const pvDlLCUexe As String = "https://downloads.example/MIBEDEX/Launcher/MIBEDEXLCU.exe" ':ランチャアップデート用プログラム
    Private Const pvDlLCUzip As String = "https://downloads.example/MIBEDEX/Launcher/Launcher.zip" ':ランチャアップデート用本体
#End Region


#Region "グローバル変数"
    ''' <summary>
    ''' Shared by both download paths. pbsbDownloadVersionInfo creates it only when it is Nothing,
    ''' while pbsbUpadateLauncher replaces it with a fresh instance before each of its two
    ''' downloads.
    ''' </summary>
    Private downloadClient As Net.WebClient = Nothing
    ''' <summary>
    ''' pbsbCheckDlVersionUp reads this same path whether the file was just downloaded or was
    ''' supplied beforehand with bLocalMedia.
    ''' </summary>
    Public pbDLedInfo As String = My.Application.Info.DirectoryPath & "\MIBEDEX_Version.inf" ': ダウンロードされたバージョン情報のパス

    Public pbExistNewVsn As Boolean = False ':新しいダウンロードバージョンが得られた時True
    ''' <summary>
    ''' Comma-joined names of listed apps whose version is newer than the installed one.
    ''' pbsTargetVsn holds the matching versions in the same order, e.g. "A,B" with "2.1,3.0".
    ''' </summary>
    Public pbsTargetApp As String = ""
    Public pbsTargetVsn As String = ""

    ''' <summary>
    ''' Hold every accepted line in file order, newer or not. They are resized only once an accepted
    ''' line is found, so a file with no accepted line leaves them as they were.
    ''' </summary>
    Public pbDlInfoApp() As String = New String(0) {}
    Public pbDlInfoVsn() As String = New String(0) {}

    ''' <summary>
    ''' Working folder for the launcher update. It is deleted and recreated on each run, and removed
    ''' again if the user declines.
    ''' </summary>
    Private pvLCuDlPath As String = My.Application.Info.DirectoryPath & "\LC"
#End Region

    Public Sub pbsbCheckDlVersionUp(Optional bLocalMedia As Boolean = False)
        Dim sData As String
        Dim strData() As String
        Dim strInfo() As String
        Dim i As Integer
        Dim inDx As Integer
        Dim iCnt As Integer = 0
        Dim bGotData As Boolean = False
        ' Reset before any work, so a failed download leaves no new version flagged and both
        ' target strings empty.
        pbExistNewVsn = False
        pbsTargetApp = ""
        pbsTargetVsn = ""


        ' With bLocalMedia the file at pbDLedInfo is taken as present. If it is missing, the
        ' exception is shown by the catch below.
        If bLocalMedia = False Then
            Call pbsbDownloadVersionInfo(bGotData)
        Else
            bGotData = True
        End If

        If bGotData = True Then
            'ダウンロード成功
            Try
                ' Late-bound ADODB.Stream with Charset set before Open, so ReadText decodes the
                ' file as UTF-8.
                Dim adoStream As Object = CreateObject("ADODB.Stream")
                adoStream.Charset = "UTF-8"
                adoStream.Open()
                adoStream.LoadFromFile(pbDLedInfo)
                sData = adoStream.ReadText()
                adoStream.Close()
                adoStream = Nothing

                ' Split on CRLF only. A trailing CRLF gives an empty last element, which the
                ' field-count check below skips.
                strData = Split(sData, vbCrLf)

                Dim bf As Integer = LBound(strData)
                Dim bl As Integer = UBound(strData)
                For i = bf To bl
                    strInfo = Split(strData(i), ";")
                    ' A line needs at least two semicolon fields, and fields after the version are
                    ' ignored. A line with an empty first field or one starting with "-" is
                    ' skipped entirely.
                    If UBound(strInfo) >= 1 Then
                        If strInfo(0) <> "" And Not (strInfo(0) Like "-*") Then
                            'バンドル｡ｱﾌﾟﾘ情報ありの場合、文字列上での版数比較
                            '（ダウンロードリストにあるアプリのデータベースのバージョンしか確認していない）
                            For inDx = LBound(strAppDbs) To UBound(strAppDbs)
                                ' Only the first database whose name contains the app name is
                                ' checked, because of the Exit For. Versions compare as strings:
                                ' for "A;2.1" against an installed "2.0", A is appended and the
                                ' flag set.
                                If strAppDbs(inDx) Like "*" & strInfo(0) & "*" Then
                                    If strInfo(1) > strAppVersion(inDx) Then
                                        pbsTargetApp = pbsTargetApp & IIf(pbsTargetApp = "", "", ",") & strInfo(0)
                                        pbsTargetVsn = pbsTargetVsn &
                                        IIf(pbsTargetVsn = "", "", ",") & strInfo(1)
                                        pbExistNewVsn = True
                                    End If
                                    Exit For
                                End If
                            Next
                            ' The first accepted line discards whatever an earlier call left;
                            ' later lines grow both arrays by one, keeping them the same length.
                            If iCnt = 0 Then
                                ReDim pbDlInfoApp(iCnt)
                                ReDim pbDlInfoVsn(iCnt)
                            Else
                                ReDim Preserve pbDlInfoApp(iCnt)
                                ReDim Preserve pbDlInfoVsn(iCnt)
                            End If
                            pbDlInfoApp(iCnt) = strInfo(0)
                            pbDlInfoVsn(iCnt) = strInfo(1)
                            iCnt = iCnt + 1
                        End If
                    End If
                Next
            Catch ex As Exception
                ' A read or parse failure is only shown. Fields filled before the failure keep
                ' their values.
                MsgBox(ex.Message)
            End Try
        Else
            'ダウンロード失敗
        End If
    End Sub

    ''' <summary>
    ''' Downloads synchronously. bDownloaded tells the caller whether the file arrived, and it is
    ''' set False after the failure message is shown. The completion handler is attached only when
    ''' the client is first created here.
    ''' </summary>
    Public Sub pbsbDownloadVersionInfo(ByRef bDownloaded As Boolean)
        Dim ut As New Uri(pvDlVerInfo)

        If downloadClient Is Nothing Then
            downloadClient = New Net.WebClient
            AddHandler downloadClient.DownloadFileCompleted, AddressOf downloadClient_DownloadFileCompleted
        End If

        Try
            downloadClient.DownloadFile(ut, pbDLedInfo)
            bDownloaded = True
        Catch ex As Exception
            MsgBox("ダウンロードセンターのバージョンアップ情報自動取得ができませんでした。" & vbCr &
               "（手動でのダウンロードセンターからバージョンアップを試みて下さい）", MsgBoxStyle.Critical, ex.Message)
            bDownloaded = False
        End Try
    End Sub


    Private Sub downloadClient_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)
        ' A cancelled transfer restarts the application after the message; an error only shows a
        ' warning.
        If e.Cancelled Then
            MsgBox("ダウンロードはキャンセルされました。" & vbCr &
               "次回正常にダウンロードするためにランチャを再起動します。", MsgBoxStyle.Exclamation, "ダウンロード中止")
            Application.Restart()
        ElseIf Not (e.Error Is Nothing) Then
            MsgBox("不明な理由でダウンロードセンターからのバージョンアップ情報取得ができませんでした。",
               MsgBoxStyle.Exclamation, "注意")
        Else
            'ダウンロード成功
        End If
    End Sub

    Public Sub pbsbUpadateLauncher(frm1 As Form1)
        With frm1
            .Cursor = Cursors.WaitCursor
            .lblProcessMsg.Text = "ランチャバージョンアップ情報を検索しています･･･"
            .lblProcessMsg.ForeColor = Color.Brown
            .lblProcessMsg.Visible = True
            .Refresh()
        End With
        Dim strLCDlPath As String = pvLCuDlPath & "\MIBEDEXLCU.exe"
        Dim strLauncherPath As String = pvLCuDlPath & "\Launcher\MIBEDEX.exe" 'LCの在るドメインと異なる可能性がある（テストを容易とする為）のでProductVersion（ドメイン）で考える
        Dim strLCzip As String = pvLCuDlPath & "\Launcher.zip"
        Dim bSuccess As Boolean = False
        ' An earlier LC folder is removed first, so files from a previous run are not mixed in. If
        ' it cannot be removed, the update stops.
        If System.IO.Directory.Exists(pvLCuDlPath) Then
            Try
                System.IO.Directory.Delete(pvLCuDlPath, True)
            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try
        End If
        Try
            IO.Directory.CreateDirectory(pvLCuDlPath)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' The updater program is downloaded before the zip. A failure in either step exits,
        ' leaving the folder with whatever arrived.
        downloadClient = New Net.WebClient
        AddHandler downloadClient.DownloadFileCompleted, AddressOf downloadClient_DownloadFileCompleted
        Dim ut As New Uri(pvDlLCUexe)
        Try
            downloadClient.DownloadFile(ut, strLCDlPath)
            bSuccess = True
        Catch ex As Exception
            MsgBox("ダウンロードセンターのバージョンアップ情報自動取得ができませんでした。",
                   MsgBoxStyle.Critical, ex.Message)
            bSuccess = False
            Exit Sub
        End Try

        If bSuccess Then
            downloadClient = New Net.WebClient
            AddHandler downloadClient.DownloadFileCompleted, AddressOf downloadClient_DownloadFileCompleted
            Dim utZ As New Uri(pvDlLCUzip)
            Try
                downloadClient.DownloadFile(utZ, strLCzip)
                bSuccess = True
            Catch ex As Exception
                MsgBox("ダウンロードセンターのバージョンアップ用の新ランチャ取得ができませんでした。",
                       MsgBoxStyle.Critical, ex.Message)
                bSuccess = False
                Exit Sub
            End Try
        End If

        Dim strSubFileName As String = ""
        Dim bSuccUnzip As Boolean = False
        Try
            ' Opened with Shift_JIS entry names only to confirm that an .exe entry exists. The
            ' actual extraction is done by pvsbUnzipDLFiles.
            Using archive As System.IO.Compression.ZipArchive = System.IO.Compression.ZipFile.Open(strLCzip, System.IO.Compression.ZipArchiveMode.Read, System.Text.Encoding.GetEncoding("shift_jis"))
                For Each entry As System.IO.Compression.ZipArchiveEntry In archive.Entries
                    If entry.Name Like "*.exe" Then
                        strSubFileName = entry.Name
                        Exit For
                    End If
                Next
            End Using

            If Not (strSubFileName = "") Then
                Dim liRet As Integer = 0
                Call pvsbUnzipDLFiles(strLCzip, pvLCuDlPath, liRet)
                ' pvsbUnzipDLFiles reports success as -1, so any other value stops the update.
                bSuccUnzip = (liRet = -1)
            Else
                MsgBox("指定のzipﾌｧｲﾙには有効なﾃﾞｰﾀはありません", MsgBoxStyle.Critical, "*.inf ｴﾗｰ")
                Application.DoEvents()
                bSuccUnzip = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            bSuccUnzip = False
        End Try
        If Not (bSuccUnzip) Then
            Exit Sub
        End If

        With frm1
            .lblProcessMsg.Text = ""
            .lblProcessMsg.Visible = False
            .Refresh()
        End With

        Dim ver As New System.Version(Application.ProductVersion)
        Dim sQproductver As String = ver.ToString()
        Dim sLNCproductver As String = ""
        ' If the extracted launcher is absent, sLNCproductver stays empty, the comparison is
        ' skipped and msgrs stays Yes.
        If System.IO.File.Exists(strLauncherPath) Then
            Dim fnLauncherVI As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(strLauncherPath)
            sLNCproductver = fnLauncherVI.FileVersion
        End If

        Dim msgrs As MsgBoxResult
        msgrs = MsgBoxResult.Yes
        If Not (sQproductver = "") And Not (sLNCproductver = "") Then
            If Not (ver < New System.Version(sLNCproductver)) Then
                msgrs = MsgBox("現在のランチャはダウンロードセンターより新しいか同じものをご利用中です。" & vbCr &
                               "このまま続けると旧ランチャに置き換わります。" & vbCr &
                               "よろしいですか？", MsgBoxStyle.YesNo +
                             MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical, "お奨めしません")
                If msgrs = MsgBoxResult.Yes Then
                    msgrs = MsgBox("旧ランチャに置き換わります。" & vbCr &
                                   "本当によろしいですか？", MsgBoxStyle.YesNo +
                                 MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical, "再確認")
                End If
            End If
        End If

        If msgrs = MsgBoxResult.Yes Then
            If System.IO.File.Exists(strLCDlPath) Then
                Try
                    ' The paths are quoted, so that their spaces and backslashes reach MIBEDEXLCU as they are.
                    Dim str As String =
                """" & System.Reflection.Assembly.GetExecutingAssembly().Location & """"

                    ' Arguments are passed in this order: this assembly's path, its version, the
                    ' new launcher path, that launcher's version and the LC folder. After starting
                    ' the updater, this application exits.
                    str = str & " " & sQproductver
                    str = str & " """ & strLauncherPath & """"
                    str = str & " " & sLNCproductver
                    str = str & " """ & pvLCuDlPath & """"
                    System.Diagnostics.Process.Start(strLCDlPath, str)
                    Application.Exit()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Else
                MsgBox("見つかりません" & vbCr & strLCDlPath, MsgBoxStyle.Critical, "バージョンアップ実行プログラムなし")
            End If
        Else
            ' On a No answer the downloaded folder is removed before reporting that nothing was
            ' done.
            If System.IO.Directory.Exists(pvLCuDlPath) Then
                Try
                    System.IO.Directory.Delete(pvLCuDlPath, True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    Exit Sub

                End Try
            End If
            MsgBox("何もしませんでした。", MsgBoxStyle.Information, "中止")
        End If
    End Sub

    ''' <summary>
    ''' Extracts with attributes, timestamps and empty folders restored, using the password set on
    ''' fz. iRet is -1 on success and 0 after the error is shown.
    ''' </summary>
    Private Sub pvsbUnzipDLFiles(ByVal zipFileName As String, ByVal targetDirectory As String, ByRef iRet As Integer)
        Dim e As String = ""

        Dim fz As New ICSharpCode.SharpZipLib.Zip.FastZip()

        fz.RestoreAttributesOnExtract = True
        fz.RestoreDateTimeOnExtract = True
        fz.CreateEmptyDirectories = True
        fz.Password = "ZIP_PASSWORD_PLACEHOLDER"
        Try
            fz.ExtractZip(zipFileName, targetDirectory, e)
            iRet = -1
        Catch ex As Exception
            MsgBox(ex.Message)
            iRet = 0
        End Try
    End Sub
End Module
