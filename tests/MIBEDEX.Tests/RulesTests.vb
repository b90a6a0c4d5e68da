Imports MIBEDEX

' The rules that the jobs rest on: the settings files, colours and names, the lock file, Access's
' version and bits, the version list, the serial number check.
Public Class RulesTests

    ''' <summary>
    ''' Two names that differ only in their third letter get one default colour, yet their app names
    ''' differ. An unknown prefix and an empty name both fall back to SystemColors.Control.
    ''' </summary>
    <Fact>
    Public Sub DefaultColoursNamesAndColourTextFollowTheDbPrefix()
        Assert.Equal(pbsgGetDefaultColor("JKS3300.accde"), pbsgGetDefaultColor("JKT3300.accde"))
        Assert.Equal(Drawing.SystemColors.Control, pbsgGetDefaultColor("XYZ.accde"))
        Assert.Equal(Drawing.SystemColors.Control, pbsgGetDefaultColor(""))
        Assert.Equal("護持会管理", pbsgGetDefaultAppName("JKS3300.accde"))
        ' A prefix with no known app name yields the placeholder ◆無名◆ rather than an empty string.
        Assert.Equal("◆無名◆", pbsgGetDefaultAppName("JKT3300.accde"))
        ' A bare prefix, with no version or extension, is enough. The colour text joins red, green
        ' and blue with underscores, the same form Sandbox writes into setting.ini.
        Assert.Equal("242_236_110", pbfncColor2String(pbsgGetDefaultColor("JKR")))
        ' ToArgb compares only the channel values, since Color equality also weighs whether a
        ' colour is named.
        Assert.Equal(Drawing.Color.FromArgb(1, 2, 3).ToArgb(), pbfncGetColorFromRGB("1_2_3").ToArgb())
        ' Text with fewer than three parts, or with parts that are not numbers, falls back to the
        ' control colour instead of failing.
        Assert.Equal(Drawing.SystemColors.Control, pbfncGetColorFromRGB("1_2"))
        Assert.Equal(Drawing.SystemColors.Control, pbfncGetColorFromRGB("red"))
    End Sub

    <Fact>
    Public Sub TheLockFileIsTheDbNameWithLaccdb()
        ' The lock file keeps the folder and the base name and swaps only the extension; an empty
        ' path gives an empty name.
        Assert.Equal("C:\A\JKR3300.laccdb", pbfbcGetldbName("C:\A\JKR3300.accde"))
        Assert.Equal("", pbfbcGetldbName(""))
    End Sub

    <Fact>
    Public Sub AccessVersionAndBitsComeFromTheFileAndItsManifest()
        Install()
        AccessPath = AccessExe
        stOsBit = "64"
        Assert.Equal("16", pbfncGetAccessVersion(AccessExe))
        pbsbGetAccessInfo()
        Assert.Equal({"Access2016 以上", "64", "x64"}, {stAccName, stAccBit, pbAppSubPath})
        ' With the manifest rewritten to x86, the bits follow its processorArchitecture rather
        ' than the 64-bit OS.
        File.WriteAllText(InHome("Access", "msaccess.exe.manifest"), "<assemblyIdentity processorArchitecture=""x86"" version=""16.0.0.0"" />")
        pbsbGetAccessInfo()
        Assert.Equal({"32", "x86"}, {stAccBit, pbAppSubPath})
        ' Without a manifest on a 64-bit OS, the bits stay empty while the sub path still falls to
        ' x86.
        File.Delete(InHome("Access", "msaccess.exe.manifest"))
        pbsbGetAccessInfo()
        Assert.Equal({"", "x86"}, {stAccBit, pbAppSubPath})
        ' On a 32-bit OS the bits come out as 32 even without a manifest.
        stOsBit = "32"
        pbsbGetAccessInfo()
        Assert.Equal("32", stAccBit)
        AccessPath = ""
        pbsbGetAccessInfo()
        Assert.Equal({"不明", ""}, {stAccName, stAccBit})
    End Sub

    <Fact>
    Public Sub TheVersionListTargetsOnlyNewerAppsAndSkipsDashLines()
        Install()
        ' Each line is code;version. The dashed JKK line is skipped even though 9999 is above
        ' JKK's 3300. JKR's 3301 beats its registered 3300, JKB's equal 3300 does not, and JKG is
        ' not registered at all.
        File.WriteAllText(JKP3301.pbDLedInfo, "-JKK;9999" & vbCrLf & "JKR;3301" & vbCrLf & "JKB;3300" & vbCrLf & "JKG;3301" & vbCrLf, Text.Encoding.UTF8)
        strAppDbs(1) = "JKR3300.accde" : strAppVersion(1) = "3300"
        strAppDbs(2) = "JKK3300.accde" : strAppVersion(2) = "3300"
        strAppDbs(3) = "JKB3300.accde" : strAppVersion(3) = "3300"
        JKP3301.pbsbCheckDlVersionUp(True)
        Assert.True(JKP3301.pbExistNewVsn)
        ' Only JKR becomes the target, yet the info list keeps every undashed line in file order,
        ' whether registered or not.
        Assert.Equal("JKR", JKP3301.pbsTargetApp)
        Assert.Equal({"JKR", "JKB", "JKG"}, JKP3301.pbDlInfoApp)
    End Sub

    <Fact>
    Public Sub SettingDLInfIsWrittenAndReadBack()
        Install()
        ' 125 seconds read back as 2分5秒, from 2 × 60 + 5.
        pbDlTime = 125
        pbDlLastMidified = "2026/12/01 10:00"
        pbsbPutDownloadTime()
        Dim sTime As String = "", sDate As String = "", sDled As String = ""
        pbsbGetDownloadInf(sTime, sDate, sDled)
        Assert.Equal({"2分5秒", "2026/12/01 10:00"}, {sTime, sDled})
        ' The date part is not fixed by this test, so only its shape is checked.
        Assert.Matches("^\d{4}/\d\d/\d\d \d\d:\d\d$", sDate)
        ' A hand-written file with a line lacking = is still read: DlLastMidified comes back,
        ' while DownloadTime=60 gives an empty time text.
        File.WriteAllLines(pbDlTimeInf, {"DlLastMidified=2026/01/01 00:00", "broken line", "DownloadTime=60"})
        pbsbGetDownloadInf(sTime, sDate, sDled)
        Assert.Equal({"", "2026/01/01 00:00"}, {sTime, sDled})
    End Sub

    <Fact>
    Public Sub ALineWithoutColourGetsTheDefaultColourWrittenBack()
        Ui.Run(Sub()
                   Install()
                   ' The app line stops after the mark R, with no colour, version or trailing
                   ' fields, and WinSize is given a value that is not a number.
                   File.WriteAllLines(InHome("setting.ini"), {"AppName=menu", "AppSystem=寺院管理,JKR3300.accde,JKR3300.ico,R"})
                   File.WriteAllText(InHome("settingsys.bps"), File.ReadAllText(InHome("settingsys.bps")).Replace("WinSize=1", "WinSize=x"))
                   CloseMenu(OpenMenu())
                   Dim asLines = File.ReadAllLines(InHome("setting.ini"))
                   Assert.Equal("AppName=menu", asLines(0))
                   ' Opening and closing the menu writes the line back with JKR's default colour
                   ' and two empty fields after it.
                   Assert.Equal("AppSystem=寺院管理,JKR3300.accde,JKR3300.ico,R,242_236_110,,", asLines(1))
                   ' Only two lines were written in, yet the rewritten file holds 11.
                   Assert.Equal(11, asLines.Length)
                   Assert.Equal("1", ReadSetting("settingsys.bps", "WinSize"))
               End Sub)
    End Sub

    <Fact>
    Public Sub AWrongSerialNumberIsRefused()
        Ui.Run(Sub()
                   Install()
                   Dim f = OpenMenu()
                   ' The replies are used in order: Yes, the media folder, Yes, the select form
                   ' handler, and a final OK.
                   Using oAnswers As New Answers(Answers.Reply(DialogResult.Yes), Answers.PickFolder(Path.Combine(Repo, "stubs", "obj", "download-centre", "media")), Answers.Reply(DialogResult.Yes),
                                                 Sub(oForm)
                                                     Dim oSelect As FrmSelectApp = oForm
                                                     ' Box 4 is given a wrong serial number; after OK
                                                     ' refuses it, QCXL closes the form.
                                                     oSelect._Check4.Checked = True
                                                     oSelect._QSerialNumber4.Text = "1234567890"
                                                     oSelect.OKButton.PerformClick()
                                                     oSelect.QCXL.PerformClick()
                                                 End Sub, Answers.Reply(DialogResult.OK))
                       f.mnbar_QVerUp.PerformClick()
                       Assert.True(Answers.Pump(Function() oAnswers.Said.Count = 5), String.Join(vbLf, oAnswers.Said))
                       Assert.Equal("ｼﾘｱﾙ番号|ｼﾘｱﾙ番号が不正です", oAnswers.Said.Last())
                   End Using
                   CloseMenu(f)
                   ' The x64 application keeps the text Install wrote.
                   Assert.Equal("JKR 3300", File.ReadAllText(InHome("System", "x64", "JKR3300.accde")))
               End Sub)
    End Sub
End Class
