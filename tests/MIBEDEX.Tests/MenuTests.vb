Imports MIBEDEX

' The jobs of MIBEDEX's main menu (JOBS M1 to M14 and M19 to M22), each through the menu as the
' program builds it.
Public Class MenuTests
    Implements IDisposable

    ''' <summary>
    ''' Menu opened by the current test; Dispose closes it, so a test that opens its own menu must
    ''' store it here.
    ''' </summary>
    Private oMenu As Form1

    ''' <summary>
    ''' Installs with Access registered and four apps by default, then opens the menu; tests that
    ''' need the first-start search call Install and OpenMenu themselves.
    ''' </summary>
    Private Function Start(Optional bRegistered As Boolean = True, Optional sApps As String = "JKR,JKK,JKB,JKZ") As Form1
        Install(bRegistered, sApps)
        oMenu = OpenMenu()
        Return oMenu
    End Function

    ''' <summary>
    ''' xUnit calls this after each test; the menu is closed through Ui.Run like the tests' own UI
    ''' work, and Kill(AccessExe) runs even when no menu was opened.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub() If oMenu IsNot Nothing Then CloseMenu(oMenu))
        Kill(AccessExe)
    End Sub

    <Fact>
    Public Sub M1_FirstStartSearchesAndShowsTheButtons()
        Ui.Run(Sub()
            Install(bRegistered:=False)
            ' strAppVersion is module state of the program and outlives earlier tests in this
            ' process, so it is cleared to match a true first start.
            Array.Clear(strAppVersion, 0, strAppVersion.Length)
            Using oAnswers As New Answers(Answers.Reply(DialogResult.OK))
                oMenu = OpenMenu()
                Assert.Equal("ｼｽﾃﾑ検索未確定|MSACCESSが見つかりません" & vbCr & "手動検索を行って下さい。", oAnswers.Said.Single())
            End Using
            ' The four installed apps fill the first four buttons and the rest read 未登録; after
            ' this start the first button is disabled and the seventh hidden.
            Assert.Equal({"寺院管理", "寺院会計", "墓地管理", "財産管理", "未登録", "未登録"}, {oMenu.QrunApp1, oMenu.QrunApp2, oMenu.QrunApp3, oMenu.QrunApp4, oMenu.QrunApp5, oMenu.QrunApp6}.Select(Function(b) b.Text))
            Assert.False(oMenu.QrunApp1.Enabled)
            Assert.False(oMenu.QrunApp7.Visible)
            Assert.Equal(Home & "\System\", ReadSetting("settingsys.bps", "AppPath"))
            ' An app line holds caption, accde file, icon, letter and colour as R_G_B, then two
            ' fields that are empty here; M13 shows the sixth holding 3300 once the line is saved
            ' again.
            Assert.Equal("寺院管理,JKR3300.accde,JKR3300.ico,R,242_236_110,,", ReadSetting("setting.ini", "AppSystem"))
               End Sub)
    End Sub

    <Fact>
    Public Sub M1_RegisteredAppsAreEnabledAndColouredOnFocus()
        Ui.Run(Sub()
            Start(sApps:="JKR,JKK")
            ' Deleting only the x64 copy is enough to disable JKK's button once the menu is opened
            ' again.
            File.Delete(InHome("System", "x64", "JKK3300.accde"))
            oMenu.Close()
            oMenu.Dispose()
            oMenu = OpenMenu()
            Assert.True(oMenu.QrunApp1.Enabled)
            Assert.False(oMenu.QrunApp2.Enabled)
            Assert.Equal("寺院管理(&R)", oMenu.mnbar_RunApp1.Text)
            oMenu.QrunApp1.Focus()
            Application.DoEvents()
            ' Focus paints the button in its app's colour from setting.ini, 242_236_110 here;
            ' colours are compared by ToArgb because Color equality also compares names.
            Assert.Equal(Drawing.Color.FromArgb(242, 236, 110).ToArgb(), oMenu.QrunApp1.BackColor.ToArgb())
            oMenu.QClose.Focus()
            Application.DoEvents()
            ' Leaving focus restores the system Control colour itself, so a direct comparison
            ' holds.
            Assert.Equal(Drawing.SystemColors.Control, oMenu.QrunApp1.BackColor)
               End Sub)
    End Sub

    <Fact>
    Public Sub M2_AButtonStartsAccessThroughAShortcutAndASecondStartIsRefused()
        Ui.Run(Sub()
            Start()
            ' The menu writes a shortcut in Home named by the app's caption and starts Access
            ' through it; the lock file beside the accde shows that Access came up.
            Dim sLink As String = InHome("寺院管理.lnk")
            Dim sLock As String = InHome("System", "x64", "JKR3300.laccdb")
            oMenu.QrunApp1.PerformClick()
            Assert.Contains("TargetPath=" & AccessExe, File.ReadAllLines(sLink))
            Assert.Contains("Arguments=/runtime """ & Home & "\System\x64\JKR3300.accde"" /nostartup /user suser /pwd <DB_PASSWORD> /wrkgrp """ & Home & "\System\x64\JIKRSYS.sys""", File.ReadAllLines(sLink))
            ' Pump waits up to 20 seconds with messages running.
            Assert.True(Answers.Pump(Function() File.Exists(sLock)), "Access was not started")

            ' With the lock file present a second start is refused; answering No to the offer to
            ' clear it leaves the lock in place.
            Using oAnswers As New Answers(Answers.Reply(DialogResult.OK), Answers.Reply(DialogResult.No))
                oMenu.mnbar_RunApp1.PerformClick()
                Assert.Equal({"起動中|このｼｽﾃﾑは起動中です。" & vbCr & "2重起動することはできません。", "2重起動解除|ここで2重起動解除を試みますか？"}, oAnswers.Said)
            End Using
            oMenu.QClose.PerformClick()
            Assert.False(File.Exists(sLink))
               End Sub)
    End Sub

    <Fact>
    Public Sub M3_ResetAppDoubleRunDeletesTheLockFile()
        Ui.Run(Sub()
            Start()
            Using oAnswers As New Answers(Answers.Reply(DialogResult.OK))
                ' With no lock file the check only reports that nothing runs twice.
                oMenu.mnbar_ResetAppDbl.PerformClick()
                Assert.Equal("正常|２重起動中のアプリケーションはありません。", oAnswers.Said.Single())
            End Using
            ' An empty lock file is enough for JKK to count as running twice; Yes and then OK
            ' delete it.
            File.WriteAllText(InHome("System", "x64", "JKK3300.laccdb"), "")
            Using oAnswers As New Answers(Answers.Reply(DialogResult.Yes), Answers.Reply(DialogResult.OK))
                oMenu.mnbar_ResetAppDbl.PerformClick()
                Assert.Equal({"解除確認|寺院会計が２重起動中です。" & vbCr & vbCr & "ここで解除しますか？", "確認|解除しました。"}, oAnswers.Said)
            End Using
            Assert.False(File.Exists(InHome("System", "x64", "JKK3300.laccdb")))
               End Sub)
    End Sub

    <Fact>
    Public Sub M4_AutoSearchFindsTheAppsAndSavesThem()
        Ui.Run(Sub()
            Start(sApps:="JKR,JKK")
            ' JKB is put in the x86 folder only, yet the search finds it, so three app lines
            ' become named; the first box shows that no Access is found, and the saved AccessPath
            ' becomes empty.
            File.WriteAllText(InHome("System", "x86", "JKB3300.accde"), "JKB")
            Using oAnswers As New Answers(Answers.Reply(DialogResult.OK), Answers.Reply(DialogResult.OK))
                oMenu.mnbar_SearchAuto.PerformClick()
                Assert.Equal({"ｼｽﾃﾑ検索未確定|MSACCESSが見つかりません" & vbCr & "手動検索を行って下さい。", "終了|自動検索が終了しました"}, oAnswers.Said)
            End Using
            Assert.Equal("墓地管理", oMenu.QrunApp3.Text)
            Assert.Equal("", ReadSetting("settingsys.bps", "AccessPath"))
            Assert.Equal(3, File.ReadAllLines(InHome("setting.ini")).Count(Function(s) Not s.Contains("未登録")))
               End Sub)
    End Sub

    ' The first start's search in an install folder whose name holds "x86" keeps that name.
    Public Shared Sub FirstStartUnderX86()
        Install(bRegistered:=False)
        Using New Answers(Answers.Reply(DialogResult.OK))
            OpenMenu()
        End Using
        Assert.Equal(Home & "\System\", ReadSetting("settingsys.bps", "AppPath"))
    End Sub

    <Fact>
    Public Sub M4_AnInstallFolderNamedX86IsKept()
        ' A folder named Program Files (x86) beside Home gets a copy of Home's top-level files,
        ' overwritten on a rerun; the part then runs from that copy in its own process.
        Dim sX86 As String = Path.Combine(Path.GetDirectoryName(Home), "Program Files (x86)")
        Directory.CreateDirectory(sX86)
        For Each sFile In Directory.GetFiles(Home)
            File.Copy(sFile, Path.Combine(sX86, Path.GetFileName(sFile)), True)
        Next
        Assert.EndsWith("PART PASSED", RunFrom(Path.Combine(sX86, "MIBEDEX.Tests.exe"), "MenuTests.FirstStartUnderX86").Trim())
    End Sub

    <Fact>
    Public Sub M5_AccessSearchRegistersThePickedAccess()
        Ui.Run(Sub()
            Install(bRegistered:=False)
            ' Answers in order: the first-start box, the file dialog picking AccessExe, and Yes to
            ' saving; the result registers Access as 64-bit and enables the first button.
            Using oAnswers As New Answers(Answers.Reply(DialogResult.OK), Answers.PickFile(AccessExe), Answers.Reply(DialogResult.Yes))
                oMenu = OpenMenu()
                Assert.False(oMenu.QrunApp1.Enabled)
                oMenu.mnbar_SearcnACC.PerformClick()
                Assert.Equal("保存確認|検索の結果を保存しますか？", oAnswers.Said.Last())
            End Using
            Assert.Equal(AccessExe, ReadSetting("settingsys.bps", "AccessPath"))
            Assert.Equal("64", ReadSetting("settingsys.bps", "AccessBit"))
            Assert.True(oMenu.QrunApp1.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub M5_AnAccessUnderVersion14IsRefused()
        Ui.Run(Sub()
            Start()
            ' MIBEDEX.exe is picked as Access; its version is refused and the registered Access
            ' stays.
            Using oAnswers As New Answers(Answers.PickFile(InHome("MIBEDEX.exe")), Answers.Reply(DialogResult.OK))
                oMenu.mnbar_SearcnACC.PerformClick()
                Assert.Equal("ﾊﾞｰｼﾞｮﾝｴﾗｰ|Accessのﾊﾞｰｼﾞｮﾝは14.xx(Access2010)以上でなければなりません。", oAnswers.Said.Last())
            End Using
            Assert.Equal(AccessExe, ReadSetting("settingsys.bps", "AccessPath"))
               End Sub)
    End Sub

    <Fact>
    Public Sub M6_AppSearchShowsTheFoundAppsAndNoRestoresTheEarlierSet()
        Ui.Run(Sub()
            Start(sApps:="JKR,JKK")
            ' A second folder holds only JKB and JKZ; searching it and answering No to saving
            ' keeps JKK in the second button with its colour 197_242_54.
            Directory.CreateDirectory(InHome("System", "Found", "x64"))
            File.WriteAllText(InHome("System", "Found", "x64", "JKB3300.accde"), "JKB")
            File.WriteAllText(InHome("System", "Found", "x64", "JKZ3300.accde"), "JKZ")
            Using New Answers(Answers.PickFolder(InHome("System", "Found")), Answers.Reply(DialogResult.No))
                oMenu.mnbar_SearchAPP.PerformClick()
            End Using
            Assert.Equal("寺院会計", oMenu.QrunApp2.Text)
            oMenu.QrunApp2.Focus()
            Application.DoEvents()
            Assert.Equal(Drawing.Color.FromArgb(197, 242, 54).ToArgb(), oMenu.QrunApp2.BackColor.ToArgb())
            oMenu.QClose.Focus()
            ' Now System holds JKR and, after the rename, JKZ in place of JKK, so a saved search
            ' moves 財産管理 up to the second button with JKZ's colour and stores System as AppPath.
            Directory.Delete(InHome("System", "Found"), True)
            File.Delete(InHome("System", "x86", "JKK3300.accde"))
            File.Move(InHome("System", "x64", "JKK3300.accde"), InHome("System", "x64", "JKZ3300.accde"))
            Using New Answers(Answers.PickFolder(InHome("System")), Answers.Reply(DialogResult.Yes))
                oMenu.mnbar_SearchAPP.PerformClick()
            End Using
            Assert.Equal("財産管理", oMenu.QrunApp2.Text)
            Assert.True(oMenu.QrunApp2.Enabled)
            Assert.Equal(InHome("System") & "\", ReadSetting("settingsys.bps", "AppPath"))
            ' The second line of setting.ini belongs to the second button's app.
            Assert.StartsWith("AppSystem=財産管理,JKZ3300.accde,JKZ3300.ico,Z,255_188_55,", File.ReadAllLines(InHome("setting.ini"))(1))
            oMenu.QrunApp2.Focus()
            Application.DoEvents()
            Assert.Equal(Drawing.Color.FromArgb(255, 188, 55).ToArgb(), oMenu.QrunApp2.BackColor.ToArgb())
               End Sub)
    End Sub

    <Fact>
    Public Sub M7_MenuPictureIsChosenAndReset()
        Ui.Run(Sub()
            Start()
            Dim sPicture As String = InHome("menu.png")
            ' A small picture saved for the file dialog to pick.
            Using oBitmap As New Drawing.Bitmap(8, 8)
                oBitmap.Save(sPicture)
            End Using
            Using New Answers(Answers.PickFile(sPicture), Answers.Reply(DialogResult.Yes))
                oMenu.mnbar_SearchImage.PerformClick()
            End Using
            Assert.Equal(sPicture, ReadSetting("settingsys.bps", "AppPic"))
            ' The chosen picture shows in Image3, and the reset brings back Image1.
            Assert.True(oMenu.Image3.Visible)
            Using New Answers(Answers.Reply(DialogResult.Yes))
                oMenu.mnbar_ResetImage.PerformClick()
            End Using
            Assert.Equal("", ReadSetting("settingsys.bps", "AppPic"))
            Assert.True(oMenu.Image1.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub M8_SystemSettingsTellTheOsAccessAndApps()
        Ui.Run(Sub()
            Start()
            Using oAnswers As New Answers(Answers.Reply(DialogResult.OK))
                ' Said holds the one box; the checks need only parts of its text: the OS line, the
                ' 64-bit Access and its path, the system folder and the four app captions.
                oMenu.mnbar_QSystems.PerformClick()
                Dim sText As String = oAnswers.Said.Single()
                Assert.Contains("OS：" & vbCr, sText)
                Assert.Contains("(64bit)", sText)
                Assert.Contains("Access：Access2016 以上 (64bit)" & vbCr & AccessExe, sText)
                Assert.Contains("（ｼｽﾃﾑﾌｫﾙﾀﾞ）　" & Home & "\System\", sText)
                Assert.Contains("（ｱﾌﾟﾘｹｰｼｮﾝ）　寺院管理,寺院会計,墓地管理,財産管理", sText)
            End Using
               End Sub)
    End Sub

    ' 信頼できる場所を登録 and 保存管理起動 look for their program beside the started menu.
    Public Shared Sub ClickTool()
        Dim f = OpenMenu()
        ' Argument 0 is the program, so argument 1 is the tool name that StartTool passed through
        ' Child.Run; JKR3001.exe clicks the security item, and any other name clicks the
        ' save-management item.
        If Environment.GetCommandLineArgs()(1) = "JKR3001.exe" Then f.mnbar_QSecurityB.PerformClick() Else f._mnbar_Hozonkanri.PerformClick()
    End Sub

    ''' <summary>
    ''' The tool is a copy of ProgramStandIn.exe in Home under the tool's name; the watcher from
    ''' CloseWhenStarted is set up before the child runs, and what it returns must end with the tool
    ''' name, followed by 2016 for JKR3001.exe.
    ''' </summary>
    Private Sub StartTool(sTool As String, sExpected As String)
        Ui.Run(Sub() Install())
        File.Copy(InHome("ProgramStandIn.exe"), InHome(sTool), True)
        Dim oClosed = CloseWhenStarted(Home & "." & sTool)
        Assert.EndsWith("PART PASSED", Child.Run("MenuTests.ClickTool", sTool).Trim())
        Assert.EndsWith(sExpected, oClosed())
    End Sub

    <Fact>
    Public Sub M9_TrustedLocationsStartsJKR3001WithTheAccessVersion()
        StartTool("JKR3001.exe", "JKR3001.exe 2016")
    End Sub

    <Fact>
    Public Sub M10_SaveManagementStartsJMU3003()
        StartTool("JMU3003.exe", "JMU3003.exe")
    End Sub

    Public Shared Sub ClickMissingTools()
        Dim f = OpenMenu()
        ' Both items must report their tool as not installed, in this order.
        Using oAnswers As New Answers(Answers.Reply(DialogResult.OK), Answers.Reply(DialogResult.OK))
            f.mnbar_QSecurityB.PerformClick()
            f._mnbar_Hozonkanri.PerformClick()
            Assert.Equal({"セキュリティ設定（JKR3001.exe）不明|この機能はｲﾝｽﾄｰﾙされていません。", "保存管理（JMU3003.exe）不明|この機能はｲﾝｽﾄｰﾙされていません。"}, oAnswers.Said)
        End Using
    End Sub

    <Fact>
    Public Sub M9_M10_AMissingToolIsNotInstalled()
        Ui.Run(Sub() Install())
        Assert.EndsWith("PART PASSED", Child.Run("MenuTests.ClickMissingTools").Trim())
    End Sub

    <Fact>
    Public Sub M11_MenuOrderMovesAButtonDownAndSaves()
        Ui.Run(Sub()
            Start()
            Using New Answers(Sub(f)
                                  Dim oOrder As FrmMenuOdr = f
                                  ' Selects the first app, moves it down one place and accepts;
                                  ' the Yes then answers the save question, swapping the first two
                                  ' app lines.
                                  oOrder._QrunApp0.PerformClick()
                                  oOrder.QDoDn.PerformClick()
                                  oOrder.OKButton.PerformClick()
                              End Sub, Answers.Reply(DialogResult.Yes))
                oMenu.mnbar_QChangeOdr.PerformClick()
            End Using
            Assert.Equal("寺院会計", oMenu.QrunApp1.Text)
            Assert.StartsWith("AppSystem=寺院会計", File.ReadAllLines(InHome("setting.ini"))(0))
            Assert.StartsWith("AppSystem=寺院管理", File.ReadAllLines(InHome("setting.ini"))(1))
               End Sub)
    End Sub

    <Fact>
    Public Sub M11_MenuOrderCancelKeepsTheFile()
        Ui.Run(Sub()
            Start()
            Dim asBefore As String() = File.ReadAllLines(InHome("setting.ini"))
            ' Selecting and removing the fourth app and then cancelling leaves the file unchanged;
            ' the queued Yes may stay unused, since Answers.Dispose checks only for boxes that
            ' came with no answer left.
            Using New Answers(Sub(f)
                                  Dim oOrder As FrmMenuOdr = f
                                  oOrder._QrunApp3.PerformClick()
                                  oOrder.DRemove.PerformClick()
                                  oOrder.CancelButton_Renamed.PerformClick()
                              End Sub, Answers.Reply(DialogResult.Yes))
                oMenu.mnbar_QChangeOdr.PerformClick()
            End Using
            Assert.Equal(asBefore, File.ReadAllLines(InHome("setting.ini")))
               End Sub)
    End Sub

    <Fact>
    Public Sub M12_StartupSizeIsSavedYesMaximisedCancelUnchanged()
        Ui.Run(Sub()
            Start()
            Using New Answers(Answers.Reply(DialogResult.Yes), Answers.Reply(DialogResult.Cancel))
                oMenu.mnbar_QWinSize.PerformClick()
                Assert.Equal("3", ReadSetting("settingsys.bps", "WinSize"))
                oMenu.mnbar_QWinSize.PerformClick()
            End Using
            Assert.Equal("3", ReadSetting("settingsys.bps", "WinSize"))
            Assert.Equal(3, lngStartupWindowSize)
               End Sub)
    End Sub

    <Fact>
    Public Sub M13_CaptionAndColourAreEditedAndSaved()
        Ui.Run(Sub()
            Start()
            Dim asBefore As String() = File.ReadAllLines(InHome("setting.ini"))
            ' OnMouseDown is protected, so it is called by reflection to right-click the second
            ' button, which makes the popup's caption item act on that app.
            Dim oMouseDown = GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            oMouseDown.Invoke(oMenu.QrunApp2, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
            Using oAnswers As New Answers(Sub(f)
                                              Dim oCaption As FrmSetMenuCaption = f
                                              oCaption.DispName.Text = ""
                                              oCaption.OKButton.PerformClick()
                                          End Sub, Answers.Reply(DialogResult.OK))
                oMenu.cmdPopSetCaption.PerformClick()
                ' Said(0) is the caption form itself, since Answers records every modal form;
                ' Said(1) is the refusal of an empty name, after which the file stays unchanged.
                Assert.Equal("省略不可|表示名は省略できません。", oAnswers.Said(1))
            End Using
            Assert.Equal(asBefore, File.ReadAllLines(InHome("setting.ini")))

            oMouseDown.Invoke(oMenu.QrunApp2, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
            Using New Answers(Sub(f)
                                  Dim oCaption As FrmSetMenuCaption = f
                                  ' Button1 puts back the app's own name before it is changed.
                                  oCaption.Button1.PerformClick()
                                  Assert.Equal("寺院会計", oCaption.DispName.Text)
                                  oCaption.DispName.Text = "会計"
                                  ' QGetColor opens a ColorDialog while this answer still runs;
                                  ' because answers are sent through BeginInvoke and the dialog's
                                  ' modal loop keeps the timer ticking, the next queued answer
                                  ' sets the colour to 1,2,3 and accepts it.
                                  oCaption.QGetColor.PerformClick()
                                  Assert.Equal(Drawing.Color.FromArgb(1, 2, 3).ToArgb(), oCaption.DispName.BackColor.ToArgb())
                                  oCaption.OKButton.PerformClick()
                              End Sub, Sub(f)
                                           CType(Answers.Field(f, "owner"), ColorDialog).Color = Drawing.Color.FromArgb(1, 2, 3)
                                           f.DialogResult = DialogResult.OK
                                       End Sub, Answers.Reply(DialogResult.Yes))
                oMenu.cmdPopSetCaption.PerformClick()
            End Using
            Assert.Equal("AppSystem=会計,JKK3300.accde,JKK3300.ico,K,1_2_3,3300,", File.ReadAllLines(InHome("setting.ini"))(1))
            Assert.Equal("会計", oMenu.QrunApp2.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub M14_AutoCheckIsSavedAsDlAutoCheck()
        Ui.Run(Sub()
            Start()
            Using New Answers(Sub(f)
                                  Dim oConfirm As FrmSetFlCOnfirm = f
                                  ' Ticks automatic checking in the confirm form and accepts; Yes
                                  ' answers the save question, and the setting is stored as
                                  ' DlAutoCheck 1.
                                  oConfirm.QAutoCheck.Checked = True
                                  oConfirm.QOK.PerformClick()
                              End Sub, Answers.Reply(DialogResult.Yes))
                oMenu.mnbar_QSetDlConfirm.PerformClick()
            End Using
            Assert.Equal("1", ReadSetting("settingsys.bps", "DlAutoCheck"))
               End Sub)
    End Sub

    <Fact>
    Public Sub M19_ConvertersStartAccessAndAreRemovedAfterTwoYes()
        Ui.Run(Sub()
            Start()
            Assert.True(oMenu.mnbar_QOPT.Available)
            ' The JKR converter item starts Access with its .sye file on the command line.
            oMenu.mnbar_QOPTR.PerformClick()
            Assert.True(Answers.Pump(Function() CommandLineOf(AccessExe).Contains("JKR3000WRV.sye")), "Access was not started")
            Using New Answers(Answers.Reply(DialogResult.Yes), Answers.Reply(DialogResult.Yes))
                ' Two Yes answers remove the JKR converter; the underscore-named JKZ file stays,
                ' and the converters menu is hidden afterwards.
                oMenu.mnbar_QOPTDel.PerformClick()
            End Using
            Assert.True(File.Exists(InHome("System", "Optional", "_JKZ3000WRV.sye")))
            Assert.False(File.Exists(InHome("System", "Optional", "JKR3000WRV.sye")))
            Assert.False(oMenu.mnbar_QOPT.Available)
               End Sub)
    End Sub

    <Fact>
    Public Sub M20_VersionInformationTellsTheLauncherVersion()
        Ui.Run(Sub()
            Start()
            Using oAnswers As New Answers(Answers.Reply(DialogResult.OK))
                oMenu.mnbar_VSN.PerformClick()
                Assert.StartsWith("バージョン情報|ランチャバージョンは 3.3.0.0 です。", oAnswers.Said.Single())
                Assert.EndsWith("Copyright © 2022", oAnswers.Said.Single())
            End Using
               End Sub)
    End Sub

    Public Shared Sub QuitFromTheFileMenu()
        ' Runs in a child process: Quit must end that process, so neither menu still running nor
        ' PART PASSED is printed, and the whole output is menu shown.
        Dim f = OpenMenu()
        Console.WriteLine("menu shown")
        f.mnbar_Quit.PerformClick()
        Console.WriteLine("menu still running")
    End Sub

    <Fact>
    Public Sub M22_FileQuitEndsTheProgram()
        Ui.Run(Sub() Install())
        Assert.Equal("menu shown", Child.Run("MenuTests.QuitFromTheFileMenu").Trim())
    End Sub

    <Fact>
    Public Sub M22_TheEndButtonClosesTheMenu()
        Ui.Run(Sub()
            Start()
            oMenu.QClose.PerformClick()
            ' QClose may either dispose the menu or only hide it.
            Assert.True(oMenu.IsDisposed OrElse Not oMenu.Visible)
               End Sub)
    End Sub

End Class
