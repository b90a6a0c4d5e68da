Option Strict Off
Option Explicit On
Imports System.IO.Compression
Imports System.Net
Imports System.Text.Encoding
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

#Region "API"

#Region "API宣言"

    '-引数------------------------------------------------------------------------------
    Private Const SPI_GETWORKAREA As Short = 48
    ''' <summary>
    ''' Each OFN value is a single bit, so several are combined with Or into one flags field.
    ''' </summary>
    Private Const OFN_HIDEREADONLY As Integer = &H4
    Private Const OFN_OVERWRITEPROMPT As Integer = &H2 '上書き確認メッセージが表示されます 
    Private Const OFN_FILEMUSTEXIST As Integer = &H1000 '存在するファイル名しか指定できません 
    Private Const OFN_PATHMUSTEXIST As Integer = &H800 '存在するパスしか指定できません 
    Private Const OFN_EXPLORER As Integer = &H80000 'エクスプローラで利用されるダイアログになります 
    Private Const WM_SETTEXT As Integer = 12 'ウィンドウに文字列をセット
    Private Const WM_ACTIVATE As Integer = 6 'ウィンドウをアクティブにする
    Private Const WA_ACTIVE As Integer = 1 '非クリック
    ''' <summary>
    ''' BM_CLICK (245 = &amp;HF5) sent to a button handle makes that button raise its click as if
    ''' pressed.
    ''' </summary>
    Private Const BM_CLICK As Integer = 245 'ボタンクリック
    '-関数------------------------------------------------------------------------------
    Private Declare Function FindWindow Lib "User32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    ''' <summary>
    ''' lParam is declared ByRef, so the address of the Integer is sent rather than its value.
    ''' Messages that take a plain number in lParam need a different declaration, or the target
    ''' reads a pointer.
    ''' </summary>
    Private Declare Function SendMessage Lib "User32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    ''' <summary>
    ''' PostMessage queues the message and returns at once without waiting for the target window to
    ''' handle it. SendMessage, by contrast, blocks until the target has processed the message.
    ''' </summary>
    Private Declare Function PostMessage Lib "user32.dll" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' The "A" entry points pass strings in the system ANSI code page. Characters outside that code
    ''' page do not survive the call.
    ''' </summary>
    Private Declare Function SetWindowText Lib "User32" Alias "SetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String) As Integer
    ''' <summary>
    ''' A zero for hWnd1 searches top-level windows. A zero for hWnd2 starts with the first child,
    ''' and the result is zero when nothing matches.
    ''' </summary>
    Private Declare Function FindWindowEx Lib "User32" Alias "FindWindowExA" (ByVal hWnd1 As Integer, ByVal hWnd2 As Integer, ByVal lpsz1 As String, ByVal lpsz2 As String) As Integer
    'アクティブウィンドウのタイトル名を取得
    Private Declare Function GetWindowText Lib "User32" Alias "GetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String, ByVal cch As Integer) As Integer
    'ワーキングエリア取得
    Private Declare Function SystemParametersInfo Lib "User32" Alias "SystemParametersInfoA" (ByVal uAction As Integer, ByVal uParam As Integer, ByRef lpvParam As Integer, ByVal fuWinIni As Integer) As Integer
    'ファイルOpen
    Private Declare Function GetOpenFileName Lib "comdlg32.dll" Alias "GetOpenFileNameA" (ByRef pOpenfilename As OPENFILENAME) As Integer
    ''' <summary>
    ''' The structure is passed ByRef because the dialog writes the chosen path and flags back into
    ''' it. The zero/non-zero result tells whether the user confirmed.
    ''' </summary>
    Private Declare Function GetSaveFileName Lib "comdlg32.dll" Alias "GetSaveFileNameA" (ByRef pOpenfilename As OPENFILENAME) As Integer
    ''' <summary>
    ''' This changes the current directory for the whole process. Every relative path opened
    ''' afterwards, in any form, resolves against the new folder.
    ''' </summary>
    Private Declare Function SetCurrentDirectory Lib "kernel32" Alias "SetCurrentDirectoryA" (ByVal CurrentDir As String) As Integer
#End Region

#Region "データ型宣言"
#End Region

#End Region

#Region "変数宣言"
    Private strWRK As String   'ワーク
    ''' <summary>
    ''' Short fits the registered count, which stays at ten or fewer for the ten launch buttons.
    ''' </summary>
    Private intAppCount As Short 'アプリ登録数
    '-コンバート関連--------------------------------------------------------------------
    Private Const strConvertDBR As String = "JKR3000WRV.sye"
    Private Const strConvertDBK As String = "JKK3000WRV.sye"
    Private Const strConvertDBB As String = "JKB3000WRV.sye"
    Private Const strConvertDBZ As String = "JKZ3000WRV.sye"
    '-Downroad用変数------------------
    Private iiCount As Integer
    Private icCount As Integer
    Private stLinks() As String
    Private stMyVsn As String
    ''' <summary>
    ''' WebClient raises its async progress and completed events on the context that started the
    ''' download. Started from the UI thread, its handlers can update controls directly.
    ''' </summary>
    Private downloadClient As WebClient
#End Region

#Region "コントロール"
    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

#End Region

#Region "フォームロード"


#End Region

#Region "終了処理"

#End Region

#Region "バージョン情報表示"


#End Region

#Region "クローズボタン"

#End Region

#Region "Quit(mousedown)"
#End Region


#Region "Quit(clickくファイル出力）"

#End Region

#Region "システムのプロセス名取得"

#End Region

#Region "UnyoSetteiクリック"


#End Region

#Region "Qの表示順位の変更"
#End Region

#Region "Winサイズ変更"


#End Region

#Region "OP通常（間接）"

#End Region

#Region "Search"

#End Region

End Class
