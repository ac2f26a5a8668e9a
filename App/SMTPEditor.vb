Imports System.ComponentModel
Imports System.Text
Imports System.Xml
Imports TSSFL.Net.Mail

''' <summary>
''' Lets the user add, copy or edit one SMTP account entry, using the account list in
''' Options.tlvSMTPs and the mode code in Options.Tag. On Shown, InitInter fills the fields for that
''' mode and LoadLangText translates the captions and lays out the columns. Editing the user,
''' display name or email boxes copies derived values into the sender, reply and receipt boxes.
''' CheckSMTP validates the fields and rejects an email already in the list, using the window title
''' as the add-or-edit flag. Every handler skips over runtime errors unless startPath ends in
''' "Debug".
''' </summary>
Public Class SMTPEditor
    Private Sub Me_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked
        If Not startPath Like "*Debug" Then On Error Resume Next

        OpenRes(My.Settings.u_h_smtp)
        ' Cancelling stops the form from entering its built-in click-for-help cursor mode, because
        ' help has already been opened.
        e.Cancel = True
    End Sub

    Private Sub Me_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        If Not startPath Like "*Debug" Then On Error Resume Next

        OpenRes(My.Settings.u_h_smtp)
    End Sub

    Private Sub Buttons_Click(sender As Object, e As EventArgs) Handles bSA.Click, bSC.Click
        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Both buttons do nothing further unless SaveSMTP reports success, so a failed save leaves
        ' the form open with its entries intact.
        If Not SaveSMTP() Then Exit Sub

        Select Case CType(sender, Control).Name
            Case "bSA" 'Save and Add
                ' Resetting the title to the add_smtp text switches the form into add mode, so
                ' CheckSMTP treats any matching email as a duplicate on the next save.
                Text = GetLangText("add_smtp")
                tbServer.Text = ""
                tbPort.Text = "25"
                rbNone.Checked = True
                cbAuth.Checked = True
                tbUser.Text = ""
                tbPasswd.Text = ""
                ' tbUser was just cleared, so all four address boxes end up empty.
                tbEmail.Text = tbUser.Text
                tbSEmail.Text = tbUser.Text
                tbRREmail.Text = tbUser.Text
                tbRRREmail.Text = tbUser.Text
                tbDisp.Text = GetLangText("your_name")
                tbSDisp.Text = tbDisp.Text
                tbRRDisp.Text = tbDisp.Text
                tbRRRDisp.Text = tbDisp.Text
                tbServer.Select()

                Options.tlvSMTPs.Sort()
            Case "bSC" 'Save and Close
                Close()
        End Select

        Options.tlvSMTPs.Sort()
    End Sub

    ''' <summary>
    ''' Selects the whole content when a box gets focus, so typing replaces it.
    ''' </summary>
    Private Sub Editors_GotFocus(sender As Object, e As EventArgs) Handles tbServer.GotFocus, tbUser.GotFocus, tbPasswd.GotFocus, tbEmail.GotFocus, tbDisp.GotFocus, tbPort.GotFocus, tbSEmail.GotFocus, tbSDisp.GotFocus, tbRREmail.GotFocus, tbRRDisp.GotFocus, tbRRREmail.GotFocus, tbRRRDisp.GotFocus
        If Not startPath Like "*Debug" Then On Error Resume Next

        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub cbAuth_CheckedChanged(sender As Object, e As EventArgs) Handles cbAuth.CheckedChanged
        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Only the user name and password are tied to authentication; the address and display
        ' boxes stay enabled either way.
        l2.Enabled = cbAuth.Checked
        l8.Enabled = cbAuth.Checked

        tbUser.Enabled = cbAuth.Checked
        tbPasswd.Enabled = cbAuth.Checked

        If cbAuth.Checked Then tbUser.Select()
    End Sub

    Private Sub Editors_TextChanged(sender As Object, e As EventArgs) Handles tbEmail.TextChanged, tbUser.TextChanged, tbPort.TextChanged, tbDisp.TextChanged
        If Not startPath Like "*Debug" Then On Error Resume Next

        Select Case CType(sender, Control).Name
            Case "tbPort"
                ' Empty text is allowed while typing so the user can clear the box; CheckSMTP
                ' rejects an empty port at save time.
                If tbPort.Text.Length = 0 Then
                    Exit Sub
                End If

                ' The length and IsNumeric tests come first, so CInt runs only on numeric text of
                ' at most five characters. For example, "70000" fails the upper bound and "8.5" is
                ' caught by the dot test; either case shows the message and resets the port to 25.
                If tbPort.Text.Length > 5 OrElse Not IsNumeric(tbPort.Text) OrElse
                    CInt(tbPort.Text) < 1 OrElse CInt(tbPort.Text) > 65535 OrElse tbPort.Text.IndexOf(".") > -1 OrElse tbPort.Text.IndexOf(" ") > -1 Then
                    MsgBox(GetLangText("port_err"), vbInformation)

                    tbPort.Text = "25"
                End If
            Case "tbUser"
                tbDisp.Text = If(InStr(tbUser.Text, "@") > 0, tbUser.Text.Substring(0, InStr(tbUser.Text, "@") - 1), tbUser.Text)
                tbEmail.Text = If(InStr(tbUser.Text, "@") > 0, tbUser.Text, tbUser.Text & "@" & Mid(tbServer.Text, InStr(tbServer.Text, ".") + 1))
            Case "tbDisp"
                ' A new display name overwrites all three other display names, so customised
                ' values are lost whenever tbDisp changes.
                tbSDisp.Text = tbDisp.Text
                tbRRDisp.Text = tbDisp.Text
                tbRRRDisp.Text = tbDisp.Text
            Case "tbEmail"
                tbSEmail.Text = tbEmail.Text
                tbRREmail.Text = tbEmail.Text
                tbRRREmail.Text = tbEmail.Text
        End Select
    End Sub

    Public Function CheckSMTP() As Boolean
        If Not startPath Like "*Debug" Then On Error Resume Next

        Dim sServer, sPort, sUser, sEmail, sSEmail, sRREmail, sRRREmail As String
        sServer = String.Empty
        sPort = String.Empty
        sUser = String.Empty
        sEmail = String.Empty
        sSEmail = String.Empty
        sRREmail = String.Empty
        sRRREmail = String.Empty

        Dim bReturn As Boolean = False

        sServer = tbServer.Text.Trim
        sPort = tbPort.Text.Trim
        sUser = tbUser.Text.Trim
        sEmail = tbEmail.Text.Trim
        sSEmail = tbSEmail.Text.Trim
        sRREmail = tbRREmail.Text.Trim
        sRRREmail = tbRRREmail.Text.Trim

        If sServer.Length = 0 Then
            MsgBox(GetLangText("lost_server"), vbInformation)

            tbServer.Select()
            Return bReturn
        ElseIf sPort.Length = 0 Then
            MsgBox(GetLangText("lost_port"), vbInformation)

            tbPort.Select()
            Return bReturn
        ElseIf cbAuth.Checked AndAlso sUser.Length = 0 Then
            MsgBox(GetLangText("lost_user"), vbInformation)

            tbUser.Select()
            Return bReturn
        ElseIf sEmail.Length = 0 Then
            MsgBox(GetLangText("lost_email"), vbInformation)

            tbEmail.Select()
            Return bReturn
        ElseIf Not TMailMessage.CheckEmailAddress(sEmail) Then
            MsgBox(GetLangText("invalid_ea"), vbInformation)

            tbEmail.Select()
            Return bReturn
        Else
            If sSEmail.Length > 0 AndAlso Not TMailMessage.CheckEmailAddress(sSEmail) Then
                MsgBox(GetLangText("invalid_ea"), vbInformation)

                tbSEmail.Select()
                Return bReturn
            End If

            If sRREmail.Length > 0 AndAlso Not TMailMessage.CheckEmailAddress(sRREmail) Then
                MsgBox(GetLangText("invalid_ea"), vbInformation)

                tbRREmail.Select()
                Return bReturn
            End If

            If sRRREmail.Length > 0 AndAlso Not TMailMessage.CheckEmailAddress(sRRREmail) Then
                MsgBox(GetLangText("invalid_ea"), vbInformation)

                tbRRREmail.Select()
                Return bReturn
            End If

            ' Column 2 holds each entry's email. Matching is case-insensitive, and the loop stops
            ' at the first match.
            For Each lvwItem As ListViewItem In Options.tlvSMTPs.Items
                If lvwItem.SubItems(2).Text.ToLower = sEmail.ToLower Then
                    ' In add mode any match is a duplicate. In edit mode a match is accepted only
                    ' when the email is unchanged from the selected entry, so saving an entry
                    ' under its own address passes.
                    If Text = GetLangText("add_smtp") Then
                        MsgBox(GetLangText("dup_smtp"), vbInformation)

                        tbEmail.Select()
                        Return bReturn
                    ElseIf sEmail.ToLower <> Options.tlvSMTPs.SelectedItems(0).SubItems(2).Text.ToLower Then
                        MsgBox(GetLangText("dup_smtp"), vbInformation)

                        tbEmail.Select()
                        Return bReturn
                    End If

                    Exit For
                End If
            Next

            bReturn = True

            Return bReturn
        End If
    End Function

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Fields are filled before the captions are translated; LoadLangText does not touch the
        ' form title set here.
        InitInter()

        LoadLangText()
    End Sub

    Private Sub InitInter()
        If Not startPath Like "*Debug" Then On Error Resume Next

        ' "E" edits the selected entry and "C" copies it as a new one, keeping the add_smtp title.
        ' "AN" starts blank, while "AG" and "AH" preset a server, port and security mode.
        Select Case Options.Tag.ToString
            Case "E", "C"
                With Options.tlvSMTPs.SelectedItems(0)
                    Dim smtpNode As XmlNode = QuerySMTP(.SubItems(2).Text)

                    Text = IIf(Options.Tag.ToString = "E", GetLangText("edit_smtp") & smtpNode.Attributes("email").Value, GetLangText("add_smtp")).ToString

                    tbServer.Text = smtpNode.Attributes("server").Value
                    ' Setting tbUser fires Editors_TextChanged, which overwrites tbDisp and
                    ' tbEmail. The stored email and display name are therefore assigned after it
                    ' so they win, and the sender, reply and receipt values likewise follow the
                    ' boxes whose changes would overwrite them.
                    tbUser.Text = smtpNode.Attributes("user").Value
                    tbEmail.Text = smtpNode.Attributes("email").Value
                    tbDisp.Text = smtpNode.Attributes("dname").Value

                    tbSDisp.Text = smtpNode.Attributes("sendername").Value
                    tbSEmail.Text = smtpNode.Attributes("senderemail").Value

                    tbRRDisp.Text = smtpNode.Attributes("replyname").Value
                    tbRREmail.Text = smtpNode.Attributes("replyemail").Value

                    tbRRRDisp.Text = smtpNode.Attributes("receiptname").Value
                    tbRRREmail.Text = smtpNode.Attributes("receiptemail").Value

                    tbPasswd.Select()

                    tbPort.Text = smtpNode.Attributes("port").Value

                    ' A protocol value other than N, S or T leaves the radio buttons as they were.
                    Select Case smtpNode.Attributes("protocol").Value
                        Case "N"
                            rbNone.Checked = True
                        Case "S"
                            rbSSL.Checked = True
                        Case "T"
                            rbTLS.Checked = True
                    End Select

                    cbAuth.Checked = smtpNode.Attributes("auth").Value = "Y"

                    ' The stored password is Base64 text, decoded here as UTF-8.
                    tbPasswd.Text = Encoding.UTF8.GetString(Convert.FromBase64String(smtpNode.Attributes("passwd").Value))

                End With
            Case "AN"
                tbServer.Text = ""
                tbPort.Text = "25"
                rbNone.Checked = True
                tbUser.Text = ""
                tbServer.Select()
            Case "AG"
                tbServer.Text = "smtp.gmail.com"
                tbPort.Text = "465"
                rbSSL.Checked = True
                tbUser.Text = "YourAccount@gmail.com"
                tbUser.Select()
            Case "AH"
                tbServer.Text = "smtp-mail.outlook.com"
                tbPort.Text = "587"
                rbTLS.Checked = True
                tbUser.Text = "YourAccount@outlook.com"
                tbUser.Select()
        End Select

        ' For new entries, the address boxes are filled from tbUser: empty for "AN", the
        ' placeholder account for the presets.
        Select Case Options.Tag.ToString
            Case "AN", "AG", "AH"
                tbEmail.Text = tbUser.Text
                tbSEmail.Text = tbUser.Text
                tbRREmail.Text = tbUser.Text
                tbRRREmail.Text = tbUser.Text

                Text = GetLangText("add_smtp")
                cbAuth.Checked = True

                tbPasswd.Text = ""
                tbDisp.Text = GetLangText("your_name")
                tbSDisp.Text = tbDisp.Text
                tbRRDisp.Text = tbDisp.Text
                tbRRRDisp.Text = tbDisp.Text
        End Select

    End Sub

    Private Sub LoadLangText()
        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Any control whose AccessibleDescription is non-empty has it used as the lookup key for
        ' its caption. Only top-level controls and one level inside group boxes are covered.
        For Each ctlx As Control In Controls
            If ctlx.AccessibleDescription IsNot Nothing Then
                If ctlx.AccessibleDescription.Length > 0 Then ctlx.Text = GetLangText(ctlx.AccessibleDescription)
            End If

            If TypeOf (ctlx) Is GroupBox Then
                For Each ctlx2 As Control In ctlx.Controls
                    If ctlx2.AccessibleDescription IsNot Nothing Then
                        If ctlx2.AccessibleDescription.Length > 0 Then ctlx2.Text = GetLangText(ctlx2.AccessibleDescription)
                    End If
                Next
            End If
        Next

        ' The layout runs after translation because it reads the label widths. Labels l1–l6 are
        ' right-aligned to the widest of them plus a 9-pixel margin; with widths 40 and 55,
        ' labelRight is 64 and l1.Left becomes 24.
        Dim labelRight As Integer = 0


        labelRight = l1.Width
        If l2.Width > labelRight Then labelRight = l2.Width
        If l3.Width > labelRight Then labelRight = l3.Width
        If l4.Width > labelRight Then labelRight = l4.Width
        If l5.Width > labelRight Then labelRight = l5.Width
        If l6.Width > labelRight Then labelRight = l6.Width

        labelRight = labelRight + 9

        l1.Left = labelRight - l1.Width
        l2.Left = labelRight - l2.Width
        l3.Left = labelRight - l3.Width
        l4.Left = labelRight - l4.Width
        l5.Left = labelRight - l5.Width
        l6.Left = labelRight - l6.Width

        tbServer.Left = labelRight + 9
        tbUser.Left = tbServer.Left
        tbDisp.Left = tbServer.Left
        tbSDisp.Left = tbServer.Left
        tbRRDisp.Left = tbServer.Left
        tbRRRDisp.Left = tbServer.Left

        ' The second label column, l7–l12, is right-aligned against a line past the right edge of
        ' tbServer, sized by the widest of those labels.
        labelRight = l7.Width
        If l8.Width > labelRight Then labelRight = l8.Width
        If l9.Width > labelRight Then labelRight = l9.Width
        If l10.Width > labelRight Then labelRight = l10.Width
        If l11.Width > labelRight Then labelRight = l11.Width
        If l12.Width > labelRight Then labelRight = l12.Width

        labelRight = labelRight + (tbServer.Left + tbServer.Width + 9)

        l7.Left = labelRight - l7.Width
        l8.Left = labelRight - l8.Width
        l9.Left = labelRight - l9.Width
        l10.Left = labelRight - l10.Width
        l11.Left = labelRight - l11.Width
        l12.Left = labelRight - l12.Width

        tbPort.Left = labelRight + 9

        ' The security label and radio buttons are chained left to right after cbAuth, 9 pixels
        ' apart.
        lSec.Left = cbAuth.Left + cbAuth.Width + 9
        rbNone.Left = lSec.Left + lSec.Width + 9
        rbSSL.Left = rbNone.Left + rbNone.Width + 9
        rbTLS.Left = rbSSL.Left + rbSSL.Width + 9

        tbPasswd.Left = tbPort.Left
        tbEmail.Left = tbPort.Left
        tbSEmail.Left = tbPort.Left
        tbRREmail.Left = tbPort.Left
        tbRRREmail.Left = tbPort.Left

        ' The group boxes and form width follow the right edge of the second text-box column, so
        ' longer translations widen the whole form.
        gb1.Width = tbPort.Left + tbPort.Width + 9
        gb2.Width = gb1.Width
        gb3.Width = gb1.Width
        gb4.Width = gb1.Width

        Me.ClientSize = New Size(gb1.Left + gb1.Width + 9, Me.ClientSize.Height)

        ' Buttons are placed from the right edge inward, 9 pixels apart, in the order Cancel, Save
        ' and Close, Save and Add.
        bCancel.Left = ClientSize.Width - 9 - bCancel.Width
        bSC.Left = bCancel.Left - 9 - bSC.Width
        bSA.Left = bSC.Left - 9 - bSA.Width
    End Sub

End Class
