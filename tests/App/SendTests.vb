''' <summary>
''' The desktop program's start and its send: the main window's own code, SendMail and the two
''' progress dialogs, against a real local SMTP server.
''' </summary>
Public Class SendTests
    Implements IClassFixture(Of Closing)

    ''' <summary>Shows Main as the start does and adds an SMTP account the way Options does.</summary>
    Private Shared Function Start(Optional port As Integer = 0) As Main
        Reset()
        Dim m As Main = Nothing
        Ui(Sub()
               My.Settings.defSMTP = ""
               m = My.MyProject.Forms.Main
               m.Show()
               With My.MyProject.Forms.SMTPEditor
                   .Text = SelfService.GetLangText("add_smtp")
                   .tbServer.Text = "127.0.0.1"
                   ' A port of 0 means SmtpPort; any other value, such as the closed port 2599,
                   ' goes into the account in its place.
                   .tbPort.Text = If(port = 0, SmtpPort, port).ToString
                   .rbNone.Checked = True
                   .cbAuth.Checked = False
                   .tbEmail.Text = "me@example.com"
                   .tbDisp.Text = "Me"
               End With
               My.MyProject.Forms.Options.tlvSMTPs.Items.Clear()
               Assert.True(DataService.SaveSMTP(), String.Join("|", Shown))
           End Sub)
        ' Unlike the recipient-file Start, this one opens no message; Send clicks New each time
        ' instead.
        WaitFor(Function() Declarer.doneJobs)
        Return m
    End Function

    ''' <summary>Fills a new message and presses Send; the dialogs close once they are done.</summary>
    Private Shared Sub Send(m As Main, recipients As String, Optional oneByOne As Boolean = False, Optional subject As String = "Hello {First Name of the Recipient}", Optional attach As String() = Nothing)
        Ui(Sub()
               Click(m.tsbNew)
               ' Files and folders are attached as a drop on the attachment list does it.
               For Each a As String In If(attach, {})
                   ' AttachFolder and AttachFiles are private, so they are found by reflection. A
                   ' folder is passed as a single string and a file is wrapped in a one-element
                   ' array.
                   m.GetType.GetMethod(If(Directory.Exists(a), "AttachFolder", "AttachFiles"), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                       Invoke(m, {If(Directory.Exists(a), CObj(a), CObj({a}))})
               Next
               m.cbAcc.Text = "me@example.com"
               m.rbRecs.Checked = True
               m.tbTo.Text = recipients
               m.tbSubject.Text = subject
               m.rbPlain.Checked = True
               ' Subject and body both carry the first-name placeholder. The one-by-one test
               ' expects it replaced for each recipient, and the send-to-all test expects it left
               ' unchanged.
               m.tbBody.Text = "Dear {First Name of the Recipient},"
               m.cbOBO.Checked = oneByOne
               ' Either progress form may appear, depending on cbOBO, so the predicate matches
               ' whichever one has its bClose enabled.
               CloseWhen = Function(f) (TypeOf f Is NonOBOProg AndAlso CType(f, NonOBOProg).bClose.Enabled) OrElse
                                       (TypeOf f Is OBOProgress AndAlso CType(f, OBOProgress).bClose.Enabled)
               Click(m.tsbSend)
           End Sub)
    End Sub

    <Fact>
    Public Sub FirstStartCopiesTheDataAndListsTheEnglishTemplate()
        Start()
        Ui(Sub()
               Dim m As Main = My.MyProject.Forms.Main
               Assert.True(File.Exists(Path.Combine(DataDir, "amsse.xml")))
               ' The English template and the account must be listed without any extra step after
               ' Start.
               Assert.Contains("simple-personalized-template-en", From i As ListViewItem In m.tlvTemps.Items Select i.Text)
               Assert.Contains("me@example.com", m.cbAcc.Items.Cast(Of String))
           End Sub)
        ' The server date must equal today's date in yyyy-MM-dd form.
        Assert.Equal(Format(Now, "yyyy-MM-dd"), Declarer.serverDate)
    End Sub

    <Fact>
    Public Sub AccountTestSucceedsOnTheServerAndFailsOnAClosedPort()
        Start()
        Assert.True(SelfService.TestSMTP("me@example.com"))
        ' Calling Start again rebuilds the same account on port 2599, where the test expects no
        ' server, so the same test now fails.
        Start(2599)
        Assert.False(SelfService.TestSMTP("me@example.com"))
    End Sub

    <Fact>
    Public Sub SendToAllDeliversOneMessageWithTheFileAndTheZippedFolder()
        Dim m As Main = Start()
        Dim folder As String = Path.Combine(DataDir, "folder")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "inner.txt"), "inner")
        File.WriteAllText(Path.Combine(DataDir, "file.txt"), "file")
        ' oneByOne stays False, so both recipients share one message. The folder is expected to
        ' arrive as folder.zip next to file.txt.
        Send(m, "Jack Smith <jack@example.com>, anna@example.com", attach:={Path.Combine(DataDir, "file.txt"), folder})
        WaitFor(Function() Received.Count > 0)
        Dim mail = Received.Single
        Assert.Equal({"jack@example.com", "anna@example.com"}, mail.To.Mailboxes.Select(Function(a) a.Address))
        ' With two recipients in one message no first name is put in.
        Assert.Equal("Hello {First Name of the Recipient}", mail.Subject)
        Assert.Equal({"file.txt", "folder.zip"}, mail.Attachments.Select(Function(a) a.ContentDisposition.FileName))
        ' After a send, the free_balan text is expected among the shown messages.
        Assert.Contains(SelfService.GetLangText("free_balan"), String.Join("|", Shown))
    End Sub

    <Fact>
    Public Sub OneByOneSendsEachRecipientWithTheirFirstNameLogsAndCountsTheJob()
        Dim m As Main = Start()
        Send(m, "Jack Smith <jack@example.com>, Anna Lee <anna@example.com>", True)
        WaitFor(Function() Received.Count = 2)
        Dim mails = Received()
        ' Subjects are sorted because the two messages may be read in either order. Each subject
        ' carries its recipient's first name, e.g. "Jack" from "Jack Smith".
        Assert.Equal({"Hello Anna", "Hello Jack"}, mails.Select(Function(x) x.Subject).OrderBy(Function(s) s))
        Assert.All(mails, Sub(x) Assert.Single(x.To.Mailboxes))
        Assert.Contains("Dear Jack,", mails.Single(Function(x) x.Subject = "Hello Jack").TextBody)
        WaitFor(Function() File.Exists(Path.Combine(DataDir, "data.db")))
        ' data.db must hold the current year and month as yyyyMM, a bar and 1, so sending to two
        ' recipients one by one counts as a single job.
        Assert.Equal(Format(Now, "yyyyMM") & "|1", File.ReadAllText(Path.Combine(DataDir, "data.db")).Trim)
        ' The day's log is at logs/yyyyMM/dd.xml and must name both recipients.
        Dim log As String = File.ReadAllText(Path.Combine(DataDir, "logs", Format(Now, "yyyyMM"), Format(Now, "dd") & ".xml"))
        Assert.Contains("jack@example.com", log)
        Assert.Contains("anna@example.com", log)
    End Sub

    <Fact>
    Public Sub AnEmptySubjectSendsNothing()
        Dim m As Main = Start()
        ' A blank subject is refused: the no_subject text must be shown and nothing must reach the
        ' server.
        Send(m, "jack@example.com", subject:="")
        Assert.Contains(SelfService.GetLangText("no_subject"), String.Join("|", Shown))
        Assert.Empty(Received)
    End Sub

    <Fact>
    Public Sub WithoutTheServerDateNothingIsSent()
        Dim m As Main = Start()
        ' serverDate is cleared only after Start, so the account setup still ran with a date.
        Declarer.serverDate = ""
        Send(m, "jack@example.com")
        Assert.Contains(SelfService.GetLangText("server_date"), String.Join("|", Shown))
        Assert.Empty(Received)
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersion()
        Start()
        Dim text As String = ""
        Ui(Sub()
               ' The predicate joins the text of every top-level control of About and returns True
               ' only for that form.
               CloseWhen = Function(f)
                               If TypeOf f IsNot About Then Return False
                               text = String.Join(" ", (From c As Control In f.Controls Select t = c.Text))
                               Return True
                           End Function
               My.MyProject.Forms.About.ShowDialog()
           End Sub)
        ' "18.4" matches the start of the version folder in the service harness's settings path.
        Assert.Contains("18.4", text)
    End Sub
End Class
