Imports System.Reflection

' Answers, in order, the modal boxes and dialogs that a job opens, and records what each said
' (caption|text). A box that comes when no answer is left is closed and noted in Unexpected.
Friend Class Answers
    Implements IDisposable

    Private ReadOnly oQueue As New Queue(Of Action(Of Form))
    Private ReadOnly oSeen As New HashSet(Of Form)
    Private ReadOnly oTimer As New Timer With {.Interval = 50}
    Public ReadOnly Said As New List(Of String)
    Public Unexpected As String = ""

    Public Sub New(ParamArray aAnswers() As Action(Of Form))
        For Each oAnswer In aAnswers
            oQueue.Enqueue(oAnswer)
        Next
        AddHandler oTimer.Tick, AddressOf Tick
        oTimer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse Not f.Visible OrElse oSeen.Contains(f) Then Continue For
            oSeen.Add(f)
            Dim sText As String = f.Text & "|" & Field(f, "msgbox_text")
            Said.Add(sText)
            ' Answered from the message queue, not inside Tick, so that a box that the answer
            ' opens is answered in its turn.
            f.BeginInvoke(Sub() Answer(f, sText))
        Next
    End Sub

    Private Sub Answer(f As Form, sText As String)
        Try
            If oQueue.Count = 0 Then Throw New InvalidOperationException("no answer left")
            oQueue.Dequeue()(f)
        Catch ex As Exception
            Unexpected &= sText & ": " & ex.Message & vbLf
            If f.Visible Then f.DialogResult = DialogResult.Cancel
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        oTimer.Stop()
        oTimer.Dispose()
        Assert.True(Unexpected = "", Unexpected)
    End Sub

    ' Waits, with the message loop running, until the condition holds or the seconds pass.
    Public Shared Function Pump(bDone As Func(Of Boolean), Optional iSeconds As Integer = 20) As Boolean
        Dim dEnd As Date = Date.Now.AddSeconds(iSeconds)
        Do Until bDone() OrElse Date.Now > dEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return bDone()
    End Function

    Public Shared Function Reply(oResult As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = oResult
    End Function

    Public Shared Function PickFile(sPath As String) As Action(Of Form)
        Return Sub(f)
                   Dim oDialog As Object = Field(f, "owner")
                   CType(Field(oDialog, "fileNameComboBox"), ComboBox).Text = sPath
                   CType(Field(oDialog, "openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    Public Shared Function PickFolder(sPath As String) As Action(Of Form)
        Return Sub(f)
                   Dim oDialog As FolderBrowserDialog = Field(f, "owner")
                   oDialog.SelectedPath = sPath
                   CType(Field(oDialog, "okButton"), Button).PerformClick()
               End Sub
    End Function

    Public Shared Function Field(o As Object, sName As String) As Object
        Dim t As Type = o.GetType()
        Do Until t Is Nothing
            Dim fi As FieldInfo = t.GetField(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
            If fi IsNot Nothing Then Return fi.GetValue(o)
            t = t.BaseType
        Loop
        Return Nothing
    End Function
End Class
