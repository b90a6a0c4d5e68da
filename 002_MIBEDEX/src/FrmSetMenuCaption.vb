' Edits the display name and background colour of one of ten menu entries, chosen by pbintMenuID,
' and saves the change to setting.ini. Load copies the entry into the text box and records the
' starting colour. OK writes the name and colour into the shared strAppNames and strAppColor
' arrays, then rewrites setting.ini from those arrays. Closing always resets pbintMenuID to 0, so
' the caller must set it before each opening.
Option Strict Off
Option Explicit On

Imports System.Drawing

Friend Class FrmSetMenuCaption
	Inherits System.Windows.Forms.Form
    Dim strSettinginiBufferA(6) As String ' 2003/01/30追加
    Dim strSettinginiBufferB(10) As String ' 2003/01/30追加
    Dim strAppMei(9) As String
    ''' <summary>
    ''' The colour shown when the dialog opened; the reset button's No choice restores it.
    ''' </summary>
    Dim svColor As Color
    ' The ID as the dialog opened: the OK button's DialogResult may close the dialog, and reset
    ' pbintMenuID, before OKButton_Click runs.
    Dim iMenuID As Integer

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        Me.Close()
    End Sub

    Private Sub DispName_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles DispName.KeyDown
        ' Enter only moves focus to OK, so saving still needs a second key press or a click.
        Dim KeyCode As Short = eventArgs.KeyCode
        If KeyCode = Keys.Enter Then

            OKButton.Focus()

        End If
    End Sub

    Private Sub FrmSetMenuCaption_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        iMenuID = pbintMenuID
        ' Only entries 1 to 10 are edited; any other ID shows the error label and leaves the text
        ' box empty.
        If pbintMenuID >= 1 And pbintMenuID <= 10 Then

            DispName.Text = strAppNames(pbintMenuID)
            DispName.BackColor = pbbtnColor(pbintMenuID)
            svColor = DispName.BackColor

        Else
            lblErrMsg01.Visible = True
            svColor = Color.White
        End If

    End Sub

    Private Sub FrmSetMenuCaption_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        pbintMenuID = 0
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim xc
        If DispName.Text <> "" Then
            xc = MsgBox("この表示名を保存しますか？", MsgBoxStyle.YesNo, "確認")
            If xc = MsgBoxResult.Yes Then
                strAppNames(iMenuID) = DispName.Text
                ' The arrays must be updated before the file is rewritten, because
                ' pvsbUpdateSettingini builds every AppSystem line from them.
                strAppColor(iMenuID) = pbfncColor2String(DispName.BackColor)
                'SETTING.INIの更新
                pvsbUpdateSettingini()


                blnReActivate = True
                Me.Close()


                Form1.Hide()
                Form1.Show()


            Else
            End If
        Else
            MsgBox("表示名は省略できません。", MsgBoxStyle.Critical, "省略不可")
            DispName.Focus()
        End If
    End Sub


    Private Sub pvsbUpdateSettingini()
        'SETTING.INIの読み込み
        Dim strSettinginiBufferB(10) As String
        Dim strBufferC As String
        Dim lng1 As Long, lngB As Long, lngC As Long


        For lng1 = 0 To 10
            strSettinginiBufferB(lng1) = ""
        Next lng1


        strBufferC = My.Application.Info.DirectoryPath & "\setting.ini"
        lngB = 10
        lngC = 0
        '読み込み


        Dim sTr = New System.IO.StreamReader(strBufferC, System.Text.Encoding.UTF8)
        Dim strMei As String


        ' The body runs once before EndOfStream is tested.
        Do
            strMei = sTr.ReadLine()


            strSettinginiBufferB(0) = strMei


            ' Existing AppSystem lines are dropped because all ten are regenerated below; other
            ' lines go into slots 1 to 10.
            If Not (strSettinginiBufferB(0) Like "AppSystem=*") Then
                lngC += 1


                ' Only the first ten non-AppSystem lines are kept. With twelve, reading stops at
                ' the eleventh, and the last two are lost in the rewrite. Blank lines take a slot
                ' but are not written back.
                If lngC > lngB Then Exit Do
                strSettinginiBufferB(lngC) = strSettinginiBufferB(0)
            End If


        Loop Until (sTr.EndOfStream = True)


        '2003/02/12追加
        sTr.Close()
        sTr = Nothing
        '書き込み
        Dim wtxt
        ' CreateText replaces the whole file.
        wtxt = System.IO.File.CreateText(strBufferC)


        ' Kept lines come first, then exactly ten AppSystem lines in menu order.
        For lng1 = 1 To 10
            If strSettinginiBufferB(lng1) <> "" Then
                wtxt.WriteLine(strSettinginiBufferB(lng1))
            End If
        Next lng1
        For lng1 = 1 To 10
            If strAppNames(lng1) <> "" Then
                ' Fields are name, database, icon file, start key, colour string and version, each
                ' followed by a comma.
                strSettinginiBufferB(0) = "AppSystem=" & strAppNames(lng1) & "," & strAppDbs(lng1) & "," & strAppIconFile(lng1) & "," & strAppStKey(lng1) & "," & strAppColor(lng1) & "," & strAppVersion(lng1) & ","
            Else
                strSettinginiBufferB(0) = "AppSystem=未登録,未登録,未登録,未登録,,,"
            End If
            wtxt.WriteLine(strSettinginiBufferB(0))
        Next lng1
        wtxt.Close()
        wtxt = Nothing


    End Sub


    Private Sub FrmSetMenuCaption_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Starting on Cancel means an immediate Enter closes without saving.
        CancelButton_Renamed.Focus()
    End Sub

    Private Sub QGetColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QGetColor.Click
        Dim dlg As New ColorDialog()
        dlg.Color = DispName.BackColor
        dlg.FullOpen = True
        dlg.AnyColor = True
        dlg.SolidColorOnly = True
        dlg.CustomColors = New Integer() {&H8040FF, &HFF8040, &H80FF40, &H4080FF}
        dlg.ShowHelp = True

        If dlg.ShowDialog() = DialogResult.OK Then
            DispName.BackColor = dlg.Color
        End If

        dlg.Dispose()
    End Sub

    Private Sub QResetColor_Click(sender As Object, e As EventArgs) Handles QResetColor.Click
        Dim xc As MsgBoxResult
        xc = MsgBox("既定の色にしますか？ または変更前に戻しますか？" & vbCr & "　はい 　既定の色にする" & vbCr & "　いいえ  変更前に戻す" & vbCr & "　" & "ｷｬﾝｾﾙ  何もしません。", MsgBoxStyle.YesNoCancel, "色を戻します")
        Select Case xc
            Case MsgBoxResult.Yes
                ' Yes takes the default colour for the entry's database value, No restores the
                ' opening colour, and Cancel changes nothing.
                DispName.BackColor = pbsgGetDefaultColor(strAppDbs(pbintMenuID))
            Case MsgBoxResult.No
                DispName.BackColor = svColor
        End Select
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The name is replaced from the entry's database value without confirmation; it is saved
        ' only through OK.
        DispName.Text = pbsgGetDefaultAppName(strAppDbs(pbintMenuID))
    End Sub
End Class
