' The update jobs (JOBS M15 to M18), against the download centre stand-in and its media. The jobs
' that end the menu run in a process of their own.
Public Class UpdateTests
    Private Shared ReadOnly sCentre As String = Path.Combine(Repo, "stubs", "obj", "download-centre")

    Public Sub New()
        ' Install goes through Ui.Run so that it runs on the forms' thread; the file writes after
        ' it are plain writes.
        Ui.Run(Sub() Install())
        ' A local settings file beside the app, which AssertUpdated requires to keep its text.
        File.WriteAllText(InHome("System", "JKR3300_CTL.accdb"), "local settings")
        ' 護持会管理 is registered too, with no update in the package.
        File.WriteAllText(InHome("System", "x64", "JKS3300.accde"), "JKS 3300")
        Dim asLines As String() = File.ReadAllLines(InHome("setting.ini"))
        ' Install writes the four apps at indices 0 to 3 and pads the rest with 未登録. Index 4 is
        ' therefore the first free slot, and 護持会管理 takes it with colour 1_2_3 and version 3300.
        asLines(4) = "AppSystem=護持会管理,JKS3300.accde,JKS3300.ico,S,1_2_3,3300,"
        File.WriteAllLines(InHome("setting.ini"), asLines)
    End Sub

    Private Shared Function Part(sPart As String) As String
        ' Child.Run is given the part's name under UpdateTests. Its trimmed output must end with
        ' PART PASSED, and the output is returned for further checks.
        Dim sOut As String = Child.Run("UpdateTests." & sPart)
        Assert.EndsWith("PART PASSED", sOut.Trim())
        Return sOut
    End Function

    ' FrmSelectApp as the update opens it: the registered apps to update are checked, the one that
    ' can be added is not, the one with no update stays as it is, the postcode dictionary tells its
    ' date and is checked for 寺院管理; 寺院会計 is left as it is; OK, then Yes to go on.
    Private Shared Function SelectAndUpdate() As Action(Of Form)
        Return Sub(f)
                   Dim oSelect As FrmSelectApp = f
                   ' The check box indices follow setting.ini's lines: 0 is 寺院管理, 1 is 寺院会計, 4 is
                   ' 護持会管理, and 5 offers 会費管理, which is not registered.
                   Assert.Equal("寺院管理 （ﾊﾞｰｼﾞｮﾝｱｯﾌﾟします）", oSelect._Check0.Text)
                   Assert.True(oSelect._Check0.Checked)
                   Assert.Equal("護持会管理", oSelect._Check4.Text)
                   Assert.Equal("会費管理 （追加できます）", oSelect._Check5.Text)
                   Assert.False(oSelect._Check5.Checked)
                   Assert.Equal("郵便番号辞書 (更新日：令和6年04月01日)", oSelect.CheckZip.Text)
                   Assert.True(oSelect.CheckZip.Checked)
                   Assert.True(oSelect.QSelctX64.Checked)
                   ' Unchecking 寺院会計 changes its text to 現状のまま, and AssertUpdated later finds JKK
                   ' still at 3300.
                   oSelect._Check1.Checked = False
                   Assert.Equal("寺院会計 （現状のまま）", oSelect._Check1.Text)
                   oSelect.OKButton.PerformClick()
               End Sub
    End Function

    Private Shared Sub AssertUpdated()
        ' Only the checked app is replaced in its x64 folder, its data file is updated, and the
        ' local _CTL file keeps its text.
        Assert.Equal("JKR application 3301 (x64)", File.ReadAllText(InHome("System", "x64", "JKR3300.accde")).Trim())
        Assert.Equal("JKR data 3301", File.ReadAllText(InHome("System", "JKR3300.dat")).Trim())
        Assert.Equal("local settings", File.ReadAllText(InHome("System", "JKR3300_CTL.accdb")))
        ' The unchecked 寺院会計 keeps the file Install wrote.
        Assert.Equal("JKK 3300", File.ReadAllText(InHome("System", "x64", "JKK3300.accde")))
        ' The postcode dictionary, checked in the form, is installed along with the Master data.
        Assert.True(File.Exists(InHome("System", "MIBEDEXZip.accdb")))
        Assert.True(File.Exists(InHome("Master", "Master.dat")))
        ' Versions rise to 3301 for 寺院管理, 墓地管理 and 財産管理. 寺院会計 and 護持会管理 stay at 3300, and the
        ' first free slot stays empty.
        Assert.Equal({"AppSystem=寺院管理,JKR3300.accde,JKR3300.ico,R,242_236_110,3301,", "AppSystem=寺院会計,JKK3300.accde,JKK3300.ico,K,197_242_54,3300,",
                      "AppSystem=墓地管理,JKB3300.accde,JKB3300.ico,B,139_227_255,3301,", "AppSystem=財産管理,JKZ3300.accde,JKZ3300.ico,Z,255_188_55,3301,",
                      "AppSystem=護持会管理,JKS3300.accde,JKS3300.ico,S,1_2_3,3300,", "AppSystem=未登録,未登録,未登録,未登録,,,"}, File.ReadAllLines(InHome("setting.ini")).Take(6))
    End Sub

    <Fact>
    Public Sub M15_AutoCheckMarksTheAppsWithANewerVersion()
        Ui.Run(Sub()
                   ' Setting DlAutoCheck to 1 before the menu opens makes the menu check the
                   ' centre as it starts.
                   File.WriteAllText(InHome("settingsys.bps"), File.ReadAllText(InHome("settingsys.bps")).Replace("DlAutoCheck=", "DlAutoCheck=1"))
                   Dim f = OpenMenu()
                   Try
                       ' The four apps from Install are marked as having a newer version; the
                       ' fifth, 護持会管理, is not.
                       Assert.Equal({True, True, True, True, False}, {f.lblUp1, f.lblUp2, f.lblUp3, f.lblUp4, f.lblUp5}.Select(Function(l) l.Visible))
                       Assert.True(f.lblDLinfo.Visible)
                       Assert.Equal("ダウンロードセンターに新しいバージョンのアプリケーションがあります。", f.lblDLinfo.Text)
                   Finally
                       ' Closing in Finally keeps a failed assert from leaving the default Form1
                       ' open for the next test.
                       CloseMenu(f)
                   End Try
               End Sub)
    End Sub

    Public Shared Sub UpdateFromMedia()
        Dim f = OpenMenu()
        ' The replies are used in order: Yes to begin, the media folder, Yes, the select form, Yes
        ' to go on, and OK to the closing message.
        Using oAnswers As New Answers(Answers.Reply(DialogResult.Yes), Answers.PickFolder(Path.Combine(sCentre, "media")), Answers.Reply(DialogResult.Yes),
                                      SelectAndUpdate(), Answers.Reply(DialogResult.Yes), Answers.Reply(DialogResult.OK))
            f.mnbar_QVerUp.PerformClick()
            ' Pump waits until six dialogs are seen; if it times out, the failure text lists them.
            Assert.True(Answers.Pump(Function() oAnswers.Said.Count = 6), String.Join(vbLf, oAnswers.Said))
            Assert.StartsWith("終了|バージョンアップが終了しました。", oAnswers.Said.Last())
        End Using
    End Sub

    <Fact>
    Public Sub M16_LocalMediaUpdatesTheChosenApps()
        ' The child process runs UpdateFromMedia against the same Home folder, so this process can
        ' check the files it leaves.
        Part("UpdateFromMedia")
        AssertUpdated()
    End Sub

    ' Media that lacks a folder stops the update with its messages, and setting.ini stays.
    Public Shared Sub UpdateFromMediaLackingAFolder()
        Dim f = OpenMenu()
        Dim asBefore As String() = File.ReadAllLines(InHome("setting.ini"))
        Using oAnswers As New Answers(Answers.Reply(DialogResult.Yes), Answers.PickFolder(Path.Combine(sCentre, "media")), Answers.Reply(DialogResult.Yes),
                                      Sub(oForm)
                                          Dim oSelect As FrmSelectApp = oForm
                                          ' The Master folder is removed from the unpacked media
                                          ' while the select form is open, that is, after
                                          ' unpacking and before OK.
                                          Directory.Delete(InHome("DL", "Unzip", "UpdateFiles", "Master"), True)
                                          oSelect.OKButton.PerformClick()
                                          oSelect.QCXL.PerformClick()
                                      End Sub, Answers.Reply(DialogResult.Yes), Answers.Reply(DialogResult.OK), Answers.Reply(DialogResult.OK))
            f.mnbar_QVerUp.PerformClick()
            Assert.Equal("更新ファイル数無|バージョンアップするファイルはありません。", oAnswers.Said.Last())
        End Using
        ' A stopped update leaves setting.ini unchanged, line for line.
        Assert.Equal(asBefore, File.ReadAllLines(InHome("setting.ini")))
    End Sub

    <Fact>
    Public Sub M16_AMediaLackingAFolderUpdatesNothing()
        Part("UpdateFromMediaLackingAFolder")
    End Sub

    ' With DlAutoCheck=1 the menu shows the blue line; clicking it starts the download.
    Public Shared Sub UpdateFromCentre()
        Dim f = OpenMenu()
        ' Two checks declined first hold no connection that the third would wait for.
        Using New Answers(Answers.Reply(DialogResult.No), Answers.Reply(DialogResult.No))
            f.mnbar_QVerUpDL.PerformClick()
            f.mnbar_QVerUpDL.PerformClick()
        End Using
        Using oAnswers As New Answers(Answers.Reply(DialogResult.Yes), Answers.Reply(DialogResult.OK),
                                      SelectAndUpdate(), Answers.Reply(DialogResult.Yes), Answers.Reply(DialogResult.OK))
            ' A Label has no PerformClick, so its protected OnClick is invoked by reflection to
            ' raise Click.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.lblDLinfo, {EventArgs.Empty})
            ' The download gets a longer limit, 60, within which five dialogs must have been seen.
            Assert.True(Answers.Pump(Function() oAnswers.Said.Count = 5, 60), String.Join(vbLf, oAnswers.Said))
            ' The first dialog tells of newer information; the second says the download finished,
            ' with vbCr between its two lines.
            Assert.Contains("◆前回のバージョンアップより新しい情報があります。", oAnswers.Said(0))
            Assert.Equal("ダウンロード完了|ダウンロードが完了しました。" & vbCr & "次の画面でバージョンアップするアプリケーションを選択して下さい。", oAnswers.Said(1))
        End Using
    End Sub

    <Fact>
    Public Sub M17_DownloadCentreUpdatesAndRecordsTheDownload()
        ' The setting is written here, before the child starts its menu, so that the blue line is
        ' shown there.
        File.WriteAllText(InHome("settingsys.bps"), File.ReadAllText(InHome("settingsys.bps")).Replace("DlAutoCheck=", "DlAutoCheck=1"))
        Part("UpdateFromCentre")
        AssertUpdated()
        ' settingDL.inf records the download time in whole seconds and the date in yyyy/MM/dd
        ' HH:mm form.
        Assert.Matches("^\d+$", ReadSetting("settingDL.inf", "DownloadTime"))
        Assert.Matches("^\d{4}/\d\d/\d\d \d\d:\d\d$", ReadSetting("settingDL.inf", "DlLastMidified"))
    End Sub

    Public Shared Sub UpdateLauncher()
        ' An Answers with no replies. The menu is not closed here, since the job ends it.
        Using New Answers()
            OpenMenu().mnbar_QVerUpLC.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub M18_LauncherUpdateStartsMIBEDEXLCUWithTheNewLauncher()
        ' The watcher starts before the part, so the updater is caught while the job waits on it
        ' and is ended once seen.
        Dim oStarted = CloseWhenStarted("mono-sgen [^ ]*LC.MIBEDEXLCU.exe ")
        Part("UpdateLauncher")
        Dim sLine As String = oStarted()
        Assert.Contains("MIBEDEXLCU.exe " & InHome("MIBEDEX.exe") & " 3.3.0.0 ", sLine)
        Assert.EndsWith(Home & "\LC\Launcher\MIBEDEX.exe 3.10.0.0 " & Home & "\LC", sLine)
        ' The new launcher in LC\Launcher carries the version passed on the command line.
        Assert.Equal("3.10.0.0", FileVersionInfo.GetVersionInfo(InHome("LC", "Launcher", "MIBEDEX.exe")).FileVersion)
    End Sub
End Class
