Imports NPOI.SS.UserModel
''' <summary>
''' The service's jobs through its own code: Searcher's schedule rule and queue lines, Emailer's
''' sends to the real local SMTP server, its failure path with retries, and the service's stop.
''' </summary>
Public Class ServiceTests

    ' 2026-12-15 is the third Tuesday (weekday 2) of December; December 29 is its last Tuesday.
    <Theory>
    <InlineData("Yearly 12-15 10:00", "2026-12-15 10:00", True), InlineData("Yearly 12-15 10:00", "2026-12-15 10:01", False)>
    <InlineData("Monthly 15 10:00", "2026-12-15 10:00", True), InlineData("Monthly 16 10:00", "2026-12-15 10:00", False)>
    <InlineData("Monthly LastDay 10:00", "2026-12-31 10:00", True), InlineData("Monthly LastDay 10:00", "2026-12-30 10:00", False)>
    <InlineData("Monthly LastDay 10:00", "2026-02-28 10:00", True)>
    <InlineData("Monthly Third 2 10:00", "2026-12-15 10:00", True), InlineData("Monthly Second 2 10:00", "2026-12-15 10:00", False)>
    <InlineData("Monthly First 2 10:00", "2026-12-01 10:00", True), InlineData("Monthly Third 3 10:00", "2026-12-15 10:00", False)>
    <InlineData("Monthly Fifth 2 10:00", "2026-12-29 10:00", True), InlineData("Monthly Last 2 10:00", "2026-12-29 10:00", True)>
    <InlineData("Monthly Last 2 10:00", "2026-12-22 10:00", False)>
    <InlineData("Weekly 2 10:00", "2026-12-15 10:00", True), InlineData("Weekly 3 10:00", "2026-12-15 10:00", False)>
    <InlineData("Daily 10:00", "2026-12-15 10:00", True), InlineData("Daily 10:00", "2026-12-15 10:01", False)>
    <InlineData("Hourly 05", "2026-12-15 13:05", True), InlineData("Hourly 05", "2026-12-15 13:06", False)>
    <InlineData("Specific 2026-12-15 10:00", "2026-12-15 10:00", True), InlineData("Specific 2026-12-15 10:00", "2026-12-16 10:00", False)>
    <InlineData("Daily 10:00*26 2", "2026-12-15 10:26", True), InlineData("Daily 10:00*26 2", "2026-12-15 10:52", True)>
    <InlineData("Daily 10:00*26 2", "2026-12-15 11:18", False), InlineData("Daily 10:00*26 2", "2026-12-15 10:27", False)>
    Public Sub ScheduleEntryFallsDueInItsMinutesOnly(entry As String, minute As String, due As Boolean)
        ' Each row fixes one entry and one minute, and Due must be true only at the minutes listed
        ' as True. Monthly LastDay holds on February 28 because 2026 is not a leap year. For
        ' "Daily 10:00*26 2" the rows expect 10:26 and 10:52, which are one and two 26-minute
        ' steps after 10:00, but not 11:18, which would be a third step.
        Assert.Equal(due, Searcher.Due(entry, CDate(minute)))
    End Sub

    <Fact>
    Public Sub SearchQueuesDueTemplatesAndRetriesOnceEach()
        ' Reset clears the shared state: both queue files, received mail and templates.
        Reset()
        ' Both of a's entries, split by "|", match Tuesday 10:00, yet the queue is expected to
        ' hold a single "a" line.
        Template("a", "jack@example.com", schedule:="Daily 10:00|Hourly 00")
        ' Neither of b's entries matches: weekday 3 is not Tuesday, and December 15 is not the
        ' month's last day.
        Template("b", "jack@example.com", schedule:="Weekly 3 10:00|Monthly LastDay 10:00")
        ' The resend file mixes CRLF and LF endings. At 10:00 the 09:50 retry is due and the 10:10
        ' one is not.
        File.WriteAllText(resendFile, "|c|2026-12-15 09:50|" & vbCrLf & "|c|2026-12-15 10:10|" & vbLf)
        Searcher.Search(#2026-12-15 10:00#)
        ' A second search in the same minute must neither queue "a" again nor move the 09:50 retry
        ' twice.
        Searcher.Search(#2026-12-15 10:00#)
        ' New jobs enter the queue with a trailing Y and retries with N, and every line is
        ' rewritten with CRLF.
        Assert.Equal("|a|2026-12-15 10:00|Y" & vbCrLf & "|c|2026-12-15 09:50|N" & vbCrLf, Text(queueFile))
        Assert.Equal("|c|2026-12-15 10:10|" & vbCrLf, Text(resendFile))
        ' The flag must be cleared once Search returns, or a later writer would find the queue
        ' still marked as in use.
        Assert.False(writingQueue)
    End Sub

    <Fact>
    Public Sub EmailerSendsQueuedJobsToAllAndOneByOneLogsAndCountsThem()
        Reset()
        Template("all", "Jack Smith <jack@example.com>")
        ' The third argument sends one message to each address, so this job yields a mail for Jack
        ' and one for Anna.
        Template("obo", "Jack Smith <jack@example.com>, Anna Lee <anna@example.com>", True)
        File.WriteAllText(queueFile, "|all|2026-12-15 10:00|Y" & vbCrLf & "|obo|2026-12-15 10:00|Y" & vbCrLf)
        ' RunEmailer runs the emailer until the queue holds no job line, meaning both jobs were
        ' taken.
        RunEmailer(Function() Not Text(queueFile).Contains("|"))
        Assert.Equal({"Hi Anna", "Hi Jack", "Hi Jack"}, Received.Select(Function(m) m.Subject).OrderBy(Function(s) s))
        ' The body greets each recipient by the display name from the To list, so every message
        ' carries one mailbox.
        Assert.All(Received, Sub(m) Assert.Equal("Dear " & m.To.Mailboxes.Single.Name, m.TextBody.Trim))
        Dim log As New Xml.XmlDocument
        log.Load(logPath & Format(Now, "yyyyMM") & "\" & Format(Now, "dd") & ".xml")
        Assert.Equal({"A", "A"}, From n As Xml.XmlNode In log.SelectNodes("//Method") Select n.InnerText)
        ' data.db holds the current month and a count of 2, which matches the two jobs rather than
        ' the three messages.
        Assert.Equal(Format(Now, "yyyyMM") & "|2", Text(dataPath & "\data.db").Trim)
    End Sub

    <Fact>
    Public Sub AFailedJobIsLoggedAndItsRetriesComeBackAsN()
        ' The value passed to Reset makes the send fail, so no mail reaches the server.
        Reset(2599)
        Template("bad", "jack@example.com", True)
        File.WriteAllText(queueFile, "|bad|2026-12-15 10:00|Y" & vbCrLf)
        RunEmailer(Function() Not Text(queueFile).Contains("|"))
        Assert.Contains("<Failures>1</Failures>", Text(logPath & Format(Now, "yyyyMM") & "\" & Format(Now, "dd") & ".xml"))
        ' The resend file may use either line ending, so both are split on.
        Dim retries As String() = Text(resendFile).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(2, retries.Length)
        ' The failed job is queued for two retries, ten minutes apart.
        Assert.Equal(10, DateDiff(DateInterval.Minute, CDate(retries(0).Split("|")(2)), CDate(retries(1).Split("|")(2))))
        ' A search at the first retry's minute moves only that retry into the queue, marked N, and
        ' leaves the second in the resend file.
        Searcher.Search(CDate(retries(0).Split("|")(2)))
        Assert.Equal(retries(0) & "N" & vbCrLf, Text(queueFile))
        Assert.Equal(retries(1) & vbCrLf, Text(resendFile))
        Assert.Empty(Received)
    End Sub

    <Fact>
    Public Sub AJobIsNotSentAgainWhenTheQueueFileIsGoneOnTheNextPass()
        Reset()
        Template("all", "jack@example.com")
        File.WriteAllText(queueFile, "|all|2026-12-15 10:00|Y" & vbCrLf)
        ' Emailer.Start runs on its own thread so the test can interrupt and abort it between
        ' passes.
        Dim t As New Threading.Thread(AddressOf Emailer.Start)
        t.Start()
        ' Waiting until the thread sleeps ensures the first pass has sent the mail and cleared the
        ' job before the queue file is deleted.
        WaitFor(Function() Received.Count = 1 AndAlso Not Text(queueFile).Contains("|") AndAlso t.ThreadState = Threading.ThreadState.WaitSleepJoin)
        File.Delete(queueFile)
        ' The interrupt ends the pass's one-minute sleep: the next pass starts at once.
        t.Interrupt()
        ' Five seconds gives the next pass time to run against the missing queue file.
        Threading.Thread.Sleep(5000)
        t.Abort()
        Assert.True(t.Join(10000))
        ' The deleted queue file must not bring the job back, so there is still just one message.
        Assert.Single(Received)
    End Sub

    <Fact>
    Public Sub ATemplateWhoseDateCannotBeReadFailsItsJob()
        Reset()
        Template("dated", "jack@example.com")
        Dim doc As New Xml.XmlDocument
        doc.Load(tPath & "dated.amsse")
        ' The template's DateTime text is replaced with text that cannot be parsed as a date.
        doc.SelectSingleNode("//DateTime").InnerText = "not a date"
        doc.Save(tPath & "dated.amsse")
        File.WriteAllText(queueFile, "|dated|2026-12-15 10:00|Y" & vbCrLf)
        RunEmailer(Function() Not Text(queueFile).Contains("|"))
        Assert.Contains("<Failures>1</Failures>", Text(logPath & Format(Now, "yyyyMM") & "\" & Format(Now, "dd") & ".xml"))
        Assert.Empty(Received)
    End Sub

    <Fact>
    Public Sub WithoutTheServerDateNothingIsSent()
        Reset()
        ' With serverDate empty, the emailer logs the localized "server_date" text and sends
        ' nothing.
        serverDate = ""
        Template("all", "jack@example.com")
        File.WriteAllText(queueFile, "|all|2026-12-15 10:00|Y" & vbCrLf)
        RunEmailer(Function() Text(dataPath & "\service.log").Contains(SelfService.GetLangText("server_date")))
        Assert.Contains(SelfService.GetLangText("server_date"), Text(dataPath & "\service.log"))
        ' The job stays queued, so it can still be sent once the date is known.
        Assert.Contains("|all|", Text(queueFile))
        Assert.Empty(Received)
    End Sub

    <Fact>
    Public Sub TheServiceStartsUnderMonoServiceWorksAndEndsOnStop()
        Reset()
        ' A job whose template is missing: Emailer logs it as failed and takes it off the queue.
        File.WriteAllText(queueFile, "|gone|2026-12-15 10:00|Y" & vbCrLf)
        ' The queued job names a template that does not exist, so the service takes the job off
        ' the queue without sending anything.
        RunService(Function() Not Text(queueFile).Contains("|"))
        Assert.Contains(SelfService.GetLangText("lost_temp"), Text(logPath & Format(Now, "yyyyMM") & "\" & Format(Now, "dd") & ".xml"))
        Assert.True(File.Exists(dataPath & "\service.log"))
    End Sub

    <Fact>
    Public Sub AStopEndsTheServiceWhileItWaitsForItsSettingsAndAMalformedFileIsNotTaken()
        Reset()
        Template("all", "jack@example.com")
        File.WriteAllText(queueFile, "|all|2026-12-15 10:00|Y" & vbCrLf)
        ' With no settings file yet, the start waits for one.
        RunService(Function() File.Exists(dataPath & "\service.log"), "")
        ' The second run lasts fifteen seconds, long enough for a pass that would have sent the
        ' job.
        Dim limit As Date = Now.AddSeconds(15)
        ' The truncated configuration text is malformed, and the job must still be in the queue
        ' afterwards.
        RunService(Function() Now > limit, "<configuration><userSettings>")
        Assert.Contains("|all|", Text(queueFile))
        Assert.Empty(Received)
    End Sub

    <Fact>
    Public Sub AStartTakesThisMonthsCountFromDataDbAndSendsNothingPastTheFreeQuota()
        Reset()
        ' Seeding this month's count at 16 is enough for the start to log "consumed_all" and stop
        ' sending.
        File.WriteAllText(dataPath & "\data.db", Format(Now, "yyyyMM") & "|16" & vbCrLf)
        Template("all", "jack@example.com")
        File.WriteAllText(queueFile, "|all|2026-12-15 10:00|Y" & vbCrLf)
        RunService(Function() Text(dataPath & "\service.log").Contains(SelfService.GetLangText("consumed_all")))
        Assert.Contains(SelfService.GetLangText("consumed_all"), Text(dataPath & "\service.log"))
        Assert.Contains("|all|", Text(queueFile))
        Assert.Empty(Received)
    End Sub

    <Fact>
    Public Sub ATemplateWhoseToFileIsAWorkbookIsSent()
        Reset()
        Dim book As IWorkbook = New NPOI.XSSF.UserModel.XSSFWorkbook
        Dim sheet As ISheet = book.CreateSheet("Sheet1")
        ' A header row followed by two recipients, each with a name and an address.
        Dim rows = {({"Name", "Email Address"}), ({"Jack Smith", "jack@example.com"}), ({"Anna Lee", "anna@example.com"})}
        For r = 0 To 2
            Dim row = sheet.CreateRow(r)
            For c = 0 To 1 : row.CreateCell(c).SetCellValue(rows(r)(c)) : Next
        Next
        ' The workbook's path is given as the template's To value.
        Dim file As String = Path.Combine(DataDir, "to.xlsx")
        Using s As New FileStream(file, FileMode.Create) : book.Write(s) : End Using
        Template("wb", file, True)
        Dim doc As New Xml.XmlDocument
        doc.Load(tPath & "wb.amsse")
        ' UseRecFileTo set to Y makes the emailer read recipients from the file named in To.
        doc.SelectSingleNode("//UseRecFileTo").InnerText = "Y"
        doc.Save(tPath & "wb.amsse")
        IO.File.WriteAllText(queueFile, "|wb|2026-12-15 10:00|Y" & vbCrLf)
        RunEmailer(Function() Received.Count = 2)
        ' Each message goes to one row of the sheet, with the name and address rebuilt from its
        ' two cells.
        Assert.Equal({"Anna Lee <anna@example.com>", "Jack Smith <jack@example.com>"}, Received.Select(Function(m) m.To.Mailboxes.Single.Name & " <" & m.To.Mailboxes.Single.Address & ">").OrderBy(Function(x) x))
    End Sub
End Class
