' Runs an unattended mail sender: Start loops until an abort is requested, and every minute reads
' a queue file whose lines name a template (field 1), a plan (field 2) and a resend flag (field
' 3). After date, proxy, licence and quota checks, each line becomes a message built from an
' .amsse XML template. Non-OBO templates send one message with To, CC and BCC over a single SMTP
' connection. OBO templates deal their recipients round-robin to maxThreads SendThread workers,
' which send one personalised copy per recipient; tmmMain, _acc, _recs and _tItems carry the job
' to the workers and the results back, so Start fills them before starting the threads. Jobs that
' reach a send are logged, adjust the resend file and quota, and leave the queue; jobs rejected
' earlier are logged as failures and also leave the queue.
Imports System.Net.Mail
Imports TSSFL.Net
Imports TSSFL.Net.Mail
Imports TSSFL.Utility
Imports Ionic.Zip

Module Emailer
    ''' <summary>
    ''' Declared WithEvents so SMTP_ErrorOccurred receives its errors; only the non-OBO path sends
    ''' through it, and each such job creates a new instance.
    ''' </summary>
    Private WithEvents _smtp As SMTP
    ''' <summary>
    ''' Built by Start for each job; in OBO mode the workers copy its subject, body, priority,
    ''' attachments and other base fields into their own messages, so it must be complete before the
    ''' threads start.
    ''' </summary>
    Private tmmMain As TMailMessage

    ''' <summary>
    ''' Last error text raised by _smtp; cleared at the start of each job and written into the
    ''' failure entries of a non-OBO log.
    ''' </summary>
    Private _reason As String = String.Empty
    ''' <summary>
    ''' One entry per OBO recipient, in the order of the everyone list; each worker writes Account,
    ''' Result and Reason only at the indices listed for it in _tItems.
    ''' </summary>
    Private _recs As New System.Collections.Generic.List(Of Receiver)
    ''' <summary>
    ''' Account named by the current template; in non-OBO mode it is replaced by the result of
    ''' SelectSMTP, and in OBO mode each worker tries it first.
    ''' </summary>
    Private _acc As String = String.Empty
    ''' <summary>
    ''' One index list per worker thread, holding positions in _recs; a worker clears its list when
    ''' done, and Start takes all lists being empty to mean every worker has finished.
    ''' </summary>
    Private _tItems() As System.Collections.Generic.List(Of Integer)

    ''' <summary>
    ''' Only records the description; the non-OBO log reads it after SendMsg returns false.
    ''' </summary>
    Private Sub SMTP_ErrorOccurred(ByVal desc As String) Handles _smtp.ErrorOccurred
        On Error Resume Next
        _reason = desc
    End Sub

    Public Sub Start()
        ' A failing statement is skipped and the next one runs; an error becomes a job failure
        ' only through the Err check before the macro step, and Err is cleared at the start of
        ' each job so that check sees this job alone.
        On Error Resume Next
        Dim reader As System.IO.StreamReader
        Dim sw As System.IO.StreamWriter
        Dim contentStr As String = String.Empty
        Dim lines() As String
        Dim temp As String
        Dim doc As New System.Xml.XmlDocument
        Dim rt As System.Xml.XmlElement
        Dim r As Integer
        Dim began As Date
        Dim parts() As String
        Dim target As Integer
        Dim obo As Boolean = False
        Dim spent As Integer
        Dim logEntry As Dictionary(Of String, String)
        Dim ccs As New TMailAddressCollection
        Dim bccs As New TMailAddressCollection
        Dim tos As New TMailAddressCollection
        Dim everyone As New TMailAddressCollection
        Dim subject As String
        Dim sendAt As Date
        Dim jobSucceeded As Boolean
        Dim succeed As Integer
        Dim failed As Integer
        Dim foldersToEmpty As String = String.Empty

        ' One pass per iteration: process every queued line, then wait a minute.
        Do
            'Read Queue file
            lines = Nothing
            ' The queue file is read whole on every pass; if it does not exist the pass does
            ' nothing.
            If System.IO.File.Exists(queueFile) Then
                reader = New System.IO.StreamReader(queueFile, System.Text.Encoding.UTF8)
                contentStr = reader.ReadToEnd.Trim
                reader.Close()
                ' Line breaks become '?' separators and one trailing separator is dropped, so a
                ' file ending in a line break yields no extra empty entry.
                contentStr = contentStr.Replace(vbCrLf, "?")
                If contentStr.Length > 0 Then
                    If contentStr.Substring(contentStr.Length - 1) = "?" Then contentStr = contentStr.Substring(0, contentStr.Length - 1)
                End If
                lines = contentStr.Split("?")
            End If

            'Queue file is not existed
            If lines Is Nothing Then

                'Content is empty
            ElseIf lines.Length < 1 Then

                'Check server date
            ElseIf serverDate.Length = 10 Then
                ' The server date must be within two days of the local clock: a difference of 3
                ' days stops the pass with invalid_date, while 2 days is accepted.
                If Math.Abs(DateDiff(DateInterval.Day, CDate(serverDate), NewNow)) > 2 Then
                    WriteLog(GetLangText("invalid_date"))
                Else
                    GoTo serverDateOk
                End If
            Else
                ' A server date that is not exactly 10 characters long is reported and the pass is
                ' skipped.
                WriteLog(GetLangText("server_date"))
            End If
            ' Every branch above that did not jump to serverDateOk ends the pass here, leaving the
            ' queue untouched.
            GoTo passEnd

