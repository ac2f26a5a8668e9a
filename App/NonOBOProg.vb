' The progress dialog that sends SendMail's tmmMain as one message to all its recipients (To, CC
' and BCC).
' The account choice, the send and the log entry follow the normal (not one-by-one) job of the
' service's Emailer.Start.
Public Class NonOBOProg

    Private WithEvents _smtp As TSSFL.Net.Mail.SMTP
    Private _acc As String = String.Empty
    ''' <summary>
    ''' The last SMTP error description, shown and logged when the send fails.
    ''' </summary>
    Private _reason As String = String.Empty
    Private _template As String = String.Empty
    ''' <summary>
    ''' Attached folders, joined by "|", emptied after a successful send when emptyFolder is on.
    ''' </summary>
    Private _folders As String = String.Empty
    Private _began As Date
    Private _succeed As Boolean
    ''' <summary>
    ''' True while no send is running, so the dialog may close.
    ''' </summary>
    Private _done As Boolean = True

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not startPath Like "*Debug" Then On Error Resume Next
        LoadLangText()

        ' The dialog is shown again for every send, so every state starts over here.
        _done = False
        _succeed = False
        _reason = String.Empty
        _began = Now
        ' The template's account comes first, as in the service (Emailer.Start).
        _acc = Main.cbAcc.Text
        _template = Main.Text.Replace(Declarer.EFN & " - ", "").Trim
        _folders = String.Empty
        For Each lvi As ListViewItem In Main.tlvAtts.Items
            If FileIO.FileSystem.DirectoryExists(lvi.Tag.ToString) Then _folders &= lvi.Tag.ToString & "|"
        Next

        lRecs.Text = SelfService.GetLangText("recs") & ": " & (macTo.Count + macCC.Count + macBCC.Count).ToString
        lAcc.Text = SelfService.GetLangText("sma") & ": " & _acc
        lProgress.ForeColor = SystemColors.ControlText
        lProgress.Text = SelfService.GetLangText("before_send")
        pb.Style = ProgressBarStyle.Marquee
        bClose.Enabled = False

        ' The send runs on its own thread so that the dialog keeps painting; the thread hands
        ' every screen change back through Invoke.
        Dim t As New System.Threading.Thread(AddressOf SendJob)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' A message that is being sent cannot be called back, so the dialog stays until it ends.
        If Not _done Then e.Cancel = True
    End Sub

    Private Sub _smtp_ErrorOccurred(ByVal desc As String) Handles _smtp.ErrorOccurred
        On Error Resume Next
        _reason = desc
    End Sub

    Private Sub _smtp_Progress(ByVal id As Integer, ByVal desc As String) Handles _smtp.Progress
        On Error Resume Next
        Me.BeginInvoke(New Action(Of String)(AddressOf ShowProgress), desc)
    End Sub

    ''' <summary>
    ''' Runs on the send thread. The order is that of the service's normal job: SelectSMTP (the
    ''' template account first, then defSMTP, then any other account), ConnectSMTP,
    ''' SetMailSMTPInfo, SendMsg, Disconnect. SendMail has already replaced the macros.
    ''' </summary>
    Private Sub SendJob()
        If Not startPath Like "*Debug" Then On Error Resume Next

        _acc = SelectSMTP(True, selProxy, _acc, "")
        If _acc.Length < 1 Then
            _reason = SelfService.GetLangText("check_smtp_set")
            GoTo jobEnd
        End If
        Me.Invoke(New Action(Of String)(AddressOf ShowAccount), _acc)

        _smtp = New TSSFL.Net.Mail.SMTP
        If ConnectSMTP(_smtp, _acc, selProxy) = False Then
            _reason = SelfService.GetLangText("not_conn") & IIf(_reason.Length > 0, " " & _reason, "").ToString
            GoTo jobEnd
        End If

        If SetMailSMTPInfo(tmmMain, _acc) = False Then
            _reason = SelfService.GetLangText("lost1") & _acc
            _smtp.Disconnect()
            GoTo jobEnd
        End If

        _succeed = _smtp.SendMsg(tmmMain)
        _smtp.Disconnect()

jobEnd:
        Me.Invoke(New MethodInvoker(AddressOf Finish))
    End Sub

    Private Sub ShowProgress(ByVal desc As String)
        If Not startPath Like "*Debug" Then On Error Resume Next
        If Not _done Then lProgress.Text = desc
    End Sub

    Private Sub ShowAccount(ByVal acc As String)
        If Not startPath Like "*Debug" Then On Error Resume Next
        lAcc.Text = SelfService.GetLangText("sma") & ": " & acc
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once the send has ended: writes the log entry (every recipient with
    ''' the same result, as the service does for one message to all), counts a successful job,
    ''' empties the attached folders and shows the result.
    ''' </summary>
    Private Sub Finish()
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim logEntry As New Dictionary(Of String, String)
        Dim contentStr As String = String.Empty
        Dim num As Integer = macTo.Count + macCC.Count + macBCC.Count

        With logEntry
            .Add("Template", _template)
            .Add("OBO", "N")
            .Add("Method", "M")
            ' A manual send has no planned time.
            .Add("Plan", "-")
            .Add("Begin", Format(_began, "yyyy-MM-dd HH:mm:ss"))
            .Add("End", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            .Add("Counts", num.ToString)
            .Add("Successes", IIf(_succeed, num, 0).ToString)
            .Add("Failures", IIf(_succeed, 0, num).ToString)
            .Add("Cancels", "0")
            ' To, then CC, then BCC; each entry is address||account||result||reason.
            For Each mac As TSSFL.Net.Mail.TMailAddressCollection In New TSSFL.Net.Mail.TMailAddressCollection() {macTo, macCC, macBCC}
                For Each addr As System.Net.Mail.MailAddress In mac
                    If _succeed Then
                        contentStr &= addr.ToString.Replace(Chr(34), "") & "||" & _acc & "||" & SelfService.GetLangText("succ") & "||-||||"
                    Else
                        contentStr &= addr.ToString.Replace(Chr(34), "") & "||" & IIf(_acc.Length > 0, _acc, "-").ToString & "||" & SelfService.GetLangText("failure") & "||" & IIf(_reason.Length > 0, _reason, "-").ToString & "||||"
                    End If
                Next
            Next
            contentStr = contentStr.Substring(0, contentStr.Length - 4)
            .Add("Receivers", contentStr)
        End With
        DataService.Log(logEntry)

        If _succeed Then
            ' One successful job counts once, whatever the number of recipients (as in the service).
            Select Case licType
                Case "E"
                Case "P", "B"
                    unsavedSpent += 1
                Case "F"
                    SelfService.GetOrUpdateFreeSpent(True)
            End Select
            If My.Settings.emptyFolder Then EmptyFolders(_folders)
        End If

        pb.Style = ProgressBarStyle.Continuous
        pb.Value = IIf(_succeed, pb.Maximum, pb.Minimum)
        If _succeed Then
            lProgress.ForeColor = Color.ForestGreen
            lProgress.Text = SelfService.GetLangText("succ")
        Else
            lProgress.ForeColor = Color.Red
            lProgress.Text = SelfService.GetLangText("failure") & ": " & IIf(_reason.Length > 0, _reason, "-").ToString
        End If
        _done = True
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
        For Each cntrl As Control In Me.Controls
            If cntrl.AccessibleDescription IsNot Nothing AndAlso cntrl.AccessibleDescription.Length > 0 Then
                cntrl.Text = SelfService.GetLangText(cntrl.AccessibleDescription)
            End If
        Next
    End Sub

End Class
