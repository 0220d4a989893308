Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Web.WebView2.Core

Module Module1

    Public AppName As String = "WebCheckM"
    Public KeyName As String = "{BDEADF00-C265-11d0-BCED-00A0C9-WCKM}"

    Public Structure URLInfo

        '＊＊＊Caution!!＊＊＊
        'member can not be added here!
        'Add in ResetURL sub also.!

        Public Title, Adr As String
        Public CheckTime As DateTime
        Public Interval As Integer           ' Interval time
        Public IntervalUnit As String        'Interval Unit
        Public Timeout As Integer            'Http request Timeout [sec]
        Public WaitTime As Single            'Wait Time after page download
        Public Priority As String            'Priority of the page
        Public Format As String              'Format for the page
        Public RegionTop, RegionBottom As Integer 'Position of region in page
        Public TopPhrase, BottomPhrase As String  'Phrase at the top and bottom of the region
        Public MinimumRegion As Boolean      'True = minimum region, False = maximum region
        Public SkipEmpty As Boolean          'True = No comparison when both page target are empty
        Public Target As String              'Target string or Regular expression
        Public TargetOrder As Integer        '0=All, 1=First, -1=Last, 2 or .. = N'th
        Public NeglectBlank As Boolean       'Refarence regexpressin for no blank string
        Public ChkUp As Boolean              'True = Check when it increases
        Public ChkDown As Boolean            'True = Check when it decreases
        Public ChkHigher As Boolean          'True = Check when it is higher
        Public ChkLower As Boolean           'True = Check when it is lower
        Public ChkEqual As Boolean           'True = Check when it is equal
        Public ValHigher As String           'Value to compare: Upper
        Public ValLower As String            'Value to compare: Lower
        Public ValEqual As String            'Value to compare: equal
        Public OnlyNew As Boolean            'True = Don't check if it is seen already
        Public OptMail As String             'Optional E-mail address for notification
        Public optMailSubj As String         '..Mail subject
        Public optMailBody As String         '..Mail body
        Public OptMsg As String              'Optional message to identify the page
        Public CustomSound As String         'Custom sound file path for notification
        Public CustomVolume As Integer       '..Volume
        Public LastChecked As String         'String
        Public EncodeType As String          'String page enconding type
        Public AllowScript As Boolean        'To load scripts in web page
        Public NoCache As Boolean            'True= no chache
        Public NoCheck As Boolean            'True= disabled
        Public ErrMsg As String              'Error status
        Public LastUpdated As String         'Last change
        Public DlStartTime As Date           'Download start time in the last check
        Public IDxLabel As String            'Original string for tree
        Public Summary As String             'Replaced Summary string for tree
        Public NoSkipErr As Boolean          '=True, Don't skip error (retry)
        Public PauseCheck As Boolean         'True= Pause check for a while
        Public PauseTime1, PauseTime2, PauseTime3, PauseTime4, PauseTime5, PauseTime6, PauseTime7 As String
        'From., To, From, To, From,To
        Public ResetAfterPause As Boolean    'Reset (=clear old page) after pause
        Public Paused As Boolean             'True while Pause
        Public UserName As String            'User Name if Authentication needed
        Public Password As String            'Password if Authentication needed
        Public DelCrLf As Boolean            'Delete cr/lf before comparison
        Public DelTab As Boolean             'Delete tab before comparison
        Public DelTag As Boolean             'Delete html tag before comparison
        Public DelBlank As Boolean           'Remove blank line before comparison
        Public RepFrom1, RepTo1 As String    'String/Regular expression for replacement
        Public RepFrom2, RepTo2 As String    '..
        Public RepFrom3, RepTo3 As String    '..
        Public RepFrom4, RepTo4 As String    '..
        Public RepFrom5, RepTo5 As String    '..
    End Structure

    Public Sub ResetURL(n As Integer)
        'Set the default values of a new page (same defaults as GetSettings)
        With URL(n)
            .Title = "" : .Adr = ""
            .CheckTime = Now
            .Interval = 1
            .IntervalUnit = My.Resources.Unit_Hour
            .Timeout = 60
            .WaitTime = 1
            .Priority = My.Resources.Priority_Speed
            .Format = My.Resources.Format_HTML
            .RegionTop = 0 : .RegionBottom = 100
            .TopPhrase = "" : .BottomPhrase = ""
            .MinimumRegion = False
            .SkipEmpty = False
            .Target = ""
            .TargetOrder = 1
            .NeglectBlank = False
            .ChkUp = False : .ChkDown = False : .ChkHigher = False : .ChkLower = False : .ChkEqual = False
            .ValHigher = "" : .ValLower = "" : .ValEqual = ""
            .OnlyNew = False
            .OptMail = "" : .optMailSubj = "" : .optMailBody = "" : .OptMsg = ""
            .CustomSound = ""
            .CustomVolume = 100
            .LastChecked = ""
            .EncodeType = ""
            .AllowScript = False
            .NoCache = True
            .NoCheck = False
            .ErrMsg = ""
            .LastUpdated = ""
            .DlStartTime = Nothing
            .IDxLabel = "" : .Summary = ""
            .NoSkipErr = False
            .PauseCheck = False
            .PauseTime1 = "0  0:00  0:00" : .PauseTime2 = "0  0:00  0:00" : .PauseTime3 = "0  0:00  0:00" : .PauseTime4 = "0  0:00  0:00"
            .PauseTime5 = "0  0:00  0:00" : .PauseTime6 = "0  0:00  0:00" : .PauseTime7 = "0  0:00  0:00"
            .ResetAfterPause = False
            .Paused = False
            .UserName = "" : .Password = ""
            .DelCrLf = False : .DelTab = False : .DelTag = False : .DelBlank = False
            .RepFrom1 = "" : .RepTo1 = "" : .RepFrom2 = "" : .RepTo2 = "" : .RepFrom3 = "" : .RepTo3 = ""
            .RepFrom4 = "" : .RepTo4 = "" : .RepFrom5 = "" : .RepTo5 = ""
        End With
    End Sub

    '2020/7/29
    Public NURL As Integer                  'No of URL entries
    Public URLIndex As Integer

    Public SearchEngine As String           '1=Yahoo!, 2=Google, 3=MS Bing
    Public NewTitle, NewAddress As String   'For New URL to be put by Alert list
    Public RegisteredUser As Boolean        'True = Registration completed
    Public ExpireDate As Date               'Trial period
    Public AppPath As String                'Folder of this apprication
    Public AppDataDir As String             'Folder for AppData
    Public OldPageDir As String             'Folder for Old addr
    Public IniFilePath As String            'FilePath of Ini file
    Public FormSizePath As String           'FilePath for Form Size
    Public UrlInputMode As String           '1=Single line, 2=Multi line in the URL information window
    Public FindWord As String               'Word to find
    Public FindList As String               'List of positions with findWord
    Public ChimeFilePath As String          'FilePath of Chime to play when alerted
    Public DefaultSound As String           'Default chime file path for notification
    Public DefaultVolume As Integer         'Default sound volume 0-65535
    Public URL(1) As URLInfo                'Array of URL information
    Public SaveMemory As Boolean            'True= Save used memory
    Public SaveMht As Boolean               'True= Save webpage in mht format
    Public SettingChanged As Boolean        'True= Setting file is changed
    Public CheckLog As Boolean              'To save exception error log
    Public LogFilePath As String            'Path to the log file
    Public AlertHistoryFile As String       'FilePath for the alert history file
    Public MsgHeader As String              'E-mail header
    Public MsgHeaderDefault As String       '..Default
    Public MsgBody As String                '..Body
    Public MsgBodyDefault As String         '..Default
    Public MailSbj As String                'Mail Subject
    Public MailSbjDefault As String         '..Default
    Public MsgFontSize As Integer           'Font size of the pop-up message window
    Public CheckNow As Boolean = False      'True when checking URL right now
    Public LinkOldPage As Boolean           'True or False
    Public NaviErr As String                'Error message in Navigation completed
    Public WpMessageHandeled As Boolean = False 'True when MessageReceived  already handeled
    Public NoOfOldPages As Integer          'No of old pages (including current page)
    Public InputText As String              'Input for InputBox
    Public UserAgent As String              'User agent string
    Public DefaultFontSize As Single = 9    'Default font size
    Public CancelGetWebPage As Boolean      'True = Cancel webpage download (WebView2)
    Public Qt As String = ChrW(34)          'Double quotation
    Public WV2NavCompleted As Boolean       'True = Web page download completed (WebView2)
    Public WV2wp As String                  'WebPage in html
    Public ScriptEnabled As Boolean         'Script allowed in webpage
    Public CacheDisabled As Boolean         'No will be cached
    Public TextOnScreen As Boolean          'True= Get text web page from screen
    Public PdfFilePath As String = ""       'FilePath for web page (pdf format)
    Public OsName As String                 'OS name 'OS dsiplay nm
    Public OsDispVer As String              'OS type
    Public OsBuild As String                'Build no.
    Public CopyPaste As URLInfo             'Copy and Paste
    Public UpdHist As String                'Update history

    Public Cts As Threading.CancellationTokenSource 'Cancel webpage downloading (v 9.1)

    Private Const URLMON_OPTION_USERAGENT As Integer = &H10000001
    Private Const URLMON_OPTION_USERAGENT_REFRESH As Integer = &H10000002

    '2018/2/19 Function to get UserAgent string from UrlMon
    Public Declare Function GetForegroundWindow Lib "user32" () As Long
    Public Declare Function SetForegroundWindow Lib "user32" (ByVal hWnd As Long) As Long
    Private Declare Function UrlMkGetSessionOption Lib "urlmon" (ByVal dwOption As Integer, ByVal pBuffer As StringBuilder, ByVal dwBufferLength As Integer, ByRef pdwBufferLengthOut As Integer, ByVal dwReserved As Integer) As Integer
    Public Function GetUserAgent() As String
        Dim szAgent As New StringBuilder(1024)
        Dim nLen As Integer
        ' The builder is filled with 1024 spaces so its Length gives the API a buffer size to
        ' write into.
        szAgent.Append(" "c, 1024)
        UrlMkGetSessionOption(URLMON_OPTION_USERAGENT, szAgent, szAgent.Length, nLen, 0)
        Return szAgent.ToString
    End Function

    'Access ini file with Win API
    <DllImport("KERNEL32.DLL", CharSet:=CharSet.Auto)> Public Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, _
        ByVal lpDefault As String, ByVal lpReturnedString As Text.StringBuilder, _
        ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    End Function
    <DllImport("KERNEL32.DLL")> Public Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, _
                ByVal lpString As String, ByVal lpFileName As String) As Integer
    End Function

    Public Function ReadIniSetting(inifile As String, section As String, keyname As String, Optional dflt As String = "") As String
        'Read Setting file in Ini format
        Dim vl As New StringBuilder
        ' Values longer than the 2048-char buffer come back cut off; dflt is returned when the key
        ' or file is missing.
        vl.Capacity = 2048  '2023/2/13
        GetPrivateProfileString(section, keyname, dflt, vl, vl.Capacity, inifile)
        Return vl.ToString
    End Function
    Public Sub WriteIniSetting(inifile As String, section As String, keyname As String, val As String)
        'Write Setting file in Ini format
        WritePrivateProfileString(section, keyname, val, inifile)
    End Sub

    Public Function GetEncodeType(wp As String) As String
        'Get encoding type from html
        Dim fld As String
        Dim encType As String = ""

        ' Comments go first so a charset inside commented-out markup is not picked up.
        wp = Regex.Replace(wp, "<!--[\s\S]*?-->", "")   'Remove comment (2017/2/11, ver4.1)

        Dim p, p1 As Integer
        ' A "charset" at index 0 is ignored because only p > 0 counts; p + 7 skips the word
        ' itself. The value runs from "=" to the next ">", quotes are normalized, and it ends at
        ' the first closing quote. For example, charset="utf-8"> gives utf-8, and
        ' content="text/html; charset=Shift_JIS"> gives Shift_JIS. Returns "" when nothing is
        ' found.
        p = wp.IndexOf("charset", StringComparison.CurrentCultureIgnoreCase)
        If p > 0 Then
            p = wp.IndexOf("=", p + 7)
            p1 = wp.IndexOf(">", p + 1)

            If p > 0 And p1 > p Then
                fld = wp.Substring(p + 1, p1 - p - 1).Trim

                fld = fld.Replace("'", Qt)
                fld = fld.TrimStart(ChrW(34))

                p = fld.IndexOf(ChrW(34))
                If p > 0 Then
                    encType = fld.Substring(0, p).Trim
                Else
                    encType = fld
                End If
            End If
        End If
        Return encType
    End Function

    ''' <summary>
    ''' Moves all four saved forms of page id1 to id2 in both AppDataDir and OldPageDir, overwriting
    ''' files already at id2. Each failure is skipped so the remaining files still move. Paths are
    ''' joined without a separator, so both folders must end with one.
    ''' </summary>
    Public Sub MoveHtmlFile(id1 As Integer, id2 As Integer)
        'Move Saved WebPageN.html file
        Dim i As Integer
        Dim arg1, arg2 As String
        ' Index 0 is unused; the loops run 1 to 4.
        Dim ext1(4) As String
        ext1(1) = ".html"
        ext1(2) = ".mht"
        ext1(3) = ".pdf"    '2017/11/30
        ext1(4) = ".txt"    '2017/3/11

        ' An equal id would move each file onto itself.
        If id1 = id2 Then Exit Sub

        With My.Computer.FileSystem
            For i = 1 To 4
                arg1 = AppDataDir & "WebPage" & id1.ToString & ext1(i)
                arg2 = AppDataDir & "WebPage" & id2.ToString & ext1(i)
                Try
                    If .FileExists(arg1) Then .MoveFile(arg1, arg2, True)
                Catch ex As Exception

                End Try

                arg1 = OldPageDir & "WebPage" & id1.ToString & ext1(i)
                arg2 = OldPageDir & "WebPage" & id2.ToString & ext1(i)
                Try
                    If .FileExists(arg1) Then .MoveFile(arg1, arg2, True)
                Catch ex As Exception

                End Try
            Next i
        End With
    End Sub
    ''' <summary>
    ''' Deletes all four saved forms of the page from both folders; each failure is skipped so the
    ''' rest are still removed.
    ''' </summary>
    Public Sub DeleteHtmlFile(id As Integer)
        'Delete Saved WebPageN.html file
        Dim i As Integer
        Dim arg As String
        Dim ext1(4) As String
        ext1(1) = ".html"
        ext1(2) = ".mht"
        ext1(3) = ".pdf"    '2017/11/30
        ext1(4) = ".txt"    '2017/3/11

        With My.Computer.FileSystem
            For i = 1 To 4
                arg = AppDataDir & "WebPage" & id.ToString & ext1(i)
                Try
                    If .FileExists(arg) Then .DeleteFile(arg)
                Catch ex As Exception

                End Try

                arg = OldPageDir & "WebPage" & id.ToString & ext1(i)
                Try
                    If .FileExists(arg) Then .DeleteFile(arg)
                Catch ex As Exception

                End Try
            Next i
        End With
    End Sub

    Public Structure tagPOINT
        'Structure x, y pair
        Dim x As Integer
        Dim y As Integer
    End Structure

    Public Function RemoveCrLfTabBlanks(t As String) As String
        'Delete CrLf, Tab and continous blanks
        If t <> "" Then
            ' Each CR and LF becomes its own space and the runs collapse afterwards, so "a\r\n\tb"
            ' becomes "a b". Only ASCII spaces are collapsed.
            t = Regex.Replace(t, "\r|\n", " ")  'Replace Carriage return+Line feed with a space
            t = Regex.Replace(t, "\t", " ")     'Replace Tab code with a space char
            t = Regex.Replace(t, "\x20+", " ")  'Replace continous blanks with a blank
        End If
        Return t
    End Function

    Public Function RemoveTabBlanks(t As String) As String
        'Delete Tab and continous blanks
        If t <> "" Then
            t = Regex.Replace(t, "\t", " ")     'Replace Tab code with a space char
            t = Regex.Replace(t, "\x20+", " ")  'Replace continous blanks with a blank
        End If
        Return t
    End Function

    Public Function MultiBlanksToSingleBlank(t As String) As String
        'Replace blanks with a single blank char

        If t <> "" Then
            ' Ideographic spaces become ASCII first so mixed runs collapse into one blank.
            t = t.Replace(ChrW(&H3000), " ")        'Em space 2014/5/28

            t = Regex.Replace(t, "\x20+", " ")  'Replace continous blanks with a blank
        End If
        Return t
    End Function

    Public Function RemoveBlankline(t As String) As String
        'Remove blank lines from web page
        Dim t1 As String = ""

        If t <> "" Then
            Try
                ' \s also matches line breaks, so at each line start the match runs over any
                ' following empty lines and the next line's leading spaces. Blank lines and
                ' indentation both go. Returns "" for empty input or a regex failure.
                t1 = Regex.Replace(t, "^\s*", "", RegexOptions.Multiline)
            Catch ex As Exception

            End Try
        End If

        Return t1
    End Function

    'Remove tags from web page

    Public Function Html2Text(t As String) As String
        'Replaces HTML into string with deleting tags
        If t = "" Then Return t

        ' Order matters. Raw line breaks go first so only the break tags below produce new lines.
        ' Script and style bodies are removed before the general tag strip, or their code would
        ' remain as text. HtmlDecode runs last so an encoded &lt; is not stripped as a tag.
        t = Regex.Replace(t, "\r|\n", "")    'Remove Carriage return+Line feed
        t = Regex.Replace(t, "<!--[\s\S]*?-->", "")    'Replace comment (2014/6/26)
        t = Regex.Replace(t, "<(script|style)[\s\S]+?</\1>", " ", RegexOptions.IgnoreCase)    'Remove scripts (2014/3/13)
        ' Only these exact forms become CRLF. Forms with a space or attributes, such as <br /> or
        ' <br class=x>, fall to the next line and become a space.
        t = Regex.Replace(t, "<(br|br/|/br|/p|/tr|/table|/div|/li|/h\d)>", vbCrLf, RegexOptions.IgnoreCase) '2015/5/14 </table> is added

        t = Regex.Replace(t, "<[\s\S]+?>", " ")     'Remove all tah between < >

        ' Removed before decoding; the text compare makes it case-insensitive.
        t = Replace(t, "&copy;", "", , , CompareMethod.Text)    'Delete copy right (2014/6/13)
        t = System.Web.HttpUtility.HtmlDecode(t)    '  Replace html char (e.g. &nbsp;) into string

        Return t
    End Function

    Public Function ExtractRegion(t As String, rtop As Integer, rbtm As Integer, topphr As String, btmphr As String, rmin As Boolean) As String
        'Extract region from web page
        Dim p, p1, ln As Integer
        Dim lineBreak As String = vbCrLf

        p = -1 : p1 = -1

        Try
            ' The line break is taken from the text: CRLF if present, else CR, else LF. A "\n"
            ' typed in a phrase is replaced by it.
            If t.IndexOf(lineBreak) = -1 Then
                If t.IndexOf(ChrW(13)) > -1 Then
                    lineBreak = vbCr
                Else
                    lineBreak = vbLf
                End If
            End If

            ' rtop and rbtm are percentages of the length: 1000 chars with 10 and 50 keep
            ' Substring(100, 400). A bottom below the top makes Substring throw, and the result is
            ' "".
            If rtop > 0 Or rbtm < 100 Then
                ln = t.Length
                p = 0.01 * rtop * ln
                p1 = 0.01 * rbtm * ln
                t = t.Substring(p, p1 - p)
            End If

            p = 0
            If topphr <> "" Then
                topphr = topphr.Replace("\n", lineBreak)  '2015/9/2
                p = t.IndexOf(topphr)
                ' A match at index 0 and a missing phrase both leave the text as is; p stays -1
                ' when the phrase is missing.
                If p > 0 Then
                    t = t.Substring(p)
                End If
            End If
            p1 = 0
            If btmphr <> "" Then
                btmphr = btmphr.Replace("\n", lineBreak)  '2015/9/2
                ' Minimum region takes the first bottom phrase after the top phrase's length, then
                ' the last top phrase before it. So "A x A y B" with A and B gives "A y B".
                ' Maximum region runs to the last bottom phrase. The bottom phrase is kept in the
                ' result.
                If rmin Then
                    p1 = t.IndexOf(btmphr, topphr.Length)
                Else
                    p1 = t.LastIndexOf(btmphr)
                End If
                If p1 > 0 Then
                    t = t.Substring(0, p1 + Len(btmphr))
                    If rmin And topphr <> "" Then
                        ln = t.LastIndexOf(topphr)
                        If ln > 0 Then
                            t = t.Substring(ln)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            p = -1 : p1 = -1
        End Try
        ' The result is "" only when both phrases are given and neither is found, or on an
        ' exception. A single missing phrase still leaves the other cut in place.
        If p = -1 And p1 = -1 Then t = ""
        Return t
    End Function

    Public Function ExtractTarget(t As String, re As String, Optional pos As Integer = 1) As String
        'Extract target string matched with the regex expression
        Dim t1 As String = ""
        ' Singleline lets "." span line breaks; case is ignored.
        Dim reo As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

        t = t.Trim
        re = re.Trim

        If t = "" Then Return ""
        ' An empty pattern returns the whole trimmed text; an empty text returns "".
        If re = "" Then Return t

        Try
            Dim r As New Regex(re, reo)
            Dim m As Match, mc As MatchCollection
            ' pos 1 gives the first match ("" when none), 0 joins all matches with single spaces,
            ' and N > 1 gives the N'th. A negative value counts from the end: with 5 matches, -2
            ' becomes index 3, the second last. Out-of-range positions and invalid patterns give
            ' "".
            If pos = 1 Then
                m = r.Match(t)
                If m.Success Then
                    t1 = m.Value
                Else
                    t1 = m.Value
                End If
            Else
                mc = r.Matches(t)
                If mc.Count > 0 Then
                    If pos = 0 Then     'All
                        For Each m2 As Match In mc
                            If t1 <> "" Then t1 += " "
                            t1 += m2.Value
                        Next
                    Else
                        If pos > 0 Then
                            pos -= 1
                        Else
                            pos = mc.Count + pos
                        End If
                        If pos >= 0 And pos < mc.Count Then
                            t1 = mc(pos).Value
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        Return t1
    End Function

    ''' <summary>
    ''' Returns -1, 0 or 1 as frmtime is before, equal to or after totime. "24:00" becomes the last
    ''' moment of the day so it sorts after every other time. Strings TimeSpan.Parse cannot read
    ''' throw to the caller.
    ''' </summary>
    Public Function TimeCompare(frmtime As String, totime As String) As Integer
        'Compare to time
        If totime = "24:00" Then totime = "23:59:59.99"

        Return TimeSpan.Compare(TimeSpan.Parse(frmtime), TimeSpan.Parse(totime))
    End Function

    '2023/1/9 Not to stop chime sound when first launced
    Public WithEvents MdPlayer As New System.Windows.Media.MediaPlayer
    Public Event MediaEnded As EventHandler
    ''' <summary>
    ''' Hides the stop button once the sound finishes on its own.
    ''' </summary>
    Public Sub MdPlayer_MediaEnded(ByVal sender As Object, ByVal e As System.EventArgs) Handles MdPlayer.MediaEnded
        PopupMessage.btnStopSound.Visible = False
    End Sub

    Private Const DISABLE_SOUNDS As Integer = &H15
    Private Const SET_FEATURE_ON_PROCESS As Integer = 2
    <DllImport("urlmon.dll")> Public Function CoInternetSetFeatureEnabled(ByVal FeatureEntry As Integer, <MarshalAs(UnmanagedType.U4)> ByVal dwFlags As Integer, ByVal fEnable As Boolean) As Integer
    End Function

    'Declare functions for sound volume
    <DllImport("WinMM.dll")> Public Function waveOutGetVolume(ByVal wDeviceID As Integer, ByRef dwVolume As Long) As Integer
    End Function
    <DllImport("WinMM.dll")> Public Function waveOutSetVolume(ByVal wDeviceID As Integer, ByVal dwVolume As Long) As Integer
    End Function

    ''' <summary>
    ''' A WebClient whose requests get the given timeout in milliseconds, 60000 by default; zero or
    ''' less keeps the request's own default.
    ''' </summary>
    Public Class TimeoutWebClient
        Inherits WebClient

        Private _TimeoutMS As Integer = 60000

        Public Sub New()
        End Sub

        Public Sub New(ByVal TimeoutMS As Integer)
            _TimeoutMS = TimeoutMS
        End Sub

        Public WriteOnly Property setTimeout() As Integer
            Set(ByVal Value As Integer)
                _TimeoutMS = Value
            End Set
        End Property

        Protected Overrides Function GetWebRequest(ByVal address As Uri) As WebRequest
            Try
                ' Turns on lenient header parsing before each request. Any failure here or in
                ' creating the request returns Nothing.
                UseUnsafeHeaderParsing(True)
                Dim request As WebRequest = MyBase.GetWebRequest(address)

                If _TimeoutMS > 0 Then
                    request.Timeout = _TimeoutMS
                End If

                Return request
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Returns "" when the network is up and, if host is given, a HEAD request to it answers 200;
    ''' otherwise returns a message. HttpWebRequest throws on error status codes, so those arrive
    ''' through ex.Message with the host appended.
    ''' </summary>
    Public Function GetNetworkStatus(Optional host As String = "") As String
        'Conform if network is available
        Dim errmsg As String

        Try
            If My.Computer.Network.IsAvailable = False Then
                Return My.Resources.Network_Unavailable
            End If
        Catch ex As Exception
            Return My.Resources.Network_Unavailable
        End Try

        If host <> "" Then
            errmsg = ""
            Dim request As HttpWebRequest = Nothing
            Dim response As HttpWebResponse = Nothing

            Try
                request = DirectCast(HttpWebRequest.Create(host), HttpWebRequest)
                request.Method = "HEAD"

                response = DirectCast(request.GetResponse(), HttpWebResponse)
                If response.StatusCode <> HttpStatusCode.OK Then errmsg = My.Resources.Connection_Error & CInt(response.StatusCode)
            Catch ex As Exception
                errmsg = ex.Message & " (" & host & ")"
            Finally
                If response IsNot Nothing Then
                    response.Close()
                End If
                If request IsNot Nothing Then
                    request.Abort()
                End If
            End Try

            Return errmsg
        End If

        Return ""
    End Function

    ''' <summary>
    ''' With dialogmode False, only the new-version prompt can appear; "latest", "no info" and error
    ''' messages show only when dialogmode is True.
    ''' </summary>
    Public Sub CheckVersion(dialogmode As Boolean)
        'Ver. 3.3, 2017/1/10
        'Check latest version of the appication
        Dim p, p1 As Integer
        Dim vercheck As String
        Dim wd, t, updateNotes As String
        Dim listedSize, downloadedSize As Integer

        Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Dim wc As New TimeoutWebClient
        Try
            '2020/8/4　use Vector server
            t = wc.DownloadString("https://www.vector.co.jp/soft/dl/winnt/net/se504305.html")
            p = t.IndexOf("ダウンロードファイル情報")
            If p > 0 Then
                t = t.Substring(p)
            End If

            vercheck = ExtractTarget(t, "version" & Qt & ">.+?<", 1). _
                Replace("version" & Qt & ">", "").Replace("<", "").Trim

            If vercheck <> "" Then

                If New System.Version(vercheck) > New System.Version(fvi.FileVersion) Then

                    updateNotes = "" : p = t.IndexOf("<strong>- 追加説明")
                    If p > 0 Then
                        p = t.IndexOf("<br/>", p)
                        If p > 0 Then
                            p += 5
                            p1 = t.IndexOf("</p>", p)
                            If p1 > 0 Then
                                updateNotes = t.Substring(p, p1 - p).Trim.Replace("<br>", vbCrLf)
                            End If
                        End If
                    End If
                    '2022/3/13
                    p = t.IndexOf("Byte")
                    ' listedSize is the size shown in the listing text just before "Byte";
                    ' downloadedSize is the length of the file actually downloaded.
                    If p > 0 Then
                        p1 = t.LastIndexOf("/", p)
                        If p1 > 0 Then
                            wd = t.Substring(p1 + 1, p - p1 - 1).Replace("&nbsp;", "")
                            Try
                                listedSize = CInt(Single.Parse(wd))
                            Catch ex As Exception
                                listedSize = 0
                            End Try
                        End If
                    End If

                    wd = "" : t = ExtractTarget(t, "href=.+?btn download", 1). _
                        Replace(Qt, "").Replace("href=", "").Replace("class=", "").Replace("btn download", "").Trim

                    If t <> "" Then

                        '2022/3/13
                        wd = "https://www.vector.co.jp" & t

                        t = wc.DownloadString(wd)
                        p = t.IndexOf("ダウンロードはこちら")
                        If p > 0 Then
                            t = t.Substring(p)
                        End If

                        t = ExtractTarget(t, "href=.+?><img", 1). _
                            Replace(Qt, "").Replace("href=", "").Replace("><img", "").Trim

                        If t <> "" Then
                            Try
                                Dim b() As Byte = wc.DownloadData(t)
                                downloadedSize = b.Length
                            Catch ex As Exception
                                downloadedSize = 0
                            End Try

                        End If
                    End If

                    ' Without a download link, the listing page is opened instead.
                    If wd = "" Then wd = "https://www.vector.co.jp/soft/dl/winnt/net/se504305.html"

                    ' The prompt appears only when either size is unknown (0) or both agree; a
                    ' mismatch shows nothing.
                    If listedSize = 0 Or downloadedSize = 0 Or listedSize = downloadedSize Then
                        t = My.Resources.New_Version & " (" & fvi.FileVersion & " --> " & vercheck & ")"
                        If updateNotes <> "" Then t = t & vbCrLf & "[更新事項]" & vbCrLf & updateNotes.Replace("。", "。" & vbCrLf)
                        If MyMsgBox(t, MsgBoxStyle.YesNo, AppName) = MsgBoxResult.Yes Then

                            Process.Start(wd)
                            Exit Sub
                        End If
                    End If
                Else
                    If dialogmode Then
                        MyMsgBox(My.Resources.Latest_Version, , AppName)
                    End If
                End If
            Else
                If dialogmode Then
                    MyMsgBox(My.Resources.No_Version_Info, , AppName)
                End If
            End If

        Catch ex As Exception
            If dialogmode Then
                MyMsgBox(ex.Message, , AppName)
            End If
        Finally
            If wc IsNot Nothing Then wc.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The newest entry goes first. The whole file is read and rewritten with msg in front, so each
    ''' call costs the full file size. Read and write failures are ignored, including those from an
    ''' empty LogFilePath.
    ''' </summary>
    Public Sub WriteLog(msg As String)
        Dim txt As String = ""
        'Save Exception Log
        If File.Exists(LogFilePath) Then
            Try
                txt = File.ReadAllText(LogFilePath, Encoding.UTF8)
                If txt <> "" Then txt = vbCrLf & txt
            Catch ex As Exception

            End Try
        End If
        Try
            File.WriteAllText(LogFilePath, msg & txt, Encoding.UTF8)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A message box appears only while a check is running (CheckNow); the full exception is
    ''' written only when CheckLog is set.
    ''' </summary>
    Public Sub ApplicationThreadException(sender As Object, e As System.Threading.ThreadExceptionEventArgs)
        Dim ex As Exception = e.Exception   ' Ver. 3.9 Correct
        If ex IsNot Nothing Then
            If CheckNow Then
                MyMsgBox(ex.Message)
            End If
            If CheckLog Then
                WriteLog("!!!! Thread Error !!!! at " & Now.ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf & _
                          ex.ToString & vbCrLf & vbCrLf)
            End If
        End If
    End Sub

    Public Sub ApplicationUnhandledException(sender As Object, e As UnhandledExceptionEventArgs)
        Dim ex As Exception = DirectCast(e.ExceptionObject, Exception)
        If ex IsNot Nothing Then
            If CheckNow Then
                MyMsgBox(ex.Message)
            End If

            If CheckLog Then
                WriteLog("!!!! Unhandled Error !!!! at " & Now.ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf & _
                      ex.ToString & vbCrLf & vbCrLf)
            End If
        End If
    End Sub

    '2022/12/26 ver 10.1
    Public Function GetWebPage(addr As String, ByRef enc As String, speed As Boolean, allowscript As Boolean, _
                                nocch As Boolean, timeout As Integer, screentext As Boolean, Optional usnm As String = "", Optional pswd As String = "") As String
        Dim t As String = "Error: webサーバーからの応答がありません"

        ' The result is page text, or a message beginning "Error" or "Cancel" that callers detect
        ' by that prefix. The cancel flag is cleared first so a cancel from an earlier download
        ' does not end this one.
        CancelGetWebPage = False   'Reset cansel flag

        'Get webpage from the web site
        If PdfFilePath <> "" Then

        ElseIf speed Then
            ' This call's EncName carries the encoding in and out, seeded with the caller's value,
            ' replaced by the charset read from the page, and then copied back into the ByRef enc.
            Dim EncName As New Runtime.CompilerServices.StrongBox(Of String)(enc)   '2022/1/1 HttpClient
            Dim webTask As Task(Of String) = GetWebPageByHttpClient(addr, enc, EncName, nocch, timeout, usnm, pswd) '2020/5/26
            ' Blocks the calling thread until the download ends. The awaits inside use
            ' ConfigureAwait(False), so their continuations do not need this thread, and the wait
            ' does not deadlock when called from the UI thread.
            webTask.Wait()
            t = webTask.Result
            enc = EncName.Value

            If t.StartsWith("Error") Or t.StartsWith("Cancel") Then Return t

            If RemoveCrLfTabBlanks(t) = "" Then Return "Error: webサーバーが空の応答を返しました"

            Dim robots As Boolean = False
            Dim p As Integer
            ' Looks for a quoted "robots" name with a quoted noindex value after it; p + 7 starts
            ' the search past the "robots text. That, or a CAPTCHA page title, is reported as a
            ' refusal to serve automated clients.
            p = t.IndexOf(Qt & "robots" & Qt, StringComparison.CurrentCultureIgnoreCase)
            If p > 0 Then
                If t.IndexOf(Qt & "noindex", p + 7, StringComparison.CurrentCultureIgnoreCase) > 0 Then robots = True
            ElseIf t.Contains("CAPTCHA</title>") Then
                robots = True
            End If

            If robots Then
                t = "Error: ロボットからのアクセスとみなされwebページの取得が拒否されました。" + vbCrLf +
                    "ページ取得の方法を「内容」優先、または形式を「画面テキスト」に変更するか、" + vbCrLf +
                    "または、しばらく経ってから再度試みてください。" + vbCrLf
            Else
                If t.Contains("Access Denied") Then
                    t = "Error: 「速度」優先モードでのアクセスが拒否されました。" & vbCrLf
                Else
                    ' t cannot be empty here because of the blank check above, so Substring(0, 1)
                    ' does not throw.
                    p = Asc(t.Substring(0, 1))  '2019/10/3
                    ' enc here is the charset read from the page, so a page that declares none is
                    ' rejected in this mode. A first character below 32, other than tab, LF or CR,
                    ' marks data that did not decode as text.
                    If enc = "" Or (p < 32 And p <> 9 And p <> 10 And p <> 13) Then

                        t = "Error: webサーバーから送られてきたデータの形式が不正です (エンコード = " & enc & ", 先頭文字コード = " &
                                Asc(t.Substring(0, 1)).ToString & ")" & vbCrLf

                    End If

                End If

                If t.StartsWith("Error") Then
                    t = t + "このサイトにアクセスするためには、ページ取得の方法を「内容」優先、" & vbCrLf & _
                              "または、形式を「画面テキスト」に変更して下さい。" & vbCrLf
                End If
            End If

            Return t
        End If

        'accurate
        WV2NavCompleted = False 'Reset

        ' Reached when speed is False or PdfFilePath is non-empty. The hidden WebSearch form is
        ' created and disposed on each call.
        Using ws As New WebSearch
            ws.Visible = False

            ' This returns at its first Await; Source is set only once it has finished, or the
            ' control would be set up with the default environment first.
            Dim envReady As Task = SetUserDataFoldtoCacheFolder(ws)

            Dim sw As New Stopwatch
            sw.Start()
            Try
                ScriptEnabled = allowscript
                CacheDisabled = nocch
                TextOnScreen = screentext

                Dim p As Integer
                If usnm <> "" And pswd <> "" Then
                    p = addr.IndexOf("://") + 3
                    If p > 3 And Not addr.Contains("@") Then
                        addr = addr.Substring(0, p) & usnm & ":" & pswd & "@" & addr.Substring(p)
                    End If
                End If

                ' The WebView2 events fill WV2wp and set WV2NavCompleted. The loop calls DoEvents
                ' every 200 ms so those events can run on this thread. It ends on cancel, on
                ' completion or after timeout seconds.
                Do Until envReady.IsCompleted
                    Application.DoEvents()
                Loop
                ws.WebView21.Source = New Uri(addr)
                ' The body runs at least once. A timeout of zero or less still waits 200 ms and
                ' then reports a timeout, unless navigation completed in that time.
                Do
                    Threading.Thread.Sleep(200)
                    Application.DoEvents()
                Loop While Not CancelGetWebPage And Not WV2NavCompleted And sw.Elapsed.TotalSeconds < timeout

                If WV2NavCompleted Then
                    t = WV2wp 'Web page (in html)
                Else
                    If CancelGetWebPage Then
                        t = "Cancel: Webページのダウンロードがキャンセルされました"
                    ElseIf sw.Elapsed.TotalSeconds >= timeout Then
                        t = "Error: Timeout (" & Int(sw.Elapsed.TotalSeconds) & " sec)"
                    End If
                End If
            Catch ex As Exception
                t = "Error: " & ex.Message
            End Try
            sw = Nothing
        End Using

        Return t
    End Function

    '2022/5/10 message dialog
    Public Function MyMsgBox(prmt As String, Optional answer As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional title As String = "") As MsgBoxResult
        Dim delt As Integer
        Dim t As MsgBoxResult
        Dim md As New MsgDialog

        If title = "" Then title = AppName  '2022/5/20

        md.Text = title
        md.lblMsg.Text = prmt

        ' The dialog has only OK and Cancel buttons; their captions change per style, and OK
        ' always maps to Ok or Yes. Question style shows Add and Overwrite, returned as Yes and
        ' No.
        Select Case answer
            Case MsgBoxStyle.OkCancel
                md.btnOK.Text = My.Resources.Dialog_OK
                md.btnCancel.Text = My.Resources.Dialog_Cancel
            Case MsgBoxStyle.OkOnly
                md.btnOK.Text = My.Resources.Dialog_OK
                md.btnCancel.Visible = False
                ' With Cancel hidden, OK is centered.
                md.btnOK.Left = CInt((md.Width - md.btnOK.Width) / 2)
            Case MsgBoxStyle.YesNo
                md.btnOK.Text = My.Resources.Dialog_Yes
                md.btnCancel.Text = My.Resources.Dialog_No
            Case MsgBoxStyle.Question
                md.btnOK.Text = My.Resources.Dialog_Add
                md.btnCancel.Text = My.Resources.Dialog_Overwrite
            Case MsgBoxStyle.AbortRetryIgnore

            Case MsgBoxStyle.YesNoCancel

        End Select

        ' The dialog grows by a tenth of the label height and both buttons move down with it: a
        ' 200-pixel label adds 20 pixels.
        delt = md.lblMsg.Height * 0.1
        md.Height += delt
        md.btnOK.Top += delt    '2022/8/14
        md.btnCancel.Top += delt

        md.StartPosition = FormStartPosition.CenterParent
        md.ShowDialog()
        md.Dispose()

        Select Case answer
            Case MsgBoxStyle.OkCancel
                If md.DialogResult = DialogResult.OK Then t = MsgBoxResult.Ok Else t = MsgBoxResult.Cancel
            Case MsgBoxStyle.OkOnly
                If md.DialogResult = DialogResult.OK Then t = MsgBoxResult.Ok Else t = MsgBoxResult.Cancel
            Case MsgBoxStyle.YesNo, MsgBoxStyle.Question
                If md.DialogResult = DialogResult.OK Then t = MsgBoxResult.Yes Else t = MsgBoxResult.No
            Case MsgBoxStyle.YesNoCancel
                Select Case md.DialogResult
                    Case DialogResult.OK
                        t = MsgBoxResult.Yes
                    Case DialogResult.No
                        t = MsgBoxResult.No
                    Case DialogResult.Cancel
                        t = MsgBoxResult.Cancel
                End Select
            ' Styles not listed return Nothing, which is 0 and matches no MsgBoxResult.
            Case Else  'MsgBoxStyle.Critical, MsgBoxStyle.Exclamation, MsgBoxStyle.Information
                t = Nothing
        End Select

        Return t
    End Function

    '2022/6/26 Input Dialog
    Public Function MyInputBox(prmt As String, title As String, dflt As String) As String
        Dim dr As DialogResult
        Dim md As New InputDialog

        md.Text = title
        md.lblMsg.Text = prmt
        md.txtInput.Text = dflt
        md.StartPosition = FormStartPosition.CenterParent
        InputText = dflt
        md.ShowDialog()
        dr = md.DialogResult
        md.Dispose()

        ' Only DialogResult.OK returns InputText, which starts as dflt. Any other close
        ' returns "", which callers cannot tell apart from an emptied input.
        If dr = DialogResult.OK Then
            Return InputText
        Else
            Return ""
        End If

    End Function

    '2023/2/19 Use unnormal ragne request
    Public Sub UseUnsafeHeaderParsing(ByVal val As Boolean)
        ' Sets a non-public field of System.Net's internal settings by reflection, which changes
        ' header parsing for every HttpWebRequest in the process. If the type or field is absent,
        ' a Nothing reference is used and the call throws.
        Dim aNetAssembly As System.Reflection.Assembly
        Dim aSettingsType As Type
        Dim aUseUnsafeHeaderParsing As System.Reflection.FieldInfo

        Dim asus As New System.Net.Configuration.SettingsSection

        aNetAssembly = System.Reflection.Assembly.GetAssembly(asus.GetType())
        aSettingsType = aNetAssembly.GetType("System.Net.Configuration.SettingsSectionInternal")
        Dim anInstance As Object =
            aSettingsType.InvokeMember("Section",
                                        Reflection.BindingFlags.Static Or
                                        Reflection.BindingFlags.NonPublic Or
                                        Reflection.BindingFlags.GetProperty,
                                        Nothing,
                                        Nothing,
                                        Nothing)
        aUseUnsafeHeaderParsing = aSettingsType.GetField("useUnsafeHeaderParsing",
                                                         Reflection.BindingFlags.NonPublic Or
                                                         Reflection.BindingFlags.Instance)
        aUseUnsafeHeaderParsing.SetValue(anInstance, val)
    End Sub

    '2022/12/25 ver 10.1 HttpClient
    Private Async Function GetWebPageByHttpClient(addr As String, enc As String, EncName As Runtime.CompilerServices.StrongBox(Of String), nocch As Boolean, timeout As Integer, Optional usnm As String = "", Optional pswd As String = "") As Task(Of String)
        ' Cts is replaced on each call and kept in a shared field so a cancel elsewhere can reach
        ' the running download. A second concurrent call replaces the first call's source.
        Dim hth As HttpClientHandler, htc As HttpClient
        Dim sw As Stopwatch

        Dim wp = ""
        Dim bin As Byte()

        ' Define the cancellation token
        Cts = New Threading.CancellationTokenSource()

        hth = New HttpClientHandler
        ' -1 sets every DecompressionMethods flag, so gzip and deflate replies are unpacked.
        hth.AutomaticDecompression = CType(-1, System.Net.DecompressionMethods)    'All
        hth.UseDefaultCredentials = False
        ' Cookies are off, so no session carries over between checks.
        hth.UseCookies = False
        hth.UseProxy = True
        hth.AllowAutoRedirect = True
        htc = New HttpClient(hth)

        htc.DefaultRequestHeaders.Clear()
        htc.DefaultRequestHeaders.Add("User-Agent", UserAgent)

        If nocch Then
            htc.DefaultRequestHeaders.Add("Cache-Control", "no-cache")
        Else
            htc.DefaultRequestHeaders.Add("Cache-Control", "must-revalidate")
        End If

        If usnm <> "" And pswd <> "" Then
            hth.Credentials = New System.Net.NetworkCredential(usnm, pswd)
        End If

        ' The timeout argument is overwritten here, so every HttpClient request gets 30 seconds
        ' whatever the caller passed.
        timeout = 30 ''2019/11/9 apply default value
        htc.Timeout = TimeSpan.FromSeconds(timeout)

        sw = New Stopwatch 'check response time
        sw.Start()

        Try
            Dim rsp As HttpResponseMessage = Await htc.GetAsync(addr, Cts.Token).ConfigureAwait(False) '2020/5/26 .ConfigureAwait(False)
            bin = Await rsp.Content.ReadAsByteArrayAsync().ConfigureAwait(False)    '2020/5/26
            rsp.Dispose()

            ' The bytes may be decoded twice. The first pass uses the caller's encoding (UTF-8 if
            ' none). If the page's own charset names a different one, the same bytes are decoded
            ' again. A Shift_JIS page first read as UTF-8 still shows its ASCII meta tag, so the
            ' second pass gets it right. An unknown charset name makes GetEncoding throw, which
            ' ends in the generic handler.
            If enc = "" Then enc = "utf-8"
            wp = Text.Encoding.GetEncoding(enc).GetString(bin)

            EncName.Value = GetEncodeType(wp)

            If EncName.Value <> "" And EncName.Value <> enc Then wp = Text.Encoding.GetEncoding(EncName.Value).GetString(bin)

        Catch ex As OperationCanceledException

            ' HttpClient reports its own timeout as a cancellation, so the cancel flag and elapsed
            ' time tell a user cancel from a timeout.
            If CancelGetWebPage Then
                wp = "Cancel: Webページのダウンロードがキャンセルされました。"
            ElseIf sw.Elapsed.Seconds >= timeout Then
                wp = "Error: 一定時間経過しても応答がありません。" & vbCrLf & "ページ取得の方法を「速度」から「内容」に変更してみて下さい。"
            Else
                wp = "Error: " & ex.Message & vbCrLf & "ページ取得の方法を「内容」優先に変更してみて下さい。"
            End If

        Catch ex As TimeoutException
            wp = "Error: Timeout (" & timeout.ToString & " sec)"

        Catch ex2 As Exception
            Dim inner As String = ""
            If ex2.InnerException IsNot Nothing Then inner = ex2.InnerException.ToString
            If inner.Contains("接続済みのホストが応答しなかった") Then
                wp = "Error: このサイトは、「速度」優先モードに対応していません。"
            Else
                wp = "Error: " & ex2.Message & vbCrLf & inner
            End If

            wp = wp & vbCrLf & "ページ取得の方法を「内容」優先に変更してみて下さい。"

        Finally
            ' Disposing the client disposes its handler too.
            htc.Dispose()
        End Try

        Return wp

    End Function

    ''' <summary>
    ''' All calls share one webview2cache folder under the temp path as WebView2 user data.
    ''' </summary>
    Public Async Function SetUserDataFoldtoCacheFolder(ws As WebSearch) As Task
        'Use a cache folder in the temp folder for WebView2
        Dim cacheFolder As String = Path.Combine(Path.GetTempPath(), "webview2cache")
        Dim env As CoreWebView2Environment = Await CoreWebView2Environment.CreateAsync("", cacheFolder, Nothing)
        Await ws.WebView21.EnsureCoreWebView2Async(env)
    End Function

End Module
