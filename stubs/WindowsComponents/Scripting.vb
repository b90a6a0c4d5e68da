' Stand-in for the Scripting runtime's FileSystemObject of Windows, on System.IO: the members that
' MIBEDEX's file search uses. Paths may be written with \ or /.

Namespace Scripting

    <Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        Public Function GetParentFolderName(sPath As String) As String
            Dim iSep As Integer = sPath.TrimEnd("\"c, "/"c).LastIndexOfAny({"\"c, "/"c})
            Return If(iSep < 0, "", sPath.Substring(0, iSep))
        End Function

        Public Function GetFileName(sPath As String) As String
            Dim sTrim As String = sPath.TrimEnd("\"c, "/"c)
            Return sTrim.Substring(sTrim.LastIndexOfAny({"\"c, "/"c}) + 1)
        End Function

        Public Function FolderExists(sPath As String) As Boolean
            Return sPath <> "" AndAlso Directory.Exists(sPath)
        End Function

        Public Function GetFolder(sPath As String) As Folder
            If Not FolderExists(sPath) Then Throw New DirectoryNotFoundException(sPath)
            ' Path keeps the string as passed, relative or not, while the Windows FileSystemObject
            ' gives the full path.
            Return New Folder With {.Path = sPath}
        End Function
    End Class

    Public Class Folder
        Public Property Path As String

        Public ReadOnly Property Files As List(Of File)
            Get
                ' This is a numbered list, while the Windows Files collection is keyed by file
                ' name.
                Dim oList As New List(Of File)
                For Each sFile As String In Directory.GetFiles(Path)
                    oList.Add(New File With {.Path = sFile, .Name = IO.Path.GetFileName(sFile)})
                Next
                Return oList
            End Get
        End Property

        Public ReadOnly Property SubFolders As List(Of Folder)
            Get
                Dim oList As New List(Of Folder)
                For Each sDir As String In Directory.GetDirectories(Path)
                    oList.Add(New Folder With {.Path = sDir})
                Next
                Return oList
            End Get
        End Property
    End Class

    Public Class File
        Public Property Name As String
        Public Property Path As String
    End Class

End Namespace
