''' <summary>
''' Lets the user reorder, select and clear the ten quick-launch buttons _QrunApp0 to _QrunApp9,
''' then writes the new order back to setting.ini in the application folder. On load,
''' sbGetSettingini reads the file, keeps AppSystem lines in strSettinginiBufferB in file order (one
''' per button slot), keeps all other keyed lines in strSettinginiBufferA, and sizes the column of
''' buttons to the highest registered slot. QrunApp_Click sets intSelectedBtnID, and QDoUp_Click,
''' QDoDn_Click and DRemove_Click act on that slot, changing button text and buffer line together so
''' the two stay in step. OKButton_Click saves through pvsbUpdateSettingini.
''' </summary>
Public Class FrmMenuOdr
    Private ctlQrunApp(9) As Control
    ''' <summary>
    ''' Non-AppSystem lines from setting.ini in file order, in slots 0 to 6.
    ''' </summary>
    Private strSettinginiBufferA(6) As String
    ''' <summary>
    ''' AppSystem lines in file order, where the index is the button slot; slots 0 to 9 match the
    ''' buttons and are swapped along with the button text.
    ''' </summary>
    Private strSettinginiBufferB(10) As String
    ''' <summary>
    ''' Selected slot; as an Int16 field it starts at 0, so the move and remove handlers act on slot
    ''' 0 until a button is clicked.
    ''' </summary>
    Private intSelectedBtnID As Int16
    ''' <summary>
    ''' Display name for each slot: the text between '=' and the first comma of its AppSystem line.
    ''' </summary>
    Private strAppMei(9) As String
    ''' <summary>
    ''' Highest slot holding a registered name, raised to at least 5; it picks the layout and bounds
    ''' the highlight loops in the move handlers.
    ''' </summary>
    Private intAppCount As Int16
    ''' <summary>
    ''' Index 0 is the normal button colour and index 1 the highlight colour for the selected
    ''' button.
    ''' </summary>
    Private rgbBtnColor(1) As Color
    Private MyColor As Color

    Private Sub FrmMenuOdr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 前処理
        rgbBtnColor(1) = Color.FromArgb(255, 255, 192)
        ' Read before any button is highlighted, so this stays the unselected colour that the
        ' click and move handlers restore.
        rgbBtnColor(0) = _QrunApp0.BackColor

        For intCount As Integer = 0 To 9
            With QrunButton(intCount)
                ' One handler serves all ten buttons and recovers the slot from the sender's name.
                AddHandler .Click, AddressOf QrunApp_Click
            End With
        Next

        sbGetSettingini()

    End Sub
    ''' <summary>
    ''' Looks a button up by name in the form's own Controls collection, so the buttons must sit
    ''' directly on the form and not inside a container.
    ''' </summary>
    Private Function QrunButton(ByVal index As Integer) As System.Windows.Forms.Button
        Return CType(Me.Controls("_QrunApp" & index.ToString), System.Windows.Forms.Button)
    End Function

    ''' <summary>
    ''' Asks for confirmation, defaulting to No, then shows 未登録 on the button and replaces its
    ''' buffer line with the blank AppSystem template, so a later save keeps an unregistered entry
    ''' at this position. The layout is not recomputed here.
    ''' </summary>
    Private Sub DRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DRemove.Click
        ' 登録去フ 
        If intSelectedBtnID < 0 Then Exit Sub
        Dim result As MsgBoxResult = MsgBox(QrunButton(intSelectedBtnID).Text & " を除去しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "除去確認")
        If result = MsgBoxResult.Yes Then
            QrunButton(intSelectedBtnID).Text = "未登録"
            strSettinginiBufferB(intSelectedBtnID) = "AppSystem=未登録,未登録,未登録,未登録,,,"
        End If
    End Sub
    ''' <summary>
    ''' Reads setting.ini as UTF-8 line by line and keeps only lines containing '=', sorted by key.
    ''' Lines without '=' are not stored, so a later save leaves them out. Any runtime error jumps
    ''' to l_Error.
    ''' </summary>
    Private Sub sbGetSettingini()
        On Error GoTo l_Error

        ' 定数設定メニュー

        Const conAppSystem As String = "AppSystem"
        Dim iniStr As String
        Dim iniStrLeft As String
        Dim intEqu As Integer
        Dim intQuarts As Integer
        Dim sr As IO.StreamReader
        Dim sysEncoding As System.Text.Encoding
        Dim strPath As String
        Dim intCountA As Int16
        Dim intCountB As Int16


        ' Both counters are incremented before each store, so starting at -1 puts the first line
        ' of each kind at index 0.
        intCountA = -1
        intCountB = -1
        intAppCount = 0

        sysEncoding = System.Text.Encoding.UTF8
        strPath = My.Application.Info.DirectoryPath & "\setting.ini"
        sr = New IO.StreamReader(strPath, sysEncoding)
        Do While sr.EndOfStream = False

            iniStr = sr.ReadLine
            intEqu = InStr(1, iniStr, "=")
            If intEqu > 0 Then

                ' The key is everything before the first '='; for 'AppSystem=Calc,x', intEqu is 10
                ' and the key is 'AppSystem'.
                iniStrLeft = Mid(iniStr, 1, intEqu - 1)

                Select Case iniStrLeft
                    Case conAppSystem
                        intCountA = intCountA + 1
                        strSettinginiBufferB(intCountA) = iniStr

                        If intCountA <= 9 Then
                            ' The name runs from after '=' to the first comma: for
                            ' 'AppSystem=Calc,x', intQuarts is 15, so Mid takes 15 - 10 - 1 = 4
                            ' characters, 'Calc'. A line with no comma gives a negative length,
                            ' and that error lands in l_Error.
                            intQuarts = InStr(intEqu + 1, iniStr, ",")
                            strAppMei(intCountA) = Mid(iniStr, intEqu + 1, intQuarts - intEqu - 1)
                        End If


                    Case Else
                        intCountB = intCountB + 1
                        strSettinginiBufferA(intCountB) = iniStr

                End Select
            End If
        Loop
        sr.Close()
        sr = Nothing

        ' Walks the slots downward so the first registered name it meets is the highest one. For
        ' example, names in slots 0 to 6 and 未登録 in 7 to 9 give intAppCount = 6. Every button also
        ' receives its name here.
        For intCountA = 9 To 0 Step -1
            If strAppMei(intCountA) <> "未登録" Then
                If intAppCount = 0 Then
                    intAppCount = intCountA
                End If
            End If
            QrunButton(intCountA).Text = strAppMei(intCountA)
        Next

        ' Fewer than six registered slots fall back to the six-button layout.
        If intAppCount < 5 Then
            intAppCount = 5
        End If

        Dim intInterval As Int16

        ' Each case reduces height and gap as more buttons appear, so the column fits: 38 and 4,
        ' then 33 and 3, 30 and 2, 29 and 0, and 26 and 0. Each Top is the previous Top plus
        ' button 0's height plus the gap; in case 6, starting at 17, the buttons sit at 17, 53, 89
        ' and so on.
        Select Case intAppCount
            ' This case keeps button 0's designer Top and sets the height of all ten buttons; the
            ' other cases size only slots 0 to intAppCount.
            Case 5
                For intCountA = 0 To 9
                    QrunButton(intCountA).Height = 38
                Next intCountA
                QrunButton(6).Visible = False
                QrunButton(7).Visible = False
                QrunButton(8).Visible = False
                QrunButton(9).Visible = False
                intInterval = 4

                For intCountA = 1 To 5
                    QrunButton(intCountA).Top = QrunButton(intCountA - 1).Top + QrunButton(0).Height + intInterval
                Next intCountA

            Case 6
                For intCountA = 0 To intAppCount
                    QrunButton(intCountA).Height = 33
                Next intCountA
                QrunButton(6).Visible = True
                QrunButton(7).Visible = False
                QrunButton(8).Visible = False
                QrunButton(9).Visible = False
                intInterval = 3
                QrunButton(0).Top = 17

                For intCountA = 1 To 6
                    QrunButton(intCountA).Top = QrunButton(intCountA - 1).Top + QrunButton(0).Height + intInterval
                Next intCountA

            Case 7
                For intCountA = 0 To intAppCount
                    QrunButton(intCountA).Height = 30
                Next intCountA
                QrunButton(6).Visible = True
                QrunButton(7).Visible = True
                QrunButton(8).Visible = False
                QrunButton(9).Visible = False
                intInterval = 2
                QrunButton(0).Top = 17

                For intCountA = 1 To 7
                    QrunButton(intCountA).Top = QrunButton(intCountA - 1).Top + QrunButton(0).Height + intInterval
                Next intCountA

            Case 8
                For intCountA = 0 To intAppCount
                    QrunButton(intCountA).Height = 29
                Next intCountA
                QrunButton(6).Visible = True
                QrunButton(7).Visible = True
                QrunButton(8).Visible = True
                QrunButton(9).Visible = False
                intInterval = 0
                QrunButton(0).Top = 17

                For intCountA = 1 To 8
                    QrunButton(intCountA).Top = QrunButton(intCountA - 1).Top + QrunButton(0).Height + intInterval
                Next intCountA

            Case 9
                For intCountA = 0 To intAppCount
                    QrunButton(intCountA).Height = 26
                Next intCountA
                QrunButton(6).Visible = True
                QrunButton(7).Visible = True
                QrunButton(8).Visible = True
                QrunButton(9).Visible = True
                intInterval = 0
                QrunButton(0).Top = 17

                For intCountA = 1 To 9
                    QrunButton(intCountA).Top = QrunButton(intCountA - 1).Top + QrunButton(0).Height + intInterval
                Next intCountA

        End Select
l_Exit:
        Exit Sub

' Closes the reader if it was opened, reports the error number and description, then resumes at
' l_Exit, so loading ends quietly with whatever was read so far.
l_Error:
        If sr IsNot Nothing Then sr.Close()
        MsgBox(Err.Number & " " & Err.Description, MsgBoxStyle.OkOnly, "未対応のエラー")
        Resume l_Exit
    End Sub


    ''' <summary>
    ''' Saves only after confirmation. After writing the file it sets blnReActivate, hides this
    ''' form, then hides and shows Form1.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Dim result As MsgBoxResult = MsgBox("この表示順を保存しますか？", MsgBoxStyle.YesNo, "確認")
        If result <> MsgBoxResult.Yes Then Exit Sub

        Call pvsbUpdateSettingini()
        blnReActivate = True


        Me.Hide()

        My.Forms.Form1.Hide()
        My.Forms.Form1.Show()

    End Sub

    ''' <summary>
    ''' Moves the selected entry one slot down by swapping the text of the two buttons and the two
    ''' buffer lines. Nothing moves when the selection is beyond intAppCount - 1; with intAppCount =
    ''' 6, slots 0 to 5 can move down.
    ''' </summary>
    Private Sub QDoDn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QDoDn.Click
        Dim strWork As String
        Dim i As Int16
        Dim ctlQrunApSwap(1) As Control
        Dim intAppCountEx As Int16

        ctlQrunApSwap(0) = QrunButton(intSelectedBtnID)
        ctlQrunApSwap(1) = QrunButton(intSelectedBtnID + 1)

        intAppCountEx = intAppCount - 1

        If intSelectedBtnID > intAppCountEx Then
            ' OK, nop
        Else

            strWork = ctlQrunApSwap(1).Text
            ctlQrunApSwap(1).Text = ctlQrunApSwap(0).Text
            ctlQrunApSwap(0).Text = strWork

            strWork = strSettinginiBufferB(intSelectedBtnID + 1)
            strSettinginiBufferB(intSelectedBtnID + 1) = strSettinginiBufferB(intSelectedBtnID)
            strSettinginiBufferB(intSelectedBtnID) = strWork

            ' The selection follows the moved entry, so repeated clicks keep moving the same item.
            intSelectedBtnID = intSelectedBtnID + 1

            ctlQrunApSwap(1).Focus()

        End If

        ' Re-highlights only slots 0 to intAppCount. Each font is rebuilt from the button's
        ' current font with the new style.
        For i = 0 To intAppCount
            ctlQrunApSwap(0) = QrunButton(i)
            If i = intSelectedBtnID Then
                ctlQrunApSwap(0).Font = New Font(ctlQrunApSwap(0).Font, FontStyle.Bold)
                ctlQrunApSwap(0).BackColor = rgbBtnColor(1)
            Else
                ctlQrunApSwap(0).Font = New Font(ctlQrunApSwap(0).Font, FontStyle.Regular)
                ctlQrunApSwap(0).BackColor = rgbBtnColor(0)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Works like QDoDn_Click in the other direction, swapping with the slot above; slot 0 is the
    ''' top and stays where it is.
    ''' </summary>
    Private Sub QDoUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QDoUp.Click
        Dim strWork As String
        Dim i As Int16
        Dim ctlQrunApSwap(1) As Control


        ctlQrunApSwap(0) = QrunButton(intSelectedBtnID)
        ctlQrunApSwap(1) = QrunButton(intSelectedBtnID - 1)

        If intSelectedBtnID <= 0 Then
            ' ok, nop
        Else

            strWork = ctlQrunApSwap(1).Text
            ctlQrunApSwap(1).Text = ctlQrunApSwap(0).Text
            ctlQrunApSwap(0).Text = strWork

            strWork = strSettinginiBufferB(intSelectedBtnID - 1)
            strSettinginiBufferB(intSelectedBtnID - 1) = strSettinginiBufferB(intSelectedBtnID)
            strSettinginiBufferB(intSelectedBtnID) = strWork

            intSelectedBtnID = intSelectedBtnID - 1

            ctlQrunApSwap(1).Focus()

        End If

        For i = 0 To intAppCount
            ctlQrunApSwap(0) = QrunButton(i)
            If i = intSelectedBtnID Then
                ctlQrunApSwap(0).Font = New Font(ctlQrunApSwap(0).Font, FontStyle.Bold)
                ctlQrunApSwap(0).BackColor = rgbBtnColor(1)
            Else
                ctlQrunApSwap(0).Font = New Font(ctlQrunApSwap(0).Font, FontStyle.Regular)
                ctlQrunApSwap(0).BackColor = rgbBtnColor(0)
            End If
        Next
    End Sub
    ''' <summary>
    ''' The slot comes from the digits after '_QrunApp' in the sender's name, so '_QrunApp7' gives
    ''' 7. The selected button gets bold text and a colour from pbbtnColor at slot + 1, which is
    ''' stored in rgbBtnColor(1) so the move handlers reuse it; every other button goes back to
    ''' regular text and the normal colour.
    ''' </summary>
    Private Sub QrunApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim strCommand As String
        Dim strValue As String
        Dim intBtnID As Integer
        Dim intCount As Integer
        Dim btnWork As System.Windows.Forms.Button

        strCommand = CType(sender, System.Windows.Forms.Button).Name
        strValue = "_QrunApp"

        intBtnID = CInt(strCommand.Substring(strValue.Length, strCommand.Length - strValue.Length))
        btnWork = QrunButton(intBtnID)
        btnWork.Font = New Font(btnWork.Font, FontStyle.Bold)

        intSelectedBtnID = CShort(intBtnID)

        For intCount = 0 To 9
            btnWork = QrunButton(intCount)
            If intCount = intSelectedBtnID Then
                ' --******** 対象確定 ***********
                rgbBtnColor(1) = pbbtnColor(intCount + 1)   '　−動的共通変数 ********
                btnWork.Font = New Font(btnWork.Font, FontStyle.Bold)
                btnWork.BackColor = rgbBtnColor(1)
            Else
                btnWork.Font = New Font(btnWork.Font, FontStyle.Regular)
                btnWork.BackColor = rgbBtnColor(0)
            End If
        Next intCount

    End Sub
    ''' <summary>
    ''' Overwrites setting.ini with the non-AppSystem lines first and the AppSystem lines after them
    ''' in their current slot order, skipping empty buffer entries. The AppSystem block therefore
    ''' always comes last, whatever its place in the original file.
    ''' </summary>
    Private Sub pvsbUpdateSettingini()
        Dim intAppSystemCount As Integer
        Dim intValidCount As Integer
        Dim strDestination As String
        Dim sWriter As System.IO.StreamWriter

        strDestination = My.Application.Info.DirectoryPath + "\setting.ini"

        Try
            sWriter = New System.IO.StreamWriter(strDestination)


            For intCount1 As Integer = LBound(strSettinginiBufferA) To UBound(strSettinginiBufferA)
                If strSettinginiBufferA(intCount1) <> "" Then
                    sWriter.WriteLine(strSettinginiBufferA(intCount1))
                End If
            Next intCount1

            intAppSystemCount = 0
            ' Counts empty AppSystem slots; together with intAppCount this count chooses the
            ' branch below.
            For intCount1 As Integer = LBound(strSettinginiBufferB) To UBound(strSettinginiBufferB)
                If strSettinginiBufferB(intCount1) = "" Then intAppSystemCount = intAppSystemCount + 1
            Next intCount1


            ' Only this branch runs the pass over 未登録 entries before writing; the Else branch
            ' writes the entries as they stand.
            If intAppCount >= 10 And intAppSystemCount > 0 Then

                For intCount1 As Integer = LBound(strSettinginiBufferB) To UBound(strSettinginiBufferB)
                    If strSettinginiBufferB(intCount1) Like "*未登録*" Then
                        For intCount2 As Integer = intCount1 + 1 To UBound(strSettinginiBufferB) - 1
                            strSettinginiBufferB(intCount1) = strSettinginiBufferB(intCount2)
                        Next intCount2
                    End If
                    strSettinginiBufferB(UBound(strSettinginiBufferB)) = ""
                Next intCount1

                intValidCount = 0
                For intCount1 As Integer = LBound(strSettinginiBufferB) To UBound(strSettinginiBufferB)
                    If strSettinginiBufferB(intCount1) <> "" Then
                        sWriter.WriteLine(strSettinginiBufferB(intCount1))
                        intValidCount += 1
                    End If
                Next intCount1
            Else

                intValidCount = 0
                For intCount1 As Integer = LBound(strSettinginiBufferB) To UBound(strSettinginiBufferB)
                    If strSettinginiBufferB(intCount1) <> "" Then
                        sWriter.WriteLine(strSettinginiBufferB(intCount1))
                        intValidCount += 1
                    End If
                Next intCount1
            End If

            ' Padding brings the AppSystem lines up to ten; seven written lines get three 未登録
            ' lines, numbered 8 to 10.
            If intValidCount < 10 Then
                For intCount1 As Integer = intValidCount + 1 To 10
                    sWriter.WriteLine("AppSystem=未登録,未登録,未登録,未登録,,,")
                Next intCount1
            End If
            sWriter.Close()
            sWriter = Nothing
        Catch ex As Exception
            MsgBox("Setting.ini 更新エラー" & Err.Description, MsgBoxStyle.OkOnly, "pvsbUpdateSettingini")
        End Try

    End Sub

    ''' <summary>
    ''' Closes without writing setting.ini.
    ''' </summary>
    Private Sub CancelButton_Renamed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton_Renamed.Click
        Me.Close()
    End Sub
End Class