serverDateOk:
            'Collect useable proxy first
            selProxy = ""
            ' When a proxy is required but none is usable, the whole pass is skipped and every
            ' queued line waits for the next minute.
            If useProxy Then
                selProxy = SelectProxy()
                If selProxy.Length < 1 Then
                    WriteLog(GetLangText("no_proxy"))

                    GoTo passEnd
                End If
            End If

            If licType <> "F" Then	'比对有效期
                ' DateDiff counts days from the server date to the expiry, so an expiry on or
                ' before the server date gives 0 or less and stops the pass.
                If DateDiff(DateInterval.Day, CDate(serverDate), CDate(licExpire)) <= 0 Then
                    WriteLog(GetLangText("lic_expi"))

                    GoTo passEnd
                End If
            End If

            ' Quota use is the persisted count plus the count held only in memory; each successful
            ' job adds one, whatever its number of recipients.
            spent = savedSpent + unsavedSpent
            Select Case licType 			'获取授权信息
                Case "F"
                    target = 16
                Case "P"
                    target = 300
                Case "B"
                    target = 900
            End Select
            ' Type E has no limit; for F, P and B a spent count of 16, 300 or 900 respectively
            ' stops the pass before any line is sent.
            If licType <> "E" Then		'对比授权信息，判断耗尽
                If spent >= target Then
                    WriteLog(GetLangText("consumed_all"))

                    GoTo passEnd
                End If
            End If

            ' Each line splits on '|' into an unused field 0, the template name in field 1, the
            ' plan in field 2 and the resend flag in field 3.
            For Each queueLine As String In lines
                ' Blank lines and lines without '|' are skipped without being removed from the
                ' queue.
                If queueLine.Trim.Length < 1 Then Continue For
                If queueLine.Contains("|") = False Then Continue For

                ' These variables are declared outside the loop, so they are reset here to keep
                ' one job's results out of the next.
                began = NewNow()
                jobSucceeded = False	'重置发送状态,用于单条发送
                _reason = String.Empty
                succeed = 0
                failed = 0
                foldersToEmpty = String.Empty
                Err.Clear()

                'Initialize address list
                tos = New TMailAddressCollection
                ccs = New TMailAddressCollection
                bccs = New TMailAddressCollection
                everyone = New TMailAddressCollection

                'Check & Read Template file
                If IO.File.Exists(tPath & queueLine.Split("|")(1) & ".amsse") = False Then
                    ' A missing template skips the whole Else branch and falls through to
                    ' logFailure with lost_temp as the reason.
                    contentStr = GetLangText("lost_temp")
                Else
                    doc.Load(tPath & queueLine.Split("|")(1) & ".amsse")
                    rt = doc("SE_TEMP")
                    ' OBO mode sends a separate message to each recipient, and everyone collects
                    ' the To, CC and BCC addresses without duplicates for that mode.
                    obo = rt("OBO").InnerText.Trim = "Y"

                    'Read Addressee 
                    contentStr = ""
                    ' With a recipient file, a To value equal to the sel_rec text means no file
                    ' was picked and To stays empty; otherwise To holds the addresses as a string.
                    If rt("UseRecFileTo").InnerText.Trim = "Y" Then
                        If rt("To").InnerText.Trim <> GetLangText("sel_rec") Then
                            contentStr = ReadRecipientsFromFile(rt("To").InnerText.Trim, True, tos)
                        End If
                    Else
                        If rt("To").InnerText.Trim.Length > 0 Then
                            contentStr = ReadRecipientsFromStr(rt("To").InnerText.Trim, tos, True)
                        End If
                    End If
                    ' The readers return an error text; any result longer than one character
                    ' aborts the job to logFailure with that text as the reason.
                    If contentStr.Length > 1 Then GoTo logFailure
                    If obo Then		'OBO模式内 Every one
                        For Each ea As Net.Mail.MailAddress In tos
                            If everyone.Contains(ea) = False Then everyone.Add(ea)
                        Next
                    End If

                    'Read CC 
                    contentStr = ""
                    If rt("UseRecFileCC").InnerText.Trim = "Y" Then
                        If rt("CC").InnerText.Trim <> GetLangText("sel_rec") Then
                            contentStr = ReadRecipientsFromFile(rt("CC").InnerText.Trim, True, ccs)
                        End If
                    Else
                        If rt("CC").InnerText.Trim.Length > 0 Then
                            contentStr = ReadRecipientsFromStr(rt("CC").InnerText.Trim, ccs, True)
                        End If
                    End If
                    If contentStr.Length > 1 Then GoTo logFailure
                    ' Walks backwards so RemoveAt does not shift entries not yet visited; outside
                    ' OBO a CC address already in To is dropped, so it is sent once, as To.
                    For r = ccs.Count - 1 To 0 Step -1
                        If obo Then
                            If everyone.Contains(ccs(r)) = False Then everyone.Add(ccs(r))
                        Else
                            If tos.Contains(ccs(r)) Then ccs.RemoveAt(r)
                        End If
                    Next

                    'Read BCC 
                    contentStr = ""
                    If rt("UseRecFileBCC").InnerText.Trim = "Y" Then
                        If rt("BCC").InnerText.Trim <> GetLangText("sel_rec") Then
                            contentStr = ReadRecipientsFromFile(rt("BCC").InnerText.Trim, True, bccs)
                        End If
                    Else
                        If rt("BCC").InnerText.Trim.Length > 0 Then
                            contentStr = ReadRecipientsFromStr(rt("BCC").InnerText.Trim, bccs, True)
                        End If
                    End If
                    If contentStr.Length > 1 Then GoTo logFailure
                    For r = bccs.Count - 1 To 0 Step -1
                        If obo Then
                            If everyone.Contains(bccs(r)) = False Then everyone.Add(bccs(r))
                        Else
                            ' In the same way a BCC address already in To or CC is dropped, so no
                            ' BCC entry repeats a To or CC address.
                            If tos.Contains(bccs(r)) OrElse ccs.Contains(bccs(r)) Then bccs.RemoveAt(r)
                        End If
                    Next

                    ' AndAlso binds tighter than OrElse, so this rejects an OBO job with an empty
                    ' everyone list and any job whose three lists are all empty.
                    If obo AndAlso everyone.Count < 1 OrElse tos.Count + ccs.Count + bccs.Count < 1 Then
                        contentStr = GetLangText("no_valid_rec")

                    Else	'有效的收件人

                        subject = rt("Subject").InnerText.Trim
                        If subject.Length < 1 Then
                            contentStr = GetLangText("no_subject2")

                        Else
                            ' The sender's own copy goes into everyone in OBO mode, so it gets its
                            ' own message, or into CC otherwise; an invalid copyEmail is ignored.
                            If getCopy Then
                                If TMailMessage.CheckEmailAddress(copyEmail) Then
                                    If obo Then
                                        everyone.Add(New Net.Mail.MailAddress(copyEmail, GetLangText("me")))
                                    Else
                                        ccs.Add(New Net.Mail.MailAddress(copyEmail, GetLangText("me")))
                                    End If
                                End If
                            End If


                            tmmMain = New TMailMessage
                            With tmmMain
                                ' OBO messages carry no addresses here; each worker sets a single
                                ' To address per recipient.
                                If Not obo Then
                                    For Each ea As Net.Mail.MailAddress In tos
                                        .To.Add(ea)
                                    Next
                                    For Each ea As Net.Mail.MailAddress In ccs
                                        .CC.Add(ea)
                                    Next
                                    For Each ea As Net.Mail.MailAddress In bccs
                                        .Bcc.Add(ea)
                                    Next
                                End If
                                .Subject = subject
                                ' Type R marks an HTML body; any other value sends plain text.
                                .IsBodyHtml = rt("Type").InnerText.Trim = "R"
                                ' Template priority H maps to "2", L to "4" and anything else to
                                ' "3".
                                .Priority = IIf(rt("Priority").InnerText.Trim = "H", "2", IIf(rt("Priority").InnerText.Trim = "L", "4", "3")).ToString
                                .Receipt = rt("Receipt").InnerText.Trim = "Y"		'是否阅读回执
                                ' Any value other than Actual is parsed and rendered as English
                                ' weekday name, comma, day, English month name, year and HH:mm:ss.
                                If rt("DateTime").InnerText.Trim <> "Actual" Then
                                    sendAt = CDate(rt("DateTime").InnerText.Trim)
                                    .SendTime = TDateTime.GetEnglishWeekdayName(Weekday(sendAt)) & ", " & sendAt.Day & " " & TDateTime.GetEnglishMonthName(Month(sendAt)) & " " & Year(sendAt) & " " & Format(sendAt, "HH:mm:ss")
                                End If
                                .Body = rt("Content").InnerText.Trim	'获取邮件内容
                                ' A step of this job that failed, such as a date that cannot be read,
                                ' fails the job.
                                If Err.Number <> 0 Then contentStr = Err.Description : GoTo logFailure
                                ' In OBO mode macros are applied per recipient by SendThread, so
                                ' tmmMain keeps the raw template text there.
                                If obo = False Then MacrosReplace(tmmMain)		'宏替换,如果是obo模式不在这里处理
                                ' Zip files left in zipPathAuto by an earlier job are deleted, so
                                ' this job's folder archives start from plain names.
                                If Dir(zipPathAuto & "*.zip").Length > 0 Then Kill(zipPathAuto & "*.zip")
                                contentStr = rt("Attachments").InnerText.Trim 	'获取附件信息
                                parts = contentStr.Split("|")
                                ' Entries that are neither an existing file nor an existing
                                ' folder, including the empty entry from an empty Attachments
                                ' value, are ignored.
                                For Each contentStr In parts
                                    If IO.File.Exists(contentStr) Then 	 '添加具体的文件附件
                                        .Attachments.Add(New System.IO.FileInfo(contentStr), Nothing, Nothing, Nothing)
                                    ElseIf IO.Directory.Exists(contentStr) Then '添加文件夹
                                        ' Folders are only recorded here; they are emptied after a
                                        ' successful send and never after a failure.
                                        If emptyFolder Then foldersToEmpty &= contentStr & "|"
                                        Dim di As New IO.DirectoryInfo(contentStr)
                                        Dim zip As ZipFile
                                        ' If the plain name is already taken by a same-named
                                        ' folder in this job, the first free numbered name is
                                        ' used: a second folder named docs becomes docs_0.zip, a
                                        ' third docs_1.zip.
                                        If IO.File.Exists(zipPathAuto & di.Name & ".zip") Then
                                            For k As Integer = 0 To 9999
                                                If Not IO.File.Exists(zipPathAuto & di.Name & "_" & k & ".zip") Then
                                                    zip = New ZipFile(zipPathAuto & di.Name & "_" & k & ".zip")
                                                    Exit For
                                                End If
                                            Next
                                        Else
                                            zip = New ZipFile(zipPathAuto & di.Name & ".zip")
                                        End If
                                        zip.AddDirectory(contentStr)
                                        zip.Save()
                                        .Attachments.Add(New System.IO.FileInfo(zip.Name), Nothing, Nothing, Nothing)
                                    End If
                                Next
                            End With

                            'Send or Save
                            _acc = rt("Account").InnerText.Trim
                            If obo Then	'专注模式
                                ' _recs is rebuilt from everyone for each OBO job, so the indices
                                ' in _tItems refer to this job's recipients.
                                _recs.Clear()
                                For Each addr As Net.Mail.MailAddress In everyone
                                    _recs.Add(New Receiver(addr))
                                Next

                                ' maxThreads lists are made even when there are fewer recipients;
                                ' the extra threads find empty lists and return at once.
                                ReDim _tItems(maxThreads - 1)
                                For i As Integer = 0 To maxThreads - 1
                                    _tItems(i) = New System.Collections.Generic.List(Of Integer)
                                Next

                                '加载数据。从0开始轮询，直到收件人数组结束。
                                Dim threadNo As Integer = 0
                                ' Recipients are dealt round-robin: with 3 threads and 7
                                ' recipients, thread 0 gets indices 0, 3 and 6, thread 1 gets 1
                                ' and 4, and thread 2 gets 2 and 5.
                                For r = 0 To _recs.Count - 1
                                    _tItems(threadNo).Add(r)
                                    threadNo += 1
                                    If threadNo >= maxThreads Then threadNo = 0
                                Next

                                ' 启动专注模式发送线程
                                For i As Integer = 0 To maxThreads - 1
                                    ' Each thread receives its own index into _tItems.
                                    Dim t As New System.Threading.Thread(AddressOf SendThread)
                                    t.Start(i)
                                Next

                                ' 加载多个线程，等待所有线程终止
                                Do
                                    ' Polls until every list is empty, which each SendThread makes
                                    ' true only as its last step, so all results in _recs are
                                    ' written before they are read below.
                                    For i As Integer = 0 To maxThreads - 1
                                        If _tItems(i).Count > 0 Then GoTo waitAgain
                                    Next
                                    Exit Do
