Imports System.IO
Imports System.Net
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO.Compression
Imports System.Text
Partial Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a download-centre update in this order: it refuses while any registered application is
    ''' running, fetches the server file's Last-Modified time, asks the user, disables the launch
    ''' buttons and starts an asynchronous download. The result arrives later in
    ''' downloadClient_DownloadFileCompleted, not here.
    ''' </summary>
    Private Sub pvsbExecuteDlUpdate()
        '********************************
        '*ダウンロード更新関連処理*
        '                  2017/02/18 Rel-START
        Dim sRunAppList As String
        Dim sDlSize As String = ""
        Dim sDlPeriod As String = ""
        Dim sUpVsn As String = ""
        Dim bModifyOk As Boolean = False
        Dim vRet As MsgBoxResult
        Dim strMsg As String = ""
        Dim uMode As MsgBoxStyle

        sRunAppList = ""             'bfrCheck--2017/02/02
        ' sRunAppList comes back holding the names of every running application, which are shown
        ' in one message.
        If pvfncAppIsRunning(sRunAppList) Then
            MsgBox(sRunAppList & " が起動中です。" & vbCr &
                    "終了させてから行って下さい。",
                   MsgBoxStyle.Critical,
                   "アプリケーションが起動中です")
            GoTo Exit_Routin
        End If

        ' Fills the size, period and version strings that the confirmation prompt shows. An empty
        ' sDlSize leaves out the whole "last time" line.
        Call pbsbGetDownloadInf(sDlSize, sDlPeriod, sUpVsn)

        ' bModifyOk is False only when the request throws. A reply that is not OK still gives
        ' True, but with an empty date string.
        pbDlLastMidified = pvfncGetUrlLastModified(bModifyOk)

        If bModifyOk = False Then
            MsgBox("ダウンロードセンターのバージョンアップデータ情報取得ができませんでした。" & vbCr &
                   "ダウンロードセンターがサービスを停止している場合があります。" & vbCr &
                   "またはネットワークに問題がないか確認して下さい。",
                   MsgBoxStyle.Critical, "エラー")
            GoTo Exit_Routin
        End If

        ' The default style is Critical with No preselected. When newer data exists, the style is
        ' replaced by Information alone, so Yes becomes the default.
        uMode = MsgBoxStyle.Critical Or
                MsgBoxStyle.DefaultButton2
        ' Plain string comparison. Two timestamps in the same zero-padded "yyyy/MM/dd HH:mm" form
        ' sort in date order. An empty pbDlLastMidified is never greater, so it counts as "no
        ' newer information".
        If pbDlLastMidified > sUpVsn Then
            strMsg = "◆前回のバージョンアップより新しい情報があります。" & vbCr
            uMode = MsgBoxStyle.Information
        Else
            strMsg = "・前回のバージョンアップより新しい情報はありません。" & vbCr
        End If

        vRet = MsgBox("ダウンロードセンターからバージョンアップを行います。" & vbCr &
                      "※ダウンロードに暫く時間のかかる場合があります。" & vbCr &
                       IIf(sDlSize = "", "", " （前回は " & IIf(sDlPeriod = "", "", sDlPeriod & " ") & "約" & sDlSize & " でした）" & vbCr) &
                       IIf(pbDlLastMidified = "", "", vbCr & "バージョンアップシステムの更新日時：" & pbDlLastMidified) & vbCr &
                       strMsg & vbCr &
                       "続けますか？", uMode + vbYesNo,
                       "ダウンロードセンターからのバージョンアップ確認")

        ' No, or closing the box, leaves before any label, folder or button is touched.
        If vRet <> vbYes Then
            Exit Sub
        End If

        Dim bNoRun As Boolean = False
        '**************bfrCheck--2016-12

        Me.lblProcessMsg.Text = "ダウンロードセンターからダウンロードしています･･･" & vbCrLf & "ネットワーク状況によっては時間がかかる場合があります。"
        lblProcessMsg.ForeColor = Color.Brown
        lblProcessMsg.Visible = True
        ' DoEvents lets the label paint before the folder work and the download start.
        Application.DoEvents()

        ' The download folder is cleared first and then recreated when missing, so the zip target
        ' below always has an existing parent folder when pbWebSavePath is set.
        Call pbsbRemoveDlPath()
        If pbWebSavePath <> "" Then
            If Not System.IO.Directory.Exists(pbWebSavePath) Then
                System.IO.Directory.CreateDirectory(pbWebSavePath)
            End If
        End If

        Dim idx As Integer
        ' Saves each launch button's enabled state before disabling it. The completion handler
        ' restores exactly these states, so buttons that were already disabled stay disabled.
        For idx = 1 To 10
            bRunbtnEnabled(idx) = cmdbtnRunApp(idx).Enabled
            cmdbtnRunApp(idx).Enabled = False
        Next idx

        ' pvsbExtractDL_Update later opens this same path, and the local-media update copies its
        ' zip to it too.
        pbDLedFile = pbWebSavePath & "\DownLoaded.zip"

        ProgressBar1.Visible = True
        ' Returns as soon as the download has started, because the transfer itself is
        ' asynchronous.
        pvsbDownload(bNoRun)

