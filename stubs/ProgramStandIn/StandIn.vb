' Stand-in for Microsoft Access (as MSACCESS.EXE) and for the suite's JKR3001.exe and JMU3003.exe:
' a window that shows the arguments it got and ends when closed. Started with "/runtime <file>",
' it is titled with the file's name and holds that file's lock file (<name>.laccdb beside it)
' until the window closes, as Access does.
Module StandIn

    Sub Main(ByVal asArgs() As String)
        Dim sFile As String = ""
        Dim sLock As String = ""
        Dim oLock As IO.FileStream = Nothing
        Dim i As Integer

        For i = 0 To asArgs.Length - 2
            If asArgs(i) = "/runtime" Then sFile = asArgs(i + 1)
        Next

        Dim frm As New Form With {.Text = IO.Path.GetFileName(Application.ExecutablePath), .Width = 480, .Height = 200}
        frm.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Text = String.Join(vbCrLf, asArgs)})
        If sFile <> "" Then
            frm.Text = Mid(sFile, sFile.LastIndexOfAny({"\"c, "/"c}) + 2)
            sLock = IO.Path.ChangeExtension(sFile, ".laccdb")
            oLock = New IO.FileStream(sLock, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite Or IO.FileShare.Delete)
        End If

        Application.Run(frm)

        If oLock IsNot Nothing Then
            oLock.Close()
            IO.File.Delete(sLock)
        End If
    End Sub

End Module
