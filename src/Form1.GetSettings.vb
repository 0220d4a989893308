' Loads the application's settings from an INI file into form-level state and into the controls on
' the form. The whole file is read as text with ReadIniFile, then cut into sections with
' ReadIniSection and single values with ReadIniParam, and each value falls back to a default when
' it is missing or fails to parse. Only the main settings file can be replaced by a backup copy or
' a test file when it looks incomplete or empty. The per-page URL entries are filled first, then
' the Notify and Mail settings, which are also copied into the checkboxes and text boxes.
' SettingChanged is then cleared, the alert-method label is built and MakeCheckList runs. Option
' Strict Off matters here, because several defaults and assignments below depend on implicit
' numeric and string conversion.
Option Strict Off
Option Explicit On
Imports Microsoft.Web.WebView2.WinForms
Imports System.Net.WebRequestMethods

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Reads settings from inif, or from IniFilePath when no path is given, and overwrites NURL,
    ''' the URL array and the notification and mail globals. Recovery and fallback only happen when
    ''' the path is the main file, so an explicitly passed file is taken as it is.
    ''' </summary>
    Private Sub GetSettings(Optional ByVal inif As String = "")
        ' The wait cursor stays on for the whole load and is switched back to the default only
        ' around message boxes, so the user is not shown a busy cursor while a dialog waits for an
        ' answer.
        Me.Cursor = Cursors.WaitCursor

        If inif = "" Then inif = IniFilePath
        Dim i As Integer
        Dim e, s As String
        ' s holds the whole file text. Every section lookup below works on this single string, so
        ' replacing s with a backup's text switches the source for all later reads.
        s = ReadIniFile(inif)

        If inif = IniFilePath Then
            Try
                'ver 5.4 Verのアップフラグが無ければ、現IniFileが未完成と見なす（ことにする）
                If Not s.Contains("UseSSL") Then  'ver5.1 　Verアップがあれば、UseSSLセクション（末尾）が追加されるのに、無い場合
                    ' A file without the UseSSL key is only treated as broken when FormSizePath
                    ' also exists. Without that file, the incomplete text is used as it is.
                    If My.Computer.FileSystem.FileExists(FormSizePath) Then
                        Me.Cursor = Cursors.Default
                        ' The user is asked only if at least one of the three backups exists. The
                        ' backups are then tried in order .prv, .prv2, .prv3, and the first one
                        ' that contains UseSSL is kept. If neither .prv nor .prv2 has the key, the
                        ' text of .prv3 is used whatever it holds.
                        If My.Computer.FileSystem.FileExists(inif & ".prv") Or My.Computer.FileSystem.FileExists(inif & ".prv2") Or My.Computer.FileSystem.FileExists(inif & ".prv3") Then
                            If MyMsgBox(My.Resources.Prev_Ini_File, MsgBoxStyle.YesNo, AppName) = MsgBoxResult.Yes Then
                                s = ReadIniFile(inif & ".prv")
                                If Not s.Contains("UseSSL") Then
                                    s = ReadIniFile(inif & ".prv2")
                                    If Not s.Contains("UseSSL") Then
                                        s = ReadIniFile(inif & ".prv3")
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Any exception in the recovery block is swallowed, so loading continues with
                ' whatever s held when the error occurred.
                Me.Cursor = Cursors.WaitCursor
            Catch ex As Exception
            End Try

            ' An empty text for the main file, for example a missing or blank file, falls back to
            ' WebCheckM_test.ini in AppPath when that file exists. Otherwise every setting below
            ' takes its default.
            If s = "" Then  'ver 6.4
                If My.Computer.FileSystem.FileExists(AppPath & "WebCheckM_test.ini") Then
                    s = ReadIniFile(AppPath & "WebCheckM_test.ini")
                End If
            End If

        End If


        ' The Check section supplies the page count and the search engine. SearchEngine keeps its
        ' current value when the key is absent.
        Dim tmpstr As String = ReadIniSection(s, "Check")
        Try
            ' A missing or non-numeric NURL becomes 0, which skips the per-page loop entirely.
            NURL = Integer.Parse(ReadIniParam(tmpstr, "NURL", "0"))
        Catch ex As Exception
            NURL = 0
        End Try
        'ver 4.4
        SearchEngine = ReadIniParam(tmpstr, "SearchEngine", SearchEngine)
        '
        If NURL + 1 > UBound(URL) Then ReDim Preserve URL(NURL + 10)

        If NURL > 0 Then
            Try
                ' Each page lives in its own section named URL_1, URL_2 and so on up to NURL. A
                ' gap in the numbering is reported but does not stop the loop.
                For IDX = 1 To NURL
                    tmpstr = ReadIniSection(s, "URL_" & IDX.ToString)
                    ' When a section is missing, a message box names the page number, and that URL
                    ' slot keeps whatever values it already had.
                    If tmpstr = "" Then
                        Me.Cursor = Cursors.Default
                        MyMsgBox(IDX.ToString & "番目のwebページに関する設定データが見つかりません", MsgBoxStyle.OkOnly, AppName)
                        Me.Cursor = Cursors.WaitCursor
                    Else
                        With URL(IDX)
                            .Title = ReadIniParam(tmpstr, "URLTitle", "")
                            .Adr = ReadIniParam(tmpstr, "URLAdr", "")
                            ' An entry with an empty address gets only its Title and Adr set.
                            ' Every other field of that slot is left untouched.
                            If .Adr = "" Then
                            Else
                                'ver3.5
                                Try
                                    .AllowScript = Boolean.Parse(ReadIniParam(tmpstr, "AllowScript", "False"))
                                Catch ex As Exception
                                    .AllowScript = False
                                End Try
                                'ver3.7
                                Try
                                    .NoCache = Boolean.Parse(ReadIniParam(tmpstr, "NoCache", "True"))
                                Catch ex As Exception
                                    .NoCache = True
                                End Try
                                Try
                                    .NoSkipErr = Boolean.Parse(ReadIniParam(tmpstr, "NoSkipErr", "False"))
                                Catch ex As Exception
                                    .NoSkipErr = False
                                End Try
                                'ver5.4
                                Try
                                    ' An empty or unparsable CheckTime raises an exception, so the
                                    ' entry then takes the current time.
                                    .CheckTime = DateTime.Parse(ReadIniParam(tmpstr, "CheckTime", ""))
                                Catch ex As Exception
                                    .CheckTime = Now
                                End Try

                                '
                                e = ReadIniParam(tmpstr, "ChkInterval", "")
                                'ver3.0
                                If e = "" Then
                                    e = ReadIniParam(tmpstr, "ChkIntval", "")
                                End If
                                If e <> "" Then
                                    ' A value with a space after a leading number is read as a
                                    ' count and a unit. Example: "5 min" gives Interval 5 and the
                                    ' unit Unit_Minute. A value without a space, such as "3", is a
                                    ' bare count in hours. A space at position 0 also falls to the
                                    ' bare-count branch, where the parse fails and the count
                                    ' becomes 1.
                                    i = e.IndexOf(" ") 'ver3.3
                                    If i > 0 Then
                                        Try
                                            .Interval = Integer.Parse(e.Substring(0, i))
                                        Catch ex As Exception
                                            .Interval = 1
                                        End Try
                                        ' The unit text is lowercased before matching, so "Min"
                                        ' and "MIN" match the same short keyword as "min".
                                        e = e.Substring(i + 1).ToLower
                                        Select Case e
                                            Case "sec"
                                                .IntervalUnit = My.Resources.Unit_Second
                                            Case "min"
                                                .IntervalUnit = My.Resources.Unit_Minute
                                            Case "day"
                                                .IntervalUnit = My.Resources.Unit_Day
                                            Case "month"
                                                .IntervalUnit = My.Resources.Unit_Month
                                            Case "hr"
                                                .IntervalUnit = My.Resources.Unit_Hour
                                            ' Unit names already stored in their resource form are
                                            ' accepted as they are. Anything unrecognised,
                                            ' including the hour resource itself, ends up as
                                            ' Unit_Hour.
                                            Case Else
                                                'ver 4.4 ret
                                                If e = My.Resources.Unit_Second Or e = My.Resources.Unit_Minute Or e = My.Resources.Unit_Day Or e = My.Resources.Unit_Month Then
                                                    .IntervalUnit = e
                                                Else
                                                    .IntervalUnit = My.Resources.Unit_Hour
                                                End If
                                        End Select
                                    Else
                                        'ver3.0
                                        Try
                                            .Interval = Integer.Parse(e)
                                        Catch ex As Exception
                                            .Interval = 1
                                        End Try
                                        .IntervalUnit = My.Resources.Unit_Hour
                                    End If
                                Else
                                    ' With no interval key at all, the page is checked every 1
                                    ' hour.
                                    .Interval = 1
                                    .IntervalUnit = My.Resources.Unit_Hour
                                End If
                                'ver4.8
                                Try
                                    ' The timeout is kept between 10 and 300. Example: a stored 5
                                    ' becomes 10, and 900 becomes 300. A parse failure gives 60,
                                    ' which is already inside the range.
                                    .Timeout = Integer.Parse(ReadIniParam(tmpstr, "ChkTimeout", 60))
                                Catch ex As Exception
                                    .Timeout = 60
                                End Try
                                If .Timeout < 10 Then .Timeout = 10
                                If .Timeout > 300 Then .Timeout = 300
                                'ver4.8
                                Try
                                    ' A negative WaitTime resets to 1, not to 0, and values above
                                    ' 24 are capped at 24. Zero and fractions such as 0.5 pass
                                    ' unchanged.
                                    .WaitTime = Single.Parse(ReadIniParam(tmpstr, "ChkWaitTime", 1))
                                Catch ex As Exception
                                    .WaitTime = 1
                                End Try
                                If .WaitTime < 0 Then .WaitTime = 1
                                If .WaitTime > 24 Then .WaitTime = 24
                                .Priority = ReadIniParam(tmpstr, "ChkPriority", My.Resources.Priority_Speed)

                                ' The default format is the caption of the rbHTML radio button on
                                ' CheckSetting. Any value that is not one of the three format
                                ' resources becomes Format_HTML, except the short form "txt",
                                ' which is mapped to Format_TEXT.
                                .Format = ReadIniParam(tmpstr, "ChkFormat", CheckSetting.rbHTML.Text)

                                If .Format <> My.Resources.Format_TEXT And .Format <> My.Resources.Format_HTML And .Format <> My.Resources.Format_ScreenText Then
                                    If .Format = "txt" Then     'ver5.5
                                        .Format = My.Resources.Format_TEXT
                                    Else                        'ver5.5
                                        .Format = My.Resources.Format_HTML
                                    End If
                                End If

                                'ver2.0
                                Try
                                    ' Both region bounds default to -1, so an entry with no stored
                                    ' region always reaches the branch below, because -1 >= -1.
                                    .RegionTop = ReadIniParam(tmpstr, "ChkRegionTop", -1)
                                Catch ex As Exception
                                    .RegionTop = -1
                                End Try
                                Try
                                    .RegionBottom = ReadIniParam(tmpstr, "ChkRegionBottom", -1)
                                Catch ex As Exception
                                    .RegionBottom = -1
                                End Try
                                ' When the stored top is not above the bottom, the region is
                                ' rebuilt as a percentage band from ChkPosition and ChkPercent.
                                ' Example: Pos_Tail with 30 gives 70 to 100, and Pos_Middle with
                                ' 30 gives 35 to 65.
                                If .RegionTop >= .RegionBottom Then
                                    Dim itempStr As String
                                    itempStr = ReadIniParam(tmpstr, "ChkPosition", My.Resources.Pos_Head)

                                    ' A literal legacy position value is translated to the current
                                    ' Pos_Middle resource, so the Select below can match it.
                                    If itempStr = "中間" Then   'ver 6.4
                                        itempStr = My.Resources.Pos_Middle
                                    End If

                                    Dim Percent As Integer
                                    Try
                                        Percent = Integer.Parse(ReadIniParam(tmpstr, "ChkPercent", "100"))
                                    Catch ex As Exception
                                        Percent = 100
                                    End Try
                                    ' The percentage is clamped to the range 1 to 100, so the band
                                    ' width can never be zero or reach beyond the page.
                                    If Percent < 1 Then Percent = 1  'ver 6.4
                                    If Percent > 100 Then Percent = 100

                                    ' Setting 0 to 100 first means an unrecognised position keeps
                                    ' the full page, because no Case below changes it.
                                    .RegionTop = 0
                                    .RegionBottom = 100

                                    Select Case itempStr
                                        Case My.Resources.Pos_Head
                                            .RegionTop = 0
                                            .RegionBottom = Percent
                                        Case My.Resources.Pos_Middle
                                            .RegionTop = 50 - Percent / 2
                                            .RegionBottom = 50 + Percent / 2
                                        Case My.Resources.Pos_Tail
                                            .RegionTop = 100 - Percent
                                            .RegionBottom = 100
                                    End Select
                                End If

                                ' Final bounds check for every entry, including regions that were
                                ' read directly. A top outside 0 to 99 resets to 0, and a bottom
                                ' outside 1 to 100 resets to 100.
                                If .RegionTop < 0 Or .RegionTop > 99 Then .RegionTop = 0 'ver5.2
                                If .RegionBottom > 100 Or .RegionBottom < 1 Then .RegionBottom = 100 'ver5.2
                                .TopPhrase = ReadIniParam(tmpstr, "RegionTopPhrase", "")
                                .BottomPhrase = ReadIniParam(tmpstr, "RegionBottomPhrase", "")
                                'ver6.3
                                Try
                                    .MinimumRegion = Boolean.Parse(ReadIniParam(tmpstr, "MinimumRegion", "False"))
                                Catch ex As Exception
                                    .MinimumRegion = False
                                End Try

                                'ver2.0
                                Try
                                    .SkipEmpty = Boolean.Parse(ReadIniParam(tmpstr, "SkipEmpty", "False"))
                                Catch ex As Exception
                                    .SkipEmpty = False
                                End Try

                                'ver 5.0
                                .Target = ReadIniParam(tmpstr, "ChkTarget", "")
                                'ver4.4
                                Try
                                    ' TargetOrder defaults to 1 when it is missing or not a
                                    ' number.
                                    .TargetOrder = Integer.Parse(ReadIniParam(tmpstr, "TargetOrder", "1"))
                                Catch ex As Exception
                                    .TargetOrder = 1
                                End Try

                                'ver2.3
                                Try
                                    .OnlyNew = Boolean.Parse(ReadIniParam(tmpstr, "OnlyNew", "False"))
                                Catch ex As Exception
                                    .OnlyNew = False
                                End Try
                                'ver2.0
                                Try
                                    .NeglectBlank = Boolean.Parse(ReadIniParam(tmpstr, "NeglectBlank", "False"))
                                Catch ex As Exception
                                    .NeglectBlank = False
                                End Try
                                'ver 5.8
                                Try
                                    .ChkUp = Boolean.Parse(ReadIniParam(tmpstr, "ChkUp", "False"))
                                Catch ex As Exception
                                    .ChkUp = False
                                End Try
                                Try
                                    .ChkDown = Boolean.Parse(ReadIniParam(tmpstr, "ChkDown", "False"))
                                Catch ex As Exception
                                    .ChkDown = False
                                End Try
                                'ver2.0
                                Try
                                    .ChkHigher = Boolean.Parse(ReadIniParam(tmpstr, "ChkHigher", "False"))
                                Catch ex As Exception
                                    .ChkHigher = False
                                End Try
                                .ValHigher = ReadIniParam(tmpstr, "ValHigher", "")
                                'ver2.0
                                Try
                                    .ChkLower = Boolean.Parse(ReadIniParam(tmpstr, "ChkLower", "False"))
                                Catch ex As Exception
                                    .ChkLower = False
                                End Try
                                .ValLower = ReadIniParam(tmpstr, "ValLower", "")
                                'ver2.0
                                Try
                                    .ChkEqual = Boolean.Parse(ReadIniParam(tmpstr, "ChkEqual", "False"))
                                Catch ex As Exception
                                    .ChkEqual = False
                                End Try
                                .ValEqual = ReadIniParam(tmpstr, "ValEqual", "")
                                .OptMail = ReadIniParam(tmpstr, "OptMail", "")
                                .OptMsg = ReadIniParam(tmpstr, "OptMsg", "")
                                ' An INI value is a single line, so line breaks are stored as the
                                ' two characters backslash and n and turned back into CRLF here.
                                .OptMsg = .OptMsg.Replace("\n", vbCrLf) '4.3
                                .CustomSound = ReadIniParam(tmpstr, "CustomSound", "")
                                Try
                                    ' CustomVolume defaults to 100 on a missing or bad value. No
                                    ' range limit is applied here.
                                    .CustomVolume = Integer.Parse(ReadIniParam(tmpstr, "CustomVolume", "100"))
                                Catch ex As Exception
                                    .CustomVolume = 100
                                End Try
                                .LastChecked = ReadIniParam(tmpstr, "LastChecked", "")
                                .LastUpdated = ReadIniParam(tmpstr, "LastUpdated", "")
                                'ver2.5
                                .EncodeType = ReadIniParam(tmpstr, "EncodeType", "")

                                'ver4.0
                                Try
                                    .NoCheck = Boolean.Parse(ReadIniParam(tmpstr, "NoCheck", "False"))
                                Catch ex As Exception
                                    .NoCheck = False
                                End Try
                                .ErrMsg = ReadIniParam(tmpstr, "ErrorMessage", "")   'ver 3.9 diary
                                ' An interval below 1 is raised to 1, and the page is marked
                                ' NoCheck, so a zero or negative interval disables checking of
                                ' that page instead of producing a runaway schedule.
                                If .Interval < 1 Then
                                    .Interval = 1
                                    .NoCheck = True
                                End If

                                'ver2.8
                                .PauseCheck = False
                                ' All seven pause slots are reset before parsing. Otherwise slots
                                ' that are not given in this file would keep the values from an
                                ' earlier load.
                                .PauseTime1 = "0  0:00  0:00"
                                .PauseTime2 = "0  0:00  0:00"
                                .PauseTime3 = "0  0:00  0:00"
                                .PauseTime4 = "0  0:00  0:00"
                                .PauseTime5 = "0  0:00  0:00"
                                .PauseTime6 = "0  0:00  0:00"
                                .PauseTime7 = "0  0:00  0:00"

                                ' A non-empty PauseTime turns on PauseCheck, and its
                                ' semicolon-separated parts fill slots 1 to 7 in order. Parts
                                ' beyond the seventh are ignored, and fewer parts leave the
                                ' remaining slots at their reset value.
                                e = ReadIniParam(tmpstr, "PauseTime", "")
                                If e <> "" Then
                                    .PauseCheck = True
                                    Dim pause_time() As String

                                    pause_time = e.Split(";")
                                    If pause_time.Length > 0 Then
                                        .PauseTime1 = pause_time(0)
                                        If pause_time.Length > 1 Then
                                            .PauseTime2 = pause_time(1)
                                            If pause_time.Length > 2 Then
                                                .PauseTime3 = pause_time(2)
                                                If pause_time.Length > 3 Then
                                                    .PauseTime4 = pause_time(3)
                                                    If pause_time.Length > 4 Then
                                                        .PauseTime5 = pause_time(4)

                                                        If pause_time.Length > 5 Then
                                                            .PauseTime6 = pause_time(5)
                                                            If pause_time.Length > 6 Then
                                                                .PauseTime7 = pause_time(6)
                                                            End If
                                                        End If

                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                                'ver3.4
                                Try
                                    .ResetAfterPause = Boolean.Parse(ReadIniParam(tmpstr, "ResetAfterPause", "False"))
                                Catch ex As Exception
                                    .ResetAfterPause = False
                                End Try
                                'ver3.5
                                .UserName = ReadIniParam(tmpstr, "UserName", "")
                                .Password = ReadIniParam(tmpstr, "Password", "")
                                ' A password starting with "_." is stored encrypted. The prefix is
                                ' stripped and the rest goes to Decrypt with the user name as the
                                ' second argument, so UserName must be read before this step. Any
                                ' other value is used as plain text.
                                If .Password.StartsWith("_.") Then
                                    .Password = Decrypt(.Password.Substring(2), .UserName)
                                End If
                                'ver 3.7
                                Try
                                    .DelCrLf = Boolean.Parse(ReadIniParam(tmpstr, "DelCrLf", "False"))
                                Catch ex As Exception
                                    .DelCrLf = False
                                End Try
                                Try
                                    .DelTab = Boolean.Parse(ReadIniParam(tmpstr, "DelTab", "False"))
                                Catch ex As Exception
                                    .DelTab = False
                                End Try
                                Try
                                    .DelTag = Boolean.Parse(ReadIniParam(tmpstr, "DelTag", "False"))
                                Catch ex As Exception
                                    .DelTag = False
                                End Try
                                ' The legacy DeleteTag key, when it is exactly "True", forces both
                                ' DelCrLf and DelTag on, regardless of their own keys. It can
                                ' never turn either of them off.
                                If ReadIniParam(tmpstr, "DeleteTag", "False") = "True" Then
                                    .DelCrLf = True
                                    .DelTag = True
                                End If
                                Try
                                    .DelBlank = Boolean.Parse(ReadIniParam(tmpstr, "DelBlank", "False"))
                                Catch ex As Exception
                                    .DelBlank = False
                                End Try
                                ' Up to five replacement pairs are read. An empty pair simply
                                ' stays empty strings.
                                .RepFrom1 = ReadIniParam(tmpstr, "RepFrom1", "")
                                .RepTo1 = ReadIniParam(tmpstr, "RepTo1", "")
                                .RepFrom2 = ReadIniParam(tmpstr, "RepFrom2", "")
                                .RepTo2 = ReadIniParam(tmpstr, "RepTo2", "")
                                .RepFrom3 = ReadIniParam(tmpstr, "RepFrom3", "")
                                .RepTo3 = ReadIniParam(tmpstr, "RepTo3", "")
                                .RepFrom4 = ReadIniParam(tmpstr, "RepFrom4", "")
                                .RepTo4 = ReadIniParam(tmpstr, "RepTo4", "")
                                .RepFrom5 = ReadIniParam(tmpstr, "RepFrom5", "")
                                .RepTo5 = ReadIniParam(tmpstr, "RepTo5", "")
                            End If
                        End With
                    End If
                Next
            Catch ex As Exception
                ' Any exception that escapes a per-field handler aborts the whole loop and sets
                ' NURL to 0. After that, no page counts as configured, even the ones that loaded
                ' before the error.
                Me.Cursor = Cursors.Default
                MyMsgBox(ex.Message, MsgBoxStyle.OkOnly, AppName)
                NURL = 0
            End Try
        End If

        'ver3.0
        tmpstr = ReadIniSection(s, "Notify")
        ' Notify-section values fall back to the Default constants when their keys are absent.
        ' MsgBody gets the same backslash-n to CRLF expansion as OptMsg.
        MsgHeader = ReadIniParam(tmpstr, "MsgHeader", MsgHeaderDefault)
        MsgBody = ReadIniParam(tmpstr, "MsgBody", MsgBodyDefault)
        MsgBody = MsgBody.Replace("\n", vbCrLf)
        'ver3.0
        MailSbj = ReadIniParam(tmpstr, "MailSbj", MailSbjDefault)
        'ver4.8
        MsgFontSize = ReadIniParam(tmpstr, "MsgFontSize", Font.Size) 'ver 4.4 diary   'ver 6.1
        If MsgFontSize < 6 Or MsgFontSize > 16 Then
            MsgFontSize = 9
        End If
        'ver4.0
        Try
            LinkOldPage = Boolean.Parse(ReadIniParam(tmpstr, "LinkOldPage", "True"))  'ver 4.8
        Catch ex As Exception
            LinkOldPage = True
        End Try

        'ver2.3
        Try
            ByPopup = Boolean.Parse(ReadIniParam(tmpstr, "ByPopup", "True"))
        Catch ex As Exception
            ByPopup = True
        End Try
        ' Each global flag is copied into its matching checkbox right after it is read, so the
        ' form shows the loaded state.
        chkByPopup.Checked = ByPopup
        'ver2.5

        Try
            PopTopMost = Boolean.Parse(ReadIniParam(tmpstr, "PopTopMost", "True"))
        Catch ex As Exception
            PopTopMost = True
        End Try
        chkTopMost.Checked = PopTopMost
        'ver 5.0
        Try
            SkipErr = Boolean.Parse(ReadIniParam(tmpstr, "SkipErr", "False"))
        Catch ex As Exception
            SkipErr = False
        End Try
        chkSkipErr.Checked = SkipErr
        'ver 5.0
        Try
            Chime = Boolean.Parse(ReadIniParam(tmpstr, "Chime", "True"))
        Catch ex As Exception
            Chime = True
        End Try
        chkChime.Checked = Chime
        'ver 5.7
        Try
            WaitSoundComplete = Boolean.Parse(ReadIniParam(tmpstr, "WaitSoundComplete", "False"))
        Catch ex As Exception
            WaitSoundComplete = False
        End Try
        chkWaitSoundComplete.Checked = WaitSoundComplete
        'ver4.4
        DefaultSound = ReadIniParam(tmpstr, "Sound", ChimeFilePath)
        'ver4.4
        Try
            DefaultVolume = Integer.Parse(ReadIniParam(tmpstr, "Volume", "100"))
        Catch ex As Exception
            DefaultVolume = 100
        End Try
        'ver5.2
        Try
            OpenWebPage = Boolean.Parse(ReadIniParam(tmpstr, "OpenWebPage", "False"))
        Catch ex As Exception
            OpenWebPage = False
        End Try
        chkOpenWebPage.Checked = OpenWebPage
        'ver2.3
        Try
            ByMail = Boolean.Parse(ReadIniParam(tmpstr, "ByMail", "False"))
        Catch ex As Exception
            ByMail = False
        End Try
        chkByMail.Checked = ByMail
        'ver4.6
        Try
            AlertHistory = Boolean.Parse(ReadIniParam(tmpstr, "AlertHistory", "False"))
        Catch ex As Exception
            AlertHistory = False
        End Try
        chkAlertHistory.Checked = AlertHistory
        'ver4.4
        Try
            CheckLog = Boolean.Parse(ReadIniParam(tmpstr, "CheckLog", "False"))
        Catch ex As Exception
            CheckLog = False
        End Try
        chkLog.Checked = CheckLog
        'ver4.6
        Try
            CheckVersionUp = Boolean.Parse(ReadIniParam(tmpstr, "CheckVersionUp", "True"))
        Catch ex As Exception
            CheckVersionUp = True
        End Try
        chkVersionUp.Checked = CheckVersionUp
        'ver5.7k
        Try
            SaveMemory = Boolean.Parse(ReadIniParam(tmpstr, "SaveMemory", "False"))
        Catch ex As Exception
            SaveMemory = False
        End Try
        chkSaveMemory.Checked = SaveMemory
        'ver5.8
        Try
            SaveMht = Boolean.Parse(ReadIniParam(tmpstr, "SaveMht", "False"))
        Catch ex As Exception
            SaveMht = False
        End Try
        chkSaveMht.Checked = SaveMht

        ' The Mail section fills both the globals and their text boxes. SmtpUserName is read
        ' before SmtpPassword because Decrypt needs it.
        tmpstr = ReadIniSection(s, "Mail")
        MailTo = ReadIniParam(tmpstr, "MailTo", "")
        txtMailTo.Text = MailTo
        MailFrom = ReadIniParam(tmpstr, "MailFrom", "")
        txtMailFrom.Text = MailFrom
        SmtpUserName = ReadIniParam(tmpstr, "SmtpUserName", "")
        txtSmtpUserName.Text = SmtpUserName
        SmtpPassword = ReadIniParam(tmpstr, "SmtpPassword", "")
        ' Uses the same "_." encryption marker as the per-page passwords. The decrypted text is
        ' what goes into the masked password box.
        If SmtpPassword.StartsWith("_.") Then SmtpPassword = Decrypt(SmtpPassword.Substring(2), SmtpUserName)
        txtSmtpPassword.Text = SmtpPassword
        SmtpServer = ReadIniParam(tmpstr, "SmtpServer", "")
        txtSmtpServer.Text = SmtpServer
        txtSmtpPassword.PasswordChar = "*"
        Try
            ' A missing or invalid port falls back to 25.
            ServerPort = Integer.Parse(ReadIniParam(tmpstr, "ServerPort", "25"))
        Catch ex As Exception
            ServerPort = 25
        End Try
        cmbServerPort.Text = ServerPort.ToString
        'ver4.8
        CharSet = ReadIniParam(tmpstr, "CharSet", "")
        ' An empty CharSet is chosen from the current culture: ISO-2022-JP for ja-JP and UTF-8 for
        ' every other culture. The choice is then shown in the combo box.
        If CharSet = "" Then
            If System.Globalization.CultureInfo.CurrentCulture.Name = "ja-JP" Then
                CharSet = "ISO-2022-JP"
            Else
                CharSet = "UTF-8"
            End If
        End If
        cmbCharSet.Text = CharSet
        'ver5.1
        Try
            UseSSL = Boolean.Parse(ReadIniParam(tmpstr, "UseSSL", "False")) 'ver6.4
        Catch ex As Exception
            UseSSL = False
        End Try
        chkUseSSL.Checked = UseSSL
        ' Cleared after every control has been updated, so the freshly loaded state counts as
        ' unchanged, whatever the control assignments above triggered.
        SettingChanged = False
        'ver 5.6
        lblAlertMethod.Text = My.Resources.Alert_Method
        lblAlertMethod.ForeColor = Color.Black
        ' The label lists the active alert channels. Example: popup alone gives the base text plus
        ' Popup, and both give Popup, Mail. With neither channel on, it shows Non in red.
        If ByPopup And ByMail Then
            lblAlertMethod.Text &= My.Resources.Popup & ", " & My.Resources.Mail
        Else
            If ByPopup Then
                lblAlertMethod.Text &= My.Resources.Popup
            Else
                If ByMail Then
                    lblAlertMethod.Text &= My.Resources.Mail
                Else
                    lblAlertMethod.Text &= My.Resources.Non
                    lblAlertMethod.ForeColor = Color.Red
                End If
            End If
        End If
        ' Called only after the URL entries and the notification settings are loaded, so it works
        ' from the complete settings set.
        MakeCheckList()
        ' Restores a normal cursor. An exception thrown above this line would leave the wait
        ' cursor showing.
        Me.Cursor = Cursors.Arrow
    End Sub

End Class
