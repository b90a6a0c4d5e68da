Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnbar_QVerUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnbar_QVerUpDL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lblProcessMsg As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents QDlCXL As System.Windows.Forms.Button
    Friend WithEvents LabelTimer As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmdPopSetCaption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _mnbar_Hozonkanri As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnbar_QSetDlConfirm As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lblDLinfo As System.Windows.Forms.Label
    Friend WithEvents lblUp1 As System.Windows.Forms.Label
    Friend WithEvents lblUp2 As System.Windows.Forms.Label
    Friend WithEvents lblUp4 As System.Windows.Forms.Label
    Friend WithEvents lblUp3 As System.Windows.Forms.Label
    Friend WithEvents lblUp8 As System.Windows.Forms.Label
    Friend WithEvents lblUp7 As System.Windows.Forms.Label
    Friend WithEvents lblUp6 As System.Windows.Forms.Label
    Friend WithEvents lblUp5 As System.Windows.Forms.Label
    Friend WithEvents lblUp10 As System.Windows.Forms.Label
    Friend WithEvents lblUp9 As System.Windows.Forms.Label
    Friend WithEvents lblDLinfoS As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents mnbar_QVerUpLC As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripSeparator
    Friend WithEvents mnbar_home As ToolStripMenuItem
    Friend WithEvents mnbar_VSN As ToolStripMenuItem

    Private Structure OPENFILENAME
        Public lStructSize As Integer
        Public hWndOwner As Integer
        Public hInstance As Integer
        Public lpstrFilter As String
        Public lpstrCustomFilter As String
        Public nMaxCustFilter As Integer
        Public nFilterIndex As Integer
        Public lpstrFile As String
        Public nMaxFile As Integer
        Public lpstrFileTitle As String
        Public nMaxFileTitle As Integer
        Public lpstrInitialDir As String
        Public lpstrTitle As String
        Public flags As Integer
        Public nFileOffset As Short
        Public nFileExtension As Short
        Public lpstrDefExt As String
        Public lCustData As Integer
        Public lpfnHook As Integer
        Public lpTemplateName As String
    End Structure
End Class
