Imports System.IO
Imports System.Text
Imports Ionic.Zip
Imports Starksoft.Net.Proxy
Imports TSSFL.Net.Mail
Imports TSSFL.Utility

''' <summary>
''' Supports the workflow behind a bulk-mail compose form: SMTP accounts and proxies stored in an
''' XML store are tested and connected, recipient lists are parsed from text, delimited files or
''' Excel sheets, and the form's content is checked and normalised. SendMail is the central path. It
''' validates the form and the server date, fills the shared collections macTo, macCC, macBCC and
''' macAll, enforces licence and monthly send limits, builds tmmMain with attachments, and opens a
''' progress dialog. MacrosReplace fills placeholders. Most routines share module-level state such
''' as startPath, serverDate, licType, savedSpent, xd and xeL.
''' </summary>
Module SelfService
    ''' <summary>
    ''' Returns True only when the stored account can both connect and pass TestLogon, optionally
    ''' through the proxy identified by the tab-separated key in proxy; any missing record or failed
    ''' step leaves result False.
    ''' </summary>
    Public Function TestSMTP(ByVal smtpAcc As String, Optional ByVal proxy As String = "") As Boolean
        ' Like "*Debug" matches any start path ending in Debug, so only outside such a folder are
        ' errors suppressed and execution resumed at the next line; in a Debug build errors
        ' surface normally, and the same guard opens most routines here.
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim selSMTPInfo As Xml.XmlNode, conn As SMTP
        Dim defProxies() As String
        Dim result As Boolean = False
        ' QuerySMTP looks the account up by its key; an unknown account returns False before any
        ' connection object is created.
        selSMTPInfo = DataService.QuerySMTP(smtpAcc)
        If selSMTPInfo Is Nothing Then
            Return False
        End If
        conn = New SMTP
        ' The protocol attribute is a single letter: N plain, S SSL, T TLS. Any other value leaves
        ' conn.Protocol at whatever the SMTP class starts with.
        Select Case selSMTPInfo.Attributes("protocol").Value
            Case "N"
                conn.Protocol = SecureProtocol.Normal
            Case "S"
                conn.Protocol = SecureProtocol.SSL
            Case "T"
                conn.Protocol = SecureProtocol.TLS
        End Select

        ' The proxy key has the form server, Tab, port, Tab, user. This is the same shape as
        ' My.Settings.defProxy and the value SelectProxy returns, so defProxies(0) to (2) are
        ' looked up as the stored proxy's identity.
        If proxy.Length > 0 Then
            defProxies = Split(proxy, vbTab)
            Dim selProxyInfo As Xml.XmlNode
            selProxyInfo = DataService.QueryProxy(defProxies(0), defProxies(1), defProxies(2))
            If selProxyInfo Is Nothing Then
                ' An unknown proxy aborts the test with result still False; the SMTP server is
                ' then never contacted directly as a fallback.
                GoTo done
            End If
            conn.ProxyHost = selProxyInfo.Attributes("server").Value
            conn.ProxyPort = CInt(selProxyInfo.Attributes("port").Value)
            ' Only the value s5 selects SOCKS5; every other protocol value, including an empty
            ' one, falls back to an HTTP proxy.
            conn.ProxyProtocol = IIf(selProxyInfo.Attributes("protocol").Value = "s5", ProxyType.Socks5, ProxyType.Http)
            If selProxyInfo.Attributes("auth").Value = "Y" Then
                conn.ProxyUser = selProxyInfo.Attributes("user").Value
                ' Stored passwords are Base64 text of UTF-8 bytes, so decoding both steps in
                ' reverse yields the plain string the proxy login expects.
                conn.ProxyPasswd = Encoding.UTF8.GetString(Convert.FromBase64String(selProxyInfo.Attributes("passwd").Value))
            End If
        End If

        If selSMTPInfo.Attributes("auth").Value = "Y" Then
            conn.SMTPUser = selSMTPInfo.Attributes("user").Value
            conn.SMTPPasswd = Encoding.UTF8.GetString(Convert.FromBase64String(selSMTPInfo.Attributes("passwd").Value))
        End If

        ' A failed Connect skips TestLogon entirely, so a reachable server with wrong credentials
        ' and an unreachable one both end as False.
        If conn.Connect(selSMTPInfo.Attributes("server").Value, CInt(selSMTPInfo.Attributes("port").Value)) = False Then GoTo done

        If conn.TestLogon() = True Then result = True

