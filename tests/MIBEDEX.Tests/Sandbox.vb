<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Lays out beside MIBEDEX.exe in the test output, fresh for each test, what a user's machine
' holds: the shipped settings files, System\x86 and x64 with the sample applications, their icons
' and the workgroup file, System\Optional with the converters, and the Access stand-in.
Friend Module Sandbox
    Public ReadOnly Home As String = Path.GetDirectoryName(GetType(MIBEDEX.Form1).Assembly.Location)
    Public ReadOnly Repo As String = FindRepo()
    Public ReadOnly AccessExe As String = Path.Combine(Home, "Access", "MSACCESS.EXE")

    Private Function FindRepo() As String
        Dim sDir As String = Home
        Do Until Directory.Exists(Path.Combine(sDir, "002_MIBEDEX"))
            sDir = Path.GetDirectoryName(sDir)
        Loop
        Return sDir
    End Function

    Public Function InHome(ParamArray asParts() As String) As String
        Return Path.Combine({Home}.Concat(asParts).ToArray())
    End Function

    ' bRegistered: settingsys.bps and setting.ini hold Access and the apps, as after a search.
    Public Sub Install(Optional bRegistered As Boolean = True, Optional sApps As String = "JKR,JKK,JKB,JKZ")
        For Each sDir In {"System", "Access", "DL", "LC", "Master", "Media"}
            If Directory.Exists(InHome(sDir)) Then Directory.Delete(InHome(sDir), True)
        Next
        For Each sFile In Directory.GetFiles(Home).Where(Function(s) s Like "*.lnk" OrElse s Like "*.bps" OrElse s Like "*.inf" OrElse s Like "*.ini" OrElse s Like "*.txt" OrElse s Like "*JKR3001.exe" OrElse s Like "*JMU3003.exe")
            File.Delete(sFile)
        Next
        For Each sFile In {"setting.ini", "settingApps.inf"}
            File.Copy(Path.Combine(Repo, "002_MIBEDEX", "src", sFile), InHome(sFile))
        Next
        For Each sBits In {"x86", "x64", "Optional"}
            Directory.CreateDirectory(InHome("System", sBits))
            File.WriteAllText(InHome("System", sBits, "JIKRSYS.sys"), "workgroup")
        Next
        For Each sCode In Split(sApps, ",")
            File.WriteAllText(InHome("System", "x86", sCode & "3300.accde"), sCode & " 3300")
            File.WriteAllText(InHome("System", "x64", sCode & "3300.accde"), sCode & " 3300")
            File.Copy(Path.Combine(Repo, "002_MIBEDEX", "src", "Resources", "blank.ico"), InHome("System", sCode & "3300.ico"))
            File.WriteAllText(InHome("System", "Optional", sCode & "3000WRV.sye"), "converter")
        Next
        Directory.CreateDirectory(InHome("Access"))
        File.Copy(InHome("ProgramStandIn.exe"), AccessExe)
        File.WriteAllText(InHome("Access", "msaccess.exe.manifest"),
                          "<assembly>" & vbCrLf & "    <assemblyIdentity processorArchitecture=""amd64"" version=""16.0.0.0"" />" & vbCrLf & "</assembly>")
        If bRegistered Then
            File.WriteAllLines(InHome("settingsys.bps"), {"AccessPath=" & AccessExe, "AccessBit=64", "AppPath=" & Home & "\System\", "AppPic=", "WinSize=1", "DlAutoCheck="})
            Dim oLines As New List(Of String)
            Dim asNames As New Dictionary(Of String, String) From {{"JKR", "寺院管理,JKR3300.accde,JKR3300.ico,R,242_236_110"}, {"JKK", "寺院会計,JKK3300.accde,JKK3300.ico,K,197_242_54"},
                {"JKB", "墓地管理,JKB3300.accde,JKB3300.ico,B,139_227_255"}, {"JKZ", "財産管理,JKZ3300.accde,JKZ3300.ico,Z,255_188_55"}}
            For Each sCode In Split(sApps, ",")
                oLines.Add("AppSystem=" & asNames(sCode) & ",3300,")
            Next
            Do While oLines.Count < 10
                oLines.Add("AppSystem=未登録,未登録,未登録,未登録,,,")
            Loop
            File.WriteAllLines(InHome("setting.ini"), oLines)
        End If
    End Sub

    Public Function ReadSetting(sFile As String, sKey As String) As String
        Return File.ReadAllLines(InHome(sFile)).Where(Function(s) s.StartsWith(sKey & "=")).Select(Function(s) s.Substring(sKey.Length + 1)).FirstOrDefault()
    End Function

    ' The menu as the program starts it: the default instance of Form1, shown.
    Public Function OpenMenu() As MIBEDEX.Form1
        Dim f As MIBEDEX.Form1 = MIBEDEX.My.MyProject.Forms.Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Sub CloseMenu(f As Form)
        f.Close()
        f.Dispose()
    End Sub
End Module

' Processes that a job started outside the test: found and ended by their command line.
Friend Module Processes
    Public Function CommandLineOf(sPattern As String) As String
        Dim oProc = Process.Start(New ProcessStartInfo("pgrep", "-af -- """ & sPattern & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim sOut As String = oProc.StandardOutput.ReadToEnd()
        oProc.WaitForExit()
        Return sOut.Trim()
    End Function

    Public Sub Kill(sPattern As String)
        Process.Start(New ProcessStartInfo("pkill", "-f -- """ & sPattern & """") With {.UseShellExecute = False}).WaitForExit()
    End Sub

    ' Waits on another thread for a program that the job starts and waits for, notes its command
    ' line and ends it, as a user closing its window.
    Public Function CloseWhenStarted(sPattern As String) As Func(Of String)
        Dim sSeen As String = ""
        Dim oThread As New Threading.Thread(Sub()
                                                 Dim dEnd As Date = Date.Now.AddSeconds(20)
                                                 Do While sSeen = "" AndAlso Date.Now < dEnd
                                                     Threading.Thread.Sleep(200)
                                                     sSeen = CommandLineOf(sPattern)
                                                 Loop
                                                 Kill(sPattern)
                                             End Sub)
        oThread.Start()
        Return Function()
                   oThread.Join()
                   Return sSeen
               End Function
    End Function
End Module

' Runs every test's work on one thread that lives as long as the run, as the program runs all its
' forms on one thread.
Friend Module Ui
    Private ReadOnly oWork As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly oThread As Threading.Thread = StartThread()

    Private Function StartThread() As Threading.Thread
        Dim t As New Threading.Thread(Sub()
                                          For Each oAction In oWork.GetConsumingEnumerable()
                                              oAction()
                                          Next
                                      End Sub) With {.IsBackground = True}
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Public Sub Run(oAction As Action)
        Dim oError As Exception = Nothing
        Using oDone As New Threading.ManualResetEventSlim
            oWork.Add(Sub()
                          Try
                              oAction()
                          Catch ex As Exception
                              oError = ex
                          Finally
                              oDone.Set()
                          End Try
                      End Sub)
            oDone.Wait()
        End Using
        If oError IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(oError).Throw()
    End Sub
End Module
