' The jobs of MIBEDEXLCU (JOBS L1 to L7). Each starts the updater in a process of its own with the
' arguments of the job, as the launcher update starts it.
Public Class LauncherTests
    Private Shared ReadOnly sCurrent As String = InHome("Current", "MIBEDEX.exe")
    Private Shared ReadOnly sNewer As String = InHome("LC", "Launcher", "MIBEDEX.exe")
    Private Shared ReadOnly sLC As String = InHome("LC")
    ''' <summary>
    ''' Pattern for the current launcher once it is started again under mono-sgen from the Current
    ''' folder; L5 and L6 hand it to CloseWhenStarted before the updater runs, and a non-empty
    ''' result means the start was seen.
    ''' </summary>
    Private Const sStarted As String = "mono-sgen [^ ]*Current/MIBEDEX.exe$"

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts with an empty LC folder and a
    ''' Current folder holding only the installed launcher; both folders are deleted first because
    ''' File.Copy without overwrite throws when the target exists.
    ''' </summary>
    Public Sub New()
        Ui.Run(Sub() Install())
        For Each sDir In {InHome("Current"), sLC}
            If Directory.Exists(sDir) Then Directory.Delete(sDir, True)
        Next
        Directory.CreateDirectory(InHome("Current"))
        Directory.CreateDirectory(InHome("LC", "Launcher"))
        File.Copy(InHome("MIBEDEX.exe"), sCurrent)
        File.Copy(Path.Combine(Repo, "stubs", "obj", "download-centre", "newlauncher", "MIBEDEX.exe"), sNewer)
    End Sub

    ' The updater as it opens; what the steps named by the test do; what it shows after them.
    Public Shared Sub ShowUpdater()
        ' Runs in the child process that Updater starts: LCU_STEP, set in the test process before
        ' the start, picks the answers to queue and the button to click, and an empty step queues
        ' nothing and clicks nothing.
        Dim f As New MIBEDEXLCU.Form1
        Dim oSteps As New List(Of Action(Of Form))
        Dim sStep As String = Environment.GetEnvironmentVariable("LCU_STEP")
        Select Case Split(sStep, ":")(0)
            Case "Refused" : oSteps.AddRange({Answers.PickFile(InHome("ProgramStandIn.exe")), Answers.Reply(DialogResult.OK)})
            Case "New" : oSteps.Add(Answers.PickFile(sNewer))
            Case "OK" : oSteps.AddRange({Answers.Reply(DialogResult.Yes), Answers.Reply(DialogResult.OK)})
            Case "Twice" : oSteps.AddRange({Answers.Reply(DialogResult.Yes), Answers.Reply(DialogResult.No), Answers.Reply(DialogResult.OK)})
        End Select
        Using oAnswers As New Answers(oSteps.ToArray())
            f.Show()
            ' Lets the shown form's queued messages run before a button is clicked.
            Application.DoEvents()
            Select Case Split(sStep, ":")(0)
                Case "Refused" : f.QGetLauncher.PerformClick()
                Case "New" : f.QGetNewLauncher.PerformClick()
                Case "OK", "Twice" : f.QOK.PerformClick()
                Case "Cancel" : f.QCXL.PerformClick()
            End Select
            ' Output lines are, in order: target path, target version, source path, source
            ' version, OK state, warning, then each box as caption|text; the tests pick them by
            ' these positions, and box texts keep their vbCr breaks, so each box stays on one
            ' line.
            Console.WriteLine(String.Join(vbLf, {f.QTargetLauncher.Text, f.QTargetLauncherVsn.Text, f.QSourceLauncher.Text, f.QSourceLauncherVsn.Text,
                                                 "OK=" & f.QOK.Enabled, "Warning=" & If(f.LabelSelectError.Visible, f.LabelSelectError.Text, "")}.Concat(oAnswers.Said)))
        End Using
        f.Close()
    End Sub

    ''' <summary>
    ''' The child inherits LCU_STEP from this process. Its output must end with PART PASSED, which
    ''' Child.Main prints only when the part, including the Answers check in Dispose, raised
    ''' nothing; that last line is dropped, so lines a, b and PART PASSED give a and b.
    ''' </summary>
    Private Function Updater(sStep As String, ParamArray asArgs() As String) As String()
        Environment.SetEnvironmentVariable("LCU_STEP", sStep)
        Dim sOut As String = Child.Run("LauncherTests.ShowUpdater", asArgs)
        Assert.EndsWith("PART PASSED", sOut.Trim())
        Return Split(sOut.Trim(), vbLf).Reverse().Skip(1).Reverse().ToArray()
    End Function

    <Fact>
    Public Sub L1_ArgumentsShowBothLaunchersWithTheirFileVersions()
        ' Arguments 1 and 3 are the launchers and 2 and 4 their versions; the given 1.0 is not
        ' shown, as the versions come from the files.
        Dim asShown = Updater("", sCurrent, "1.0", sNewer, " ", " ")
        Assert.Equal({sCurrent, "3.3.0.0", sNewer, "3.10.0.0", "OK=True", "Warning="}, asShown.Take(6))
    End Sub

    <Fact>
    Public Sub L1_TheSameVersionWarnsAndANonLauncherDisablesOK()
        File.Copy(sCurrent, InHome("LC", "MIBEDEX.exe"))
        Assert.Equal({"OK=True", "Warning=新しいランチャはバージョンアップするランチャより古いか 同じです。"}, Updater("", sCurrent, " ", InHome("LC", "MIBEDEX.exe"), " ").Skip(4).Take(2))
        ' Skip(4).Take(2) picks the OK and warning lines.
        Assert.Equal({"OK=False", "Warning="}, Updater("", sCurrent, " ", InHome("ProgramStandIn.exe"), " ").Skip(4).Take(2))
    End Sub

    <Fact>
    Public Sub L2_NoArgumentsReadTheTestFile()
        File.WriteAllLines(InHome("~forTest.txt"), {sCurrent, "9.9", sNewer, "9.9"})
        ' With no arguments, the 9.9 versions in the test file are likewise replaced by the files'
        ' own versions.
        Assert.Equal({sCurrent, "3.3.0.0", sNewer, "3.10.0.0", "OK=True"}, Updater("").Take(5))
    End Sub

    <Fact>
    Public Sub L3_ANonLauncherIsRefusedAndTheEarlierChoiceStays()
        Dim asShown = Updater("Refused", sCurrent, " ", sNewer, " ")
        Assert.Equal(sCurrent, asShown(0))
        Assert.Equal("MIBEDEX.exe でなければなりません|指定のプログラム" & vbCr & InHome("ProgramStandIn.exe") & vbCr & "はランチャではありません。", asShown.Last())
    End Sub

    <Fact>
    Public Sub L4_TheNewLauncherIsChosen()
        Assert.Equal({sCurrent, "3.3.0.0", sNewer, "3.10.0.0", "OK=True"}, Updater("New", sCurrent, " ", " ", " ").Take(5))
    End Sub

    <Fact>
    Public Sub L5_OKCopiesTheNewLauncherAndStartsIt()
        Dim oStarted = CloseWhenStarted(sStarted)
        Dim asShown = Updater("OK", sCurrent, " ", sNewer, " ")
        Assert.Equal("バージョンアップ終了|ランチャのバージョンアップが終了しました。", asShown.Last())
        Assert.Equal("3.10.0.0", FileVersionInfo.GetVersionInfo(sCurrent).FileVersion)
        Assert.NotEqual("", oStarted())
    End Sub

    <Fact>
    Public Sub L5_AnOlderOrSameLauncherIsAskedTwiceAndNoDoesNothing()
        ' Target and source are swapped, so the source is the older; the second question answered
        ' No ends with nothing done, and the target keeps its version.
        Dim asShown = Updater("Twice", sNewer, " ", sCurrent, " ")
        Assert.Equal({"バージョンアップ確認|現在のバージョンより古いランチャになります。" & vbCr & "続けますか？", "再確認|現在のバージョンより古いランチャになります。" & vbCr & "本当によろしいですか？", "バージョンアップ中止|何もしませんでした"}, asShown.Skip(6))
        Assert.Equal("3.10.0.0", FileVersionInfo.GetVersionInfo(sNewer).FileVersion)
    End Sub

    <Fact>
    Public Sub L6_CancelRestartsTheCurrentLauncher()
        Dim oStarted = CloseWhenStarted(sStarted)
        Updater("Cancel", sCurrent, " ", sNewer, " ")
        Assert.NotEqual("", oStarted())
    End Sub

    <Fact>
    Public Sub L7_ClosingDeletesTheFolderOfArgumentFive()
        ' Only the fifth argument is given; ShowUpdater closes the form after printing, and by
        ' then the folder must be gone.
        Updater("", " ", " ", " ", " ", sLC)
        Assert.False(Directory.Exists(sLC))
    End Sub
End Class
