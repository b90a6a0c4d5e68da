' Stand-in for the Windows Script Host shell (WScript.Shell): CreateShortcut and Save write a
' shortcut file of this stand-in's own plain form (one Name=Value line a property); Run starts a
' program, or a shortcut saved by Save through its target and arguments.

Namespace IWshRuntimeLibrary

    <Runtime.InteropServices.ProgId("WScript.Shell")>
    Public Class WshShell
        ''' <summary>
        ''' Any path gives a new shortcut with empty target, arguments and icon, while the Windows
        ''' Script Host opens an existing shortcut file with its saved properties when the path
        ''' names one.
        ''' </summary>
        Public Function CreateShortcut(sPath As String) As WshShortcut
            Return New WshShortcut With {.FullName = sPath}
        End Function

        Public Function Run(sCommand As String, Optional iWindowStyle As Integer = 1, Optional bWait As Boolean = False) As Integer
            Dim sProgram As String = sCommand.Trim()
            Dim sArgs As String = ""
            If sProgram.StartsWith("""") Then
                sArgs = Mid(sProgram, InStr(2, sProgram, """") + 1).Trim()
                sProgram = Mid(sProgram, 2, InStr(2, sProgram, """") - 2)
            ElseIf InStr(sProgram, " ") > 0 Then
                sArgs = Mid(sProgram, InStr(sProgram, " ") + 1)
                sProgram = Left(sProgram, InStr(sProgram, " ") - 1)
            End If
            If sProgram.EndsWith(".lnk", StringComparison.OrdinalIgnoreCase) AndAlso File.Exists(sProgram) Then
                Dim oLink As WshShortcut = WshShortcut.Load(sProgram)
                sProgram = oLink.TargetPath
                sArgs = oLink.Arguments
            End If
            Dim oInfo As New Diagnostics.ProcessStartInfo(sProgram, sArgs)
            Select Case iWindowStyle
                Case 0 : oInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Hidden
                Case 2, 6, 7 : oInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Minimized
                Case 3 : oInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Maximized
            End Select
            Dim oProc As Diagnostics.Process = Diagnostics.Process.Start(oInfo)
            If Not bWait Then Return 0
            oProc.WaitForExit()
            Return oProc.ExitCode
        End Function
    End Class

    Public Class WshShortcut
        Public Property FullName As String
        Public Property TargetPath As String = ""
        Public Property Arguments As String = ""
        Public Property IconLocation As String = ""

        Public Sub Save()
            File.WriteAllLines(FullName, {"TargetPath=" & TargetPath, "Arguments=" & Arguments,
                                          "IconLocation=" & IconLocation})
        End Sub

        Friend Shared Function Load(sPath As String) As WshShortcut
            Dim oLink As New WshShortcut With {.FullName = sPath}
            For Each sLine As String In File.ReadAllLines(sPath)
                Dim sValue As String = Mid(sLine, InStr(sLine, "=") + 1)
                Select Case Left(sLine, InStr(sLine, "=") - 1)
                    Case "TargetPath" : oLink.TargetPath = sValue
                    Case "Arguments" : oLink.Arguments = sValue
                End Select
            Next
            Return oLink
        End Function
    End Class

End Namespace