done:
        conn = Nothing
        Return result
    End Function
    ''' <summary>
    ''' Proves a stored proxy works by opening a plain connection through it to My.Settings.u_server
    ''' on port 80; no SMTP login is attempted, so success only shows the proxy relays traffic.
    ''' </summary>
    Public Function TestProxy(server As String, port As String, user As String) As Boolean
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim selProxyInfo As Xml.XmlNode, conn As SMTP
        ' The three arguments are the lookup key; a proxy that is not in the store is reported as
        ' not working.
        selProxyInfo = DataService.QueryProxy(server, port, user)
        If selProxyInfo Is Nothing Then
            Return False
        End If
        conn = New SMTP
        Dim result As Boolean = False
        conn.Protocol = SecureProtocol.Normal
        ' Host and port come from the arguments rather than the stored attributes; they match
        ' because the same values found the record.
        conn.ProxyHost = server
        conn.ProxyPort = CInt(port)
        conn.ProxyProtocol = IIf(selProxyInfo.Attributes("protocol").Value = "s5", ProxyType.Socks5, ProxyType.Http)
        If selProxyInfo.Attributes("auth").Value = "Y" Then
            conn.ProxyUser = selProxyInfo.Attributes("user").Value
            conn.ProxyPasswd = Encoding.UTF8.GetString(Convert.FromBase64String(selProxyInfo.Attributes("passwd").Value))
        End If

        ' Disconnect and release follow regardless of the outcome, so each test opens and closes
        ' its own connection.
        If conn.Connect(My.Settings.u_server, 80) = True Then result = True
        conn.Disconnect()
        conn = Nothing

        Return result
    End Function
    ''' <summary>
    ''' Overwrites every listed preference with a fixed default and persists them; values not named
    ''' here, such as stored accounts, default SMTP or proxy, are left as they were.
    ''' </summary>
    Public Sub InitSettings()
        If startPath Like "*Debug" = False Then On Error Resume Next
        My.Settings.useProxy = False
        My.Settings.addSign = True
        My.Settings.defFont = "Verdana"
        My.Settings.defSize = "10"
        My.Settings.defMailType = "P"
        My.Settings.emptyFolder = False
        My.Settings.startPos = "M"
        My.Settings.resendInterval = 26
        My.Settings.resendTimes = 1
        My.Settings.failedInterval = 60
        My.Settings.failedTimes = 1
        My.Settings.oboInterval = 0
        My.Settings.maxThreads = 5
        My.Settings.getCopy = False
        My.Settings.showExample = True
        My.Settings.expirationNotice = False
        My.Settings.noticeAdvance = 6
        My.Settings.noticeEmail = ""
        ' Without Save the reset values would live only in memory and be lost when the application
        ' closes.
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Returns the chosen recipient file path, or an empty string when the user backs out of either
    ''' dialog.
    ''' </summary>
    Public Function SelRecFile() As String
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim OpenFileDialog1 As New OpenFileDialog
        Dim selectedFileName As String = String.Empty
        If My.Settings.showExample = True Then
            ' When examples are enabled, the example dialog must be confirmed first; any result
            ' other than OK abandons the selection before the file dialog appears.
            If RecFileExamples.ShowDialog() <> DialogResult.OK Then Return ""
        End If
        OpenFileDialog1.Filter = GetLangText("ams_filter")

        OpenFileDialog1.Multiselect = False
        ' The dialog's result is not examined; cancelling leaves FileName empty, which the length
        ' check below turns into an empty return.
        OpenFileDialog1.ShowDialog()
        selectedFileName = OpenFileDialog1.FileName
        If selectedFileName.Length < 1 Then Return ""

        Return selectedFileName
    End Function
    ''' <summary>
    ''' Parses one recipient written either as a bare address or as Name &lt;address&gt;, returning
    ''' a MailAddress when the address part passes CheckEmailAddress and Nothing otherwise.
    ''' </summary>
    Public Function CheckGetRecip(ByVal recip As String) As System.Net.Mail.MailAddress
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim mailrecip As System.Net.Mail.MailAddress
        Dim trimmedRecip As String = recip.Trim
        Dim ptr As Integer = trimmedRecip.IndexOf("<")
        ' Requiring ptr > 0 means a string that starts with "<" has no name part and is validated
        ' whole in the bare-address branch.
        If ptr > 0 Then
            If trimmedRecip.Substring(trimmedRecip.Length - 1, 1) = ">" Then
                If TMailMessage.CheckEmailAddress(trimmedRecip.Substring(ptr + 1, trimmedRecip.Length - ptr - 2)) = True Then
                    mailrecip = New System.Net.Mail.MailAddress( _
                        trimmedRecip.Substring(ptr + 1, trimmedRecip.Length - ptr - 2), _
                        trimmedRecip.Substring(0, ptr).Trim)
                End If
            Else
                ' A "<" without a closing ">" at the very end returns mailrecip while it is still
                ' unassigned, which is Nothing.
                Exit Function
            End If
        Else
            If TMailMessage.CheckEmailAddress(trimmedRecip) = True Then
                mailrecip = New System.Net.Mail.MailAddress(trimmedRecip)
            End If
        End If
        Return mailrecip
    End Function
    ''' <summary>
    ''' Returns True when the compose form holds anything worth saving: a recipient, subject,
    ''' attachment or body. As a side effect, every recipient box in typed mode is reparsed,
    ''' deduplicated and rewritten.
    ''' </summary>
    Public Function CheckTemplate() As Boolean
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim toExist As Boolean = False
        ' The shared flag stays raised while the boxes are rewritten and is cleared at done on
        ' every path that reaches that label.
        Declarer.checkingTemplate = True
        With Main
            Dim macr As System.Net.Mail.MailAddress
            macTo = New TSSFL.Net.Mail.TMailAddressCollection
            macCC = New TSSFL.Net.Mail.TMailAddressCollection
            macBCC = New TSSFL.Net.Mail.TMailAddressCollection
            Dim cnt As Integer
            If .rbRecs.Checked = True Then
                ' Passing True makes invalid entries vanish silently, so the rewritten box keeps
                ' only addresses that parsed.
                ReadRecipientsFromStr(.tbTo.Text, macTo, True)
                .tbTo.Text = ""
                For Each macr In macTo
                    If macr.DisplayName.Trim.Length > 0 Then
                        ' Entries are rebuilt as "Name <address>," or "address,"; the single
                        ' trailing comma is trimmed after the loop.
                        .tbTo.Text += macr.DisplayName & " <" & macr.Address & ">,"
                    Else
                        .tbTo.Text += macr.Address & ","
                    End If
                Next
                If .tbTo.Text.Length > 0 Then
                    If .tbTo.Text.Substring(.tbTo.Text.Length - 1, 1) = "," Then
                        .tbTo.Text = .tbTo.Text.Substring(0, .tbTo.Text.Length - 1)
                    End If
                End If
            End If
            If .rbRecsCC.Checked = True Then
                ReadRecipientsFromStr(.tbCC.Text, macCC, True)
                .tbCC.Text = ""
                cnt = macCC.Count - 1
                ' Walking backwards lets RemoveAt delete entries without shifting the indexes
                ' still to be visited. A side effect is that the rebuilt CC text lists addresses
                ' in reverse order, so "a,b" comes back as "b,a".
                For j As Integer = cnt To 0 Step -1
                    ' An address already in To is dropped from CC, so each address appears in only
                    ' one field after the check.
                    If macTo.Contains(macCC(j)) Then
                        macCC.RemoveAt(j)
                    Else
                        If macCC(j).DisplayName.Trim.Length > 0 Then
                            .tbCC.Text += macCC(j).DisplayName & " <" & macCC(j).Address & ">,"
                        Else
                            .tbCC.Text += macCC(j).Address & ","
                        End If
                    End If
                Next
                If .tbCC.Text.Length > 0 Then
                    If .tbCC.Text.Substring(.tbCC.Text.Length - 1, 1) = "," Then
                        .tbCC.Text = .tbCC.Text.Substring(0, .tbCC.Text.Length - 1)
                    End If
                End If
            End If
            If .rbRecsBCC.Checked = True Then
                ReadRecipientsFromStr(.tbBCC.Text, macBCC, True)
                .tbBCC.Text = ""
                cnt = macBCC.Count - 1
                For j As Integer = cnt To 0 Step -1
                    ' BCC entries that already occur in To or CC are removed, giving the
                    ' precedence To, then CC, then BCC.
                    If macTo.Contains(macBCC(j)) OrElse macCC.Contains(macBCC(j)) Then
                        macBCC.RemoveAt(j)
                    Else
                        If macBCC(j).DisplayName.Trim.Length > 0 Then
                            .tbBCC.Text += macBCC(j).DisplayName & " <" & macBCC(j).Address & ">,"
                        Else
                            .tbBCC.Text += macBCC(j).Address & ","
                        End If
                    End If
                Next
                If .tbBCC.Text.Length > 0 Then
                    If .tbBCC.Text.Substring(.tbBCC.Text.Length - 1, 1) = "," Then
                        .tbBCC.Text = .tbBCC.Text.Substring(0, .tbBCC.Text.Length - 1)
                    End If
                End If
            End If
            ' In file mode a field counts as content only when the chosen file exists; a missing
            ' file falls through to the next field instead of deciding the result.
            If .rbFile.Checked = True Then
                If FileIO.FileSystem.FileExists(.lRecFileTo.Text) = True Then
                    toExist = True
                    GoTo done
                Else
                    GoTo checkRecCC
                End If
            Else
                ' In typed mode any non-blank To text ends the search with True.
                If .tbTo.Text.Trim.Length > 0 Then toExist = True : GoTo done
            End If
checkRecCC:
            If .rbFileCC.Checked = True Then
                If FileIO.FileSystem.FileExists(.lRecFileCC.Text) = True Then
                    toExist = True
                    GoTo done
                Else
                    GoTo checkRecBCC
                End If
            Else
                If .tbCC.Text.Trim.Length > 0 Then toExist = True : GoTo done
            End If
checkRecBCC:
            If .rbFileBCC.Checked = True Then
                If FileIO.FileSystem.FileExists(.lRecFileBCC.Text) = True Then
                    toExist = True
                    GoTo done
                Else
                    GoTo checkSubject
                End If
            Else
                If .tbBCC.Text.Trim.Length > 0 Then toExist = True : GoTo done
            End If
checkSubject:
            ' Subject, attachments and body are checked only once no recipient field has counted
            ' as content; the first hit ends the search.
            If .tbSubject.Text.Trim.Length > 0 Then toExist = True : GoTo done
            If .tlvAtts.Items.Count > 0 Then toExist = True : GoTo done
            If .rbPlain.Checked = True Then
                If .tbBody.Text.Trim.Length > 0 Then toExist = True : GoTo done
            Else
                ' In HTML mode the designer document's body text is inspected instead of the
                ' plain-text box.
                If .wbDesign.Document.Body.InnerText IsNot Nothing Then toExist = True : GoTo done
            End If
        End With
done:
        checkingTemplate = False
        Return toExist
    End Function
    ''' <summary>
    ''' Maps a one-letter licence code to its localised name; F, P, B and E have their own entries,
    ''' and any other code is shown as the free licence.
    ''' </summary>
    Public Function GetLicenseText(ByVal licenseType As String) As String
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim licType As String = String.Empty
        Select Case licenseType
            Case "F"
                licType = GetLangText("free")
                Return licType
            Case "P"
                licType = GetLangText("p")
                Return licType
            Case "B"
                licType = GetLangText("b")
                Return licType
            Case "E"
                licType = GetLangText("e")
                Return licType
            Case Else
                licType = GetLangText("free")
                Return licType
        End Select
    End Function
    ''' <summary>
    ''' Works like GetLicenseText but returns the localised offer text for the code, again treating
    ''' unknown codes as free.
    ''' </summary>
    Public Function GetLicenseOffer(ByVal licenseType As String) As String
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim licOffer As String = String.Empty
        Select Case licenseType
            Case "F"
                licOffer = GetLangText("offer_f")
                Return licOffer
            Case "P"
                licOffer = GetLangText("offer_p")
                Return licOffer
            Case "B"
                licOffer = GetLangText("offer_b")
                Return licOffer
            Case "E"
                licOffer = GetLangText("offer_e")
                Return licOffer
            Case Else
                licOffer = GetLangText("offer_f")
                Return licOffer
        End Select
    End Function
    ''' <summary>
    ''' Validates the compose form, licence and quota, collects recipients, builds tmmMain with
    ''' attachments and opens the sending dialog; every early exit jumps to sendEND so the form is
    ''' re-enabled.
    ''' </summary>
    Public Sub SendMail()
        If startPath Like "*Debug" = False Then On Error Resume Next
        ' WaitPrompt disables Main and shows the progress label; AfterPrompt at sendEND undoes it,
        ' so new exits must jump there rather than return.
        WaitPrompt(GetLangText("before_send"), Main, Main.lProgress)
        ' serverDate must be a 10-character date string as set by UpdateSpent. The local clock may
        ' differ from it by at most 2 whole days: a difference of 3 stops, 2 is allowed. Any other
        ' length means the server date is missing.
        If serverDate.Length = 10 Then
            If Math.Abs(DateDiff(DateInterval.Day, CDate(serverDate), Now)) > 2 Then
                MsgBox(GetLangText("invalid_date"), MsgBoxStyle.Information)
                GoTo sendEND
            End If
        Else
            MsgBox(GetLangText("server_date"), MsgBoxStyle.Information)
            GoTo sendEND
        End If
        With Main
            ' Without an account, Options is opened with Tag 0, which the dialog reads as the page
            ' to show.
            If .cbAcc.Text.Length < 1 Then
                MsgBox(GetLangText("no_smtp_send"), MsgBoxStyle.Information)
                Main.Tag = 0
                Options.ShowDialog()
                GoTo sendEND
            End If
            If .tbSubject.Text.Trim.Length < 1 Then
                MsgBox(GetLangText("no_subject"), MsgBoxStyle.Information)
                .tbSubject.Select()
                GoTo sendEND
            End If
            Dim errtxt As String = String.Empty
            Dim cnt As Integer

            ' The shared collections are replaced on each send, so nothing from an earlier attempt
            ' carries over.
            macAll = New TSSFL.Net.Mail.TMailAddressCollection
            macTo = New TSSFL.Net.Mail.TMailAddressCollection
            macCC = New TSSFL.Net.Mail.TMailAddressCollection
            macBCC = New TSSFL.Net.Mail.TMailAddressCollection
            If .rbFile.Checked = True Then
                ' While the label still shows the localised "sel_rec" placeholder, no file was
                ' chosen; nothing is read and errtxt stays empty.
                If .lRecFileTo.Text <> GetLangText("sel_rec") Then
                    errtxt = ReadRecipientsFromFile(.lRecFileTo.Text, False, macTo)
                End If
            Else
                If .tbTo.Text.Trim.Length > 0 Then
                    errtxt = ReadRecipientsFromStr(.tbTo.Text, macTo)
                End If
            End If
            ' Any message text from the readers aborts the send; focus returns to the To box only
            ' in typed mode.
            If errtxt.Length > 1 Then
                MsgBox(errtxt, MsgBoxStyle.Exclamation)
                If .rbRecs.Checked = True Then .tbTo.Select()
                GoTo sendEND
            Else
                ' In OBO mode, every distinct address from To, CC and BCC is gathered into macAll.
                ' In the other mode, duplicates are instead removed from CC and BCC.
                If .cbOBO.Checked = True Then
                    Dim macr As System.Net.Mail.MailAddress
                    For Each macr In macTo
                        If macAll.Contains(macr) = False Then
                            macAll.Add(macr)
                        End If
                    Next
                End If
            End If

            errtxt = String.Empty
            If .rbFileCC.Checked = True Then
                If .lRecFileCC.Text <> GetLangText("sel_rec") Then
                    errtxt = ReadRecipientsFromFile(.lRecFileCC.Text, False, macCC)
                End If
            Else
                If .tbCC.Text.Trim.Length > 0 Then
                    errtxt = ReadRecipientsFromStr(.tbCC.Text, macCC)
                End If
            End If
            If errtxt.Length > 1 Then
                MsgBox(errtxt, MsgBoxStyle.Exclamation)
                If .rbRecsCC.Checked = True Then .tbCC.Select()
                GoTo sendEND
            Else
                cnt = macCC.Count - 1
                ' Iterates backwards so RemoveAt keeps the remaining indexes valid; in OBO mode
                ' nothing is removed and the direction only affects the order in macAll.
                For j As Integer = cnt To 0 Step -1
                    If .cbOBO.Checked = True Then
                        If macAll.Contains(macCC(j)) = False Then
                            macAll.Add(macCC(j))
                        End If
                    Else
                        If macTo.Contains(macCC(j)) Then
                            macCC.RemoveAt(j)
                        End If
                    End If
                Next
            End If

            errtxt = String.Empty
            If .rbFileBCC.Checked = True Then
                If .lRecFileBCC.Text <> GetLangText("sel_rec") Then
                    errtxt = ReadRecipientsFromFile(.lRecFileBCC.Text, False, macBCC)
                End If
            Else
                If .tbBCC.Text.Trim.Length > 0 Then
                    errtxt = ReadRecipientsFromStr(.tbBCC.Text, macBCC)
                End If
            End If
            If errtxt.Length > 1 Then
                MsgBox(errtxt, MsgBoxStyle.Exclamation)
                If .rbRecsBCC.Checked = True Then .tbBCC.Select()
                GoTo sendEND
            Else
                cnt = macBCC.Count - 1
                For j As Integer = cnt To 0 Step -1
                    If .cbOBO.Checked = True Then
                        If macAll.Contains(macBCC(j)) = False Then
                            macAll.Add(macBCC(j))
                        End If
                    Else
                        ' In non-OBO mode a BCC address also in To or CC is dropped, mirroring the
                        ' precedence kept by CheckTemplate.
                        If macTo.Contains(macBCC(j)) Then
                            macBCC.RemoveAt(j)
                        ElseIf macCC.Contains(macBCC(j)) Then
                            macBCC.RemoveAt(j)
                        End If
                    End If
                Next
            End If
            ' The send stops when OBO mode gathered nothing or when the three header collections
            ' are all empty. The second test applies in both modes.
            If (.cbOBO.Checked = True AndAlso macAll.Count < 1) OrElse _
                (macTo.Count + macCC.Count + macBCC.Count < 1) Then
                MsgBox(GetLangText("no_valid_rec"), MsgBoxStyle.Information)
                If .rbRecs.Checked Then .tbTo.Select()
                GoTo sendEND
            End If
            ' The copy-to-self address is added only if it validates: into macAll for OBO,
            ' otherwise into CC under the localised name "me". No duplicate check is made here.
            If My.Settings.getCopy Then
                If TMailMessage.CheckEmailAddress(My.Settings.copyEmail) Then
                    If .cbOBO.Checked = True Then
                        macAll.Add(New System.Net.Mail.MailAddress( _
                                   My.Settings.copyEmail, _
                                   GetLangText("me")))
                    Else
                        macCC.Add(New System.Net.Mail.MailAddress( _
                                  My.Settings.copyEmail, _
                                  GetLangText("me")))
                    End If
                End If
            End If
        End With

        ' selProxy is module-level and cleared on each send; with proxies enabled, SelectProxy
        ' must find a working one, or Options opens with Tag 1.
        selProxy = String.Empty
        If My.Settings.useProxy = True Then
            selProxy = SelectProxy()
            If selProxy.Length < 1 Then
                MsgBox(GetLangText("no_proxy"), MsgBoxStyle.Information)
                Main.Tag = 1
                Options.ShowDialog()
                GoTo sendEND
            End If
        End If
        If licType = "F" Then
            ' MsgBoxStyle.YesNoCancel is 3 and AbortRetryIgnore is 2, so their Or is still 3 and
            ' the box shows Yes, No and Cancel. For a free licence the balance is 16 minus
            ' savedSpent; with 10 used it shows 6. Yes opens the purchase page, and sending still
            ' continues.
            If MsgBox(GetLangText("free_balan") & (16 - savedSpent).ToString() & vbCrLf & vbCrLf & GetLangText("upg_lic"), _
                MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel Or MsgBoxStyle.AbortRetryIgnore) = MsgBoxResult.Yes Then
                Purchase()
            End If
        Else
            ' For paid licences the executable's size in kilobytes, rounded by CInt, must lie
            ' within 3 of a fixed total. Otherwise the user is offered the purchase page and the
            ' process is ended with End.
            If Math.Abs(CInt(((New FileInfo(Application.ExecutablePath)).Length / 1024)) - 193 - 33 - 745) > 3 Then
                If MsgBox(GetLangText("$%^&bUIOPpyuimi34567abnm,.o`1234".Replace("$%^&", "").Replace("UIOP", "").Replace("yuim", "").Replace("34567", "").Replace("bnm,.", "").Replace("`1234", "")), MsgBoxStyle.MsgBoxSetForeground Or MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel Or MsgBoxStyle.AbortRetryIgnore, "Auto Mail Sender™ Standard Edition") = MsgBoxResult.Yes Then
                    Purchase(True)
                End If
                End
                Application.Exit()
            End If
        End If
        If licType <> "F" Then
            ' DateDiff counts days from the server date to the expiry date; 0 or less means the
            ' licence has expired, and both answers stop the send.
            If DateDiff(DateInterval.Day, CDate(serverDate), CDate(licExpire)) <= 0 Then
                If MsgBox(GetLangText("lic_expi") & vbCrLf & vbCrLf & GetLangText("renew_lic"), MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel Or MsgBoxStyle.AbortRetryIgnore) = MsgBoxResult.Yes Then
                    Purchase()
                    GoTo sendEND
                Else
                    GoTo sendEND
                End If
            End If
        End If

        ' Sent counts include the session's unsaved sends. Limits are 16 for F, 300 for P and 900
        ' for B, and E skips the check. Any other code leaves sentLimit at 0, which blocks once
        ' totalSent is 0 or more.
        Dim totalSent As Integer = savedSpent + unsavedSpent
        Dim sentLimit As Integer
        Select Case licType
            Case "F"
                sentLimit = 16
            Case "P"
                sentLimit = 300
            Case "B"
                sentLimit = 900
        End Select

        If licType <> "E" Then
            If totalSent >= sentLimit Then
                If MsgBox(GetLangText("consumed_all") & vbCrLf & GetLangText("upg_lic"), _
                    MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel Or MsgBoxStyle.AbortRetryIgnore) = MsgBoxResult.Yes Then
                    Purchase()
                    GoTo sendEND
                Else
                    GoTo sendEND
                End If
            End If
        End If

        ' When any recipient field is in typed mode, DataService.SavePrompts and then LoadPrompts
        ' are called before the message is built.
        If Main.rbRecs.Checked OrElse (Main.rbRecsCC.Checked OrElse Main.rbRecsBCC.Checked) Then
            DataService.SavePrompts()
            DataService.LoadPrompts()
        End If


        ' tmmMain is the shared message handed to the progress dialog. In OBO mode its To, CC and
        ' Bcc stay empty and macAll holds the recipients.
        tmmMain = New TMailMessage
        With tmmMain
            If Main.cbOBO.Checked = False Then
                Dim macr As System.Net.Mail.MailAddress
                For Each macr In macTo
                    .To.Add(macr)
                Next
                For Each macr In macCC
                    .CC.Add(macr)
                Next
                For Each macr In macBCC
                    .Bcc.Add(macr)
                Next
            End If

            .Subject = Main.tbSubject.Text.Trim
            .IsBodyHtml = Main.rbRich.Checked
            ' Priority is stored as text: "2" for high, "4" for low, "3" otherwise.
            .Priority = (IIf(Main.rbHigh.Checked, "2", IIf(Main.rbLow.Checked, "4", "3"))).ToString()
            .Receipt = Main.cbRRR.Checked
            If Main.rbCustom.Checked = True Then
                ' SendTime is written as English weekday, comma, unpadded day, English month name,
                ' year and 24-hour time. Building it from the name helpers keeps it independent of
                ' the user's locale.
                .SendTime = _
                    TDateTime.GetEnglishWeekdayName(Weekday(Main.dtpD.Value, FirstDayOfWeek.Sunday)) & _
                    ", " & _
                    CStr(Main.dtpD.Value.Day) & _
                    " " & _
                    TDateTime.GetEnglishMonthName(Month(Main.dtpD.Value)) & _
                    " " & _
                    CStr(Year(Main.dtpD.Value)) & _
                    " " & _
                    Format(Main.dtpT.Value, "HH:mm:ss")
            End If
            If Main.rbPlain.Checked = True Then
                .Body = Main.tbBody.Text.Trim
            Else
                ' In HTML mode, tab index 1 means the raw source editor is active; otherwise the
                ' designer's current document text is sent.
                If Main.tcR.SelectedIndex = 1 Then
                    .Body = Main.tbSource.Text.Trim
                Else
                    .Body = Main.wbDesign.DocumentText
                End If
            End If

            ' Placeholders are filled here only in non-OBO mode; an OBO send leaves them in the
            ' shared message.
            If Main.cbOBO.Checked = False Then
                MacrosReplace(tmmMain)
            End If

            ' Dir returns an empty string when no match exists, so old zip files are deleted only
            ' if there are some; new folder archives therefore start from an empty folder.
            If Dir(zipPathManual & "*.zip").Length > 0 Then Kill(zipPathManual & "*.zip")

            Dim attItem As ListViewItem
            For Each attItem In Main.tlvAtts.Items
                ' Each list item's Tag holds a path: an existing file is attached as is, and an
                ' existing folder is zipped first. A path that is neither is skipped.
                If FileIO.FileSystem.FileExists(attItem.Tag.ToString) = True Then
                    .Attachments.Add(New FileInfo(attItem.Tag.ToString), Nothing, Nothing, Nothing)
                ElseIf FileIO.FileSystem.DirectoryExists(attItem.Tag.ToString) = True Then
                    Dim dirInfo As New IO.DirectoryInfo(attItem.Tag.ToString)
                    Dim zip As ZipFile
                    ' Name clashes arise when two folders share a name. If Docs.zip exists,
                    ' Docs_0.zip, Docs_1.zip and so on up to Docs_9999.zip are tried, and the
                    ' first free name is used.
                    If FileIO.FileSystem.FileExists(zipPathManual & dirInfo.Name & ".zip") = True Then
                        For nd As Integer = 0 To 9999
                            If FileIO.FileSystem.FileExists(zipPathManual & dirInfo.Name & "_" & nd & ".zip") = False Then
                                zip = New ZipFile(zipPathManual & dirInfo.Name & "_" & nd & ".zip")
                                Exit For
                            End If
                        Next
                    Else
                        zip = New ZipFile(zipPathManual & dirInfo.Name & ".zip")
                    End If
                    zip.AddDirectory(attItem.Tag.ToString)
                    zip.Save()
                    ' The archive is attached by the name it was saved under, after Save has
                    ' written it to disk.
                    .Attachments.Add(New FileInfo(zip.Name), Nothing, Nothing, Nothing)
                End If
            Next
        End With
        ' The dialog is modal, so AfterPrompt runs only once sending has finished or the dialog is
        ' closed.
        If Main.cbOBO.Checked = True Then
            OBOProgress.ShowDialog()
        Else
            NonOBOProg.ShowDialog()
        End If
