''' <summary>
''' Asks whether to save settings and, on Yes, writes them as key=value lines to settingsys.bps in
''' the application directory. Load sets the checkbox from the shared strAutoCheckDlUpdate, and OK
''' copies the checkbox back to it before saving it with other shared values. Callers read
''' DialogResult: OK after a save, No if writing fails, Cancel otherwise.
''' </summary>
Public Class FrmSetFlCOnfirm

    'キャンセルボタン
    Private Sub QCXL_Click(sender As System.Object, e As System.EventArgs) Handles QCXL.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    'ＯＫ押下時（設定保存）
    Private Sub QOK_Click(sender As System.Object, e As System.EventArgs) Handles QOK.Click

        ' IIf adds the current checkbox state to the prompt.
        Dim dlres As MsgBoxResult = MsgBox("この設定を保存しますか？ " & IIf(QAutoCheck.Checked, "（起動時に自動確認）", "（自動確認なし）") & vbCr &
                                           "・次回起動時から有効になります", MsgBoxStyle.YesNo, "設定保存確認")
        If dlres = MsgBoxResult.Yes Then
            '自動確認チェック
            If QAutoCheck.Checked Then
                ' Only "1" counts as enabled, since load compares against it.
                strAutoCheckDlUpdate = "1"
            Else
                strAutoCheckDlUpdate = ""
            End If

            '設定ファイル（settingsys.bps）へデータを保存
            Try
                Dim outfl As String = My.Application.Info.DirectoryPath & "\" & "settingsys.bps"
                ' Opening the writer this way replaces any existing file.
                Dim sw As New System.IO.StreamWriter(outfl)

                ' CR+LF pairs are removed so each value stays on its own line.
                sw.WriteLine("AccessPath=" & Replace(AccessPath, vbCr & vbLf, ""))
                sw.WriteLine("AccessBit=" & stAccBit)
                sw.WriteLine("AppPath=" & Replace(strAppPath(0), vbCr & vbLf, ""))
                sw.WriteLine("AppPic=" & Replace(strPicPath(0), vbCr & vbLf, ""))

                '起動時ウィンドウサイズ設定の再セット（1, 3 以外は 1）
                Select Case lngStartupWindowSize
                    Case 1, 3
                    ' Any other value, such as 2 or 0, is reset to 1 both in memory and in the
                    ' file.
                    Case Else
                        lngStartupWindowSize = 1
                End Select
                sw.WriteLine("WinSize=" & lngStartupWindowSize)
                sw.WriteLine("DlAutoCheck=" & strAutoCheckDlUpdate)

                sw.Close()
                sw = Nothing

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Catch ex As Exception
                MsgBox("設定の保存に失敗しました。", MsgBoxStyle.Critical, "不明な理由で失敗")
                ' No lets the caller tell a failed write from a cancel.
                Me.DialogResult = System.Windows.Forms.DialogResult.No
            End Try

        Else

            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        End If
        Me.Close()

    End Sub

    Private Sub FrmSetFlCOnfirm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        QAutoCheck.Checked = (strAutoCheckDlUpdate = "1")

    End Sub
End Class
