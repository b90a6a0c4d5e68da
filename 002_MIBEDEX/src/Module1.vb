''' <summary>
''' Deletes folders and files even when they carry the read-only attribute. The string overload of
''' DeleteDirectory checks that the path is non-empty and exists, then passes a DirectoryInfo to the
''' recursive overload. That overload clears read-only on files, descends into subfolders, then
''' clears the folder's own flag and deletes it. ReleaseReadOnly and DeleteFileIgnoreReadOnly handle
''' a single file.
''' </summary>
Module Module1
    Public Sub DeleteDirectory(ByVal stDirPath As String)

        If stDirPath <> "" Then
            If IO.Directory.Exists(stDirPath) Then
                DeleteDirectory(New IO.DirectoryInfo(stDirPath))
            End If
        End If

    End Sub

    Public Sub DeleteDirectory(ByVal hDirectoryInfo As IO.DirectoryInfo)

        ' Any exception is swallowed, so a partial deletion returns silently. Each recursive call
        ' has its own Try, so a failing subfolder does not stop its siblings.
        Try

            Dim hFileInfo As IO.FileInfo

            For Each hFileInfo In hDirectoryInfo.GetFiles()
                If (hFileInfo.Attributes And IO.FileAttributes.ReadOnly) =
                    IO.FileAttributes.ReadOnly Then
                    ' Setting Normal replaces every other attribute too, not just ReadOnly.
                    hFileInfo.Attributes = IO.FileAttributes.Normal
                End If
            Next

            Dim hSubDirectoryInfo As IO.DirectoryInfo

            For Each hSubDirectoryInfo In hDirectoryInfo.GetDirectories()
                DeleteDirectory(hSubDirectoryInfo)
            Next

            If (hDirectoryInfo.Attributes And IO.FileAttributes.ReadOnly) =
            IO.FileAttributes.ReadOnly Then
                hDirectoryInfo.Attributes = IO.FileAttributes.Directory
            End If '## Root Directory Attributes Recover

            hDirectoryInfo.Delete(True)

        Catch ex As Exception
            Return
        End Try

    End Sub

    Public Sub ReleaseReadOnly(ByVal sFile As String)

        '## ReadOnly属性が付いているか調べる
        If (System.IO.File.GetAttributes(sFile) And
            System.IO.FileAttributes.ReadOnly) <> 0 Then
            '## ReadOnly属性を削除

            Dim attr As System.IO.FileAttributes =
                System.IO.File.GetAttributes(sFile)
            'ReadOnly属性を取り消す
            attr = attr And (Not System.IO.FileAttributes.ReadOnly)
            ' Only the ReadOnly bit is cleared, keeping the other attributes. Nothing here catches
            ' the exception raised for a missing file.
            System.IO.File.SetAttributes(sFile, attr)
        End If

    End Sub

    'FileInfoを使用してReadOnlyを無視して削除する
    Public Sub DeleteFileIgnoreReadOnly(ByVal stFilePath As String)
        ' A missing file does nothing. Other failures are shown with the path, not rethrown.
        Dim fi As New IO.FileInfo(stFilePath)
        Try
            'ファイルが存在しているか確認
            If (fi.Exists) Then
                If (fi.Attributes And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                    fi.Attributes = IO.FileAttributes.Normal
                End If
                'ファイルを削除する
                fi.Delete()
            End If
        Catch ex As Exception
            MsgBox("file=" & stFilePath & vbCr & ex.Message, MsgBoxStyle.OkOnly, "DeleteFileIgnoreReadOnly")
        End Try
    End Sub

End Module
