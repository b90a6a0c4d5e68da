' Stand-in for WMI's SWbemLocator of Windows: Win32_OperatingSystem answers with this machine's
' operating system, its name as Caption and its bits in OsArchitecture.

Namespace WbemScripting

    <Runtime.InteropServices.ProgId("WbemScripting.SWbemLocator")>
    Public Class SWbemLocator
        Public Function ConnectServer() As SWbemServices
            Return New SWbemServices
        End Function
    End Class

    Public Class SWbemServices
        Public Function ExecQuery(sQuery As String) As List(Of Win32_OperatingSystem)
            Dim oList As New List(Of Win32_OperatingSystem)
            ' Any query not matching this pattern gives an empty list here, while WMI answers
            ' queries for other classes too.
            If sQuery Like "*From Win32_OperatingSystem*" Then oList.Add(New Win32_OperatingSystem)
            Return oList
        End Function
    End Class

    Public Class Win32_OperatingSystem
        Public ReadOnly Property Caption As String
            Get
                Dim sName As String = Environment.OSVersion.VersionString
                If IO.File.Exists("/etc/os-release") Then
                    For Each sLine As String In IO.File.ReadAllLines("/etc/os-release")
                        If sLine.StartsWith("PRETTY_NAME=") Then sName = sLine.Substring(12).Trim(""""c)
                    Next
                End If
                Return sName
            End Get
        End Property

        Public ReadOnly Property OsArchitecture As String
            Get
                Return If(Environment.Is64BitOperatingSystem, "64-bit", "32-bit")
            End Get
        End Property
    End Class

End Namespace
