' Replaces one launcher executable with another, after checking that both files carry the expected
' product name in their version resources. Form1_Load fills the target and source paths and
' versions from command-line arguments, or from a test file when there are none, then falls back
' to a default folder and an LC subfolder. PvsbDispLabelInfomations re-reads both versions,
' refreshes the labels and decides whether QOK is enabled, and the two picker buttons call it
' again after changing a path. QOK_Click confirms with the user, copies the source over the target
' through PvfncDoUpdate, and starts the updated target. Closing the form removes the folder passed
' as the fifth argument.
Imports System.IO

Public Class Form1
    Const sExeName As String = "MIBEDEX.exe"
    Const sProductName = "MIBEDEX"
    Const sDefaultPath As String = "C:\DORRODOR_Apps\App3300"
    ''' <summary>
    ''' Holds the fifth command-line argument. When it is not empty, FormClosing passes it to
    ''' DeleteDirectory, so it is set only when a caller supplies five arguments.
    ''' </summary>
    Dim sLcPath As String = ""
    ''' <summary>
    ''' Set in Form1_Load only when both paths came from the caller before the default-folder
    ''' fallbacks. QCXL_Click restarts the target only in that case.
    ''' </summary>
    Dim bNormalCalled As Boolean = False

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oAssm As System.Version
        Dim asArgs() As String
        Dim sTmp As String
        Dim i As Integer

        oAssm = New System.Version(Application.ProductVersion)

        Me.Text = Me.Text & " （Ver. " & oAssm.ToString() & "）"

        ' コマンドラインの解析
        asArgs = System.Environment.GetCommandLineArgs()

        ' Arguments are positional: 1 is the target path, 2 the target version, 3 the source path,
        ' 4 the source version and 5 the folder for sLcPath. Index 0 is this program, and any
        ' argument after the fifth is ignored.
        If asArgs.Length > 1 Then
            For i = 1 To asArgs.Length - 1
                If i = 1 Then
                    QTargetLauncher.Text = asArgs(i)
                End If
                If i = 2 Then
                    QTargetLauncherVsn.Text = asArgs(i)
                End If
                If i = 3 Then
                    QSourceLauncher.Text = asArgs(i)
                End If
                If i = 4 Then
                    QSourceLauncherVsn.Text = asArgs(i)
                End If
                If i = 5 Then
                    sLcPath = asArgs(i)
                End If
            Next
        Else
            ' Without arguments, the same first four values are read from the test file instead.
            PvsbGetTestInfo()
        End If

        ' A single space stands for an empty argument, so a caller can keep later positions in
        ' place, for example passing " " as the target so the source can still be argument 3.
        If QTargetLauncher.Text = " " Then
            QTargetLauncher.Text = ""
        End If
        If QTargetLauncherVsn.Text = " " Then
            QTargetLauncherVsn.Text = ""
        End If
        If QSourceLauncher.Text = " " Then
            QSourceLauncher.Text = ""
        End If
        If QSourceLauncherVsn.Text = " " Then
            QSourceLauncherVsn.Text = ""
        End If

        sTmp = ""

        ' A version read from the file's own resource overrides any version passed in. If the file
        ' is missing or unreadable, the passed text stays.
        If QTargetLauncher.Text <> "" Then
            sTmp = PvfncGetVerInfo(QTargetLauncher.Text)
            If sTmp <> "" Then
                QTargetLauncherVsn.Text = sTmp
            End If
        End If

        If QSourceLauncher.Text <> "" Then
            sTmp = PvfncGetVerInfo(QSourceLauncher.Text)
            If sTmp <> "" Then
                QSourceLauncherVsn.Text = sTmp
            End If
        End If

        ' Grey text on a picker marks a path preset by the caller; the button itself stays
        ' clickable.
        If QTargetLauncher.Text <> "" Then
            QGetLauncher.ForeColor = System.Drawing.Color.Gray
        End If
        If QSourceLauncher.Text <> "" Then
            QGetNewLauncher.ForeColor = System.Drawing.Color.Gray
        End If

        QDefaultPath.Text = sDefaultPath

        ' Checked before the fallbacks below, so paths found only by fallback never set
        ' bNormalCalled.
        If QTargetLauncher.Text <> "" And QSourceLauncher.Text <> "" Then
            bNormalCalled = True
        End If

        ' The launcher in the default folder is used only if that file exists.
        If QTargetLauncher.Text = "" Then
            sTmp = sDefaultPath & "\" & sExeName
            If System.IO.File.Exists(sTmp) Then
                QTargetLauncher.Text = sTmp
            End If
        End If

        ' The new launcher is looked for in an LC subfolder of this program's own directory.
        If QSourceLauncher.Text = "" Then
            sTmp = My.Application.Info.DirectoryPath & "\LC\MIBEDEX.exe"
            If System.IO.File.Exists(sTmp) Then
                QSourceLauncher.Text = sTmp
            End If
        End If

        ' Recomputes both versions from the files. This replaces any caller-supplied version text,
        ' even with an empty string when the file is missing.
        PvsbDispLabelInfomations()

    End Sub

    ''' <summary>
    ''' Rebuilds both version boxes from the files, then enables QOK only when both paths are set,
    ''' both report sProductName, and the paths differ. An older or equal source still enables QOK
    ''' but shows a warning; an identical path shows an error and leaves QOK off.
    ''' </summary>
    Private Sub PvsbDispLabelInfomations()

        QTargetLauncherVsn.Text = pvfncGetVersion(QTargetLauncher.Text)
        QSourceLauncherVsn.Text = pvfncGetVersion(QSourceLauncher.Text)

        LabelCurrentExe.Text = "現在運用中のランチャ" & _
               IIf(QTargetLauncherVsn.Text = "", "", "　(Ver." & QTargetLauncherVsn.Text & ")")

        LabelNewExe.Text = "新しいランチャ" & _
               IIf(QSourceLauncherVsn.Text = "", "", "　(Ver." & QSourceLauncherVsn.Text & ")")

        LabelSelectError.Visible = False
        QOK.Enabled = False

        If QTargetLauncher.Text <> "" And QSourceLauncher.Text <> "" Then
            If pvfncGetProductName(QTargetLauncher.Text) = sProductName And _
                pvfncGetProductName(QSourceLauncher.Text) = sProductName Then
                If QTargetLauncher.Text <> QSourceLauncher.Text Then
                    If QTargetLauncherVsn.Text <> "" And QSourceLauncherVsn.Text <> "" Then
                        If New System.Version(QTargetLauncherVsn.Text) >= New System.Version(QSourceLauncherVsn.Text) Then
                            LabelSelectError.Text = "新しいランチャはバージョンアップするランチャより古いか 同じです。"
                            LabelSelectError.Visible = True
                        End If
                    End If
                    ' Reached whether or not the warning was shown; QOK_Click asks again before a
                    ' downgrade.
                    QOK.Enabled = True
                Else
                    LabelSelectError.Text = "新しいランチャはバージョンアップするランチャと同じです。"
                    LabelSelectError.Visible = True
                End If
            End If
        End If

    End Sub

    Private Sub QCXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QCXL.Click
        Dim sTgt As String = QTargetLauncher.Text

        ' Cancel re-launches the target only when the caller supplied both paths. Launch failures
        ' are ignored, and the program exits either way.
        If bNormalCalled = True And sTgt <> "" Then

            Try
                Process.Start(sTgt)
            Catch ex As Exception
            End Try

        End If

        Application.Exit()

    End Sub

    Private Sub QGetLauncher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QGetLauncher.Click

        Try
            Dim rslt As DialogResult

            Using fileDialog As New OpenFileDialog()

                ''ダイアログボックスの説明
                With fileDialog
                    .Title = "バージョンアップするランチャを選択"
                    .CheckFileExists = True ''ファイルが存在しない場合は警告を表示
                    .Filter = "プログラム|*.exe|すべてのファイル|*.*" ''フィルタ
                    .InitialDirectory = QDefaultPath.Text ''初期フォルダを指定
                End With

                rslt = fileDialog.ShowDialog()

                If rslt = DialogResult.OK Then
                    ' The pick is rejected with a message unless its ProductName equals
                    ' sProductName, and the previous path is kept.
                    If pvfncGetProductName(fileDialog.FileName) = sProductName Then
                        QTargetLauncher.Text = fileDialog.FileName
                        ' Unlike the source picker, this reads FileVersion directly;
                        ' PvsbDispLabelInfomations below overwrites it anyway.
                        Dim verInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(QTargetLauncher.Text)
                        QTargetLauncherVsn.Text = verInfo.FileVersion
                    Else
                        MsgBox("指定のプログラム" & vbCr & fileDialog.FileName & vbCr & "はランチャではありません。", MsgBoxStyle.Critical, "MIBEDEX.exe でなければなりません")
                    End If
                End If

            End Using

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Runs even after a cancelled dialog or an error, so the labels and QOK always match the
        ' current boxes.
        PvsbDispLabelInfomations()

    End Sub

    Private Sub QGetNewLauncher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QGetNewLauncher.Click

        Try
            Dim rslt As DialogResult

            Using fileDialog As New OpenFileDialog()

                'ダイアログボックスの説明
                With fileDialog
                    .Title = "新しいランチャを選択"
                    .CheckFileExists = True ''ファイルが存在しない場合は警告を表示
                    .Filter = "プログラム|*.exe|すべてのファイル|*.*" ''フィルタ
                    .InitialDirectory = QDefaultPath.Text ''初期フォルダを指定
                End With

                rslt = fileDialog.ShowDialog()

                If rslt = DialogResult.OK Then
                    If pvfncGetProductName(fileDialog.FileName) = sProductName Then
                        QSourceLauncher.Text = fileDialog.FileName
                        QSourceLauncherVsn.Text = PvfncGetVerInfo(QSourceLauncher.Text)
                    Else
                        MsgBox("指定のプログラム" & vbCr & fileDialog.FileName & vbCr & "はランチャではありません。", MsgBoxStyle.Critical, "MIBEDEX.exe でなければなりません")
                    End If
                End If

            End Using

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        PvsbDispLabelInfomations()

    End Sub

    Private Sub QOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QOK.Click
        Dim bOK As Boolean
        Dim sMsg As String
        Dim iStyle As MsgBoxStyle
        Dim iRslt As Integer
        Dim sTgt As String = QTargetLauncher.Text

        bOK = True
        sMsg = ""
        iRslt = 0

        ' bOK becomes False when the source version is not higher than the target. That switches
        ' to a critical prompt that defaults to No and adds a second confirmation.
        If QTargetLauncherVsn.Text <> "" And QSourceLauncherVsn.Text <> "" Then
            If New System.Version(QTargetLauncherVsn.Text) >= New System.Version(QSourceLauncherVsn.Text) Then
                bOK = False
            End If
        End If

        If bOK Then
            sMsg = "ランチャをバージョンアップします。"
            iStyle = MsgBoxStyle.YesNo + MsgBoxStyle.Information
        Else
            sMsg = "現在のバージョンより古いランチャになります。"
            iStyle = MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2
        End If

        iRslt = MsgBox(sMsg & vbCr & "続けますか？", iStyle, "バージョンアップ確認")
        If iRslt = MsgBoxResult.Yes Then
            If bOK = False Then
                ' The second answer replaces iRslt, so a No here falls through to the "nothing
                ' done" message.
                iRslt = MsgBox(sMsg & vbCr & "本当によろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "再確認")
            End If

            If iRslt = MsgBoxResult.Yes Then
                ' iRslt now holds PvfncDoUpdate's code: 0 for success, 9 for a failed copy.
                iRslt = PvfncDoUpdate()

                If iRslt = 0 Then
                    MsgBox("ランチャのバージョンアップが終了しました。", MsgBoxStyle.Information, "バージョンアップ終了")
                    Try
                        ' The updated target is started and this program exits. If the start
                        ' fails, the error is shown and the form stays open.
                        Process.Start(sTgt)
                        Application.Exit()
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                Else
                    'An unidentified error occurred and Version up failed.
                    MessageBox.Show(Me, "不明な理由でバージョンアップできませんでした。" & vbCr & "ランチャはもとのままです。",
                                        "バージョンアップ失敗",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MsgBox("何もしませんでした", MsgBoxStyle.Information, "バージョンアップ中止")
                Exit Sub
            End If
        Else
            Exit Sub
        End If

    End Sub

    Private Function PvfncDoUpdate() As Integer
        Dim iRslt As Integer = 0
        Dim sSrc As String
        Dim sTgt As String

        sSrc = QSourceLauncher.Text
        sTgt = QTargetLauncher.Text

        Try
            ' Overwrites the target in place. Any exception, such as the target being in use,
            ' access being denied or the source being missing, is shown and reported as 9, and the
            ' caller then tells the user the launcher is unchanged.
            My.Computer.FileSystem.CopyFile(sSrc, sTgt, True)
        Catch ex As Exception
            MsgBox(ex.Message)
            iRslt = 9
        End Try

        Return iRslt
    End Function

    ''' <summary>
    ''' Reads the first four lines of the test file as UTF-8 into target path, target version,
    ''' source path and source version. Later lines are read but ignored, and a missing file leaves
    ''' the boxes untouched.
    ''' </summary>
    Private Sub PvsbGetTestInfo()
        Dim sFile As String
        Dim sLine As String
        Dim iCount As Integer

        Dim objReader As StreamReader        '読み込み

        sFile = My.Application.Info.DirectoryPath & "\~forTest.txt"
        sLine = ""
        iCount = 1

        Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
        If File.Exists(sFile) Then

            objReader = New StreamReader(sFile, enc)
            Do Until objReader.EndOfStream
                sLine = objReader.ReadLine
                If iCount = 1 Then
                    QTargetLauncher.Text = sLine
                End If
                If iCount = 2 Then
                    QTargetLauncherVsn.Text = sLine
                End If
                If iCount = 3 Then
                    QSourceLauncher.Text = sLine
                End If
                If iCount = 4 Then
                    QSourceLauncherVsn.Text = sLine
                End If
                iCount = iCount + 1
            Loop
            objReader.Close()
            objReader = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Returns the file's FileVersion, or an empty string when the name is empty, the file is
    ''' missing or reading fails.
    ''' </summary>
    Private Function PvfncGetVerInfo(ByVal sFile As String) As String
        Dim vsn As String = ""
        Dim verInfo As FileVersionInfo

        If sFile <> "" Then
            If File.Exists(sFile) Then
                Try
                    verInfo = FileVersionInfo.GetVersionInfo(sFile)
                    vsn = verInfo.FileVersion
                Catch ex As Exception
                End Try
            End If
        End If

        Return vsn
    End Function

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Cleanup of the caller-supplied folder runs on every close. Any failure is swallowed, so
        ' it does not stop the form from closing.
        If sLcPath = "" Then
            ' subdirectory does not exist, do nothing
        Else
            Try
                DeleteDirectory(sLcPath)
            Catch ex As Exception
                'do nothing
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Same lookup as PvfncGetVerInfo, except that the File.Exists check sits inside the Try.
    ''' </summary>
    Private Function pvfncGetVersion(ByVal sFile As String) As String
        Dim sVersion As String = ""
        Dim verInfo As FileVersionInfo

        If sFile <> "" Then
            Try
                If File.Exists(sFile) Then

                    verInfo = FileVersionInfo.GetVersionInfo(sFile)

                    sVersion = verInfo.FileVersion
                End If

            Catch ex As Exception
            End Try
        End If

        Return sVersion

    End Function

    ''' <summary>
    ''' Returns the ProductName resource, or an empty string for an empty name, a missing file or a
    ''' read error. Callers compare it with sProductName to accept a file as a launcher.
    ''' </summary>
    Private Function pvfncGetProductName(ByVal sFile As String) As String
        Dim sName As String = ""
        Dim verInfo As FileVersionInfo

        If sFile <> "" Then
            Try
                If File.Exists(sFile) Then

                    verInfo = FileVersionInfo.GetVersionInfo(sFile)

                    sName = verInfo.ProductName
                End If

            Catch ex As Exception
            End Try
        End If

        Return sName

    End Function

End Class
