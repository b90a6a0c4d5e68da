' Runs a part of a test in a process of its own, started as a user starts a program: for the jobs
' that read the command line, find files beside the started program, or end the program.
Friend Module Child
    Private Const sPartVariable As String = "MIBEDEX_TEST_PART"

    Sub Main()
        Dim asPart() As String = Split(Environment.GetEnvironmentVariable(sPartVariable), ".")
        Try
            GetType(Child).Assembly.GetType("MIBEDEX.Tests." & asPart(0)).GetMethod(asPart(1)).Invoke(Nothing, Nothing)
            Console.WriteLine("PART PASSED")
        Catch ex As Reflection.TargetInvocationException
            Console.WriteLine(ex.InnerException.ToString())
        End Try
    End Sub

    ' Starts this test assembly with the arguments and runs the part ("Class.Sub"); the result is
    ' what it printed. A part still running after two minutes is ended.
    Public Function Run(sPart As String, ParamArray asArgs() As String) As String
        Return RunFrom(GetType(Child).Assembly.Location, sPart, asArgs)
    End Function

    ' The same, from a copy of this test assembly elsewhere.
    Public Function RunFrom(sAssembly As String, sPart As String, ParamArray asArgs() As String) As String
        Dim oInfo As New ProcessStartInfo("mono", """" & sAssembly & """ " & String.Join(" ", asArgs.Select(Function(s) """" & s & """"))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Home}
        oInfo.EnvironmentVariables(sPartVariable) = sPart
        Using oProc As Process = Process.Start(oInfo)
            Dim oOut = oProc.StandardOutput.ReadToEndAsync()
            If Not oProc.WaitForExit(120000) Then oProc.Kill()
            Return oOut.Result
        End Using
    End Function
End Module