waitAgain:
                                Loop
                                logEntry = New Dictionary(Of String, String)
                                contentStr = String.Empty		'This variable will be reuse to save emails logs
                                With logEntry
                                    .Add("Template", queueLine.Split("|")(1))
                                    .Add("OBO", "Y")
                                    .Add("Method", "A")
                                    .Add("Plan", queueLine.Split("|")(2))
                                    .Add("Begin", Format(began, "yyyy-MM-dd HH:mm:ss"))
                                    .Add("End", Format(NewNow, "yyyy-MM-dd HH:mm:ss"))
                                    .Add("Counts", everyone.Count.ToString)
                                    For Each rec As Receiver In _recs
                                        ' Results are counted by comparing with the language
                                        ' texts, so a recipient whose Result was never set counts
                                        ' as neither a success nor a failure.
                                        If rec.Result = GetLangText("succ") Then
                                            succeed += 1
                                        ElseIf rec.Result = GetLangText("failure") Then
                                            failed += 1
                                        End If
                                        ' Each recipient becomes address||account||result||reason,
                                        ' with '-' for empty parts, followed by a four-bar
                                        ' separator; quotes are stripped from the address's
                                        ' display form.
                                        contentStr &= rec.Addr.ToString.Replace(Chr(34), "") & "||" & If(rec.Account.Length < 1, "-", rec.Account) & "||" & If(rec.Result.Length < 1, "-", rec.Result) & "||" & If(rec.Reason.Length < 1, "-", rec.Reason) & "||||"

                                    Next
                                    ' Drops the trailing separator; everyone was checked above to
                                    ' be non-empty, so one is always present.
                                    contentStr = Left(contentStr, contentStr.Length - 4)
                                    .Add("Successes", succeed.ToString)
                                    .Add("Failures", failed.ToString)
                                    .Add("Cancels", "0")
                                    .Add("Receivers", contentStr)
                                End With
                                Log(logEntry)
                                ' An OBO job counts as successful when at least one recipient
                                ' succeeded, and that drives folder emptying, resend handling and
                                ' quota below.
                                If succeed > 0 Then jobSucceeded = True
                            Else 	'普通模式
                                ' SelectSMTP is asked with the template's account; an empty result
                                ' means no usable account.
                                _acc = SelectSMTP(True, selProxy, _acc, "")
                                If _acc.Length < 1 Then
                                    WriteLog("unsent_mail" & vbCrLf & GetLangText("check_smtp_set"))

                                    ' This and the two Exit For below end the pass without logging
                                    ' or removing this line, so the job and every line after it
                                    ' stay queued for the next pass.
                                    Exit For
                                End If
                                _smtp = New SMTP
                                If ConnectSMTP(_smtp, _acc, selProxy) = False Then
                                    WriteLog(GetLangText("not_conn"))

                                    Exit For
                                End If

                                If SetMailSMTPInfo(tmmMain, _acc) = False Then
                                    WriteLog(GetLangText("lost1") & _acc)

                                    Exit For
                                End If

                                ' The whole non-OBO message succeeds or fails as one, so every
                                ' recipient is logged with the same result and, on failure, with
                                ' the _reason captured from ErrorOccurred.
                                jobSucceeded = _smtp.SendMsg(tmmMain) 	'发送
                                _smtp.Disconnect()
                                logEntry = New Dictionary(Of String, String)
                                contentStr = String.Empty
                                With logEntry
                                    .Add("Template", queueLine.Split("|")(1))
                                    .Add("OBO", "N")
                                    .Add("Method", "A")
                                    .Add("Plan", queueLine.Split("|")(2))
                                    .Add("Begin", Format(began, "yyyy-MM-dd HH:mm:ss"))
                                    .Add("End", Format(NewNow, "yyyy-MM-dd HH:mm:ss"))
                                    Dim num As Integer = tos.Count + ccs.Count + bccs.Count
                                    .Add("Counts", num.ToString)
                                    .Add("Successes", IIf(jobSucceeded, num, 0).ToString)
                                    .Add("Failures", IIf(jobSucceeded, 0, num).ToString)
                                    .Add("Cancels", "0")
                                    ' allRecipients holds the To, then CC, then BCC addresses in that
                                    ' order, and its size must equal num.
                                    Dim allRecipients(num - 1) As Net.Mail.MailAddress
                                    tos.CopyTo(allRecipients, 0)
                                    ccs.CopyTo(allRecipients, tos.Count)
                                    bccs.CopyTo(allRecipients, tos.Count + ccs.Count)
                                    For Each addr As Net.Mail.MailAddress In allRecipients
                                        If jobSucceeded Then
                                            contentStr &= addr.ToString.Replace(Chr(34), "") & "||" & _acc & "||" & GetLangText("succ") & "||-||||"
                                        Else
                                            contentStr &= addr.ToString.Replace(Chr(34), "") & "||" & _acc & "||" & GetLangText("failure") & "||" & If(_reason.Length > 0, _reason, "-") & "||||"
                                        End If
                                    Next
                                    contentStr = Left(contentStr, contentStr.Length - 4)
                                    .Add("Receivers", contentStr)
                                End With
                                Log(logEntry)
                            End If

                            ' On success, a line flagged N removes from the resend file every
                            ' pending entry for the same template, compared without case; the
                            ' other entries are written back one per line.
                            If jobSucceeded Then
                                If emptyFolder Then EmptyFolders(foldersToEmpty)
                                If queueLine.Split("|")(3) = "N" AndAlso System.IO.File.Exists(resendFile) Then
                                    reader = New System.IO.StreamReader(resendFile, System.Text.Encoding.UTF8)
                                    contentStr = reader.ReadToEnd.Trim
                                    reader.Close()
                                    contentStr = contentStr.Replace(vbCrLf, "?")
                                    If contentStr.Length > 0 Then
                                        If contentStr.Substring(contentStr.Length - 1) = "?" Then contentStr = contentStr.Substring(0, contentStr.Length - 1)
                                    End If
                                    parts = contentStr.Split("?")
                                    contentStr = ""
                                    If parts IsNot Nothing Then
                                        If parts.Length > 0 Then
                                            For Each s As String In parts
                                                If s.Trim.Length < 1 Then Continue For
                                                If s.Contains("|") = False Then Continue For
                                                If s.Split("|")(1).ToLower = queueLine.Split("|")(1).ToLower Then Continue For
                                                contentStr &= s & vbCrLf
                                            Next
                                        End If
                                    End If
                                    sw = New System.IO.StreamWriter(resendFile, False, System.Text.Encoding.UTF8)
                                    sw.Write(contentStr)
                                    sw.Close()
                                End If
                            Else
                                ' On failure, a line flagged Y appends failedTimes entries to the
                                ' resend file, spaced failedInterval minutes apart from now: 3
                                ' times at 10 minutes gives now plus 10, 20 and 30 minutes.
                                If queueLine.Split("|")(3) = "Y" Then
                                    If failedTimes > 0 Then
                                        contentStr = ""
                                        Dim wt As Date = NewNow()
                                        For i As Integer = 1 To failedTimes
                                            wt = wt.AddMinutes(failedInterval)
                                            ' Resend entries have an empty field 0, the template
                                            ' in field 1, a yyyy-MM-dd HH:mm time in field 2 and
                                            ' an empty field 3, so their flag is neither Y nor N.
                                            contentStr &= "|" & queueLine.Split("|")(1) & "|" & Format(wt, "yyyy-MM-dd HH:mm") & "|" & vbCrLf
                                        Next
                                        ' Removes the last line break because WriteLine adds one.
                                        contentStr = contentStr.Substring(0, contentStr.Length - 2)
                                        sw = New System.IO.StreamWriter(resendFile, True, System.Text.Encoding.UTF8)
                                        sw.WriteLine(contentStr)
                                        sw.Close()
                                    End If
                                End If
                            End If
                            ' Only successful jobs use quota, one unit per job; P and B keep it in
                            ' unsavedSpent, while F writes it at once to data.db.
                            Select Case licType			'将发送数量写入data.db
                                Case "E"
                                Case "P", "B"
                                    If jobSucceeded Then unsavedSpent += 1
                                Case "F"
                                    If jobSucceeded Then
                                        Dim d As New System.IO.StreamReader(dataPath & "\data.db", System.Text.Encoding.UTF8)
                                        temp = d.ReadToEnd
                                        d.Close()
                                        If temp.Length > 0 Then
                                            ' data.db holds the server month as yyyyMM and a
                                            ' count; a stored month matching the server month
                                            ' continues the count (5 becomes 6), and any other
                                            ' month or an empty file restarts at 1.
                                            If temp.Split("|")(0) = Format(CDate(serverDate), "yyyyMM") Then
                                                savedSpent = CInt(temp.Split("|")(1))
                                            Else
                                                savedSpent = 0
                                            End If
                                        Else
                                            savedSpent = 0
                                        End If
                                        savedSpent += 1
                                        Dim e As New System.IO.StreamWriter(dataPath & "\data.db", False, System.Text.Encoding.UTF8)
                                        e.WriteLine(Format(CDate(serverDate), "yyyyMM") & "|" & savedSpent)
                                        e.Close()
                                    End If
                            End Select
                            ' A job that reached the send step skips the failure log and goes
                            ' straight to queue removal.
                            GoTo removeFromQueue
                        End If

                    End If
                End If
