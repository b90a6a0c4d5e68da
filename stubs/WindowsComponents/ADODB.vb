' Stand-in for ADO (ADODB), the data access component of Windows, which this machine lacks.
' Connection opens the file named as Data Source in its connection string with Mono.Data.Sqlite
' and runs the SQL it is given there; Recordset holds the rows that came back; Stream reads a text
' file in the charset set. Only the members that MIBEDEX calls are here.
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Class Connection
        Public Property ConnectionString As String = ""
        Private oDb As SqliteConnection

        Public Sub Open()
            Dim sFile As String = ""
            For Each sPart As String In Split(ConnectionString, ";")
                If sPart.Trim().StartsWith("Data Source=", StringComparison.OrdinalIgnoreCase) Then
                    sFile = Mid(sPart.Trim(), Len("Data Source=") + 1)
                End If
            Next
            ' The path is written the Windows way; SQLite opens it with this machine's separator.
            sFile = sFile.Replace("\"c, Path.DirectorySeparatorChar)
            If Not File.Exists(sFile) Then Throw New FileNotFoundException(sFile)
            oDb = New SqliteConnection("Data Source=" & sFile)
            oDb.Open()
        End Sub

        Public Function Execute(sSQL As String) As Recordset
            Dim oRS As New Recordset
            Using oCmd As New SqliteCommand(sSQL, oDb)
                Using oReader = oCmd.ExecuteReader()
                    Do While oReader.Read()
                        Dim oRow As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                        For i As Integer = 0 To oReader.FieldCount - 1
                            oRow(oReader.GetName(i)) = oReader.GetValue(i)
                        Next
                        oRS.Rows.Add(oRow)
                    Loop
                End Using
            End Using
            Return oRS
        End Function

        Public Sub Close()
            If oDb IsNot Nothing Then oDb.Close()
            oDb = Nothing
        End Sub
    End Class

    Public Class Recordset
        ' The rows that came back; the stand-in stays on the first, as no caller moves on.
        Friend ReadOnly Rows As New List(Of Dictionary(Of String, Object))

        Public ReadOnly Property BOF As Boolean
            Get
                Return Rows.Count = 0
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return Rows.Count = 0
            End Get
        End Property

        Public ReadOnly Property Fields(sName As String) As Field
            Get
                Return New Field With {.Value = Rows(0)(sName)}
            End Get
        End Property

        Public Sub Close()
            Rows.Clear()
        End Sub
    End Class

    Public Class Field
        Public Property Value As Object
    End Class

    <Runtime.InteropServices.ProgId("ADODB.Stream")>
    Public Class Stream
        Public Property Charset As String = "Unicode"
        Private abData As Byte() = New Byte() {}

        Public Sub Open()
            abData = New Byte() {}
        End Sub

        Public Sub LoadFromFile(sFile As String)
            abData = File.ReadAllBytes(sFile)
        End Sub

        Public Function ReadText() As String
            Using sr As New StreamReader(New MemoryStream(abData), Text.Encoding.GetEncoding(Charset))
                Return sr.ReadToEnd()
            End Using
        End Function

        Public Sub Close()
            abData = New Byte() {}
        End Sub
    End Class

End Namespace
