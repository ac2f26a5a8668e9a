' The one-by-one progress dialog of SelfService.SendMail. It sends SendMail's tmmMain once to every recipient of macAll, over
' My.Settings.maxThreads threads with My.Settings.oboInterval seconds between two messages of a
' thread, the way the service's Emailer (Start and SendThread) sends a one-by-one job.
Public Class OBOProgress

    ''' <summary>
    ''' Image indexes in il, in the order Me_Shown adds them.
    ''' </summary>
    Private Const _WAIT As Integer = 0
    Private Const _SUCCESS As Integer = 1
    Private Const _FAILED As Integer = 2
    Private Const _CANCELLED As Integer = 3

    Private _acc As String = String.Empty
    Private _template As String = String.Empty
    ''' <summary>
    ''' Attached folders, joined by "|", emptied after the job when emptyFolder is on and at least
    ''' one message went out.
    ''' </summary>
    Private _folders As String = String.Empty
    Private _began As Date
    Private _interval As Integer
    ''' <summary>
    ''' _recs(i) is the recipient of the row _items(i); _tItems(n) holds the indexes thread n sends.
    ''' </summary>
    Private _recs As New List(Of System.Net.Mail.MailAddress)
    Private _items As New List(Of ListViewItem)
    Private _tItems() As List(Of Integer)
    Private _paused As Boolean
    Private _stopped As Boolean
    ''' <summary>
    ''' True while no job is running, so the dialog may close.
    ''' </summary>
    Private _done As Boolean = True
    Private _succ As Integer, _fail As Integer, _canc As Integer

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not startPath Like "*Debug" Then On Error Resume Next
        LoadLangText()
        il.Images.Clear()
        il.Images.Add(My.Resources.Resources.wait16)
        il.Images.Add(My.Resources.Resources.success16)
        il.Images.Add(My.Resources.Resources.failed16)
        il.Images.Add(My.Resources.Resources.cancelled16)

        ' The dialog is shown again for every send, so every state starts over here.
        _done = False
        _paused = False
        _stopped = False
        _succ = 0 : _fail = 0 : _canc = 0
        bPause.Image = My.Resources.Resources.pause48
        tt.SetToolTip(bPause, SelfService.GetLangText("pause"))
        bPause.Enabled = True
        bStop.Enabled = True
        bClose.Enabled = False

        ' The template's account comes first, as in the service (Emailer.SendThread).
        _acc = Main.cbAcc.Text
        _template = Main.Text.Replace(Declarer.EFN & " - ", "").Trim
        _folders = String.Empty
        For Each lvi As ListViewItem In Main.tlvAtts.Items
            If FileIO.FileSystem.DirectoryExists(lvi.Tag.ToString) Then _folders &= lvi.Tag.ToString & "|"
        Next
        _interval = My.Settings.oboInterval
        _began = Now

        ' One row per recipient: number, name, address, account, end time, then the progress,
        ' result and reason that SendOne and SetResult write (sub-items 5, 6 and 7).
        tlv.BeginUpdate()
        tlv.Items.Clear()
        _recs.Clear()
        _items.Clear()
        For Each addr As System.Net.Mail.MailAddress In macAll
            Dim l As ListViewItem = tlv.Items.Add((_items.Count + 1).ToString, _WAIT)
            l.UseItemStyleForSubItems = False
            l.SubItems.Add(addr.DisplayName)
            l.SubItems.Add(addr.Address)
            l.SubItems.Add("")
            l.SubItems.Add("")
            l.SubItems.Add("")
            l.SubItems.Add("")
            l.SubItems.Add("")
            _recs.Add(addr)
            _items.Add(l)
        Next
        tlv.EndUpdate()
        pb.Minimum = 0
        pb.Value = 0
        pb.Maximum = _items.Count
        UpdateSummary()

        ' Recipients are dealt round-robin, as in the service: with 5 recipients and 2 threads,
        ' thread 0 sends 0, 2 and 4 and thread 1 sends 1 and 3.
        Dim threads As Integer = My.Settings.maxThreads
        If threads < 1 Then threads = 1
        ReDim _tItems(threads - 1)
        For i As Integer = 0 To threads - 1
            _tItems(i) = New List(Of Integer)
        Next
        Dim threadNo As Integer = 0
        For r As Integer = 0 To _recs.Count - 1
            _tItems(threadNo).Add(r)
            threadNo += 1
            If threadNo >= threads Then threadNo = 0
        Next

        ' The send threads are started and awaited by a thread of their own, so that the dialog
        ' keeps painting; every screen change comes back through Invoke.
        Dim t As New System.Threading.Thread(AddressOf RunJob)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' The dialog stays while threads still send; Stop cancels the recipients not yet sent.
        If Not _done Then e.Cancel = True
    End Sub

    Private Sub bPause_Click(sender As Object, e As EventArgs) Handles bPause.Click
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Each thread finishes the message it is sending and waits before the next one.
        _paused = Not _paused
        If _paused Then
            bPause.Image = My.Resources.Resources.continue48
            tt.SetToolTip(bPause, SelfService.GetLangText("cont"))
        Else
            bPause.Image = My.Resources.Resources.pause48
            tt.SetToolTip(bPause, SelfService.GetLangText("pause"))
        End If
    End Sub

    Private Sub bStop_Click(sender As Object, e As EventArgs) Handles bStop.Click
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Messages being sent finish; every recipient not yet started is marked cancelled.
        _stopped = True
        _paused = False
        bPause.Image = My.Resources.Resources.pause48
        bPause.Enabled = False
        bStop.Enabled = False
    End Sub

    ''' <summary>
    ''' Starts one send thread per list of _tItems, waits for all of them, then finishes on the UI
    ''' thread.
    ''' </summary>
    Private Sub RunJob()
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim threads As New List(Of System.Threading.Thread)
        For i As Integer = 0 To _tItems.Length - 1
            Dim t As New System.Threading.Thread(AddressOf SendThread)
            t.IsBackground = True
            t.Start(i)
            threads.Add(t)
        Next
        For Each th As System.Threading.Thread In threads
            th.Join()
        Next
        Me.Invoke(New MethodInvoker(AddressOf Finish))
    End Sub

    ''' <summary>
    ''' Sends the recipients of _tItems(sn). The account is picked as the service's SendThread
    ''' does: the template account, then defSMTP if it differs, then any account SelectSMTP offers
    ''' other than the template account. If none works, every recipient of this thread fails with
    ''' the reason.
    ''' </summary>
    Private Sub SendThread(ByVal sn As Object)
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim threadNo As Integer = CInt(sn)
        Dim accForThread As String = String.Empty
        Dim smtpForThread As TSSFL.Net.Mail.SMTP
        Dim tmmForThread As New TSSFL.Net.Mail.TMailMessage
        Dim li As ListViewItem
        Dim obo As SendOne
        Dim first As Boolean = True

        If _tItems(threadNo).Count < 1 Then Exit Sub

        accForThread = _acc
        smtpForThread = New TSSFL.Net.Mail.SMTP
        If ConnectSMTP(smtpForThread, accForThread, selProxy) Then
            If smtpForThread.StartSession Then GoTo sessionReady
            smtpForThread.QuitSession()
            smtpForThread.Disconnect()
        End If

        ' The default account, when it is not the template's.
        If My.Settings.defSMTP.Trim.ToLower <> _acc.Trim.ToLower Then
            accForThread = My.Settings.defSMTP
            smtpForThread = New TSSFL.Net.Mail.SMTP
            If ConnectSMTP(smtpForThread, accForThread, selProxy) Then
                If smtpForThread.StartSession Then GoTo sessionReady
                smtpForThread.QuitSession()
                smtpForThread.Disconnect()
            End If
        End If

        ' Any other working account.
        accForThread = SelectSMTP(False, selProxy, String.Empty, _acc)
        If accForThread.Length < 1 Then
            MarkAll(threadNo, "-", SelfService.GetLangText("no_smtp"))
            Exit Sub
        End If
        smtpForThread = New TSSFL.Net.Mail.SMTP
        If ConnectSMTP(smtpForThread, accForThread, selProxy) Then
            If smtpForThread.StartSession = False Then
                MarkAll(threadNo, accForThread, SelfService.GetLangText("not_login"))
                GoTo endSession
            End If
        Else
            MarkAll(threadNo, accForThread, SelfService.GetLangText("not_conn"))
            Exit Sub
        End If

sessionReady:
        ' The parts every message shares come from tmmMain.
        With tmmForThread
            .Subject = tmmMain.Subject
            .IsBodyHtml = tmmMain.IsBodyHtml
            .Priority = tmmMain.Priority
            .Receipt = tmmMain.Receipt
            .Body = tmmMain.Body
            .Attachments = tmmMain.Attachments
            .SendTime = tmmMain.SendTime
        End With

        If SetMailSMTPInfo(tmmForThread, accForThread) = False Then
            MarkAll(threadNo, accForThread, SelfService.GetLangText("lost"))
            GoTo endSession
        End If

        ' One SendOne serves the whole thread: each Send points it at the next row. A new one per
        ' row would leave the earlier ones listening to the same SMTP object, and a later error
        ' would be written into the reason of a row already failed.
        obo = New SendOne()
        For Each i As Integer In _tItems(threadNo)
            li = _items(i)

            ' oboInterval seconds between two messages of this thread; Stop ends the wait.
            If Not first Then
                For w As Integer = 1 To _interval * 5
                    If _stopped Then Exit For
                    System.Threading.Thread.Sleep(200)
                Next
            End If
            Do While _paused AndAlso Not _stopped
                System.Threading.Thread.Sleep(200)
            Loop
            If _stopped Then
                Me.Invoke(New Action(Of ListViewItem, Integer, String, String, String)(AddressOf SetResult), li, _CANCELLED, Nothing, SelfService.GetLangText("cancelled"), "")
                Continue For
            End If
            first = False

            Me.Invoke(New Action(Of ListViewItem, String)(AddressOf StartRow), li, accForThread)

            ' Subject and Body are taken again from tmmMain for every recipient, so that macros
            ' replaced for the previous one do not carry over.
            With tmmForThread
                .To.Clear()
                .To.Add(_recs(i))
                .Subject = tmmMain.Subject
                .Body = tmmMain.Body
            End With
            MacrosReplace(tmmForThread)

            ' SendOne writes the SMTP progress into sub-item 5 and the error into sub-item 7.
            If obo.Send(smtpForThread, tmmForThread, li) Then
                Me.Invoke(New Action(Of ListViewItem, Integer, String, String, String)(AddressOf SetResult), li, _SUCCESS, Nothing, SelfService.GetLangText("succ"), "")
            Else
                Me.Invoke(New Action(Of ListViewItem, Integer, String, String, String)(AddressOf SetResult), li, _FAILED, Nothing, SelfService.GetLangText("failure"), Nothing)
            End If
        Next

' Reached only when a session was started.
endSession:
        smtpForThread.QuitSession()
        smtpForThread.Disconnect()
    End Sub

    ''' <summary>
    ''' Marks every recipient of thread threadNo as failed with the account and reason given.
    ''' </summary>
    Private Sub MarkAll(ByVal threadNo As Integer, ByVal acc As String, ByVal reason As String)
        If Not startPath Like "*Debug" Then On Error Resume Next
        For Each i As Integer In _tItems(threadNo)
            Me.Invoke(New Action(Of ListViewItem, Integer, String, String, String)(AddressOf SetResult), _items(i), _FAILED, acc, SelfService.GetLangText("failure"), reason)
        Next
    End Sub

    ''' <summary>
    ''' UI thread: a row whose message is about to be sent.
    ''' </summary>
    Private Sub StartRow(ByVal l As ListViewItem, ByVal acc As String)
        If Not startPath Like "*Debug" Then On Error Resume Next
        l.SubItems(3).Text = acc
        l.SubItems(5).Text = ""
        l.SubItems(6).Text = ""
        l.SubItems(7).Text = ""
        l.EnsureVisible()
    End Sub

    ''' <summary>
    ''' UI thread: the end state of a row. An account or reason given as Nothing keeps what the row
    ''' holds (for a failed send, the error SendOne wrote).
    ''' </summary>
    Private Sub SetResult(ByVal l As ListViewItem, ByVal img As Integer, ByVal acc As String, ByVal result As String, ByVal reason As String)
        If Not startPath Like "*Debug" Then On Error Resume Next
        If acc IsNot Nothing Then l.SubItems(3).Text = acc
        l.SubItems(4).Text = Format(Now, "HH:mm:ss")
        l.SubItems(6).Text = result
        If reason IsNot Nothing Then l.SubItems(7).Text = reason
        l.ImageIndex = img
        Select Case img
            Case _SUCCESS
                l.SubItems(6).ForeColor = Color.ForestGreen
                _succ += 1
            Case _FAILED
                l.SubItems(6).ForeColor = Color.Red
                _fail += 1
            Case _CANCELLED
                l.SubItems(6).ForeColor = Color.Chocolate
                _canc += 1
        End Select
        If pb.Value < pb.Maximum Then pb.Value += 1
        UpdateSummary()
    End Sub

    Private Sub UpdateSummary()
        If Not startPath Like "*Debug" Then On Error Resume Next
        lSummary.Text = SelfService.GetLangText("recs") & ": " & _items.Count.ToString & "    " & _
                        SelfService.GetLangText("succ") & ": " & _succ.ToString & "    " & _
                        SelfService.GetLangText("failure") & ": " & _fail.ToString & "    " & _
                        SelfService.GetLangText("cancelled") & ": " & _canc.ToString
    End Sub

    ''' <summary>
    ''' UI thread, once every send thread has ended: one log entry listing each recipient (address,
    ''' account, result and reason, "-" for an empty field, as the service logs a one-by-one job),
    ''' the count of a job with at least one success, and the emptying of attached folders.
    ''' </summary>
    Private Sub Finish()
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim logEntry As New Dictionary(Of String, String)
        Dim contentStr As String = String.Empty
        Dim succeed As Integer, failed As Integer, cancelled As Integer
        Dim acc As String, result As String, reason As String

        With logEntry
            .Add("Template", _template)
            .Add("OBO", "Y")
            .Add("Method", "M")
            ' A manual send has no planned time.
            .Add("Plan", "-")
            .Add("Begin", Format(_began, "yyyy-MM-dd HH:mm:ss"))
            .Add("End", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            .Add("Counts", _recs.Count.ToString)
            For i As Integer = 0 To _items.Count - 1
                acc = _items(i).SubItems(3).Text
                result = _items(i).SubItems(6).Text
                reason = _items(i).SubItems(7).Text
                If result = SelfService.GetLangText("succ") Then
                    succeed += 1
                ElseIf result = SelfService.GetLangText("failure") Then
                    failed += 1
                ElseIf result = SelfService.GetLangText("cancelled") Then
                    cancelled += 1
                End If
                contentStr &= _recs(i).ToString.Replace(Chr(34), "") & "||" & IIf(acc.Length < 1, "-", acc).ToString & "||" & IIf(result.Length < 1, "-", result).ToString & "||" & IIf(reason.Length < 1, "-", reason).ToString & "||||"
            Next
            contentStr = contentStr.Substring(0, contentStr.Length - 4)
            .Add("Successes", succeed.ToString)
            .Add("Failures", failed.ToString)
            .Add("Cancels", cancelled.ToString)
            .Add("Receivers", contentStr)
        End With
        DataService.Log(logEntry)

        If succeed > 0 Then
            ' One job counts once, whatever the number of recipients (as in the service).
            Select Case licType
                Case "E"
                Case "P", "B"
                    unsavedSpent += 1
                Case "F"
                    SelfService.GetOrUpdateFreeSpent(True)
            End Select
            If My.Settings.emptyFolder Then EmptyFolders(_folders)
        End If

        _done = True
        bPause.Enabled = False
        bStop.Enabled = False
        bClose.Enabled = True
        bClose.Select()
    End Sub

    ''' <summary>
    ''' Deletes everything inside each folder of the "|"-joined list and keeps the folder itself,
    ''' as the service's EmptyFolders does.
    ''' </summary>
    Private Sub EmptyFolders(ByVal folders As String)
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim dirs() As String = folders.Split("|")
        For Each folder As String In dirs
            If folder.Length > 0 AndAlso FileIO.FileSystem.DirectoryExists(folder) Then
                FileIO.FileSystem.DeleteDirectory(folder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                FileIO.FileSystem.CreateDirectory(folder)
            End If
        Next
    End Sub

    Private Sub LoadLangText()
        If Not startPath Like "*Debug" Then On Error Resume Next
        Me.Text = SelfService.GetLangText(Me.AccessibleDescription)
        ' AccessibleDescription holds the text key, AccessibleName the tooltip key and a column's
        ' Tag its header key; an empty key keeps the designer text.
        For Each cntrl As Control In Me.Controls
            If cntrl.AccessibleDescription IsNot Nothing AndAlso cntrl.AccessibleDescription.Length > 0 Then
                cntrl.Text = SelfService.GetLangText(cntrl.AccessibleDescription)
            End If
            If cntrl.AccessibleName IsNot Nothing AndAlso cntrl.AccessibleName.Length > 0 Then
                tt.SetToolTip(cntrl, SelfService.GetLangText(cntrl.AccessibleName))
            End If
        Next
        For Each ch As ColumnHeader In tlv.Columns
            If ch.Tag IsNot Nothing AndAlso ch.Tag.ToString.Length > 0 Then ch.Text = SelfService.GetLangText(ch.Tag.ToString)
        Next
    End Sub

End Class