logFailure:
                ' Reached for jobs rejected before sending (missing template, unreadable
                ' recipients, no valid recipient, no subject, or an error caught by the Err
                ' check), with every recipient counted as failed and contentStr as the reason.
                logEntry = New Dictionary(Of String, String)
                With logEntry
                    .Add("Template", queueLine.Split("|")(1))
                    .Add("OBO", If(obo, "Y", "N"))
                    .Add("Method", "A")
                    .Add("Plan", queueLine.Split("|")(2))
                    .Add("Begin", Format(began, "yyyy-MM-dd HH:mm:ss"))
                    .Add("End", Format(NewNow, "yyyy-MM-dd HH:mm:ss"))
                    .Add("Counts", IIf(obo, everyone.Count, tos.Count + ccs.Count + bccs.Count).ToString)
                    .Add("Successes", "0")
                    .Add("Failures", IIf(obo, everyone.Count, tos.Count + ccs.Count + bccs.Count).ToString)
                    .Add("Cancels", "0")
                    .Add("Receivers", "-||-||" & GetLangText("failure") & "||" & contentStr)
                End With
                Log(logEntry)
removeFromQueue:
                Do
                    ' Waits, checking once a second, while writingQueue is True; the file is then
                    ' reread so lines added meanwhile survive, and every identical copy of this
                    ' line followed by a line break is removed.
                    If writingQueue <> True Then
                        reader = New System.IO.StreamReader(queueFile, System.Text.Encoding.UTF8)
                        contentStr = reader.ReadToEnd()
                        reader.Close()
                        contentStr = contentStr.Replace(queueLine & vbCrLf, "")
                        sw = New System.IO.StreamWriter(queueFile, False, System.Text.Encoding.UTF8)
                        sw.Write(contentStr)
                        sw.Close()
                        Exit Do
                    Else
                        System.Threading.Thread.Sleep(1000)
                    End If
                Loop
            Next

