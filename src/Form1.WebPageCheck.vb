' Checks monitored web entries for changes and reports them. WebPageCheck walks either every entry
' or one index and takes each pending string out of Wp. It normalizes that string and the saved
' baseline file in the same way, narrows both to a region and an optional target, then compares
' them as text or as numbers to build a difference text. Changed entries rotate their baseline
' into OldPageDir, may save an MHT or PDF snapshot, and add to history, mail, UpdMsg and LogText.
' While results are still pending, the method repeats every 200 ms for up to 300 seconds. It then
' sends mail, shows the popup with character-level highlighting, plays a sound, opens browsers and
' prepends RTF alert history.
Imports System.IO
Imports System.Threading
Imports System.Text
Imports System.Text.RegularExpressions

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PageIndex 0 selects entries 1 through NURL, and any other value selects only that index. The
    ''' method runs on the calling thread and can block it for up to 300 seconds of 200 ms sleeps
    ''' while it waits for slots that are still marked "s".
    ''' </summary>
    Private Sub WebPageCheck(Optional ByVal PageIndex As Integer = 0)

        '全てまたは指定された項目について、既存のチェックスレッドを中止してからチェックする

        Dim SoundVolume As Single
        Dim oldText As String = ""
        Dim DiffStr As String = ""
        Dim DiffInt As Integer
        Dim DiffPos As Integer
        Dim LineFeedPos As Integer
        Dim PageAlert As String = ""
        Dim IDxLabel As String = ""
        Dim Diff As String = ""
        Dim StartPos As Integer
        Dim LenDiff As Integer
        Dim newStr As String = ""
        Dim oldStr As String = ""
        Dim page As String
        Dim AlertText As String = ""
        Dim htm As String
        Dim htmPath As String
        Dim LastContents As String
        Dim OldContents As String = ""
        Dim p As String = ""
        Dim pos As Integer
        Dim newVal As Double
        Dim oldVal As Double
        Dim newValStr As String
        Dim oldValStr As String
        Dim sProc As Diagnostics.Process
        Dim dummy As String
        Dim Cnt As Integer
        Dim sndPath As String
        Dim ts As TimeSpan
        Dim PageError As Boolean
        ' Set once any slot yields a string to process, so the collection at the end runs only
        ' after real work.
        Dim PageChecked As Boolean = False
        ' The 300-second limit on repeats is measured from here, so it covers every pass of one
        ' call, not each pass separately.
        Dim chkStopwatch As New Stopwatch
        Dim DoneCount As Integer
        Dim AllCount As Integer
        Dim PageStart As Integer
        Dim PageEnd As Integer
        Dim i As Integer
        Dim LinkOld As String
        Dim OpenWP As String
        Dim TitleList As String
        Dim IDxLabelList As String
        Dim AdrList As String
        Dim LastCheck As String
        Dim NetStatus As String
        Dim OldPos As Integer
        Dim NewEnd As Integer
        Dim SectionEnd As Integer
        Dim JudgePos As Integer
        Dim NewLineStart As Integer
        Dim NewLineEnd As Integer
        Dim OldLineStart As Integer
        Dim OldLineEnd As Integer
        Dim NewIdx As Integer
        Dim OldIdx As Integer
        Dim CharPos As Integer

        ' These form-level fields are cleared on every call, so the log, the alert text and the
        ' mail-status text hold only this call's output.
        LogText = ""
        UpdMsg = ""
        LinkOld = ""
        OpenWP = ""
        MailSent = ""
        TitleList = ""
        IDxLabelList = ""
        AdrList = ""
        LastCheck = ""
        sndPath = ""

        ' Update history is cleared only while the popup is hidden, so history from repeated
        ' checks piles up while an earlier popup is still showing.
        If Not PopupMessage.Visible Then
            UpdHist = ""
        End If
        chkStopwatch.Start()

' The locals that accumulate, such as LinkOld, OpenWP, TitleList and AdrList, are not reset on
' this jump, so entries processed on earlier passes stay in them.
RepeatCheck:
        If PageIndex = 0 Then
            PageStart = 1
            PageEnd = NURL
        Else
            PageStart = PageIndex
            PageEnd = PageIndex
        End If
        ' For example, PageIndex 0 with NURL 5 scans 1..5, so AllCount is 5; PageIndex 3 scans
        ' only 3, so AllCount is 1.
        AllCount = PageEnd - PageStart + 1
        DoneCount = 0

        For i = PageStart To PageEnd
            ' During a manual check, messages are pumped so that a stop request, shown by cmdExit
            ' being disabled, is seen. Setting DoneCount to AllCount makes the end of the method
            ' stop all threads.
            If CheckNow Then
                Application.DoEvents()
                If Not cmdExit.Enabled Then
                    DoneCount = AllCount
                    Exit For
                End If
            End If
            ' An empty slot counts toward DoneCount. A slot holding "s" is neither counted nor
            ' processed, so it keeps the repeat loop waiting.
            If Wp(i) Is Nothing Then
                DoneCount += 1
            ElseIf Wp(i) <> "s" Then

                ' The raw string is kept in LastContents because page is rewritten by the
                ' normalizing steps below, and the raw text is what becomes the new baseline.
                ' Setting the slot to Nothing makes the next repeat pass count it as done.
                PageChecked = True
                page = Wp(i)
                LastContents = page
                Wp(i) = Nothing

                oldText = ""
                PageAlert = ""
                DiffStr = ""
                AlertText = ""
                Diff = ""

                ' The log shows elapsed seconds with two decimals, and a size of page.Length /
                ' 1024. For example, 2048 characters prints as 2.00 kB; this counts characters,
                ' not bytes.
                ts = Now - URL(i).DlStartTime
                If CheckLog Then
                    LogText += URL(i).Summary _
                        & vbCrLf & "checked at " _
                        & URL(i).LastChecked & " [scheduled at " _
                        & URL(i).CheckTime.ToString("yyyy/MM/dd HH:mm:ss") _
                        & "] (time: " _
                        & (ts.TotalMilliseconds / 1000).ToString("#,0.00") _
                        & " sec,  size: " _
                        & (page.Length / 1024).ToString("#,0.00") _
                        & " kB)" & vbCrLf
                End If
                ' The label is captured before the error branch may change it, so the comparison
                ' further down can detect a change and patch the title, summary and list text.
                IDxLabel = URL(i).IDxLabel

                ' Per-entry mail text is cleared so that the mail loop after the scan sends only
                ' what this pass produced.
                If Not URL(i).OptMail = "" Then
                    URL(i).optMailSubj = ""
                    URL(i).optMailBody = ""
                End If

                PageError = False

                ' A string starting with "Error:" marks a failed fetch. In a manual check the
                ' message is shown and control jumps to Skip, which skips scheduling and the log
                ' separator but still advances the progress bar.
                If page <> "" And page.StartsWith("Error:") Then
                    PageError = True

                    If CheckNow Then
                        MyMsgBox(URL(i).Summary & vbCrLf & page, MsgBoxStyle.OkOnly, AppName)
                        GoTo Skip
                    End If
                    ' A non-empty network status aborts the whole pass. The timer retries in 60
                    ' seconds, and DoneCount = AllCount stops all threads.
                    NetStatus = GetNetworkStatus("")
                    If NetStatus <> "" Then
                        If CheckLog Then
                            LogText += vbCrLf & "** " _
                                & NetStatus _
                                & " at " _
                                & Now.ToString("yyyy/MM/dd HH:mm:ss") _
                                & vbCrLf & vbCrLf
                        End If
                        Timer1.Interval = 60000
                        DoneCount = AllCount
                        Exit For
                    End If
                    If CheckLog Then
                        LogText += page & vbCrLf
                    End If
                    ' CRLF, CR and LF are each turned into spaces so the error fits on one line.
                    URL(i).ErrMsg = page.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
                    ' A "?" after the label's closing parenthesis flags the error, so "(3) "
                    ' becomes "(3)? ". The Else branch removes it once a fetch succeeds.
                    URL(i).IDxLabel = URL(i).IDxLabel.Replace(") ", ")? ")
                    ' Only errors mentioning 403, 404 or 410 continue into the comparison, with
                    ' the error text itself as the page. All other errors go straight to the
                    ' wait-time handling at NextURL.
                    If (page.Contains("403") _
                         Or page.Contains("404") _
                         Or page.Contains("410")) = False Then
                        GoTo NextURL
                    End If
                Else
                    URL(i).ErrMsg = ""
                    URL(i).IDxLabel = URL(i).IDxLabel.Replace(")? ", ") ")
                End If

                If IDxLabel <> URL(i).IDxLabel Then
                    ' Replace with start 1, count 1 and text comparison swaps only the first
                    ' case-insensitive match. The list box is zero-based while entries start at 1,
                    ' hence i - 1.
                    URL(i).Title = Replace(URL(i).Title, IDxLabel, URL(i).IDxLabel, 1, 1, CompareMethod.Text)
                    URL(i).Summary = Replace(URL(i).Summary, IDxLabel, URL(i).IDxLabel, 1, 1, CompareMethod.Text)
                    lstCheck.Items(i - 1) = Replace(CStr(lstCheck.Items(i - 1)), IDxLabel, URL(i).IDxLabel, 1, 1, CompareMethod.Text)
                End If

                ' An empty string skips comparison and alerting, and falls through to scheduling
                ' with PageAlert still empty.
                If page <> "" Then

                    ' Each entry has its own baseline file named by its index under AppDataDir.
                    p = AppDataDir & "WebPage" & i.ToString() & ".html"

                    If File.Exists(p) Then
                        oldText = File.ReadAllText(p, Encoding.UTF8)
                        ' An empty saved file counts as no baseline. PageAlert is still empty at
                        ' NoOldPage, so no alert is raised.
                        If oldText = "" Then
                            GoTo NoOldPage
                        End If
                        ' The raw baseline is kept so that the blank-result branches below can
                        ' write it back unchanged.
                        OldContents = oldText
                    Else
                        Try
                            ' On the first successful fetch, the raw page becomes the baseline;
                            ' write failures are ignored and no comparison is made.
                            File.WriteAllText(p, page, Encoding.UTF8)
                        Catch ex As Exception
                        End Try
                        If CheckLog Then
                            LogText += "<" & My.Resources.No_Old_Page_File & ">" & vbCrLf
                        End If
                        GoTo NoOldPage
                    End If

                    ' An exception anywhere in this block is reported, and DiffStr keeps whatever
                    ' value it had reached. If it is still empty, no alert follows.
                    Try

                        ' Every transform is applied to both strings in the same order, so
                        ' formatting differences alone cannot produce a change.
                        If URL(i).Format = My.Resources.Format_TEXT Then
                            page = Html2Text(page)
                            oldText = Html2Text(oldText)
                            page = RemoveTabBlanks(page)
                            oldText = RemoveTabBlanks(oldText)
                        ElseIf URL(i).Format = My.Resources.Format_HTML Then
                            page = RemoveCrLfTabBlanks(page)
                            oldText = RemoveCrLfTabBlanks(oldText)
                        End If
                        page = RemoveBlankline(page)
                        oldText = RemoveBlankline(oldText)

                        ' Line endings are unified to LF before region extraction, so CRLF and CR
                        ' sources compare the same.
                        page = page.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
                        oldText = oldText.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)

                        ' The same region settings are applied to the new text and the baseline,
                        ' so only the monitored part of each is compared.
                        page = ExtractRegion(page, URL(i).RegionTop, URL(i).RegionBottom, URL(i).TopPhrase, URL(i).BottomPhrase, URL(i).MinimumRegion)
                        oldText = ExtractRegion(oldText, URL(i).RegionTop, URL(i).RegionBottom, URL(i).TopPhrase, URL(i).BottomPhrase, URL(i).MinimumRegion)

                        ' With SkipEmpty, a blank region is not treated as a change: the baseline
                        ' is rewritten with its raw content and the entry goes straight to
                        ' scheduling.
                        If URL(i).SkipEmpty And page.Trim = "" Then
                            Try
                                File.WriteAllText(p, OldContents, System.Text.Encoding.UTF8)
                            Catch ex As Exception
                            End Try
                            GoTo NextURL
                        End If

                        ' Entries with a target pattern get the detailed pipeline and the numeric
                        ' checks. Entries without one compare the whole region in the Else branch
                        ' below.
                        If URL(i).Target <> "" Then
                            page = ExtractTarget(page, URL(i).Target, URL(i).TargetOrder)
                            oldText = ExtractTarget(oldText, URL(i).Target, URL(i).TargetOrder)
                            If URL(i).DelCrLf Then
                                page = page.Replace(vbCr, "").Replace(vbLf, "")
                                oldText = oldText.Replace(vbCr, "").Replace(vbLf, "")
                            End If
                            If URL(i).DelTab Then
                                page = page.Replace(vbTab, "")
                                oldText = oldText.Replace(vbTab, "")
                            End If
                            If URL(i).DelTag Then
                                ' The lazy pattern removes each "<" through the nearest ">", even
                                ' across lines, so "a<b>c</b>" becomes "ac".
                                page = Regex.Replace(page, "<[\s\S]+?>", "")
                                oldText = Regex.Replace(oldText, "<[\s\S]+?>", "")
                            End If
                            If URL(i).DelBlank Then
                                ' Both ASCII spaces and full-width ideographic spaces are removed.
                                page = page.Replace(" ", "").Replace("　", "")
                                oldText = oldText.Replace(" ", "").Replace("　", "")
                            End If

                            ' Up to five replacement rules run in order, each working on the
                            ' previous result. A literal "\n" in the replacement becomes CRLF. A
                            ' pattern that fails to parse throws on the first call, so that rule
                            ' changes neither string.
                            If URL(i).RepFrom1 <> "" Then
                                newStr = URL(i).RepTo1.Replace("\n", vbCrLf)
                                Try
                                    page = Regex.Replace(page, URL(i).RepFrom1, newStr)
                                    oldText = Regex.Replace(oldText, URL(i).RepFrom1, newStr)
                                Catch ex As Exception
                                End Try
                            End If
                            If URL(i).RepFrom2 <> "" Then
                                newStr = URL(i).RepTo2.Replace("\n", vbCrLf)
                                Try
                                    page = Regex.Replace(page, URL(i).RepFrom2, newStr)
                                    oldText = Regex.Replace(oldText, URL(i).RepFrom2, newStr)
                                Catch ex As Exception
                                End Try
                            End If
                            If URL(i).RepFrom3 <> "" Then
                                newStr = URL(i).RepTo3.Replace("\n", vbCrLf)
                                Try
                                    page = Regex.Replace(page, URL(i).RepFrom3, newStr)
                                    oldText = Regex.Replace(oldText, URL(i).RepFrom3, newStr)
                                Catch ex As Exception
                                End Try
                            End If
                            If URL(i).RepFrom4 <> "" Then
                                newStr = URL(i).RepTo4.Replace("\n", vbCrLf)
                                Try
                                    page = Regex.Replace(page, URL(i).RepFrom4, newStr)
                                    oldText = Regex.Replace(oldText, URL(i).RepFrom4, newStr)
                                Catch ex As Exception
                                End Try
                            End If
                            If URL(i).RepFrom5 <> "" Then
                                newStr = URL(i).RepTo5.Replace("\n", vbCrLf)
                                Try
                                    page = Regex.Replace(page, URL(i).RepFrom5, newStr)
                                    oldText = Regex.Replace(oldText, URL(i).RepFrom5, newStr)
                                Catch ex As Exception
                                End Try
                            End If
                            page = RemoveBlankline(page)
                            oldText = RemoveBlankline(oldText)
                            ' Runs of blanks collapse to one and the ends are trimmed, so spacing
                            ' left by the removals above does not count as a change.
                            page = MultiBlanksToSingleBlank(page).Trim
                            oldText = MultiBlanksToSingleBlank(oldText).Trim
                            ' NeglectBlank works like SkipEmpty, but tests the text after target
                            ' extraction and replacements.
                            If URL(i).NeglectBlank And page.Trim = "" Then
                                Try
                                    File.WriteAllText(p, OldContents, System.Text.Encoding.UTF8)
                                Catch ex As Exception
                                End Try
                                GoTo NextURL
                            End If

                            ' Diff is the text shown in logs and alerts, while a non-empty DiffStr
                            ' is what triggers an alert.
                            Diff = "[" & My.Resources.Extracted_String & "]" & vbCrLf

                            ' Equal texts clear DiffStr, so no alert follows. The preview is
                            ' shortened only above 55 characters: a 60-character text shows its
                            ' first 50 followed by " ....".
                            If page = oldText Then

                                DiffStr = ""
                                If page.Length > 55 Then page = page.Substring(0, 50) & " ...."
                                Diff += (page.Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ") & vbCrLf)
                            Else
                                newStr = page
                                oldStr = oldText
                                StartPos = 0
                                ' The snippet window is 200 characters of each string, starting at
                                ' StartPos.
                                LenDiff = 200

                                ' If either string is empty or holds only carriage returns,
                                ' DiffPos stays 0 and both strings are shown whole.
                                If newStr.Replace(vbCr, "").Replace(vbCrLf, "") = "" _
                                    Or oldStr.Replace(vbCr, "").Replace(vbCrLf, "") = "" Then
                                    DiffPos = 0
                                Else
                                    ' When DiffPos is above 50, the window starts just after the
                                    ' last CRLF at or before DiffPos - 50. For DiffPos 120 the
                                    ' backward search starts at 70: a CRLF at 40 gives StartPos
                                    ' 42, and no CRLF gives -1 + 2 = 1, which is below 2, so
                                    ' StartPos becomes 70.
                                    DiffPos = FirstDifferentChar(newStr, oldStr)
                                    If DiffPos > 50 Then
                                        StartPos = newStr.LastIndexOf(vbCrLf, DiffPos - 50) + 2
                                        If StartPos < 2 Then StartPos = DiffPos - 50
                                        If StartPos < 0 Then StartPos = 0
                                    End If
                                End If

                                ' With StartPos 42 and a 300-character string, 242 < 300, so
                                ' characters 42..241 are kept and " ...." is added. A leading
                                ' ".... " marks a window that does not start at 0.
                                If DiffPos > 0 Then
                                    If StartPos + LenDiff < newStr.Length Then
                                        newStr = newStr.Substring(StartPos, LenDiff) & " ...."
                                    ElseIf StartPos > 0 Then
                                        newStr = newStr.Substring(StartPos)
                                    End If
                                    If StartPos > 0 Then
                                        newStr = ".... " & newStr
                                    End If

                                    ' The old text is cut at the same StartPos and length, so both
                                    ' snippets cover the same span.
                                    If StartPos + LenDiff < oldStr.Length Then
                                        oldStr = oldStr.Substring(StartPos, LenDiff) & " .... "
                                    ElseIf StartPos > 0 Then
                                        oldStr = oldStr.Substring(StartPos)
                                    End If
                                    If StartPos > 0 Then
                                        oldStr = ".... " & oldStr
                                    End If
                                End If

                                ' OnlyNew shows just the new snippet. Otherwise the "(New) " and
                                ' "(Old) " labels are written on lines of their own, and the
                                ' old-page links and popup highlighting search for that exact
                                ' layout.
                                If URL(i).OnlyNew Then
                                    Diff += newStr
                                Else
                                    Diff += "(" & My.Resources.New_String & ") " & vbCrLf _
                                        & newStr & vbCrLf _
                                        & "(" & My.Resources.Old_String & ") " & vbCrLf _
                                        & oldStr & vbCrLf
                                End If
                                ' By default any textual difference alerts; the numeric checks
                                ' below may clear it.
                                DiffStr = Diff

                                ' Each enabled check overwrites DiffStr, so the last enabled one
                                ' in the order Up, Down, Equal, Higher, Lower decides. With Up and
                                ' Lower set, new 120, old 100 and ValLower 110, Up alerts but
                                ' Lower fails, so DiffStr ends empty and no alert is raised.
                                If URL(i).ChkUp Or URL(i).ChkDown _
                                        Or URL(i).ChkHigher Or URL(i).ChkLower _
                                        Or URL(i).ChkEqual Then
                                    Diff += "[" & My.Resources.Numeric_Judgement & "]" & vbCrLf
                                    If page <> "" Then
                                        Try
                                            ' StrConv Narrow turns full-width digits and signs
                                            ' into half-width ones. The first match of signs,
                                            ' digits, commas and dots is taken, so "1,234.5"
                                            ' parses under the current culture as 1234.5.
                                            newStr = ExtractTarget(StrConv(page, VbStrConv.Narrow, 0), "[\+-]*[0-9,\.]+", 1)
                                            newVal = Double.Parse(newStr)
                                            newValStr = newStr
                                            ' With no old text, the Up and Down comparisons are
                                            ' skipped, and only the fixed thresholds are tested.
                                            If oldText <> "" Then
                                                newStr = ExtractTarget(StrConv(oldText, VbStrConv.Narrow, 0), "[\+-]*[0-9,\.]+", 1)
                                                oldVal = Double.Parse(newStr)
                                                oldValStr = newStr
                                                If URL(i).ChkUp Then
                                                    If newVal > oldVal Then
                                                        Diff += newValStr & " > " & oldValStr & vbCrLf
                                                        DiffStr = Diff
                                                    Else
                                                        Diff += newValStr & " !> " & oldValStr _
                                                        & vbCrLf
                                                        DiffStr = ""
                                                    End If
                                                End If
                                                If URL(i).ChkDown Then
                                                    If newVal < oldVal Then
                                                        Diff += newValStr & " < " & oldValStr & vbCrLf
                                                        DiffStr = Diff
                                                    Else
                                                        Diff += newValStr & " !< " & oldValStr _
                                                        & vbCrLf
                                                        DiffStr = ""
                                                    End If
                                                End If
                                            End If
                                            If URL(i).ChkEqual And URL(i).ValEqual <> "" Then
                                                If newVal = Double.Parse(URL(i).ValEqual) Then
                                                    Diff += newValStr & " = " & URL(i).ValEqual & vbCrLf
                                                    DiffStr = Diff
                                                Else
                                                    Diff += newValStr & " != " & URL(i).ValEqual _
                                                        & vbCrLf
                                                    DiffStr = ""
                                                End If
                                            End If
                                            If URL(i).ChkHigher And URL(i).ValHigher <> "" Then
                                                If newVal > Double.Parse(URL(i).ValHigher) Then
                                                    Diff += newValStr & " > " & URL(i).ValHigher & vbCrLf
                                                    DiffStr = Diff
                                                Else
                                                    Diff += newValStr & " !> " & URL(i).ValHigher _
                                                        & vbCrLf
                                                    DiffStr = ""
                                                End If
                                            End If
                                            If URL(i).ChkLower And URL(i).ValLower <> "" Then
                                                If newVal < Double.Parse(URL(i).ValLower) Then
                                                    Diff += newValStr & " < " & URL(i).ValLower & vbCrLf
                                                    DiffStr = Diff
                                                Else
                                                    Diff += newValStr & " !< " & URL(i).ValLower _
                                                        & vbCrLf
                                                    DiffStr = ""
                                                End If
                                            End If
                                        Catch ex As Exception
                                            ' Any parse failure, whether no number in the text or
                                            ' an unparsable threshold, is reported as non-numeric
                                            ' and still raises an alert.
                                            Diff += My.Resources.Non_Numeric & vbCrLf
                                            DiffStr = Diff
                                        End Try
                                    Else
                                        ' An empty new text cannot hold a number, so it is also
                                        ' reported as non-numeric and alerts.
                                        Diff += My.Resources.Non_Numeric & vbCrLf
                                        DiffStr = Diff
                                    End If
                                End If

                            End If

                        Else
                            ' Without a target, equal regions produce a 50-character preview and
                            ' no alert.
                            If page = oldText Then
                                If page.Length > 50 Then page = page.Substring(0, 50) & " ...."
                                Diff = page.Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ") & vbCrLf
                                DiffStr = ""

                            Else

                                Diff = "[" & My.Resources.First_Difference & "]" & vbCrLf

                                ' Only texts longer than 500 characters are cut to a window;
                                ' shorter ones are shown in full as new and old blocks.
                                If page.Length > 500 Then

                                    '最初の相違点前後

                                    StartPos = 0

                                    If page.Replace(vbCr, "").Replace(vbLf, "") = "" _
                                        Or oldText.Replace(vbCr, "").Replace(vbLf, "") = "" Then
                                        DiffPos = 0
                                    Else
                                        DiffPos = FirstDifferentChar(page, oldText)
                                        If DiffPos > 50 Then
                                            StartPos = page.LastIndexOf(vbCrLf, DiffPos - 50) + 2
                                            If StartPos < 2 Then StartPos = DiffPos - 50
                                            If StartPos < 0 Then StartPos = 0
                                        End If
                                    End If

                                    LenDiff = 300
                                    ' The window grows to the first CRLF at or after index 300,
                                    ' counted from the start of the page. For example, a CRLF at
                                    ' 340 makes the window 340 characters, so the snippet ends at
                                    ' a line break.
                                    LineFeedPos = page.IndexOf(vbCrLf, LenDiff)
                                    If LineFeedPos > LenDiff Then LenDiff = LineFeedPos

                                    If StartPos + LenDiff < page.Length Then
                                        page = page.Substring(StartPos, LenDiff) & " ...."
                                    Else
                                        page = page.Substring(StartPos)
                                    End If
                                    If StartPos > 0 Then page = ".... " & page
                                    If StartPos + LenDiff < oldText.Length Then
                                        oldText = oldText.Substring(StartPos, LenDiff) & " ...."
                                    Else
                                        oldText = oldText.Substring(StartPos)
                                    End If
                                    If StartPos > 0 Then oldText = ".... " & oldText

                                End If

                                If URL(i).OnlyNew Then
                                    Diff += page & vbCrLf
                                Else
                                    Diff += "(" & My.Resources.New_String & ") " & vbCrLf _
                                        & page & vbCrLf _
                                        & "(" & My.Resources.Old_String & ") " & vbCrLf _
                                        & oldText & vbCrLf
                                End If

                                DiffStr = Diff
                            End If

                        End If

                        ' The difference text is logged even when it raises no alert.
                        If CheckLog Then
                            LogText = LogText & Diff
                        End If

                    Catch ex As Exception
                        If CheckNow Then
                            Cursor = System.Windows.Forms.Cursors.Default
                            MyMsgBox("(" & CStr(i) & ")  " & ex.Message, MsgBoxStyle.OkOnly, AppName)
                        End If
                        If CheckLog Then
                            LogText += "** Error: " & ex.ToString() & vbCrLf
                        End If
                    End Try
                    ' An alert needs DiffStr to keep some text once line breaks are removed.
                    If DiffStr.Replace(vbCr, "").Replace(vbLf, "") <> "" Then

                        ' MsgBody placeholders are filled in: <%T> title, <%NT> label plus title,
                        ' <%A> address, <%C> difference, <%D> check time. When the title equals
                        ' the address, a title placeholder and an address placeholder on adjacent
                        ' lines collapse to one, so the same text is not shown twice.
                        PageAlert = MsgBody

                        If URL(i).Title = URL(i).Adr Then
                            PageAlert = PageAlert.Replace("<%NT>" & vbCrLf & "<%A>", "<%NT>").Replace("<%T>" & vbCrLf & "<%A>", "<%T>")
                            PageAlert = PageAlert.Replace("<%A>" & vbCrLf & "<%NT>", "<%NT>").Replace("<%A>" & vbCrLf & "<%T>", "<%T>")
                        End If

                        PageAlert = PageAlert.Replace("<%T>", URL(i).Title).Replace("<%NT>", URL(i).IDxLabel & URL(i).Title) _
                                            .Replace("<%A>", URL(i).Adr) _
                                            .Replace("<%C>", DiffStr).Replace("<%D>", URL(i).LastChecked)
                        PageAlert += vbCrLf

                        If URL(i).OptMsg <> "" Then
                            PageAlert += "<追加のコメント>" & vbCrLf & URL(i).OptMsg & vbCrLf
                        End If

                        '旧ページへリンクするためのページ番号リスト作成
                        If LinkOldPage Then
                            If PageAlert.Contains("(" & My.Resources.Old_String & ") " & vbCrLf) Then
                                LinkOld += i.ToString & ";"
                            End If
                        End If

                        'OpenWp用のURLリストの作成
                        If OpenWebPage Then
                            ' The addresses are joined with CRLF and split again when browsers are
                            ' opened.
                            If OpenWP <> "" Then OpenWP += vbCrLf
                            OpenWP += URL(i).Adr
                        End If

                        'タイトルリスト作成
                        If TitleList <> "" Then TitleList += "; "
                        ' Titles, labels with titles, and addresses are joined with "; " to fill
                        ' <%T>, <%NT> and <%A> in the mail subject and the popup header.
                        TitleList += URL(i).Title

                        If IDxLabelList <> "" Then IDxLabelList += "; "
                        IDxLabelList += URL(i).IDxLabel & URL(i).Title

                        If AdrList <> "" Then AdrList += "; "
                        AdrList += URL(i).Adr

                        LastCheck = URL(i).LastChecked

                        URL(i).LastUpdated = URL(i).LastChecked

                    Else
                        PageAlert = ""
                    End If

' Reached directly with PageAlert empty when no baseline exists.
NoOldPage:
                    ' The baseline advances only when an alert is raised: the current file moves
                    ' to OldPageDir, replacing any older copy, and the raw new content is saved. A
                    ' change that is filtered out, for example by a numeric check, is compared
                    ' again next time against the same baseline.
                    If PageAlert <> "" Then

                        p = AppDataDir & "WebPage" & i.ToString & ".html"
                        htmPath = OldPageDir & "WebPage" & i.ToString & ".html"

                        '過去の更新ページを保存
                        Try
                            If File.Exists(p) Then
                                Try
                                    'ファイルコピーと置換え
                                    My.Computer.FileSystem.MoveFile(p, htmPath, True)
                                Catch ex As Exception
                                End Try
                            End If
                            Try
                                File.WriteAllText(p, LastContents, Encoding.UTF8)
                            Catch ex As Exception
                            End Try

                            ' The first alert after a pause clears Paused. With ResetAfterPause,
                            ' CheckTime restarts from LastChecked and control jumps to scheduling,
                            ' which skips the snapshot and all notification for this change.
                            If URL(i).PauseCheck And URL(i).Paused Then
                                URL(i).Paused = False
                                If URL(i).ResetAfterPause Then
                                    URL(i).CheckTime = CDate(URL(i).LastChecked)
                                    If CheckLog Then
                                        LogText += "== 休止期間終了後、新規チェックとして再開 ==" _
                                        & vbCrLf
                                    End If
                                    GoTo NextURL
                                End If
                            End If

                        Catch ex As Exception
                            ' Any other failure here is logged as the message plus the path.
                            ' htmPath is only a scratch string at this point, because it is
                            ' reassigned before its next use.
                            htmPath = (ex.Message & vbCrLf & "(" & p & ")")
                            If CheckLog Then
                                LogText += htmPath & vbCrLf
                            End If
                        End Try

                        '更新されたページの保存
                        If SaveMht Then
                            p = AppDataDir & "WebPage" & i.ToString & ".mht"
                            htmPath = OldPageDir & "WebPage" & i.ToString & ".mht"
                            ' A snapshot is taken when the text changed with a real difference, or
                            ' when no old snapshot exists yet.
                            If (page <> oldText And DiffStr.Replace(vbCrLf, "") <> "") _
                                Or Not My.Computer.FileSystem.FileExists(htmPath) Then
                                Try
                                    If My.Computer.FileSystem.FileExists(p) Then
                                        'ファイルコピーと置換え
                                        My.Computer.FileSystem.MoveFile(p, htmPath, True)
                                    End If
                                Catch ex As Exception
                                End Try
                                Try
                                    ' CDO fetches the address into an MHTML body with the entry's
                                    ' credentials, and the ADODB stream saves it, overwriting p.
                                    ' Any failure is rethrown so the code falls back to the PDF
                                    ' branch.
                                    Dim cdoWp = New CDO.MessageClass()
                                    Try
                                        cdoWp.CreateMHTMLBody(URL(i).Adr,
                                         CDO.CdoMHTMLFlags.cdoSuppressAll,
                                         URL(i).UserName,
                                         URL(i).Password)

                                        'MHTファイル作成
                                        Dim stm As ADODB.Stream = cdoWp.GetStream
                                        stm.SaveToFile(p, ADODB.SaveOptionsEnum.adSaveCreateOverWrite)
                                        stm.Close()
                                    Catch
                                        Throw New Exception
                                    Finally
                                        cdoWp = Nothing
                                    End Try
                                Catch ex0 As Exception

                                    p = AppDataDir & "WebPage" & i.ToString & ".pdf"
                                    htmPath = OldPageDir & "WebPage" & i.ToString & ".pdf"

                                    Try
                                        If My.Computer.FileSystem.FileExists(p) Then
                                            'ファイルコピーと置換え
                                            My.Computer.FileSystem.MoveFile(p, htmPath, True)
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    Try
                                        ' PdfFilePath is set to the .pdf path only for the
                                        ' GetWebPage call and cleared afterwards. An empty return
                                        ' counts as failure, and the MHT error is then reported
                                        ' together with the path.
                                        PdfFilePath = p
                                        dummy = GetWebPage(URL(i).Adr, URL(i).EncodeType, False, True, True, 30, False, URL(i).UserName, URL(i).Password)
                                        If dummy = "" Then
                                            Throw New Exception()
                                        End If
                                    Catch ex1 As Exception
                                        dummy = ex0.Message & vbCrLf & "In creating " & p
                                        Dim logDetail As String = ex0.ToString() & vbCrLf & "In creating " & p
                                        If dummy <> "" Then
                                            If CheckLog Then
                                                ' Double line breaks are collapsed before the MHT
                                                ' error goes to the log or the message box.
                                                logDetail = logDetail.Replace(vbCrLf & vbCrLf, vbCrLf)
                                                LogText += vbCrLf & logDetail & vbCrLf & vbCrLf
                                            End If
                                            If CheckNow Then
                                                dummy = dummy.Replace(vbCrLf & vbCrLf, vbCrLf)
                                                MyMsgBox(dummy, MsgBoxStyle.OkOnly, AppName)
                                            End If
                                        End If
                                    End Try
                                    PdfFilePath = ""
                                End Try

                                ' p is the .mht or the .pdf path, depending on which branch ran. A
                                ' current snapshot without an old copy is copied there, so the
                                ' old-page link has a file to point to.
                                If My.Computer.FileSystem.FileExists(p) And Not My.Computer.FileSystem.FileExists(htmPath) Then
                                    My.Computer.FileSystem.CopyFile(p, htmPath)
                                End If
                            End If
                        End If

                    End If  'If PageAlert <> ""

                    If PageAlert <> "" Then
                        If CheckNow Then
                            ' NoUpd counts alerts only during manual checks.
                            NoUpd += 1
                        End If

                        '変化の報知

                        If CheckLog Then
                            If Not LogText.EndsWith(vbCrLf) Then LogText += vbCrLf
                            LogText += My.Resources.Alert & vbCrLf
                        End If

                        If URL(i).OptMail <> "" And SmtpServer <> "" Then
                            ' The per-entry subject and header use the lists gathered so far in
                            ' this call, so they also name earlier alerting entries. The body is
                            ' the header, a blank line, and then this entry's alert.
                            URL(i).optMailSubj = MailSbj.Replace("<%T>", TitleList).Replace("<%NT>", IDxLabelList).Replace("<%A>", AdrList) _
                                           .Replace("<%D>", URL(i).LastChecked)
                            URL(i).optMailBody = MsgHeader.Replace("<%T>", TitleList).Replace("<%NT>", IDxLabelList).Replace("<%A>", AdrList) _
                                           .Replace("<%D>", URL(i).LastChecked)
                            If URL(i).optMailBody <> "" Then URL(i).optMailBody += vbCrLf & vbCrLf
                            URL(i).optMailBody += PageAlert
                        End If

                        ' New alerts go to the front of UpdMsg, so the latest is on top. A tab
                        ' followed by CRLF separates them, and the popup searches for that tab to
                        ' find the next section.
                        If UpdMsg <> "" Then UpdMsg = vbTab & vbCrLf & UpdMsg
                        UpdMsg = PageAlert & UpdMsg

                        If URL(i).CustomSound <> "" Then
                            ' When several entries have custom sounds, the last alerting one wins.
                            ' The volume is stored as a percentage and scaled to 0..1.
                            sndPath = URL(i).CustomSound
                            SoundVolume = URL(i).CustomVolume / 100
                        End If

                        ' The per-page history file gets the newest entry in front. Above 204800
                        ' characters, the text is cut before the last check-time marker, dropping
                        ' the oldest entry. Anything before the first marker, which is the earlier
                        ' title line, is removed because it is written again. Any failure leaves
                        ' the file unchanged.
                        If AlertHistory Then
                            Try
                                Dim Hist As String = AppDataDir & "WebPage" & i.ToString & ".txt"
                                Dim WkText As String

                                WkText = ""
                                If My.Computer.FileSystem.FileExists(Hist) Then
                                    WkText = My.Computer.FileSystem.ReadAllText(Hist, Encoding.UTF8)
                                    If WkText.Length > 204800 Then
                                        DiffPos = WkText.LastIndexOf("<更新チェック日時:")
                                        WkText = WkText.Substring(0, DiffPos - 1)
                                    End If
                                    DiffPos = WkText.IndexOf("<更新チェック日時:")
                                    If DiffPos > 0 Then
                                        WkText = WkText.Substring(DiffPos)
                                    End If
                                End If
                                If WkText <> "" Then
                                    WkText = vbCrLf & WkText
                                Else
                                    ' On the first history entry, the old text is added under
                                    ' "(旧)" as the starting point.
                                    WkText = vbCrLf & "(旧)" & vbCrLf & oldText
                                End If
                                WkText = URL(i).IDxLabel & URL(i).Title & vbCrLf & "<更新チェック日時: " & URL(i).LastChecked & ">" & vbCrLf & page & vbCrLf & WkText
                                File.WriteAllText(Hist, WkText, System.Text.Encoding.UTF8)
                                ' The session history gets this entry in front, followed by a row
                                ' of 50 "#" as a separator.
                                UpdHist = WkText & vbCrLf & vbCrLf & StrDup(50, "#"c) & vbCrLf & UpdHist
                            Catch ex As Exception
                            End Try
                        End If

                    Else
                        If CheckLog Then
                            ' With no alert, the log says No_Change when DiffStr is empty. It says
                            ' No_Alert when DiffStr has text but raised nothing, except for
                            ' entries with a fetch error.
                            If DiffStr = "" Then
                                LogText += My.Resources.No_Change & vbCrLf
                            Else
                                If Not PageError Then
                                    LogText += My.Resources.No_Alert & vbCrLf
                                End If
                            End If
                        End If
                    End If

                End If

NextURL:
                ' After an error that has a wait time, for example LastChecked 10:00 with WaitTime
                ' 3, the next check is set to 13:00. Fetch errors of 403, 404 and 410 also reach
                ' this branch after their comparison, because PageError stays set.
                If PageError And URL(i).WaitTime > 0 Then
                    URL(i).CheckTime = Date.Parse(URL(i).LastChecked).AddHours(URL(i).WaitTime)
                    htm = MsgBody
                    If URL(i).Title = URL(i).Adr Then
                        htm = htm.Replace("<%NT>" & vbCrLf & "<%A>", "<%NT>").Replace("<%T>" & vbCrLf & "<%A>", "<%T>")
                        htm = htm.Replace("<%A>" & vbCrLf & "<%NT>", "<%NT>").Replace("<%A>" & vbCrLf & "<%T>", "<%T>")
                    End If
                    htm = htm.Replace("<%T>", URL(i).Title).Replace("<%NT>", URL(i).IDxLabel & URL(i).Title) _
                                        .Replace("<%A>", URL(i).Adr) _
                                        .Replace("<%C>", DiffStr).Replace("<%D>", URL(i).LastChecked)
                    htm += vbCrLf
                    ' The notice uses MsgBody like an alert, with blank lines collapsed. The check
                    ' time is added in front only if the template did not already include it.
                    htm = htm.Replace(vbCrLf & vbCrLf, vbCrLf)

                    dummy = ""
                    If Not htm.Contains(URL(i).LastChecked) Then
                        dummy = URL(i).LastChecked & vbCrLf
                    End If

                    dummy += "!! " _
                        & "Webサイトからの応答が無いため、" _
                        & URL(i).WaitTime.ToString _
                        & "時間、チェックを停止し、回復を待ちます !!" & vbCrLf _
                        & "次回更新チェック予定  " _
                        & CStr(URL(i).CheckTime) & vbCrLf

                    ' The advice text depends on the fetch priority and the format setting.
                    If URL(i).Priority = My.Resources.Priority_Speed Then
                        dummy += " 「ページ取得方法」を「内容」優先に、または、「形式」を「画面テキスト」に" & vbCrLf _
                                & "  変更すると、この問題を解決できる場合があります" & vbCrLf
                    ElseIf URL(i).Format <> My.Resources.Format_ScreenText Then
                        dummy += "「形式」を「画面テキスト」に変更すると、この問題を解決できる場合があります" & vbCrLf
                    End If

                    ' When errors are skipped globally and this entry does not override that, the
                    ' notice is kept only in ErrMsg. Otherwise it goes in front of UpdMsg and is
                    ' shown and mailed like an alert.
                    If SkipErr And Not URL(i).NoSkipErr Then
                        URL(i).ErrMsg = dummy
                    Else
                        UpdMsg = htm & dummy & vbTab & vbCrLf & UpdMsg
                    End If
                    If CheckLog Then
                        If LogText.EndsWith(vbCrLf & vbCrLf) Then LogText = LogText.TrimEnd(ControlChars.Cr)
                        LogText = LogText & vbCrLf & dummy
                    End If

                Else
                    LenDiff = URL(i).Interval
                    ' CheckTime moves forward in whole intervals until it is no longer before Now.
                    ' In minutes, with CheckTime 10:00, Now 10:17 and Interval 5, DateDiff gives
                    ' 17, Cnt = (16 \ 5 + 1) * 5 = 20, and the next check is 10:20. A DateDiff of
                    ' 0 still moves one interval. Any unit not listed is treated as hours.
                    Do While Date.Compare(Now, URL(i).CheckTime) = 1
                        Cnt = LenDiff
                        Select Case URL(i).IntervalUnit
                            Case My.Resources.Unit_Second
                                DiffPos = CInt(DateDiff(DateInterval.Second, URL(i).CheckTime, Now))
                                If DiffPos > 0 Then
                                    Cnt = ((DiffPos - 1) \ LenDiff + 1) * LenDiff
                                End If
                                URL(i).CheckTime = URL(i).CheckTime.AddSeconds(Cnt)
                            Case My.Resources.Unit_Minute
                                DiffPos = CInt(DateDiff(DateInterval.Minute, URL(i).CheckTime, Now))
                                If DiffPos > 0 Then
                                    Cnt = ((DiffPos - 1) \ LenDiff + 1) * LenDiff
                                End If
                                URL(i).CheckTime = URL(i).CheckTime.AddMinutes(Cnt)
                            Case My.Resources.Unit_Day
                                DiffPos = CInt(DateDiff(DateInterval.Day, URL(i).CheckTime, Now))
                                If DiffPos > 0 Then
                                    Cnt = ((DiffPos - 1) \ LenDiff + 1) * LenDiff
                                End If
                                URL(i).CheckTime = URL(i).CheckTime.AddDays(Cnt)
                            Case My.Resources.Unit_Month
                                DiffPos = CInt(DateDiff(DateInterval.Month, URL(i).CheckTime, Now))
                                If DiffPos > 0 Then
                                    Cnt = ((DiffPos - 1) \ LenDiff + 1) * LenDiff
                                End If
                                URL(i).CheckTime = URL(i).CheckTime.AddMonths(Cnt)
                            Case Else
                                DiffPos = CInt(DateDiff(DateInterval.Hour, URL(i).CheckTime, Now))
                                If DiffPos > 0 Then
                                    Cnt = ((DiffPos - 1) \ LenDiff + 1) * LenDiff
                                End If
                                URL(i).CheckTime = URL(i).CheckTime.AddHours(Cnt)
                        End Select
                    Loop
                End If

                If CheckLog Then
                    LogText += vbCrLf
                End If
Skip:
                ' The bar moves one step for each slot processed, including manual-check errors
                ' that jumped to Skip.
                If ProgressBar1.Visible Then ProgressBar1.Value += 1
            End If
        Next 'i

        ' For a single index that is still marked "s", the scan repeats every 200 ms until it is
        ' processed or 300 seconds pass.
        If PageIndex > 0 And DoneCount = 0 Then
            If chkStopwatch.Elapsed.TotalSeconds <= 300 Then
                Thread.Sleep(200)
                GoTo RepeatCheck
            End If
        End If

        ' A processed slot counts as done only on the next pass, after it has been set to Nothing.
        ' With three entries, pass 1 may process two and count 0, pass 2 counts 2 and processes
        ' the third, and pass 3 counts 3 and stops. Automatic checks of all entries do not repeat.
        If CheckNow And DoneCount < AllCount Then
            If chkStopwatch.Elapsed.TotalSeconds <= 300 Then
                Thread.Sleep(200)
                GoTo RepeatCheck
            End If
        End If

        '全てのスレッドを停止
        If DoneCount = AllCount Then
            AbortAllThreads()
            ReDim Wp(NURL)
            ReDim Thr(NURL)
        End If

        ' The log is written and cleared here. The check at the end writes only messages added
        ' after this point.
        If CheckLog And LogText <> "" Then
            WriteLog(LogText)
            LogText = ""
        End If

        chkStopwatch = Nothing
        Cursor = System.Windows.Forms.Cursors.Default

        If UpdMsg <> "" Then
            ' The popup text is the header template filled with the gathered lists and the last
            ' check time, then a blank line, then every alert with the newest first.
            AlertText = MsgHeader.Replace("<%T>", TitleList).Replace("<%NT>", IDxLabelList).Replace("<%A>", AdrList).Replace("<%D>", LastCheck)
            If AlertText <> "" Then AlertText += vbCrLf & vbCrLf
            AlertText += UpdMsg

            If ByMail And MailTo <> "" And AlertText <> "" Then
                MailSubject = MailSbj.Replace("<%T>", TitleList).Replace("<%NT>", IDxLabelList).Replace("<%A>", AdrList).Replace("<%D>", LastCheck)
                MailBody = AlertText
                SendMail(MailTo)
                ' MailSent, cleared at the start, is appended after each send, so the popup shows
                ' each mail result.
                AlertText += MailSent & vbCrLf
            End If

            For i = PageStart To PageEnd
                With URL(i)
                    ' Each entry with its own address gets its own mail. The fields are cleared
                    ' after sending so they are not sent again on a later call.
                    If .OptMail <> "" And .optMailBody <> "" Then
                        MailSubject = .optMailSubj
                        MailBody = .optMailBody
                        SendMail(.OptMail)
                        AlertText += MailSent & vbCrLf
                        .optMailSubj = ""
                        .optMailBody = ""
                    End If
                End With
            Next

            If ByPopup Or CheckNow Then
                With PopupMessage
                    ' The stop-check button is offered only while the check list is hidden.
                    If Not lstCheck.Visible Then
                        .btnStopCheck.Text = My.Resources.Stop_Check
                        .btnStopCheck.Visible = True
                    Else
                        .btnStopCheck.Visible = False
                    End If
                    If UpdHist = "" Then
                        .btnUpdHist.Visible = False
                    Else
                        .btnUpdHist.Visible = True
                        p = AppDataDir & "更新履歴.txt"
                        File.WriteAllText(p, UpdHist, Encoding.UTF8)
                    End If
                    .Text = "[WebCheckM] " & My.Resources.Web_Update_Alert
                    With .RichTextBox1
                        ' Inserting at position 0 puts this alert above earlier popup content. pos
                        ' then marks where the new text ends, and the search loop stays below it.
                        .SelectionStart = 0
                        .SelectedText = AlertText & vbCrLf & vbCrLf

                        Try

                            pos = .SelectionStart       '新規追加と旧ページの境界を記憶

                            ' For each New label in the new text, the loop finds the matching Old
                            ' label. The old block ends at a double line break, or earlier at a
                            ' numeric-judgement header.
                            DiffPos = .Find("(" & My.Resources.New_String & ")", RichTextBoxFinds.None)
                            Do While DiffPos > 0 And DiffPos < pos

                                'その新規(　）内の旧ページスタート位置　記憶
                                DiffPos = .Find(")", DiffPos, RichTextBoxFinds.None) + 1

                                'その新規（　）内に対応する旧（　）スタート位置を探す
                                OldPos = .Find("(" & My.Resources.Old_String & ")", DiffPos, RichTextBoxFinds.None)
                                If OldPos > 1 Then
                                    NewEnd = OldPos - 1

                                    'その旧（　）内終わり位置を探す
                                    OldPos = .Find(")", OldPos, RichTextBoxFinds.None) + 1

                                    '旧の内容の範囲の終り
                                    SectionEnd = .Find(vbCr & vbCr, OldPos, RichTextBoxFinds.None)
                                    JudgePos = .Find(vbCr & "[" & My.Resources.Numeric_Judgement & "]", OldPos, RichTextBoxFinds.None)

                                    If JudgePos > 0 And JudgePos < SectionEnd Then
                                        SectionEnd = JudgePos
                                    End If

                                    If SectionEnd > 0 And SectionEnd < pos Then

                                        'スタート位置の行先頭位置を記憶 新規と旧
                                        NewLineStart = DiffPos + 1
                                        ' Lines are paired by position: the k-th line after New is
                                        ' compared with the k-th line after Old. Pairing stops
                                        ' when either block runs out.
                                        NewLineEnd = .Find(vbCr, NewLineStart + 1, RichTextBoxFinds.None)

                                        OldLineStart = OldPos + 1
                                        OldLineEnd = .Find(vbCr, OldLineStart + 1, RichTextBoxFinds.None)

                                        '新規・旧の相違マーキング、色付け ここから
                                        Do While NewLineStart < NewLineEnd And OldLineStart < OldLineEnd _
                                                And NewLineEnd <= NewEnd And OldLineEnd <= SectionEnd

                                            ' Lines under 400 characters are compared through the
                                            ' edit graph, walked back from its far corner. A step
                                            ' from above marks a new-line character yellow, a step
                                            ' from the left marks an old-line character cyan, and
                                            ' a diagonal step is a match.
                                            If NewLineEnd - NewLineStart < 400 And OldLineEnd - OldLineStart < 400 Then

                                                .Select(NewLineStart, NewLineEnd - NewLineStart)
                                                newStr = .SelectedText
                                                .Select(OldLineStart, OldLineEnd - OldLineStart)
                                                oldStr = .SelectedText

                                                If newStr <> oldStr Then  '新規行と旧ページの行の内容に相異がある場合、色付け

                                                    Dim editgraph(,) As Node = MakeEditGraph(oldStr, newStr)

                                                    NewIdx = editgraph.GetUpperBound(0)
                                                    OldIdx = editgraph.GetUpperBound(1)
                                                    Do While NewIdx > 0 OrElse OldIdx > 0
                                                        Select Case editgraph(NewIdx, OldIdx).dir
                                                            Case Direction.fromAbove
                                                                .Select(NewLineStart + NewIdx - 1, 1)
                                                                .SelectionBackColor = Color.Yellow
                                                                NewIdx -= 1
                                                            Case Direction.fromLeft
                                                                .Select(OldLineStart + OldIdx - 1, 1)
                                                                .SelectionBackColor = Color.Cyan
                                                                OldIdx -= 1
                                                            Case Direction.fromDiagonal
                                                                NewIdx -= 1
                                                                OldIdx -= 1
                                                        End Select
                                                    Loop

                                                End If
                                            Else
                                                ' Longer lines are compared character by character
                                                ' at the same offset. For new "abcd" and old "abxd",
                                                ' the 'c' turns yellow and the 'x' cyan, and old
                                                ' characters past the end of the new line are all
                                                ' cyan. The control is hidden over 1000 characters
                                                ' while it is being coloured.
                                                If NewLineEnd - NewLineStart > 1000 Or OldLineEnd - OldLineStart > 1000 Then .Visible = False

                                                For DiffInt = NewLineStart To NewLineEnd - 1
                                                    CharPos = OldLineStart + DiffInt - NewLineStart
                                                    htm = ""
                                                    If CharPos < OldLineEnd Then
                                                        .Select(CharPos, 1)
                                                        htm = .SelectedText
                                                    End If
                                                    .Select(DiffInt, 1)
                                                    If htm <> .SelectedText Then
                                                        .SelectionBackColor = Color.Yellow
                                                        If htm <> "" Then
                                                            .Select(CharPos, 1)
                                                            .SelectionBackColor = Color.Cyan
                                                        End If
                                                    End If
                                                Next

                                                If OldLineEnd - OldLineStart > NewLineEnd - NewLineStart Then
                                                    CharPos = OldLineStart + NewLineEnd - NewLineStart
                                                    .Select(CharPos, OldLineEnd - CharPos)
                                                    .SelectionBackColor = Color.Cyan      '追加行は全て青色
                                                End If

                                                .Visible = True
                                            End If

                                            ' Both positions step past the current line ends to
                                            ' the next pair of lines.
                                            NewLineStart = NewLineEnd + 1
                                            OldLineStart = OldLineEnd + 1
                                            NewLineEnd = .Find(vbCr, NewLineStart + 1, RichTextBoxFinds.None)
                                            OldLineEnd = .Find(vbCr, OldLineStart + 1, RichTextBoxFinds.None)
                                        Loop
                                        '新規・旧の相違マーキング、色付け ここまで

                                    End If

                                    '旧ページへのリンクを追加
                                    If LinkOldPage And SectionEnd > 0 Then
                                        StartPos = LinkOld.IndexOf(";")
                                        If StartPos > 0 Then
                                            dummy = LinkOld.Substring(0, StartPos)
                                            LinkOld = LinkOld.Substring(StartPos + 1)
                                            htmPath = OldPageDir & "WebPage" & dummy & ".mht"

                                            If Not SaveMht Or Not My.Computer.FileSystem.FileExists(htmPath) _
                                                  Or URL(Integer.Parse(dummy)).Format = My.Resources.Format_ScreenText Then
                                                htmPath = htmPath.Replace(".mht", ".html")
                                            End If

                                            If My.Computer.FileSystem.FileExists(htmPath) Then
                                                .SelectionStart = SectionEnd + 1
                                                .SelectedText = My.Resources.Old_Webpage & vbCrLf & " file:///" & htmPath & vbCrLf
                                                NewEnd = .SelectionStart
                                                ' The inserted link moves later text, so pos grows
                                                ' by the inserted length and still marks the end of
                                                ' the new text.
                                                pos += (NewEnd - SectionEnd)
                                            End If

                                            ' The search moves on to the next tab, the alert
                                            ' separator. If none is found, the loop ends.
                                            NewEnd = .Find(vbTab, NewEnd, RichTextBoxFinds.None)
                                            If NewEnd = -1 Then Exit Do
                                        End If
                                    End If

                                    DiffPos = .Find("(" & My.Resources.New_String & ")", NewEnd, RichTextBoxFinds.None)
                                Else
                                    Exit Do
                                End If
                            Loop

                            ' For the history file, AlertText is replaced with the RTF of only the
                            ' newly inserted part.
                            If AlertHistory Then
                                .SelectionStart = 0
                                .SelectionLength = pos
                                AlertText = .SelectedRtf
                            End If

                        Catch ex As Exception
                            If CheckNow Then
                                MyMsgBox(ex.ToString, MsgBoxStyle.OkOnly, "")
                            End If
                            If CheckLog Then
                                LogText = LogText & "!! Error in highlighting the differences" & vbCrLf & ex.Message & vbCrLf
                            End If
                        End Try

                        .Select(0, 0)
                    End With

                    ' If no entry set a custom sound, the default sound and volume are used.
                    If Chime Then
                        Try
                            If sndPath = "" Then
                                sndPath = DefaultSound
                                SoundVolume = DefaultVolume / 100
                            End If
                            If WaitSoundComplete Then
                                ' The popup's stop button stays visible while a sound plays, so
                                ' this waits for the previous sound to finish or be stopped.
                                ' Messages are pumped so the end of the sound or a click can
                                ' hide the button.
                                Do While PopupMessage.btnStopSound.Visible
                                    Application.DoEvents()
                                    Thread.Sleep(100)
                                Loop
                            End If
                            MdPlayer.Stop()
                            If sndPath.EndsWith(".wav", StringComparison.CurrentCultureIgnoreCase) Then
                                ' The volume becomes a 4-digit hex value written twice, once for
                                ' each channel half. 0.25 gives about 16384, "4000", so the value
                                ' is "&H40004000".
                                Dim vol = "000" & Hex(65535 * SoundVolume)
                                vol = vol.Substring(vol.Length - 4, 4)
                                waveOutSetVolume(0, CLng("&H" & vol & vol))
                                ' WAV files block until they finish when waiting is on, with the
                                ' stop button shown meanwhile. Other formats play through MdPlayer
                                ' without blocking, and the button stays visible.
                                If WaitSoundComplete Then
                                    PopupMessage.btnStopSound.Visible = True
                                    My.Computer.Audio.Play(sndPath, AudioPlayMode.WaitToComplete)
                                Else
                                    My.Computer.Audio.Play(sndPath, AudioPlayMode.Background)
                                End If
                                PopupMessage.btnStopSound.Visible = False
                            Else
                                MdPlayer.Open(New Uri(sndPath))
                                MdPlayer.Volume = SoundVolume
                                MdPlayer.Play()
                                PopupMessage.btnStopSound.Visible = True
                            End If
                        Catch ex As Exception
                            If CheckLog Then
                                LogText += "!! Error in playing " & sndPath & vbCrLf & ex.Message & vbCrLf
                            End If
                        End Try
                    End If

                    Try
                        ' The foreground window is captured before the popup is shown and restored
                        ' afterwards, so the popup does not take the focus. If this fails, the
                        ' popup is shown plainly.
                        .WindowState = FormWindowState.Normal

                        Dim myForegroundWindow As IntPtr = GetForegroundWindow()
                        .Show()
                        If Not PopTopMost Then .SendToBack()
                        SetForegroundWindow(myForegroundWindow)
                    Catch ex As Exception
                        Try
                            .Show()
                            If Not PopTopMost Then .SendToBack()
                        Catch ex1 As Exception
                            If CheckLog Then
                                LogText += "!! Error in displaying Pop-Up alert: " & ex.Message & vbCrLf
                            End If
                        End Try
                    End Try
                End With

                'Open Web page if specified

                If OpenWebPage And DefaultWebBrowser <> "" Then
                    ' A browser process is started for each address, in reverse order, waiting up
                    ' to 30 seconds for each one to become idle.
                    Dim Adrs = OpenWP.Split({vbCrLf}, StringSplitOptions.None)
                    DiffPos = Adrs.Length - 1
                    For DiffInt = DiffPos To 0 Step -1
                        Application.DoEvents()
                        sProc = New Process
                        sProc.StartInfo.FileName = DefaultWebBrowser
                        sProc.StartInfo.Arguments = Adrs(DiffInt)
                        Try
                            sProc.Start()
                            sProc.WaitForInputIdle(30000)
                        Catch ex As Exception
                            If CheckLog Then
                                LogText = LogText & "!! Error in opening webpage" & vbCrLf & Adrs(DiffInt) & vbCrLf & ex.Message & vbCrLf
                            End If
                        Finally
                            sProc.Close()
                            sProc.Dispose()
                        End Try
                    Next
                End If

            End If 'ByPop or CheckNow

            'Add Alert Information to file
            If AlertHistory And AlertText <> "" Then
                DiffPos = AlertText.IndexOf("file:///")
                Do While DiffPos > 0
                    LenDiff = AlertText.LastIndexOf("(", DiffPos)
                    If LenDiff > 0 Then
                        LineFeedPos = AlertText.IndexOf("\par", DiffPos)
                        If LineFeedPos > 0 Then
                            AlertText = AlertText.Substring(0, LenDiff) & AlertText.Substring(LineFeedPos + 5)
                        End If
                    End If
                    DiffPos = AlertText.IndexOf("file:///")
                Loop

                Dim WkText As String
                WkText = ""
                ' The new RTF goes in front: its final "}" is dropped, and the existing file is
                ' appended without its first line.
                If File.Exists(AlertHistoryFile) Then
                    WkText = File.ReadAllText(AlertHistoryFile)
                End If
                If WkText <> "" Then
                    DiffPos = WkText.IndexOf(vbCrLf)
                    If DiffPos > 0 Then
                        WkText = WkText.Substring(DiffPos + 1)
                    End If
                    DiffPos = AlertText.LastIndexOf("}")
                    If DiffPos > 0 Then
                        AlertText = AlertText.Substring(0, DiffPos)
                    End If
                    AlertText += WkText
                End If
                Try
                    ' The history is written in the system default encoding, unlike the UTF-8 page
                    ' files.
                    File.WriteAllText(AlertHistoryFile, AlertText, Encoding.Default)
                Catch ex As Exception
                    If CheckLog Then
                        LogText += vbCrLf & "!! Error in appending Alert History" & vbCrLf & ex.Message & vbCrLf
                    End If
                End Try
            End If

        End If  'UpdMsg <> ""

        ' A collection is forced only when at least one page string was processed.
        If PageChecked Then
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End If

        If CheckLog And LogText <> "" Then
            WriteLog(LogText)
        End If

    End Sub

End Class
