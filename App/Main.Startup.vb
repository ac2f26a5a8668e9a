Imports System.IO
Imports System.Threading
Imports TSSFL.Utility

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not startPath Like "*Debug" Then On Error Resume Next
        UpgradeSettings()

        ' The data folder is the one the installer wrote into path.ini, which the service reads
        ' too.
        Dim dataPath As String = TFile.ReadIni(startPath & "\path.ini", "Path", "data")
        dataFile = dataPath & "\amsse.xml"
        promptFile = dataPath & "\prompts.txt"
        tPath = dataPath & "\templates\"
        logPath = dataPath & "\logs\"
        queueFile = dataPath & "\queue.txt"
        resendFile = dataPath & "\resend.txt"
        zipPathAuto = dataPath & "\autoZIP\"
        zipPathManual = dataPath & "\manualZIP\"
        For Each p As String In {tPath, logPath, zipPathAuto, zipPathManual}
            FileIO.FileSystem.CreateDirectory(p)
        Next

        ' On a first start the data file and the templates come from the program folder.
        Dim firstStart As Boolean = Not FileIO.FileSystem.FileExists(dataFile)
        If firstStart Then
            FileIO.FileSystem.CopyFile(startPath & "\amsse.xml", dataFile)
            FileIO.FileSystem.CopyDirectory(startPath & "\templates", tPath, False)
        End If
        xd.Load(dataFile)
        If firstStart Then ImportV6()
        UpgradeDb()
        xd.Load(dataFile)

        LoadPrompts()
        DelOldResendRecords()
        ' The HTML toolbar's font list offers the installed fonts, as the list in Options does.
        For Each ff As FontFamily In New Drawing.Text.InstalledFontCollection().Families
            cbFontName.Items.Add(ff.Name)
        Next
        LoadSMTPsMain()
        LoadLangText()

        General.VerifyKey(My.Settings.key, "AMSSE", licCompany, licUser, licEmail, licType, licExpire, "")
        Dim jobs As New Thread(AddressOf DoJobs)
        jobs.IsBackground = True
        jobs.Start()

        Me.Opacity = 1
        ' Lays the window out once, as the later size changes of a maximised window do.
        ToneInterface()
    End Sub

    Private _queueThread As Thread

    ''' <summary>
    ''' Reads the queue list whenever the window shows: LoadQueue's loop ends once it is hidden.
    ''' </summary>
    Private Sub Me_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not startPath Like "*Debug" Then On Error Resume Next
        If Not Me.Visible OrElse (_queueThread IsNot Nothing AndAlso _queueThread.IsAlive) Then Exit Sub
        _queueThread = New Thread(AddressOf LoadQueue)
        _queueThread.IsBackground = True
        _queueThread.Start()
    End Sub

    ''' <summary>
    ''' Fetches the server date and the count of this month's jobs, then lets sending begin.
    ''' </summary>
    Private Sub DoJobs()
        If Not startPath Like "*Debug" Then On Error Resume Next
        UpdateSpent()
        If licType = "F" Then GetOrUpdateFreeSpent()
        doneJobs = True
    End Sub

    Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not startPath Like "*Debug" Then On Error Resume Next
        If AskSave() Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Keeps the design view, the HTML source and the preview in step: the tab left last
    ''' (lastTab) hands its HTML to the tab chosen now.
    ''' </summary>
    Friend Sub All_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tcR.SelectedIndexChanged
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim html As String = IIf(lastTab = 1, tbSource.Text, wbDesign.DocumentText).ToString
        Select Case tcR.SelectedIndex
            Case 0
                If lastTab = 1 Then wbDesign.DocumentText = html
            Case 1
                If lastTab <> 1 Then tbSource.Text = html
            Case 2
                wbPreview.DocumentText = html
        End Select
        lastTab = tcR.SelectedIndex
    End Sub

    Private Sub Recs_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbTo.KeyPress, tbCC.KeyPress, tbBCC.KeyPress
        If Not startPath Like "*Debug" Then On Error Resume Next
        If e.KeyChar <> ChrW(Keys.Enter) OrElse Not lbFilter.Visible OrElse lbFilter.SelectedItem Is Nothing Then Exit Sub
        Dim tb As TextBox = DirectCast(sender, TextBox)
        ' The typed word starts after the nearest space, comma or line break left of the caret,
        ' as GetUserInput finds it, and the chosen suggestion takes its place.
        Dim before As String = tb.Text.Substring(0, tb.SelectionStart)
        Dim startpos As Integer = Math.Max(before.LastIndexOf(" "), before.LastIndexOf(",")) + 1
        If before.LastIndexOf(ControlChars.NewLine) > -1 Then startpos = Math.Max(startpos, before.LastIndexOf(ControlChars.NewLine) + 2)
        Dim word As String = GetUserInput(tb)
        Dim chosen As String = lbFilter.SelectedItem.ToString
        tb.Text = tb.Text.Substring(0, startpos) & chosen & tb.Text.Substring(startpos + word.Length)
        tb.SelectionStart = startpos + chosen.Length
        lbFilter.Visible = False
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Each recipient row shows either the recipients-file label with its buttons or the text box
    ''' with its help and input buttons.
    ''' </summary>
    Private Sub RecType_CheckedChanged(sender As Object, e As EventArgs) Handles rbFile.CheckedChanged, rbFileCC.CheckedChanged, rbFileBCC.CheckedChanged
        If Not startPath Like "*Debug" Then On Error Resume Next
        lRecFileTo.Visible = rbFile.Checked
        pUseFileButtons.Visible = rbFile.Checked
        tbTo.Visible = Not rbFile.Checked
        bHelpTo.Visible = Not rbFile.Checked
        pInputRecButtons.Visible = Not rbFile.Checked
        lRecFileCC.Visible = rbFileCC.Checked
        pUseFileButtonsCC.Visible = rbFileCC.Checked
        tbCC.Visible = Not rbFileCC.Checked
        bHelpCC.Visible = Not rbFileCC.Checked
        pInputRecButtonsCC.Visible = Not rbFileCC.Checked
        lRecFileBCC.Visible = rbFileBCC.Checked
        pUseFileButtonsBCC.Visible = rbFileBCC.Checked
        tbBCC.Visible = Not rbFileBCC.Checked
        bHelpBCC.Visible = Not rbFileBCC.Checked
        pInputRecButtonsBCC.Visible = Not rbFileBCC.Checked
        templateChanged = True
    End Sub

    Private Sub MailType_CheckedChanged(sender As Object, e As EventArgs) Handles rbPlain.CheckedChanged
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Plain text is written in tbBody, rich text in the design, source and preview tabs.
        tbBody.Visible = rbPlain.Checked
        tcR.Visible = Not rbPlain.Checked
        templateChanged = True
    End Sub

End Class