passEnd:
            ' Each pass ends with a one-minute pause.
            System.Threading.Thread.Sleep(60000)
        Loop Until (System.Threading.Thread.CurrentThread.ThreadState And System.Threading.ThreadState.AbortRequested) <> 0 ' OnStop's abort, which Mono lets On Error Resume Next take

    End Sub

    ''' <summary>
    ''' Worker for one OBO thread: finds a working account, sends one personalised message for each
    ''' recipient index in its _tItems list and records each outcome in _recs.
    ''' </summary>
    Private Sub SendThread(ByVal threadNo As Integer)
        On Error Resume Next
        Dim accForThread As String = String.Empty	'专注模式使用的每个线程的账户

        Dim smtpForThread As New SMTP
        Dim tmmForThread As New TMailMessage

        ' A thread with no recipients returns without touching its list, which is already empty
        ' for Start's wait loop.
        If _tItems(threadNo).Count < 1 Then Exit Sub

        accForThread = _acc

        ' Accounts are tried in order: the template's account, then defSMTP if it differs ignoring
        ' case and surrounding spaces, then one chosen by SelectSMTP; the first that connects and
        ' starts a session is used.
        If ConnectSMTP(smtpForThread, accForThread, selProxy) Then
            If smtpForThread.StartSession Then GoTo sessionReady
            smtpForThread.QuitSession()
            smtpForThread.Disconnect()
        End If


        '如果基准发送账户不使用，则使用。
        If defSMTP.Trim.ToLower <> _acc.Trim.ToLower Then
            accForThread = defSMTP
            If ConnectSMTP(smtpForThread, accForThread, selProxy) Then
                If smtpForThread.StartSession Then GoTo sessionReady
                smtpForThread.QuitSession()
                smtpForThread.Disconnect()
            End If
        End If

        '发送账户不可用，重新分配新的发送账户
        accForThread = SelectSMTP(False, selProxy, String.Empty, _acc)
        If accForThread.Length < 1 Then
            For Each item As Integer In _tItems(threadNo)
                _recs(item).Account = "-"
                _recs(item).Result = GetLangText("failure")
                _recs(item).Reason = GetLangText("no_smtp")
            Next
            GoTo threadDone
        End If
        If ConnectSMTP(smtpForThread, accForThread, selProxy) Then
            If smtpForThread.StartSession = False Then
                For Each item As Integer In _tItems(threadNo)
                    _recs(item).Account = accForThread
                    _recs(item).Result = GetLangText("failure")
                    _recs(item).Reason = GetLangText("not_login")
                Next
                GoTo endSession
            End If
        Else
            For Each item As Integer In _tItems(threadNo)
                _recs(item).Account = accForThread
                _recs(item).Result = GetLangText("failure")
                _recs(item).Reason = GetLangText("not_conn")
            Next
            GoTo threadDone
        End If

