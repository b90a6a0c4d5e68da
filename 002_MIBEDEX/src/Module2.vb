' Holds the launcher's shared constants and module-wide state, plus the helpers that fill that
' state. pbsbGetOSInfo sets stOsBit, and pbsbGetAccessInfo reads it together with AccessPath to
' set stAccName, stAccBit and then pbAppSubPath, so the OS call must run first.
' pbsbPutDownloadTime writes pbDlTime, the current time and pbDlLastMidified to the pbDlTimeInf
' file as key=value lines, and pbsbGetDownloadInf parses the same three keys back. The other
' functions map a DB file name to its lock-file name, default color and default app name, convert
' colors to and from underscore-separated RGB text, and read a zip database's stored date as a
' Japanese era date.
Imports System.DateTime
Imports MIBEDEX.Module1
Module Module2
    Public Const strSysName As String = "寺院管理 燦然 システム起動ランチャ"
    '//20220804 Ver.3100差し替え対応 Start
    Public Const strSysVsn As String = "3300"
    '//20220804 END
    Public Const pbstSecurityApp As String = "JKR3001.exe"
    Public Const pbstHozonApp As String = "JMU3003.exe"
    Public stOsName As String
    Public stOsBit As String
    Public stAccName As String
    Public stAccBit As String
    Public Const strSysMdw As String = "JIKRSYS.sys"
    Public pbAppSubPath As String
    '//20220511 Ver.3001差し替え対応 Start----------
    Public Const strMyUsr As String = "suser"
    ''' <summary>
    ''' Database password that fncGetZipUpdateDate inserts into its ACE OLEDB connection string.
    ''' </summary>
    Public Const strMyPwd As String = "<DB_PASSWORD>"
    '//20220511 END---------------------------------

    ' DB更新関連
    Public Const strUpdateInfoFile As String = "MIBEDEX_Update.inf"
    Public Const pbAppExtent As String = "accde"
    Public blnReActivate As Boolean
    Public blnUpgraded As Boolean
    Public pbintMenuID As Integer
    Public Const pbstZipDB As String = "MIBEDEXZip.accdb"

    Public DirectryPath As String
    Public AccessPath As String
    Public strAppFolder As String '//220706追加
    Public strMasterFolder As String '//220706追加
    Public strAppSourceDrive As String '//20220804 Ver.3100差し替え対応
    Public bln代理店用 As Boolean
    Public lngStartupWindowSize As Integer

    Public Const pbDlCenter As String = _
        "https://download.example/MIBEDEX/DL/MIBEDEX_Update.zip"

    '//20210127追加
    Public Const pbzipPWD As String =
        "<ZIP_PASSWORD>"

    '//20220223追加
    Public pbDlLastMidified As String


    ''' <summary>
    ''' Shared by the module: fncGetZipUpdateDate replaces it with a new connection on each call and
    ''' sets it back to Nothing after closing it.
    ''' </summary>
    Public oCon As ADODB.Connection
    Public pbAccessDB As String
    Public pbAccessConnection As String
    ''' <summary>
    ''' Returns "" when the file does not exist, when Zip00_CTL has no rows, when the first row's
    ''' ZipDate is null, or when opening, querying or converting throws, because the Catch swallows
    ''' every exception.
    ''' </summary>
    Public Function fncGetZipUpdateDate(stZipDB As String) As String

        Dim stSQL As String
        Dim oRS As ADODB.Recordset

        fncGetZipUpdateDate = ""
        Try
            ' Dir returns an empty string when no file matches, so a missing zip database skips
            ' the connection entirely.
            If Dir(stZipDB) <> "" Then
                '//20210202追加
                pbAccessConnection = _
                  "Provider=Microsoft.ACE.OLEDB.12.0;" _
                & "Data Source=" & stZipDB & ";" _
                & "Jet OLEDB:Database Password=" & strMyPwd & ";" _
                & ""
                oCon = New ADODB.Connection
                oCon.ConnectionString = pbAccessConnection
                oCon.Open()

                stSQL = "SELECT Zip00_CTL.ZipDate FROM Zip00_CTL"
                oRS = oCon.Execute(stSQL)
                ' Both flags are checked so an empty table yields no read, and only the first
                ' row's ZipDate is used.
                If Not oRS.BOF And Not oRS.EOF Then
                    If Not IsDBNull(oRS.Fields("ZipDate").Value) Then
                        fncGetZipUpdateDate = pvfncCobvertToWareki(oRS.Fields("ZipDate").Value)
                    End If
                End If

                oRS.Close()
                oRS = Nothing
                oCon.Close()
                oCon = Nothing
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Parses the text with the current culture's DateTime.Parse, then formats it as era name plus
    ''' era year followed by two-digit month and day, each with its Japanese unit suffix; unparsable
    ''' text throws to the caller's Catch.
    ''' </summary>
    Private Function pvfncCobvertToWareki(sValue As String) As String

        Dim oCultureInfo = New System.Globalization.CultureInfo("ja-JP")
        Dim oJpCalendar = New System.Globalization.JapaneseCalendar

        ' Replacing the calendar is what makes the "ggg" and "y" specifiers produce the Japanese
        ' era name and era year instead of the Gregorian year.
        oCultureInfo.DateTimeFormat.Calendar = oJpCalendar

        Return DateTime.Parse(sValue).ToString("gggy年MM月dd日", oCultureInfo)

    End Function
    ''' <summary>
    ''' Queries WMI Win32_OperatingSystem; if several items came back, the last one's Caption and
    ''' OsArchitecture would win.
    ''' </summary>
    Public Sub pbsbGetOSInfo()

        Dim oObj As Object
        Dim oWMI As Object
        Dim oQR As Object
        Dim oItem As Object

        ' Starts as "" so that when the query returns no items, neither pattern matches and
        ' stOsBit becomes "0".
        Dim Arch As Object = ""

        oObj = CreateObject("WbemScripting.SWbemLocator")
        oWMI = oObj.ConnectServer()
        oQR = oWMI.ExecQuery("Select * From Win32_OperatingSystem")

        For Each oItem In oQR
            stOsName = oItem.Caption
            Arch = oItem.OsArchitecture
        Next
        oWMI = Nothing
        oQR = Nothing
        oObj = Nothing

        ' OsArchitecture text such as "64-bit" is matched with a wildcard pattern rather than
        ' compared exactly.
        If Arch Like "*32*" Then
            stOsBit = "32"
        ElseIf Arch Like "*64*" Then
            stOsBit = "64"
        Else
            stOsBit = "0"
        End If
    End Sub
    ''' <summary>
    ''' Needs pbsbGetOSInfo to have set stOsBit beforehand, since any value other than "32" sends it
    ''' down the manifest path.
    ''' </summary>
    Public Sub pbsbGetAccessInfo()

        If Not AccessPath = "" Then
            ' The major part of the executable's file version picks the label, so every major
            ' version of 16 or higher not listed falls to Case Else except 16 itself, which covers
            ' later releases too.
            Select Case CInt(pbfncGetAccessVersion(AccessPath))
                Case 14
                    stAccName = "Access2010"
                Case 15
                    stAccName = "Access2013"
                Case 16
                    stAccName = "Access2016 以上"
                Case Else
                    stAccName = "不明"
            End Select

            ' A 32-bit OS can only run 32-bit Access, so the manifest beside the executable is
            ' read only for other OS values.
            If stOsBit = "32" Then
                stAccBit = "32"
            Else
                '//20210602追加
                Dim stPath As String
                stPath = System.IO.Directory.GetParent(AccessPath).ToString()
                Dim manifestfile As String = stPath & "\msaccess.exe.manifest"
                Dim ReadLineTxt As String = ""
                Dim Idx1 As Integer = 0
                Dim st As Integer = 0
                Dim en As Integer = 0
                Dim Checktxt As String = ""
                ' FindWord1 ends at "=", so st lands on the opening quote of the attribute value.
                Dim FindWord1 As String = "<assemblyIdentity processorArchitecture="

                If System.IO.File.Exists(manifestfile) Then
                    Try
                        Dim encode As System.Text.Encoding
                        encode = System.Text.Encoding.UTF8
                        Dim sr As System.IO.StreamReader
                        sr = New System.IO.StreamReader(manifestfile, encode)
                        Do Until sr.EndOfStream
                            ReadLineTxt = sr.ReadLine
                            Idx1 = ReadLineTxt.IndexOf(FindWord1)
                            If Idx1 >= 0 Then
                                st = Idx1 + FindWord1.Length
                                If st < ReadLineTxt.Length Then
                                    en = ReadLineTxt.IndexOf(" ", st)     '8テキスト中
                                Else
                                    '!<---Starting pointer > String Length --->!
                                End If
                                If st <> 0 And en <> 0 Then
                                    ' Skips the opening quote and the closing quote: for text
                                    ' `"amd64" name=...` with the quote at st, en is st+7, so
                                    ' Substring(st+1, 5) gives amd64, which then maps to "64"; a
                                    ' value of x86 maps to "32".
                                    Checktxt = ReadLineTxt.Substring(st + 1, en - st - 2)
                                End If
                            End If
                        Loop
                        sr.Close()
                        sr = Nothing
                    Catch ex As Exception

                    End Try
                Else

                End If

                ' If no manifest or no matching line was found, Checktxt stays "" and stAccBit
                ' becomes "", which later selects the x86 subpath.
                If Checktxt Like "*64*" Then
                    stAccBit = "64"
                ElseIf Checktxt Like "*86*" Then
                    stAccBit = "32"
                Else
                    stAccBit = ""
                End If

            End If
        Else
            stAccName = "不明"
            stAccBit = ""
        End If
        ' Only a detected 64-bit Access gives "x64"; "32" and "" both give "x86".
        pbAppSubPath = IIf(stAccBit = "64", "x64", "x86")
    End Sub
    ''' <summary>
    ''' Returns the major version number as text, which pbsbGetAccessInfo converts with CInt.
    ''' </summary>
    Public Function pbfncGetAccessVersion(ByRef strFileName As String) As String

        Dim strBuff As String
        Dim strFileMajorPart As String


        strBuff = ""
        With System.Diagnostics.FileVersionInfo.GetVersionInfo(strFileName) '//取得

            strFileMajorPart = CStr(.FileMajorPart)    'ファイルバージョン：メジャー

            strBuff = strFileMajorPart

        End With
        Return strBuff

    End Function
    Public Function pbfbcGetldbName(sDbName As String) As String
        If sDbName <> "" Then
            ' Assumes a five-character extension such as accdb. For example, MIBEDEX.accdb becomes
            ' MIBEDEX.laccdb.
            Return Mid(sDbName, 1, Len(sDbName) - 5) & "laccdb"
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Clears all three outputs first, so a missing or unreadable file leaves them as "" and the
    ''' Catch hides the error.
    ''' </summary>
    Public Sub pbsbGetDownloadInf(ByRef sTime As String, ByRef sDate As String, ByRef sDledDate As String)

        Dim vsplit() As String
        Dim sTag As String
        Dim sData As String
        Dim iSec As Integer = 0
        Dim iMin As Integer
        Dim Remains As Integer
        Dim strBuff As String

        sTime = ""
        sDate = ""
        sDledDate = ""

        Try
            Dim encode As System.Text.Encoding
            encode = System.Text.Encoding.UTF8
            Dim sr As System.IO.StreamReader
            sr = New System.IO.StreamReader(pbDlTimeInf, encode)
            Do Until sr.EndOfStream
                strBuff = sr.ReadLine
                ' Each line is split on "=" into a tag and its value; tags other than the three
                ' written by pbsbPutDownloadTime are ignored.
                vsplit = Split(strBuff, "=")
                If vsplit.Length > 0 Then
                    sTag = vsplit(0)
                    sData = vsplit(1)
                    Select Case sTag
                        Case "DownloadTime"
                            iSec = CInt(sData)
                        Case "DownloadDate"
                            sDate = sData
                        Case "DlLastMidified"
                            sDledDate = sData
                    End Select
                End If
            Loop
            sr.Close()
            sr = Nothing
        Catch ex As Exception

        End Try
        ' Converts seconds to minutes and seconds: 125 gives iMin 2 and Remains 5, so sTime is
        ' "2分5秒"; a zero or missing time leaves sTime empty.
        If Not iSec = 0 Then
            iMin = iSec \ 60
            Remains = iSec - iMin * 60
            sTime = CStr(iMin) & "分" & CStr(Remains) & "秒"
        End If

    End Sub
    ''' <summary>
    ''' The StreamWriter overwrites the file each time, and its three tag names must match those
    ''' read in pbsbGetDownloadInf.
    ''' </summary>
    Public Sub pbsbPutDownloadTime()

        Try
            Dim sw As New System.IO.StreamWriter(pbDlTimeInf)

            sw.WriteLine("DownloadTime=" & pbDlTime.ToString)
            ' The timestamp is formatted explicitly so that pbsbGetDownloadInf can hand it back
            ' verbatim as sDate.
            sw.WriteLine("DownloadDate=" & Date.Now.ToString("yyyy/MM/dd HH:mm"))
            sw.WriteLine("DlLastMidified=" & pbDlLastMidified)
            sw.Close()
            sw = Nothing
        Catch ex As Exception

        End Try

    End Sub
    Public Sub pbsbRemoveDlPath()

        Call DeleteDirectory(pbWebSavePath)

        Call DeleteFileIgnoreReadOnly(JKP3301.pbDLedInfo)

    End Sub
    ''' <summary>
    ''' Produces R_G_B decimal text, for example "139_227_255", in the form pbfncGetColorFromRGB
    ''' parses back.
    ''' </summary>
    Public Function pbfncColor2String(c As System.Drawing.Color) As String

        pbfncColor2String = CStr(c.R) & "_" & CStr(c.G) & "_" & CStr(c.B)

    End Function
    ''' <summary>
    ''' Text that fails to convert falls back to the system control color.
    ''' </summary>
    Public Function pbfncGetColorFromRGB(sColorRGB As String) As System.Drawing.Color

        Dim vSplit() As String

        vSplit = Split(sColorRGB, "_")

        If vSplit.Length >= 2 Then
            Try
                Return System.Drawing.Color.FromArgb(vSplit(0), vSplit(1), vSplit(2))
            Catch ex As Exception

                Return System.Drawing.SystemColors.Control

            End Try
        Else
            Return System.Drawing.SystemColors.Control
        End If

    End Function
    ''' <summary>
    ''' Keys on the first three characters of the DB file name; JKS and JKT share one color, as do
    ''' JKK and JKW, and any other prefix or an empty name gives the system control color.
    ''' </summary>
    Public Function pbsgGetDefaultColor(sDB As String) As System.Drawing.Color

        Dim DbType As String

        If sDB <> "" Then
            DbType = Mid(sDB, 1, 3)
            Select Case DbType
                Case "JKB"
                    pbsgGetDefaultColor = System.Drawing.Color.FromArgb(139, 227, 255)
                Case "JKG"
                    pbsgGetDefaultColor = System.Drawing.Color.FromArgb(121, 255, 255)
                Case "JKK"
                    pbsgGetDefaultColor = System.Drawing.Color.FromArgb(197, 242, 54)
                Case "JKR"
                    pbsgGetDefaultColor = System.Drawing.Color.FromArgb(242, 236, 110)
                Case "JKU"
                    pbsgGetDefaultColor = System.Drawing.Color.FromArgb(101, 225, 136)
                Case "JKS"
                    pbsgGetDefaultColor = System.Drawing.Color.FromArgb(231, 205, 152)
                Case "JKT"
                    pbsgGetDefaultColor = System.Drawing.Color.FromArgb(231, 205, 152)
                Case "JKZ"
                    pbsgGetDefaultColor = System.Drawing.Color.FromArgb(255, 188, 55)
                Case "JKW"
                    pbsgGetDefaultColor = System.Drawing.Color.FromArgb(197, 242, 54)
                Case Else '//異常
                    pbsgGetDefaultColor = System.Drawing.SystemColors.Control
            End Select
        Else '//DB名がない場合
            pbsgGetDefaultColor = System.Drawing.SystemColors.Control
        End If

    End Function
    ''' <summary>
    ''' Uses the same three-character prefix as pbsgGetDefaultColor, but JKT has no case here, so it
    ''' gets the "◆無名◆" label like an unknown prefix.
    ''' </summary>
    Public Function pbsgGetDefaultAppName(sDB As String) As String

        Dim DbType As String

        If sDB <> "" Then
            DbType = Mid(sDB, 1, 3)
            Select Case DbType
                Case "JKB"
                    pbsgGetDefaultAppName = "墓地管理"
                Case "JKG"
                    pbsgGetDefaultAppName = "会費管理"
                Case "JKK"
                    pbsgGetDefaultAppName = "寺院会計"
                Case "JKR"
                    pbsgGetDefaultAppName = "寺院管理"
                Case "JKS"
                    pbsgGetDefaultAppName = "護持会管理"
                Case "JKU"
                    pbsgGetDefaultAppName = "寄付管理"
                Case "JKW"
                    pbsgGetDefaultAppName = "寄付会計"
                Case "JKZ"
                    pbsgGetDefaultAppName = "財産管理"
                Case Else '//異常
                    pbsgGetDefaultAppName = "◆無名◆"
            End Select
        Else '//DB名がない場合
            pbsgGetDefaultAppName = "◆無名◆"
        End If

    End Function

    '//220706↓
    Public strAppNames(10) As String
    ''' <summary>
    ''' Like the other per-app arrays declared with bound 10, this holds 11 slots, indexed 0 through
    ''' 10.
    ''' </summary>
    Public strAppDbs(10) As String
    Public strAppIconFile(10) As String
    Public strAppStKey(10) As String
    Public strAppColor(10) As String
    Public strAppVersion(10) As String

    Public pbbtnColor(10) As System.Drawing.Color
    Public blnExistApp(10) As Boolean
    Public strPicPath(2) As String
    Public strAppPath(10) As String

    ''' <summary>
    ''' Two-dimensional with upper bounds 10 and 3, so it holds 11 rows of 4 entries.
    ''' </summary>
    Public strSettinginiApp(10, 3) As String
    Public strUpdateinfoApp(10, 4) As String
    Public strCurrentSettingini(20) As String
    Public strUpdateSettingini(20) As String

    ''' <summary>
    ''' Evaluated when the module initializes; pbDLedFile and pbUnzipPath below are built from this
    ''' value at that time, so reassigning it later does not move them.
    ''' </summary>
    Public pbWebSavePath As String = My.Application.Info.DirectoryPath & "\DL"
    Public pbDLedFile As String = pbWebSavePath & "\DownLoaded.zip"
    Public pbUnzipPath As String = pbWebSavePath & "\Unzip"

    '//220706↑
    '//20220824追加---------------
    Public bUpdateIsDL As Boolean = False
    ''' <summary>
    ''' Shared file path that pbsbPutDownloadTime writes and pbsbGetDownloadInf reads.
    ''' </summary>
    Public pbDlTimeInf As String = My.Application.Info.DirectoryPath & "\settingDL.inf"
    ''' <summary>
    ''' Written out as the DownloadTime value, in seconds, by pbsbPutDownloadTime.
    ''' </summary>
    Public pbDlTime As Integer = 0
    '//------------------------------
    '//20220908 add　Ver.312
    Public strAutoCheckDlUpdate As String = ""

End Module