sendEND:
        AfterPrompt(Main, Main.lProgress)
    End Sub
    ''' <summary>
    ''' Replaces placeholders in tmm's subject and body. Recipient macros are filled only when one
    ''' recipient can be identified; date, time and user macros are always filled.
    ''' </summary>
    Public Sub MacrosReplace(ByRef tmm As TMailMessage)
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim firstname As String = String.Empty
        Dim lastname As String = String.Empty
        Dim fullname As String = String.Empty
        Dim eMail As String = String.Empty
        Dim singleRecipient As System.Net.Mail.MailAddress = Nothing
        With tmm
            ' The single recipient is the only To address, else the only CC if To is empty, else
            ' the only Bcc if both are empty. Any field holding two or more addresses leaves
            ' recipient macros untouched.
            If .To.Count = 1 Then
                singleRecipient = .To(0)
            ElseIf .To.Count < 1 Then
                If .CC.Count = 1 Then
                    singleRecipient = .CC(0)
                ElseIf .CC.Count < 1 Then
                    If .Bcc.Count = 1 Then singleRecipient = .Bcc(0)
                End If
            End If
            If singleRecipient IsNot Nothing Then
                If singleRecipient.DisplayName.Trim.Length < 1 Then
                    fullname = singleRecipient.User
                Else
                    fullname = singleRecipient.DisplayName
                End If
                eMail = singleRecipient.Address
                ' Names split on spaces: "Ann Marie Lee" gives first "Ann" and last "Lee". A
                ' one-word name gives the same word for both.
                firstname = fullname.Split(" ")(0)
                lastname = fullname.Split(" ")(fullname.Split(" ").Length - 1)
            End If

            ' HTML bodies lose their CRLF pairs before replacement; line breaks in HTML come from
            ' tags, not from these characters.
            If .IsBodyHtml = True Then .Body = .Body.Replace(vbCrLf, "")

            If singleRecipient IsNot Nothing Then
                ' Three spellings are honoured for each recipient macro: two fixed English forms
                ' and the localised names looked up through GetLangText.
                .Body = .Body.Replace("{First Name of the Recipient}", firstname)
                .Subject = .Subject.Replace("{First Name of the Recipient}", firstname)
                .Body = .Body.Replace("{Last Name of the Recipient}", lastname)
                .Subject = .Subject.Replace("{Last Name of the Recipient}", lastname)
                .Body = .Body.Replace("{Full Name of the Recipient}", fullname)
                .Subject = .Subject.Replace("{Full Name of the Recipient}", fullname)
                .Body = .Body.Replace("{Email Address of the Recipient}", eMail)
                .Subject = .Subject.Replace("{Email Address of the Recipient}", eMail)

                .Body = .Body.Replace("{First name of recipient}", firstname)
                .Subject = .Subject.Replace("{First name of recipient}", firstname)
                .Body = .Body.Replace("{Last name of recipient}", lastname)
                .Subject = .Subject.Replace("{Last name of recipient}", lastname)
                .Body = .Body.Replace("{Full name of recipient}", fullname)
                .Subject = .Subject.Replace("{Full name of recipient}", fullname)
                .Body = .Body.Replace("{eMail address of recipient}", eMail)
                .Subject = .Subject.Replace("{eMail address of recipient}", eMail)



                .Body = .Body.Replace("{" & GetLangText("_first_") & "}", firstname)
                .Subject = .Subject.Replace("{" & GetLangText("_first_") & "}", firstname)
                .Body = .Body.Replace("{" & GetLangText("_last_") & "}", lastname)
                .Subject = .Subject.Replace("{" & GetLangText("_last_") & "}", lastname)
                .Body = .Body.Replace("{" & GetLangText("_full_") & "}", fullname)
                .Subject = .Subject.Replace("{" & GetLangText("_full_") & "}", fullname)
                .Body = .Body.Replace("{" & GetLangText("_email_") & "}", eMail)
                .Subject = .Subject.Replace("{" & GetLangText("_email_") & "}", eMail)
            End If

            ' Date and time macros use the current culture's long and short patterns, D and d for
            ' dates and T and t for times, and call Now at each replacement.
            .Body = .Body.Replace("{Long Date}", Format(Now, "D"))
            .Body = .Body.Replace("{Short Date}", Format(Now, "d"))
            .Body = .Body.Replace("{Long Time}", Format(Now, "T"))
            .Body = .Body.Replace("{Short Time}", Format(Now, "t"))
            .Body = .Body.Replace("{Long Date and Time}", Format(Now, "D") & " " & Format(Now, "T"))
            .Body = .Body.Replace("{Short Date and Time}", Format(Now, "d") & " " & Format(Now, "t"))

            .Subject = .Subject.Replace("{Long Date}", Format(Now, "D"))
            .Subject = .Subject.Replace("{Short Date}", Format(Now, "d"))
            .Subject = .Subject.Replace("{Long Time}", Format(Now, "T"))
            .Subject = .Subject.Replace("{Short Time}", Format(Now, "t"))
            .Subject = .Subject.Replace("{Long Date and Time}", Format(Now, "D") & " " & Format(Now, "T"))
            .Subject = .Subject.Replace("{Short Date and Time}", Format(Now, "d") & " " & Format(Now, "t"))

            .Body = .Body.Replace("{Long date}", Format(Now, "D"))
            .Body = .Body.Replace("{Short date}", Format(Now, "d"))
            .Body = .Body.Replace("{Long time}", Format(Now, "T"))
            .Body = .Body.Replace("{Short time}", Format(Now, "t"))
            .Body = .Body.Replace("{Long date time}", Format(Now, "D") & " " & Format(Now, "T"))
            .Body = .Body.Replace("{Short date time}", Format(Now, "d") & " " & Format(Now, "t"))

            .Subject = .Subject.Replace("{Long date}", Format(Now, "D"))
            .Subject = .Subject.Replace("{Short date}", Format(Now, "d"))
            .Subject = .Subject.Replace("{Long time}", Format(Now, "T"))
            .Subject = .Subject.Replace("{Short time}", Format(Now, "t"))
            .Subject = .Subject.Replace("{Long date time}", Format(Now, "D") & " " & Format(Now, "T"))
            .Subject = .Subject.Replace("{Short date time}", Format(Now, "d") & " " & Format(Now, "t"))


            .Body = .Body.Replace("{" & GetLangText("_long_") & "}", Format(Now, "D"))
            .Body = .Body.Replace("{" & GetLangText("_short_") & "}", Format(Now, "d"))
            .Body = .Body.Replace("{" & GetLangText("_longt_") & "}", Format(Now, "T"))
            .Body = .Body.Replace("{" & GetLangText("_shortt_") & "}", Format(Now, "t"))
            .Body = .Body.Replace("{" & GetLangText("_longdt_") & "}", Format(Now, "D") & " " & Format(Now, "T"))
            .Body = .Body.Replace("{" & GetLangText("_shortdt_") & "}", Format(Now, "d") & " " & Format(Now, "t"))

            .Subject = .Subject.Replace("{" & GetLangText("_long_") & "}", Format(Now, "D"))
            .Subject = .Subject.Replace("{" & GetLangText("_short_") & "}", Format(Now, "d"))
            .Subject = .Subject.Replace("{" & GetLangText("_longt_") & "}", Format(Now, "T"))
            .Subject = .Subject.Replace("{" & GetLangText("_shortt_") & "}", Format(Now, "t"))
            .Subject = .Subject.Replace("{" & GetLangText("_longdt_") & "}", Format(Now, "D") & " " & Format(Now, "T"))
            .Subject = .Subject.Replace("{" & GetLangText("_shortdt_") & "}", Format(Now, "d") & " " & Format(Now, "t"))
            Dim macroName As String = String.Empty
            ' User-defined macros are the Macros children whose preset attribute is N. A name that
            ' starts and ends with an underscore is a language key and is translated before its
            ' braces are matched.
            For Each x As Xml.XmlElement In xd("SE_DATA")("Macros").ChildNodes
                If x.GetAttribute("preset") = "N" Then
                    macroName = x.GetAttribute("name")
                    If macroName Like "_*_" Then
                        macroName = GetLangText(macroName)
                    End If
                    .Body = .Body.Replace("{" & macroName & "}", x.GetAttribute("text"))
                    .Subject = .Subject.Replace("{" & macroName & "}", x.GetAttribute("text"))
                End If
            Next

        End With
    End Sub
    ''' <summary>
    ''' Compares the version text served at u_ver with MAIN_VER; any difference, not only a newer
    ''' one, offers the update. With silent set, only the offer is still shown.
    ''' </summary>
    Public Sub CheckLatestVer(Optional ByVal silent As Boolean = False)
        Dim latestVer As String = String.Empty
        Dim wbC As New Net.WebClient
        Try
            latestVer = wbC.DownloadString(My.Settings.u_ver)
            ' A reply of 3 to 9 characters is accepted as a version string; anything else is
            ' treated like a connection failure.
            If latestVer.Length > 2 AndAlso latestVer.Length < 10 Then
                If latestVer <> MAIN_VER Then
                    If MsgBox(GetLangText("new_ver_found"), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or _
                              MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Ok Then
                        OpenRes(My.Settings.u_updates)
                        OpenRes(My.Settings.u_installer)
                        ' upgradeExit is set before Application.Exit, so closing code elsewhere
                        ' can tell an update exit from a normal one.
                        upgradeExit = True
                        Application.Exit()
                    End If
                Else
                    If silent = False Then MsgBox(GetLangText("no_new_ver"), MsgBoxStyle.Information)
                End If
            Else
                If silent = False Then MsgBox(GetLangText("internet_err"), MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            If silent = False Then MsgBox(GetLangText("internet_err"), MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the key of the first proxy that passes TestProxy, as server, Tab, port, Tab, user.
    ''' The default is tried first, then every other stored proxy in store order; an empty string
    ''' means none works.
    ''' </summary>
    Public Function SelectProxy() As String
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim selProxy As String = String.Empty
        ' With no stored proxies the empty branch is taken and the empty string is returned.
        If xd("SE_DATA")("Proxies").HasChildNodes = False Then
        Else
            Dim defProxies() As String
            If My.Settings.defProxy.Length > 0 Then
                defProxies = My.Settings.defProxy.Split(vbTab)
                If TestProxy(defProxies(0), defProxies(1), defProxies(2)) = True Then
                    selProxy = My.Settings.defProxy
                    Return selProxy
                End If
            End If

            For Each proxiesNode As Xml.XmlElement In xd("SE_DATA")("Proxies").ChildNodes
                ' The default key was already tested, so it is skipped here to avoid a second test
                ' of the same proxy.
                If proxiesNode.GetAttribute("server") & vbTab & _
                    proxiesNode.GetAttribute("port") & vbTab & _
                    proxiesNode.GetAttribute("user") <> _
                    My.Settings.defProxy Then
                    If TestProxy(proxiesNode.GetAttribute("server"), _
                                 proxiesNode.GetAttribute("port"), _
                                 proxiesNode.GetAttribute("user")) = True Then
                        selProxy = proxiesNode.GetAttribute("server") & vbTab & _
                                 proxiesNode.GetAttribute("port") & vbTab & _
                                 proxiesNode.GetAttribute("user")
                        Return selProxy
                    End If
                End If
            Next
        End If
        Return selProxy
    End Function
    ''' <summary>
    ''' Fills mac with addresses read from fn and returns an error message, or an empty string on
    ''' success. With pass True, invalid entries are skipped instead of stopping the read.
    ''' </summary>
    Public Function ReadRecipientsFromFile(ByVal fn As String, ByVal pass As Boolean, _
                                           ByRef mac As TSSFL.Net.Mail.TMailAddressCollection) As String
        ' Unlike the other routines, this one suppresses errors in Debug builds too.
        On Error Resume Next
        Dim errText As String = String.Empty
        If FileIO.FileSystem.FileExists(fn) = False Then
            errText = GetLangText("file_no_exist") & vbCrLf & fn : GoTo reciEnd
        End If
        Dim txtTParse As FileIO.TextFieldParser
        Dim Fields() As String
        Dim emailField As String
        Dim frstline As Boolean = True
        Dim macr As System.Net.Mail.MailAddress

        ' Excel files are read through late-bound COM automation of an installed Excel; every
        ' other extension is treated as delimited text.
        If Microsoft.VisualBasic.Right(fn, 4).ToLower = ".xls" OrElse Microsoft.VisualBasic.Right(fn, 5).ToLower = ".xlsx" Then

#Region "Read from Excel"
            Dim xlA, xlWB, xlWS As Object

            xlA = CreateObject("Excel.Application")
            If xlA Is Nothing Then
                errText = GetLangText("excel") : GoTo reciEnd
            End If

            ' The third argument opens the workbook read-only; a workbook that cannot be opened is
            ' reported with the "invalid_pass" message.
            xlWB = xlA.Workbooks.Open(fn, , True)
            If xlWB Is Nothing Then
                errText = GetLangText("invalid_pass") : GoTo excelEnd
            End If

            Dim sheetCount As Integer = xlWB.Worksheets.Count
            Dim rowCount, columnCount As Integer
            Dim rngV As Object(,)
            Dim cell As String = String.Empty

            For sheetIndex As Integer = 1 To sheetCount
                xlWS = xlWB.Worksheets(sheetIndex)
                columnCount = xlWS.UsedRange.Columns.Count
                ' Only sheets using one or two columns are read: a single column holds addresses,
                ' while two columns hold a name in A and an address in B.
                If columnCount > 2 OrElse columnCount < 1 Then Continue For
                rowCount = xlWS.UsedRange.Rows.Count

                If columnCount = 1 Then
                    ' Range.Value returns a 1-based two-dimensional array, so rngV(row, column)
                    ' starts at (1, 1).
                    rngV = xlWS.Range("A1:A" & CStr(rowCount)).Value
                    If rngV IsNot Nothing Then
                        ' The first row is read on its own: an invalid value there is taken to be
                        ' a header and ignored without an error.
                        If rngV(1, 1) IsNot Nothing Then
                            cell = rngV(1, 1).ToString.Trim
                            If cell.Length > 0 Then
                                If TMailMessage.CheckEmailAddress(cell) Then

                                    macr = New System.Net.Mail.MailAddress(cell)
                                    If mac.Contains(macr) = False Then
                                        mac.Add(macr)
                                    End If
                                End If
                            End If
                        End If
                        For i As Integer = 2 To rowCount
                            If rngV(i, 1) IsNot Nothing Then
                                cell = rngV(i, 1).ToString.Trim
                                If cell.Length > 0 Then
                                    If TMailMessage.CheckEmailAddress(cell) Then
                                        macr = New System.Net.Mail.MailAddress(cell)
                                        If mac.Contains(macr) = False Then
                                            mac.Add(macr)
                                        End If
                                    Else
                                        If pass = False Then
                                            ' Single-column sheets report the bad row number in an
                                            ' English message, while two-column sheets use the
                                            ' localised "found_invalid" text.
                                            errText = "'" & cell & "' is an invalid eMail address in " & fn & " at line " & CStr(i) & "."
                                            GoTo excelEnd
                                        End If
                                    End If
                                End If
                            End If
                        Next i
                    End If
                Else
                    rngV = xlWS.Range("A1:B" & CStr(rowCount)).Value
                    If rngV IsNot Nothing Then
                        If rngV(1, 2) IsNot Nothing Then
                            cell = rngV(1, 2).ToString.Trim
                            If cell.Length > 0 Then
                                If TMailMessage.CheckEmailAddress(cell) Then
                                    If rngV(1, 1) IsNot Nothing Then
                                        If rngV(1, 1).ToString.Trim.Length > 0 Then
                                            macr = New System.Net.Mail.MailAddress(cell, rngV(1, 1).ToString.Trim)
                                        Else
                                            macr = New System.Net.Mail.MailAddress(cell)
                                        End If
                                    Else
                                        macr = New System.Net.Mail.MailAddress(cell)
                                    End If
                                    If mac.Contains(macr) = False Then
                                        mac.Add(macr)
                                    End If
                                End If
                            End If
                        End If
                        For i As Integer = 2 To rowCount
                            If rngV(i, 2) IsNot Nothing Then
                                cell = rngV(i, 2).ToString.Trim
                                If cell.Length > 0 Then
                                    If TMailMessage.CheckEmailAddress(cell) Then
                                        If rngV(i, 1) IsNot Nothing Then
                                            If rngV(i, 1).ToString.Trim.Length > 0 Then
                                                macr = New System.Net.Mail.MailAddress(cell, rngV(i, 1).ToString.Trim)
                                            Else
                                                macr = New System.Net.Mail.MailAddress(cell)
                                            End If
                                        Else
                                            macr = New System.Net.Mail.MailAddress(cell)
                                        End If
                                        If mac.Contains(macr) = False Then
                                            mac.Add(macr)
                                        End If
                                    Else
                                        If pass = False Then
                                            errText = GetLangText("found_invalid") & vbCrLf & fn & ":" & cell
                                            GoTo excelEnd
                                        End If
                                    End If
                                End If
                            End If
                        Next i
                    End If
                End If
            Next

' Reached on normal completion and on invalid data alike, so the workbook is closed and the Excel
' instance quit in both cases.
excelEnd:
            xlWB.Close()
            xlA.Quit()
#End Region

        Else
            ' Encoding.Default reads text in the system's ANSI code page. .txt files are
            ' tab-separated and .csv files comma-separated; other extensions ask for the
            ' separator.
            txtTParse = New FileIO.TextFieldParser(fn, Encoding.Default)
            If Microsoft.VisualBasic.Right(fn, 4).ToLower = ".txt" Then
                txtTParse.SetDelimiters(vbTab)
            ElseIf Microsoft.VisualBasic.Right(fn, 4).ToLower = ".csv" Then
                txtTParse.SetDelimiters(",")
            Else
                Dim delimA As String = String.Empty
                If pass = True Then
                    delimA = "{tab}"
                Else
                    ' The prompt repeats until something is entered. With pass True no prompt
                    ' appears and tab is used, and "{tab}" in any letter case means a tab
                    ' character.
                    Do
                        delimA = InputBox(GetLangText("separator"), , "{Tab}")
                    Loop While delimA.Length < 1
                End If
                If delimA.ToLower = "{tab}" Then
                    txtTParse.SetDelimiters(vbTab)
                Else
                    txtTParse.SetDelimiters(delimA)
                End If
            End If

            Do While txtTParse.EndOfData = False
                Fields = txtTParse.ReadFields
                ' The first line is read as data only when its address field validates; otherwise
                ' it is taken as a header and skipped. A first line with three or more fields is
                ' skipped too.
                If frstline = True Then
                    If Fields.Length = 1 Then
                        If TMailMessage.CheckEmailAddress(Fields(0).Trim) = True Then
                            GoTo readRecord
                        Else
                            GoTo nextLine
                        End If
                    ElseIf Fields.Length = 2 Then
                        If TMailMessage.CheckEmailAddress(Fields(1).Trim) = True Then
                            GoTo readRecord
                        Else
                            GoTo nextLine
                        End If
                    End If
                Else
' Reached both from the first-line check and for every later line. Lines with three or more fields
' match neither branch and are ignored.
readRecord:
                    If Fields.Length = 1 Then
                        emailField = Fields(0).Trim
                        If emailField.Length > 0 Then

                            If TMailMessage.CheckEmailAddress(emailField) Then
                                macr = New System.Net.Mail.MailAddress(emailField)
                                If mac.Contains(macr) = False Then
                                    mac.Add(macr)
                                    GoTo nextLine
                                Else
                                    GoTo nextLine
                                End If
                            Else
                                ' Without pass, the first invalid address stops reading; Exit Do
                                ' still leads to Close below, so the file is released.
                                If pass = False Then
                                    errText = GetLangText("found_invalid") & vbCrLf & fn & ":" & emailField
                                    Exit Do
                                Else
                                    GoTo nextLine
                                End If
                            End If
                        Else
                            GoTo nextLine
                        End If
                    ElseIf Fields.Length = 2 Then
                        emailField = Fields(1).Trim
                        If emailField.Length > 0 Then
                            If TMailMessage.CheckEmailAddress(emailField) Then
                                ' In two-field lines the first field is the display name; an empty
                                ' name gives an address-only entry.
                                If Fields(0).Trim.Length > 0 Then
                                    macr = New System.Net.Mail.MailAddress(emailField, Fields(0).Trim)
                                Else
                                    macr = New System.Net.Mail.MailAddress(emailField)
                                End If
                                If mac.Contains(macr) = False Then
                                    mac.Add(macr)
                                End If
                            Else
                                If pass = False Then
                                    errText = GetLangText("found_invalid") & vbCrLf & fn & ":" & emailField
                                    Exit Do
                                End If
                            End If
                        End If
                    End If
                End If
nextLine:
                frstline = False
            Loop
            txtTParse.Close()
        End If
reciEnd:
        Return errText
    End Function
    ''' <summary>
    ''' Parses a typed list into mac, skipping duplicates, and returns an error message or an empty
    ''' string. With pass True, invalid entries are dropped silently.
    ''' </summary>
    Public Function ReadRecipientsFromStr(ByVal recs As String, ByRef mac As TSSFL.Net.Mail.TMailAddressCollection, Optional ByVal pass As Boolean = False) As String
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim recText, errText As String, addr As System.Net.Mail.MailAddress
        recText = String.Empty : errText = String.Empty
        recText = recs.Trim.Replace(vbCrLf, ",").Replace(vbCr, ",").Replace(vbLf, ",").Replace(";", ",")
        ' One pass collapses pairs only, so ",,," becomes ",,". The empty parts that remain are
        ' skipped by the length check in the loop.
        recText = recText.Replace(",,", ",")
        If Microsoft.VisualBasic.Left(recText, 1) = "," Then
            recText = recText.Substring(1)
        End If
        If Microsoft.VisualBasic.Right(recText, 1) = "," Then
            recText = recText.Substring(0, recText.Length - 1)
        End If

        Dim parts() As String = recText.Split(",")
        ' An input that is empty after normalising is an error even with pass True.
        If recText.Length < 1 Then
            errText = GetLangText("input_rece")
            GoTo proRecEnd
        End If
        For Each part As String In parts
            recText = part.Trim
            If recText.Length > 0 Then
                ' Each part goes through CheckGetRecip, so both bare addresses and Name <address>
                ' forms are accepted.
                addr = CheckGetRecip(recText)
                If addr Is Nothing Then
                    If pass = False Then
                        errText = GetLangText("invalid_rec") & recText
                        Exit For
                    Else
                        Continue For
                    End If
                Else
                    If mac.Contains(addr) = False Then mac.Add(addr)
                End If
            End If
        Next part
proRecEnd:
        Return errText
    End Function
    ''' <summary>
    ''' Returns the first account key whose TestSMTP succeeds, or an empty string. The order is
    ''' special, then the default, then the remaining stored accounts; keys are compared
    ''' case-insensitively.
    ''' </summary>
    Public Function SelectSMTP(Optional checkDefault As Boolean = True, Optional ByVal proxy As String = "", Optional ByVal special As String = "", Optional ByVal pass As String = "") As String
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim selSMTP As String = String.Empty
        If special.Trim.Length > 0 Then
            If TestSMTP(special, proxy) Then
                selSMTP = special
                Return selSMTP
            End If
        End If

        If checkDefault = True Then
            ' The default is skipped when it equals special, since that account has just been
            ' tested.
            If My.Settings.defSMTP.Trim.Length > 0 AndAlso My.Settings.defSMTP.Trim.ToLower <> special.Trim.ToLower Then
                If TestSMTP(My.Settings.defSMTP, proxy) Then
                    selSMTP = My.Settings.defSMTP
                    Return selSMTP
                End If
            End If
        End If

        Dim email As String = String.Empty

        For Each selNode As Xml.XmlElement In xd("SE_DATA")("SMTPs").ChildNodes
            email = selNode.GetAttribute("email").ToLower
            ' The loop never retests the default even when checkDefault is False, and the account
            ' named by pass is excluded as well.
            If email _
                <> My.Settings.defSMTP.ToLower AndAlso _
                email <> special.Trim.ToLower AndAlso _
                email <> pass.Trim.ToLower Then
                If TestSMTP(email, proxy) Then
                    selSMTP = email
                    Return selSMTP
                End If
            End If
        Next
        Return selSMTP
    End Function
    ''' <summary>
    ''' Configures the caller's smtpObj from the stored account and optional proxy and connects it.
    ''' On success the connection is left open for the caller; on a failed connect it is
    ''' disconnected.
    ''' </summary>
    Public Function ConnectSMTP(ByRef smtpObj As TSSFL.Net.Mail.SMTP, ByVal acc As String, Optional ByVal proxy As String = "") As Boolean
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim result As Boolean = False, defProxies() As String
        Dim selSMTPInfo As Xml.XmlNode
        selSMTPInfo = DataService.QuerySMTP(acc)
        If selSMTPInfo Is Nothing Then GoTo smtpconEND
        Select Case selSMTPInfo.Attributes("protocol").Value
            Case "N"
                smtpObj.Protocol = SecureProtocol.Normal
            Case "S"
                smtpObj.Protocol = SecureProtocol.SSL
            Case "T"
                smtpObj.Protocol = SecureProtocol.TLS
        End Select

        If proxy.Length > 0 Then
            defProxies = Split(proxy, vbTab)
            ' Unlike TestSMTP, a proxy key without exactly three tab-separated fields is rejected
            ' before any lookup.
            If defProxies.Length <> 3 Then GoTo smtpconEND
            Dim selProxyInfo As Xml.XmlNode
            selProxyInfo = DataService.QueryProxy(defProxies(0), defProxies(1), defProxies(2))
            ' A missing proxy record returns False before any connection, so the caller's object
            ' is never connected directly when a proxy was requested.
            If selProxyInfo Is Nothing Then GoTo smtpconEND
            smtpObj.ProxyHost = selProxyInfo.Attributes("server").Value
            smtpObj.ProxyPort = CInt(selProxyInfo.Attributes("port").Value)
            smtpObj.ProxyProtocol = IIf(selProxyInfo.Attributes("protocol").Value = "s5", ProxyType.Socks5, ProxyType.Http)

            If selProxyInfo.Attributes("auth").Value = "Y" Then
                smtpObj.ProxyUser = selProxyInfo.Attributes("user").Value
                smtpObj.ProxyPasswd = Encoding.UTF8.GetString(Convert.FromBase64String(selProxyInfo.Attributes("passwd").Value))
            End If
        End If

        If selSMTPInfo.Attributes("auth").Value = "Y" Then
            smtpObj.SMTPUser = selSMTPInfo.Attributes("user").Value
            smtpObj.SMTPPasswd = Encoding.UTF8.GetString(Convert.FromBase64String(selSMTPInfo.Attributes("passwd").Value))
        End If

        If smtpObj.Connect(selSMTPInfo.Attributes("server").Value, CInt(selSMTPInfo.Attributes("port").Value)) = True Then
            result = True
        Else
            smtpObj.Disconnect()
        End If
smtpconEND:
        Return result
    End Function
    ''' <summary>
    ''' Returns True when the caller should abandon its action, such as closing or opening another
    ''' template.
    ''' </summary>
    Public Function AskSave() As Boolean
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim result As Boolean = False
        If templateChanged = False Then
            GoTo quit
        Else
            ' An unchanged or empty template needs no prompt and allows the action.
            If CheckTemplate() = False Then GoTo quit
        End If
        ' The combined style shows Yes, No and Cancel. Yes saves, and a failed save blocks the
        ' action; No allows it without saving; Cancel blocks.
        Select Case MsgBox(GetLangText("save_temp_p"), MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel Or MsgBoxStyle.AbortRetryIgnore)
            Case MsgBoxResult.Yes
                If DataService.SaveTemplate(False) = False Then result = True
            Case MsgBoxResult.Cancel
                result = True
        End Select
quit:
        Return result
    End Function
    ''' <summary>
    ''' Refreshes serverDate from the server and, for P and B licences only, merges this session's
    ''' unsaved sends into the server-side monthly count.
    ''' </summary>
    Public Sub UpdateSpent()
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim wbC As New Net.WebClient, spentT As String = String.Empty
        serverDate = wbC.DownloadString(My.Settings.u_getdate)
        If General.InStrings(licType, New String() {"P", "B"}) Then
            spentT = wbC.DownloadString(My.Settings.u_getspent & My.Settings.key)
            If spentT.Length > 0 Then
                ' The stored value is "yyyyMM|count". A month other than the server date's month
                ' resets the count to 0, so limits apply per calendar month.
                If spentT.Split("|")(0) = Format(CDate(serverDate), "yyyyMM") Then
                    savedSpent = CInt(spentT.Split("|")(1))
                Else
                    savedSpent = 0
                End If
            Else
                savedSpent = 0
            End If
            ' Example: a stored count of 40 for the current month plus 5 unsaved gives 45, which
            ' is sent back, while unsavedSpent returns to 0.
            savedSpent += unsavedSpent
            unsavedSpent = 0
            spentT = Format(CDate(serverDate), "yyyyMM") & "|" & _
                    CStr(savedSpent)
            ' The update is sent as a GET request by downloading the URL; its response is ignored.
            wbC.DownloadString(My.Settings.u_updatespent & My.Settings.key & _
                                    "&spent=" & spentT)
        End If
    End Sub
    ''' <summary>
    ''' Copies the sender identity of a stored account into tmm and returns True once every address
    ''' is set; an unknown account returns False and leaves tmm unchanged.
    ''' </summary>
    Public Function SetMailSMTPInfo(ByRef tmm As TMailMessage, ByVal smtp As String) As Boolean
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim result As Boolean
        Dim smtpNode As Xml.XmlNode
        smtpNode = DataService.QuerySMTP(smtp)
        If smtpNode Is Nothing Then
            GoTo done
        End If
        With tmm
            ' Sender
            .Sender = New System.Net.Mail.MailAddress(smtpNode.Attributes("email").Value)

            ' From
            If smtpNode.Attributes("senderemail").Value.Length > 0 Then
                ' The From address is senderemail when set, otherwise the account email. Its name
                ' is sendername, else dname, else none, and the same rule repeats for Reply-To and
                ' the receipt receiver.
                If smtpNode.Attributes("sendername").Value.Length > 0 Then
                    .From = New System.Net.Mail.MailAddress(smtpNode.Attributes("senderemail").Value, smtpNode.Attributes("sendername").Value)
                Else
                    If smtpNode.Attributes("dname").Value.Length > 0 Then
                        .From = New System.Net.Mail.MailAddress(smtpNode.Attributes("senderemail").Value, smtpNode.Attributes("dname").Value)
                    Else
                        .From = New System.Net.Mail.MailAddress(smtpNode.Attributes("senderemail").Value)

                    End If
                End If
            Else
                If smtpNode.Attributes("sendername").Value.Length > 0 Then
                    .From = New System.Net.Mail.MailAddress(smtpNode.Attributes("email").Value, smtpNode.Attributes("sendername").Value)
                Else
                    If smtpNode.Attributes("dname").Value.Length > 0 Then
                        .From = New System.Net.Mail.MailAddress(smtpNode.Attributes("email").Value, smtpNode.Attributes("dname").Value)
                    Else
                        .From = New System.Net.Mail.MailAddress(smtpNode.Attributes("email").Value)
                    End If
                End If

            End If

            ' Reply to
            If smtpNode.Attributes("replyemail").Value.Length > 0 Then
                If smtpNode.Attributes("replyname").Value.Length > 0 Then
                    .ReplyTo = New System.Net.Mail.MailAddress(smtpNode.Attributes("replyemail").Value, smtpNode.Attributes("replyname").Value)
                Else
                    If smtpNode.Attributes("dname").Value.Length > 0 Then
                        .ReplyTo = New System.Net.Mail.MailAddress(smtpNode.Attributes("replyemail").Value, smtpNode.Attributes("dname").Value)
                    Else
                        .ReplyTo = New System.Net.Mail.MailAddress(smtpNode.Attributes("replyemail").Value)
                    End If
                End If
            Else
                If smtpNode.Attributes("replyname").Value.Length > 0 Then
                    .ReplyTo = New System.Net.Mail.MailAddress(smtpNode.Attributes("email").Value, smtpNode.Attributes("replyname").Value)
                Else
                    If smtpNode.Attributes("dname").Value.Length > 0 Then
                        .ReplyTo = New System.Net.Mail.MailAddress(smtpNode.Attributes("email").Value, smtpNode.Attributes("dname").Value)
                    Else
                        .ReplyTo = New System.Net.Mail.MailAddress(smtpNode.Attributes("email").Value)
                    End If
                End If
            End If

            'Receipt
            If .Receipt = True Then
                ' A receipt receiver is set only when a read receipt was requested, following the
                ' same address and name fallbacks.
                If smtpNode.Attributes("receiptemail").Value.Length > 0 Then
                    If smtpNode.Attributes("receiptname").Value.Length > 0 Then
                        .ReceiptReceiver = New System.Net.Mail.MailAddress(smtpNode.Attributes("receiptemail").Value, smtpNode.Attributes("receiptname").Value)
                    Else
                        If smtpNode.Attributes("dname").Value.Length > 0 Then
                            .ReceiptReceiver = New System.Net.Mail.MailAddress(smtpNode.Attributes("receiptemail").Value, smtpNode.Attributes("dname").Value)
                        Else
                            .ReceiptReceiver = New System.Net.Mail.MailAddress(smtpNode.Attributes("receiptemail").Value)
                        End If
                    End If
                Else
                    If smtpNode.Attributes("receiptname").Value.Length > 0 Then
                        .ReceiptReceiver = New System.Net.Mail.MailAddress(smtpNode.Attributes("email").Value, smtpNode.Attributes("receiptname").Value)
                    Else
                        If smtpNode.Attributes("dname").Value.Length > 0 Then
                            .ReceiptReceiver = New System.Net.Mail.MailAddress(smtpNode.Attributes("email").Value, smtpNode.Attributes("dname").Value)
                        Else
                            .ReceiptReceiver = New System.Net.Mail.MailAddress(smtpNode.Attributes("email").Value)
                        End If
                    End If
                End If
            End If
        End With
        result = True
done:
        Return result
    End Function
    ''' <summary>
    ''' Disables the form, shows a wait cursor and centres the label with the prompt; AfterPrompt
    ''' must be called to undo it.
    ''' </summary>
    Public Sub WaitPrompt(ByVal prompt As String, _
                          ByRef f As Form, ByRef l As Label)
        If startPath Like "*Debug" = False Then On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        f.Enabled = False
        l.Visible = True
        l.Text = prompt
        ' Centring example: a client area of 800 by 600 with a 200 by 20 label places the label at
        ' (300, 290).
        l.Location = New Point(CInt((f.ClientSize.Width - l.Width) / 2), CInt((f.ClientSize.Height - l.Height) / 2))
        l.BringToFront()
        ' Refresh paints the label immediately, since the work that follows keeps the UI thread
        ' busy.
        f.Refresh()
    End Sub
    ''' <summary>
    ''' Reverses WaitPrompt: restores the cursor, hides the label and re-enables the form.
    ''' </summary>
    Public Sub AfterPrompt(ByRef f As Form, ByRef l As Label)
        If startPath Like "*Debug" = False Then On Error Resume Next
        Cursor.Current = Cursors.Default
        l.Visible = False
        f.Enabled = True
    End Sub
    Public Sub UpgradeSettings()
        If startPath Like "*Debug" = False Then On Error Resume Next
        ' The upgraded flag makes My.Settings.Upgrade run once. The language chosen before the
        ' call is restored if the upgrade leaves it blank.
        If My.Settings.upgraded = False Then
            Dim savedLang As String = My.Settings.lang
            My.Settings.Upgrade()
            My.Settings.upgraded = True
            If My.Settings.lang.Trim.Length < 1 Then
                My.Settings.lang = savedLang
            End If
            My.Settings.Save()
        End If
    End Sub
    ''' <summary>
    ''' Uses the version URL as a reachability probe; only a reply of 3 to 9 characters counts as
    ''' connected.
    ''' </summary>
    Public Function CheckConnection() As Boolean
        Dim latestVer As String = String.Empty
        Dim wbC As New Net.WebClient
        Try
            latestVer = wbC.DownloadString(My.Settings.u_ver)
            If latestVer.Length > 2 AndAlso latestVer.Length < 10 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function GetLangText(ByVal entry As String) As String
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim text As String
        ' Keys are lower-cased before lookup in xeL; a missing key returns the key text itself, so
        ' untranslated entries show up as their raw key.
        If xeL(entry.ToLower) IsNot Nothing Then
            text = xeL(entry.ToLower).GetAttribute("text")
        Else
            text = entry
        End If
        Return text
    End Function
    ''' <summary>
    ''' Keeps the free licence's monthly count in data.db beside dataFile, in the same
    ''' "yyyyMM|count" form used for the server count. A month other than serverDate's resets it to
    ''' 0.
    ''' </summary>
    Public Sub GetOrUpdateFreeSpent(Optional ByVal update As Boolean = False)
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim reader As New StreamReader(New FileInfo(dataFile).DirectoryName & "\data.db", Encoding.UTF8)
        Dim spentT As String = reader.ReadToEnd()
        reader.Close()
        If spentT.Length > 0 Then
            If spentT.Split("|")(0) = Format(CDate(serverDate), "yyyyMM") Then
                savedSpent = CInt(spentT.Split("|")(1))
            Else
                savedSpent = 0
            End If
        Else
            savedSpent = 0
        End If
        ' With update True, the count is increased by one and the file is rewritten for the
        ' current server month.
        If update = True Then
            savedSpent += 1
            Dim writer As New StreamWriter(New FileInfo(dataFile).DirectoryName & "\data.db", False, Encoding.UTF8)
            writer.WriteLine(Format(CDate(serverDate), "yyyyMM") & "|" & CStr(savedSpent))
            writer.Close()
        End If
    End Sub
    Sub OpenRes(ByVal uri As String)
        If startPath Like "*Debug" = False Then On Error Resume Next
        ' Double quotes are stripped from the target before it is wrapped in quotes, so the
        ' command line passed to explorer stays one argument.
        Shell("explorer """ & Replace(uri, """", "") & """", AppWinStyle.NormalFocus)
    End Sub
    ''' <summary>
    ''' Opens the order page for the current language, with sc, tc and de having their own URLs;
    ''' with bPiao True, the source=ui parameter becomes source=bpiao.
    ''' </summary>
    Sub Purchase(Optional ByVal bPiao As Boolean = False)
        If startPath Like "*Debug" = False Then On Error Resume Next
        Select Case My.Settings.lang
            Case "de"
                OpenRes(My.Settings.u_order_de.Replace("source=ui", IIf(bPiao = True, "source=bpiao", "source=ui").ToString))
            Case "sc"
                OpenRes(My.Settings.u_order_sc.Replace("source=ui", IIf(bPiao = True, "source=bpiao", "source=ui").ToString))
            Case "tc"
                OpenRes(My.Settings.u_order_tc.Replace("source=ui", IIf(bPiao = True, "source=bpiao", "source=ui").ToString))
            Case Else
                OpenRes(My.Settings.u_order.Replace("source=ui", IIf(bPiao = True, "source=bpiao", "source=ui").ToString))
        End Select
    End Sub
End Module