Exit_Routin:
    End Sub

    ''' <summary>
    ''' Checks that the zip at pbDLedFile contains an .inf entry, then clears pbUnzipPath and
    ''' extracts into it. Only a successful extraction opens FrmSelectApp. bLocalMedia changes only
    ''' the label wording and the bUpdateIsDL flag.
    ''' </summary>
    Private Sub pvsbExtractDL_Update(bDownloaded As Boolean,
                           Optional bLocalMedia As Boolean = False)
        Dim sDlinfFile As String = ""
        Dim bRunupUpdate As Boolean = False
        If bDownloaded Then
            Me.lblProcessMsg.Text = IIf(bLocalMedia = False,
                                "ダウンロードデータ", "バージョンアップデータ") & "を展開して次の準備をしています･･･"
            lblProcessMsg.ForeColor = Color.Blue
            lblProcessMsg.Visible = True
            Application.DoEvents()
            Try
                ' The archive is opened with Shift_JIS so Japanese entry names decode. It is only
                ' scanned for the first .inf name and is closed by Using before FastZip opens the
                ' same file.
                Using archive As ZipArchive = System.IO.Compression.ZipFile.Open(pbDLedFile, ZipArchiveMode.Read, System.Text.Encoding.GetEncoding("shift_jis"))
                    For Each e In archive.Entries
                        If e.Name Like "*.inf" Then
                            sDlinfFile = e.Name
                            Exit For
                        End If
                    Next
                End Using

                If sDlinfFile <> "" Then
                    ' Deleting the old extraction first keeps files from an earlier update from
                    ' mixing with the new ones.
                    Call pvsbDeleteDirectory(pbUnzipPath)
                    Dim iRet As Integer = 0
                    Call pvsbUnzipDLFiles(pbDLedFile, pbUnzipPath, iRet)
                    ' -1 is the success code that pvsbUnzipDLFiles sets, and 0 means its
                    ' extraction threw.
                    bRunupUpdate = iRet = -1
                Else
                    Me.Cursor = Cursors.Default
                    MsgBox("指定のzipﾌｧｲﾙには有効なﾃﾞｰﾀはありません", vbCritical + vbOKOnly, "*.inf ｴﾗｰ")
                    Me.lblProcessMsg.Visible = False
                    Application.DoEvents()
                    bRunupUpdate = False
                End If

            Catch ex As Exception     'bfrCheck--2016/12
                MsgBox(ex.Message)
                bRunupUpdate = False
            End Try
            ' iDlTime was set from the stopwatch by the completion handler. For a local-media
            ' update it keeps whatever value it held before.
            pbDlTime = iDlTime
        Else
            Me.Cursor = Cursors.Default
            Me.lblProcessMsg.Visible = False
            Application.DoEvents()
            MsgBox("ダウンロードできませんでした。" & vbCr &
                    "暫く時間をおいてもう一度試して下さい。",
                    vbCritical + vbOKOnly, "ダウンロード失敗")
        End If

        Me.Cursor = Cursors.Default
        Me.lblProcessMsg.Visible = False
        Application.DoEvents()

        ' This runs in every branch, so the shared source path points at the extraction folder,
        ' with a trailing backslash, even after a failure.
        strAppSourceDrive = pbUnzipPath & "\"
        If bDownloaded And bRunupUpdate Then
            ' True marks a download-centre update and False marks one from local media.
            bUpdateIsDL = Not bLocalMedia
            Dim frm As Form
            frm = New FrmSelectApp(Me)
            Call frm.ShowDialog()
            frm.Dispose()
            frm = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Reports through iRet: -1 when ExtractZip returns normally, 0 when it throws, after the error
    ''' message has been shown.
    ''' </summary>
    Private Sub pvsbUnzipDLFiles(zipFileName As String, targetDirectory As String, ByRef iRet As Integer)
        Me.Cursor = Cursors.WaitCursor
        Dim sExtFiles As String = ""
        Dim unzipdirectory As New FastZip
        ' Extracted files keep their archived attributes and timestamps, and empty folders in the
        ' archive are recreated.
        unzipdirectory.RestoreAttributesOnExtract = True
        unzipdirectory.RestoreDateTimeOnExtract = True
        unzipdirectory.CreateEmptyDirectories = True
        unzipdirectory.Password = "YOUR_ZIP_PASSWORD"
        '展開を実行
        Try
            unzipdirectory.ExtractZip(zipFileName, targetDirectory, sExtFiles)
            iRet = -1
        Catch ex As Exception
            MsgBox(ex.Message)
            iRet = 0
        End Try

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Deletes recursively. Any error, including a folder that does not exist, is silently ignored.
    ''' </summary>
    Private Sub pvsbDeleteDirectory(sPath As String)
        Try
            System.IO.Directory.Delete(sPath, True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gets only the response headers of the update zip and returns its Last-Modified time as
    ''' "yyyy/MM/dd HH:mm". An empty string with bRet True means the server answered without an OK
    ''' status.
    ''' </summary>
    Private Function pvfncGetUrlLastModified(ByRef bRet As Boolean) As String
        Dim sLastModifiProc As String = ""
        Me.lblProcessMsg.Text = "更新日を確認しています･･･"
        lblProcessMsg.ForeColor = Color.Blue
        lblProcessMsg.Visible = True
        Application.DoEvents()

        Me.Cursor = Cursors.WaitCursor
        'ダウンロードファイルのLastModified取得
        Try
            Dim uri As New Uri("https://downloads.example/MIBEDEX/DL/MIBEDEX_Update.zip")
            Dim req As HttpWebRequest = WebRequest.Create(uri)
            Dim res As HttpWebResponse = req.GetResponse()
            If res.StatusCode = HttpStatusCode.OK Then
                ' The minute-level format matches the one pvsbExecuteDlUpdate compares and
                ' displays.
                sLastModifiProc = res.LastModified.ToString("yyyy/MM/dd HH:mm")
            End If
            res.Close()
            bRet = True
        Catch ex As Exception
            bRet = False
        End Try
        pvfncGetUrlLastModified = sLastModifiProc
        Me.lblProcessMsg.Text = ""
        Me.lblProcessMsg.Visible = False
        Application.DoEvents()
        Me.Cursor = Cursors.Default
    End Function

    ''' <summary>
    ''' Starts the asynchronous file download and the elapsed-time display. bDownloaded is not
    ''' assigned here, because completion is reported only through the event handler.
    ''' </summary>
    Private Sub pvsbDownload(ByRef bDownloaded As Boolean)
        Me.Label1.Text = ""
        Me.Label1.Visible = True
        Me.QDlCXL.Visible = True
        'ダウンロードファイルのURL
        Dim uri As New Uri("https://downloads.example/MIBEDEX/DL/MIBEDEX_Update.zip")
        ' The WebClient is created and its handlers attached only once, so repeated downloads do
        ' not attach the handlers again.
        If downloadClient Is Nothing Then
            downloadClient = New WebClient
            AddHandler downloadClient.DownloadProgressChanged,
            AddressOf downloadClient_DownloadProgressChanged
            AddHandler downloadClient.DownloadFileCompleted,
            AddressOf downloadClient_DownloadFileCompleted
        End If

        ' Ticks every 100 ms to refresh the elapsed-time label from swatch.
        Me.Timer1.Interval = 100
        Me.Timer1.Enabled = True
        Me.swatch.Reset()
        swatch.Start()

        Me.LabelTimer.Text = ""
        LabelTimer.Visible = True

        Try
            ' If the download cannot even start, the catch passes the exception to the completion
            ' handler, so the form is restored the same way as after a failed transfer.
            downloadClient.DownloadFileAsync(uri, pbDLedFile)

        Catch ex As Exception
            ' 開始できない時は、ダウンロードの失敗と同じく表示を戻して知らせる
            downloadClient_DownloadFileCompleted(downloadClient, New System.ComponentModel.AsyncCompletedEventArgs(ex, False, Nothing))
        End Try
    End Sub

    ''' <summary>
    ''' Shows kilobytes as bytes divided by 1000. For example, 1,500,000 of 3,000,000 bytes shows
    ''' "1,500KB / 3,000KB (50.0%)".
    ''' </summary>
    Private Sub downloadClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        '進捗状況表示
        Dim totalBytes As Integer = CInt(e.TotalBytesToReceive)
        Dim receivedBytes As Integer = CInt(e.BytesReceived)
        Dim sPercent As String = ""

        sPercent = Format(Int(receivedBytes / 1000), "#,##0") & "KB / " _
                & Format(Int(totalBytes / 1000), "#,##0") & "KB (" _
                & Format(receivedBytes / totalBytes, "0.0%") & ") のダウンロード "

        Label1.Text = sPercent
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Restores the labels, timer and button states in every outcome. It then branches: on cancel
    ''' it clears the download path and restarts the application; on error it clears the download
    ''' path; on success it records the elapsed time and continues to extraction.
    ''' </summary>
    Private Sub downloadClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Label1.Text = ""
        Label1.Visible = False
        ProgressBar1.Visible = False
        Me.lblProcessMsg.Visible = False
        Timer1.Enabled = False
        Me.LabelTimer.Text = ""
        LabelTimer.Visible = False

        Me.swatch.Stop()
        Dim idx As Integer
        For idx = 1 To 10
            cmdbtnRunApp(idx).Enabled = bRunbtnEnabled(idx)
        Next idx

        If e.Cancelled Then
            MsgBox("ダウンロードはキャンセルされました。" & vbCr &
                   "次回正常にダウンロードするためにランチャを再起動します。",
                    MsgBoxStyle.Exclamation, "ダウンロード中止")
            Call pbsbRemoveDlPath()
            QClose.Focus()
            QDlCXL.Visible = False
            Application.Restart()
        ElseIf e.Error IsNot Nothing Then
            MsgBox("エラー:" & e.Error.Message)
            Call pbsbRemoveDlPath()
            QClose.Focus()
            QDlCXL.Visible = False
        Else
            MsgBox("ダウンロードが完了しました。" & vbCr &
                   "次の画面でバージョンアップするアプリケーションを選択して下さい。",
                   MsgBoxStyle.Information, "ダウンロード完了")
            ' Whole seconds for pbDlTime. For example, 95.6 s becomes 96.
            iDlTime = CInt(swatch.Elapsed.TotalSeconds)
            QClose.Focus()
            QDlCXL.Visible = False
            Call pvsbExtractDL_Update(True, False)
        End If
    End Sub
    ''' <summary>
    ''' Only asks the client to stop. The completed event then fires with Cancelled set, which leads
    ''' to the restart branch.
    ''' </summary>
    Private Sub QDlCXL_Click(sender As Object, e As EventArgs) Handles QDlCXL.Click
        If downloadClient IsNot Nothing Then
            downloadClient.CancelAsync()
        End If
    End Sub

    ''' <summary>
    ''' Checks slots 1 to UBound that have a path and joins the names of the running applications
    ''' with "・", for example "A・B". Returns True when at least one is running.
    ''' </summary>
    Private Function pvfncAppIsRunning(ByRef sRet As String) As Boolean
        sRet = ""
        Dim i As Integer
        Dim strCheckAppPath As String = ""

        For i = 1 To UBound(strAppPath)
            strCheckAppPath = strAppPath(i)
            If strCheckAppPath <> "" Then
                If pvfncGetDoubleRun(strCheckAppPath) Then
                    sRet = sRet & IIf(sRet = "", "", "・") & strAppNames(i)
                Else

                End If
            End If
        Next i
        pvfncAppIsRunning = sRet <> ""
    End Function
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.LabelTimer.Text = swatch.Elapsed.Minutes.ToString("00") & ":" &
                swatch.Elapsed.Seconds.ToString("00")
    End Sub

    ''' <summary>
    ''' Acts only when pbintMenuID, set by QrunApp_MouseDown, is 1 to 10. Any exception is
    ''' swallowed.
    ''' </summary>
    Private Sub cmdPopSetCaption_Click(sender As Object, e As EventArgs) Handles cmdPopSetCaption.Click
        Dim frm As Form
        Try
            If pbintMenuID >= 1 And pbintMenuID <= 10 Then
                Me.Controls("QrunApp" & pbintMenuID.ToString).Focus()
                frm = New FrmSetMenuCaption
                Call frm.ShowDialog()

                If frm.DialogResult = vbOK Then QClose.Focus()
                frm.Dispose()
                frm = Nothing
            End If

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' The slot number comes from the button name, so "QrunApp7" gives 7. A name without a numeric
    ''' suffix makes CInt throw.
    ''' </summary>
    Private Sub QrunApp_Enter(sender As Object, e As EventArgs)
        Dim sName As String = CType(sender, Button).Name
        Dim idx As Integer

        idx = CInt(Replace(sName, "QrunApp", ""))
        pvsbDispRunBtnBackColor(idx)
    End Sub

    Private Sub QrunApp_MouseDown(sender As Object, e As EventArgs)
        Dim sName As String = CType(sender, Button).Name
        Dim idx As Integer

        idx = CInt(Replace(sName, "QrunApp", ""))

        ' Records the slot that cmdPopSetCaption_Click later uses.
        QrunButton(idx).Focus()
        pbintMenuID = idx
    End Sub

    Private Sub QrunApp_LostFocus(sender As Object, e As EventArgs)
        Dim sName As String = CType(sender, Button).Name
        Dim idx As Integer

        idx = CInt(Replace(sName, "QrunApp", ""))
    End Sub
    Private Sub QrunApp_MouseHover(sender As Object, e As EventArgs)
        Dim sName As String = CType(sender, Button).Name

        Dim idx As Integer

        idx = CInt(Replace(sName, "QrunApp", ""))

        QrunButton(idx).Focus()
    End Sub
    Private Sub xxQrunApp_MouseLeave(sender As Object, e As EventArgs)
        Dim sName As String = CType(sender, Button).Name

        Dim idx As Integer

        idx = CInt(Replace(sName, "QrunApp", ""))
    End Sub
    Private Sub QClose_Enter(sender As Object, e As EventArgs) Handles QClose.Enter

        ' -1 matches no slot, so every launch button returns to the system colour.
        pvsbDispRunBtnBackColor(-1)
    End Sub
    Private Sub QClose_MouseHover(sender As Object, e As EventArgs) Handles QClose.MouseHover
        QClose.Focus()
    End Sub
    ''' <summary>
    ''' Finds the button by its name, which must be "QrunApp" followed by the slot number.
    ''' </summary>
    Private Function QrunButton(idx As Integer) As Button
        QrunButton = CType(Me.Controls("QrunApp" & idx.ToString), Button)
    End Function

    ''' <summary>
    ''' Only the button at idx gets its own colour from pbbtnColor. All others use
    ''' SystemColors.Control.
    ''' </summary>
    Private Sub pvsbDispRunBtnBackColor(idx As Integer)
        Dim i As Integer
        Dim buf As Button

        For i = 1 To 10
            buf = cmdbtnRunApp(i)
            buf.BackColor = IIf(i = idx, pbbtnColor(i),
                                SystemColors.Control)
        Next
    End Sub

    ''' <summary>
    ''' Moving over the form clears the highlight from every launch button that does not have focus.
    ''' </summary>
    Private Sub Form1_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        Dim i As Integer
        Dim buf As Button
        i = 1
        Do Until i > 10
            buf = cmdbtnRunApp(i)
            If buf.Focused Then
            Else
                buf.BackColor = SystemColors.Control
            End If

            i = i + 1
        Loop
    End Sub

    Private Sub mnbar_QSetDlConfirm_Click(sender As Object, e As EventArgs) Handles mnbar_QSetDlConfirm.Click
        Dim frm As Form
        frm = New FrmSetFlCOnfirm
        Call frm.ShowDialog()

        If frm.DialogResult = vbOK Then QClose.Focus()
        frm.Dispose()
        frm = Nothing
    End Sub
    ''' <summary>
    ''' Marks each slot 1 to 10 whose database name starts with an entry of the comma-separated
    ''' target list and whose version is below that entry's version. If any is marked and
    ''' pbExistNewVsn is set, the download banner is shown.
    ''' </summary>
    Private Sub pvsbDispDlAutoCheckInfo()
        Dim bExistNewAutoUpdate As Boolean = False
        Try
            Dim sTargetApp() As String
            Dim sTargetVsn() As String
            sTargetApp = Split(JKP3301.pbsTargetApp, ",")
            sTargetVsn = Split(JKP3301.pbsTargetVsn, ",")

            Dim i As Integer, j As Integer, k As Integer
            i = 1
            Do Until i > 10
                lblVupApp(i).Visible = False
                j = LBound(sTargetApp)
                k = UBound(sTargetApp)
                Do While j <= k
                    ' Like with a trailing "*" is a prefix match. Any wildcard characters inside a
                    ' target entry also act as pattern characters.
                    If strAppDbs(i) <> "" And strAppDbs(i) Like sTargetApp(j) & "*" Then
                        ' Versions are compared as strings, so "1.2" < "1.3" is True, and the
                        ' version list is matched to the app list by index.
                        If strAppVersion(i) < sTargetVsn(j) Then
                            lblVupApp(i).Visible = True
                            bExistNewAutoUpdate = True
                        End If
                        ' The first matching target decides the slot, and later entries are not
                        ' checked.
                        Exit Do
                    End If
                    j = j + 1
                Loop
                i = i + 1
            Loop
        Catch ex As Exception
        End Try

        ' An exception in the scan, such as a version list shorter than the app list, is
        ' swallowed. The slots marked up to that point still decide the banner.
        If JKP3301.pbExistNewVsn And bExistNewAutoUpdate Then
            lblDLinfo.Text = "ダウンロードセンターに新しいバージョンのアプリケーションがあります。"
            lblDLinfo.Visible = True
            lblDLinfoS.Visible = True
        End If
    End Sub
    Private Sub lblDLinfo_Click(sender As Object, e As EventArgs) Handles lblDLinfo.Click
        Call pvsbExecuteDlUpdate()
    End Sub

    ''' <summary>
    ''' Resets the cursor and the progress label after the launcher update returns, whatever state
    ''' it left them in.
    ''' </summary>
    Private Sub mnbar_QVerUpLC_Click(sender As Object, e As EventArgs) Handles mnbar_QVerUpLC.Click
        Call JKP3301.pbsbUpadateLauncher(Me)
        Me.Cursor = Cursors.Default
        Me.lblProcessMsg.Text = ""
        Me.lblProcessMsg.Visible = False
        Me.Refresh()
    End Sub

    'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form is disposed even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
