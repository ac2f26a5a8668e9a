Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the service's own code on a fresh data folder, as Service.StartThread sets it up: the
''' paths, the data file with one SMTP account, the English language text and today's server
''' date. tests/run starts aiosmtpd on SmtpPort, which keeps each message in the maildir
''' AMSSE_MAILDIR, and the web stand-in.
''' </summary>
Module Harness
    Public ReadOnly Bin As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)
    Public ReadOnly SmtpPort As Integer = CInt(If(Environment.GetEnvironmentVariable("AMSSE_SMTP_PORT"), "2526"))
    Public ReadOnly MailDir As String = Environment.GetEnvironmentVariable("AMSSE_MAILDIR")
    Public ReadOnly DataDir As String = Path.Combine(Path.GetTempPath(), "amsse-service-tests-" & Process.GetCurrentProcess.Id)

    ''' <summary>A fresh data folder whose one account, me@example.com, is on the given port.</summary>
    Public Sub Reset(Optional port As Integer = 0)
        If Directory.Exists(DataDir) Then Directory.Delete(DataDir, True)
        Directory.CreateDirectory(Path.Combine(DataDir, "templates"))
        For Each f In Directory.GetFiles(Path.Combine(MailDir, "new"))
            File.Delete(f)
        Next
        startPath = Bin & "\"
        dataPath = DataDir
        tPath = dataPath & "\templates\"
        resendFile = dataPath & "\resend.txt"
        queueFile = dataPath & "\queue.txt"
        dataFile = dataPath & "\amsse.xml"
        logPath = dataPath & "\logs\"
        zipPathAuto = dataPath & "\autoZIP\"
        File.WriteAllText(dataFile, "<SE_DATA><SMTPs><S1 server=""127.0.0.1"" port=""" & If(port = 0, SmtpPort, port) & """ protocol=""N"" auth=""N"" user="""" passwd="""" dname=""Me"" email=""me@example.com"" receiptname="""" receiptemail="""" sendername="""" senderemail="""" replyname="""" replyemail="""" /></SMTPs><Proxies /><Signs /><Macros /></SE_DATA>")
        xd.Load(dataFile)
        Dim lang As New Xml.XmlDocument
        lang.Load(Path.Combine(Bin, "langs", "en.xml"))
        xeL = lang("LANG_TEXT")
        serverDate = Format(Now, "yyyy-MM-dd")
        defSMTP = "me@example.com"
        savedSpent = 0
        unsavedSpent = 0
        failedTimes = 2
        failedInterval = 10
    End Sub

    ''' <summary>Writes a template as the desktop program saves it.</summary>
    Public Sub Template(name As String, recipients As String, Optional oneByOne As Boolean = False, Optional schedule As String = "")
        Dim doc As New Xml.XmlDocument
        doc.LoadXml("<SE_TEMP><Account>me@example.com</Account><Subject>Hi {First Name of the Recipient}</Subject><UseRecFileTo>N</UseRecFileTo><To /><UseRecFileCC>N</UseRecFileCC><CC /><UseRecFileBCC>N</UseRecFileBCC><BCC /><Type>P</Type><Priority>N</Priority><Receipt>N</Receipt><Attachments /><Content>Dear {Full Name of the Recipient}</Content><DateTime>Actual</DateTime><OBO /><Schedule /></SE_TEMP>")
        doc.SelectSingleNode("//To").InnerText = recipients
        doc.SelectSingleNode("//OBO").InnerText = If(oneByOne, "Y", "N")
        doc.SelectSingleNode("//Schedule").InnerText = schedule
        doc.Save(tPath & name & ".amsse")
    End Sub

    ''' <summary>
    ''' Runs Emailer's thread until the condition holds and the thread sleeps after its pass, then
    ''' stops it as OnStop does.
    ''' </summary>
    Public Sub RunEmailer(condition As Func(Of Boolean))
        Dim t As New Thread(AddressOf Emailer.Start)
        t.Start()
        WaitFor(Function() condition() AndAlso t.ThreadState = ThreadState.WaitSleepJoin)
        t.Abort()
        Assert.True(t.Join(10000))
    End Sub

    ''' <summary>
    ''' Starts the service under mono-service on the data folder, with settings that name English
    ''' (or the given settings file, none where it is empty), and once the condition holds stops it
    ''' with kill -TERM: it must end.
    ''' </summary>
    Public Sub RunService(condition As Func(Of Boolean), Optional settings As String = "<configuration><userSettings><My.MySettings><setting name=""lang""><value>en</value></setting></My.MySettings></userSettings></configuration>")
        Dim cfg As String = Path.Combine(DataDir, "settings", "ZaldaNor_Software_Limited", "Auto_Mail_Sender_Standard_Edition.exe_Url_x", "18.4.109.0")
        Directory.CreateDirectory(cfg)
        If settings.Length > 0 Then File.WriteAllText(Path.Combine(cfg, "user.config"), settings)
        File.WriteAllText(Path.Combine(Bin, "path.ini"), "[Path]" & vbLf & "data=" & DataDir & vbLf & "settings=" & Path.Combine(DataDir, "settings") & vbLf)
        Dim lock As String = Path.Combine(DataDir, "service.lock")
        Process.Start("mono-service", "-l:" & lock & " -d:" & Bin & " AMSSE_Service.exe").WaitForExit()
        WaitFor(Function() Text(lock).Length > 0 AndAlso condition())
        Dim pid As String = Text(lock).Trim
        Process.Start("kill", "-TERM " & pid).WaitForExit()
        WaitFor(Function() Not Directory.Exists("/proc/" & pid))
        Dim ended As Boolean = Not Directory.Exists("/proc/" & pid)
        If Not ended Then Process.Start("kill", "-KILL " & pid).WaitForExit()
        Assert.True(ended)
    End Sub

    Public Sub WaitFor(condition As Func(Of Boolean))
        Dim limit As Date = Now.AddSeconds(60)
        Do Until condition() OrElse Now > limit
            Thread.Sleep(200)
        Loop
    End Sub

    Public Function Text(file As String) As String
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
    End Function

    ''' <summary>The messages aiosmtpd has received.</summary>
    Public Function Received() As List(Of MimeKit.MimeMessage)
        Return (From f In Directory.GetFiles(Path.Combine(MailDir, "new")) Select MimeKit.MimeMessage.Load(f)).ToList
    End Function
End Module