sessionReady:
        ' 开始多线程发送邮件
        '加载信件基本内容。
        With tmmForThread
            ' Only shared content is copied here; addresses are set for each recipient below.
            .Subject = tmmMain.Subject
            .IsBodyHtml = tmmMain.IsBodyHtml
            .Priority = tmmMain.Priority
            .Receipt = tmmMain.Receipt
            .Body = tmmMain.Body
            .Attachments = tmmMain.Attachments
            .SendTime = tmmMain.SendTime
        End With

        If SetMailSMTPInfo(tmmForThread, accForThread) = False Then
            For Each item As Integer In _tItems(threadNo)
                _recs(item).Account = accForThread
                _recs(item).Result = GetLangText("failure")
                _recs(item).Reason = GetLangText("lost")
            Next
            GoTo endSession
        End If

        For Each i As Integer In _tItems(threadNo)
            _recs(i).Account = accForThread

            '加载个性化信件内容
            With tmmForThread
                ' To, Subject and Body are reset from tmmMain before each MacrosReplace call, so
                ' nothing substituted for the previous recipient carries over.
                .To.Clear()
                .To.Add(_recs(i).Addr)
                .Subject = tmmMain.Subject
                .Body = tmmMain.Body
            End With
            MacrosReplace(tmmForThread)


            Dim obo As SendOne
            obo = New SendOne()
            ' On success the reason is cleared; on failure Reason is left as it is.
            If obo.Send(smtpForThread, tmmForThread, _recs(i)) Then
                _recs(i).Result = GetLangText("succ")
                _recs(i).Reason = ""
            Else
                _recs(i).Result = GetLangText("failure")
            End If
            ' Each thread pauses oboInterval seconds after every recipient, so with 3 threads and
            ' an interval of 2 about three messages go out every 2 seconds.
            System.Threading.Thread.Sleep(oboInterval * 1000)
        Next


' Reached only when a session was started. Paths without a session go straight to threadDone.
endSession:
        smtpForThread.QuitSession()
        smtpForThread.Disconnect()
threadDone:

        ' Must stay the last step: an empty list tells Start's wait loop that this thread is done,
        ' and Start then reads _recs.
        _tItems(threadNo).Clear()
    End Sub

End Module
