Imports System.Net.Mail
Imports Starksoft.Net.Proxy
Imports TSSFL.Net.Mail
Imports TSSFL.Utility.General

Module SelfService
    Public Function TestSMTP(ByVal smtpAcc As String, Optional ByVal proxy As String = "") As Boolean
        On Error Resume Next
        Dim proxyParts() As String
        ' The result starts as False, so every early exit and every skipped failure reports the
        ' account as unusable. Only a successful TestLogon sets it to True.
        TestSMTP = False
        Dim acc As Xml.XmlNode = DataService.QuerySMTP(smtpAcc)
        If acc Is Nothing Then Return False
        Dim conn As New SMTP
        Select Case acc.Attributes("protocol").Value
            Case "N"
                conn.Protocol = SecureProtocol.None
            Case "S"
                conn.Protocol = SecureProtocol.SSL
            Case "T"
                conn.Protocol = SecureProtocol.TLS
        End Select
        If proxy.Length > 0 Then
            ' The proxy key is "server<TAB>port<TAB>user", the form that SelectProxy returns, for
            ' example "proxyhost<TAB>1080<TAB>user1".
            proxyParts = Split(proxy, vbTab)
            Dim px As Xml.XmlNode = DataService.QueryProxy(proxyParts(0), proxyParts(1), proxyParts(2))
            ' A proxy that is given but not stored means no connection is attempted, and the
            ' result stays False.
            If px Is Nothing Then GoTo Finish
            conn.ProxyHost = px.Attributes("server").Value
            conn.ProxyPort = px.Attributes("port").Value
            ' Only "s5" selects SOCKS5; any other value uses HTTP.
            conn.ProxyProtocol = IIf(px.Attributes("protocol").Value = "s5", ProxyType.Socks5, ProxyType.Http)
            If px.Attributes("auth").Value = "Y" Then
                conn.ProxyUser = px.Attributes("user").Value
                ' Stored passwords are Base64 of their UTF-8 bytes.
                conn.ProxyPasswd = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(px.Attributes("passwd").Value))
            End If
        End If
        If acc.Attributes("auth").Value = "Y" Then
            conn.SMTPUser = acc.Attributes("user").Value
            conn.SMTPPasswd = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(acc.Attributes("passwd").Value))
        End If
        If conn.Connect(acc.Attributes("server").Value, acc.Attributes("port").Value) Then
            If conn.TestLogon() Then TestSMTP = True
        End If
Finish:
        conn = Nothing
    End Function

    Public Function TestProxy(ByVal server As String, ByVal port As String, ByVal user As String) As Boolean
        On Error Resume Next
        Dim px As Xml.XmlNode = DataService.QueryProxy(server, port, user)
        If px Is Nothing Then Return False
        Dim conn As New SMTP
        TestProxy = False
        conn.Protocol = SecureProtocol.None
        conn.ProxyHost = server
        conn.ProxyPort = port
        conn.ProxyProtocol = IIf(px.Attributes("protocol").Value = "s5", ProxyType.Socks5, ProxyType.Http)
        If px.Attributes("auth").Value = "Y" Then
            conn.ProxyUser = px.Attributes("user").Value
            conn.ProxyPasswd = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(px.Attributes("passwd").Value))
        End If
        ' The proxy counts as working if a plain connection to a web host on port 80 can be opened
        ' through it; no SMTP logon is tried.
        If conn.Connect("www.vendor-site.example", 80) Then TestProxy = True
        conn.Disconnect()
        conn = Nothing
    End Function

    Public Function CheckGetRecip(ByVal recip As String) As MailAddress
        On Error Resume Next
        Dim tempStr As String = recip.Trim

        Dim x As Integer = tempStr.IndexOf("<")
        ' x > 0 requires text before "<". An input that starts with "<" falls to the bare-address
        ' check below.
        If x > 0 Then
            ' A named form must end with ">"; otherwise the result is Nothing.
            If tempStr.Substring(tempStr.Length - 1, 1) <> ">" Then Exit Function
            If TMailMessage.CheckEmailAddress(tempStr.Substring(x + 1, tempStr.Length - x - 2)) Then
                CheckGetRecip = New MailAddress(tempStr.Substring(x + 1, tempStr.Length - x - 2), tempStr.Substring(0, x).Trim)
            End If
        Else
            If TMailMessage.CheckEmailAddress(tempStr) Then
                CheckGetRecip = New MailAddress(tempStr)
            End If
        End If
    End Function

    Public Sub MacrosReplace(ByRef tmm As TMailMessage)
        On Error Resume Next
        Dim firstName As String = String.Empty
        Dim lastName As String = String.Empty
        Dim fullName As String = String.Empty
        Dim email As String = String.Empty

        Dim recipient As MailAddress
        With tmm
            ' Personal placeholders are filled only when exactly one recipient can be picked. To
            ' is used if it has one entry; CC only if To is empty; Bcc only if both are empty.
            ' With two To entries, no personal placeholder is replaced and they stay in the text.
            If .To.Count = 1 Then
                recipient = .To.Item(0)
            ElseIf .To.Count < 1 Then
                If .CC.Count = 1 Then
                    recipient = .CC.Item(0)
                ElseIf .CC.Count < 1 Then
                    If .Bcc.Count = 1 Then
                        recipient = .Bcc.Item(0)
                    End If
                End If
            End If
            If recipient IsNot Nothing Then
                If recipient.DisplayName.Trim.Length < 1 Then
                    fullName = recipient.User
                Else
                    fullName = recipient.DisplayName
                End If
                email = recipient.Address
                ' The name is split on single spaces. "Mary Ann Lee" gives first "Mary" and last
                ' "Lee". A one-word name gives the same first and last name.
                firstName = fullName.Split(" ")(0)
                lastName = fullName.Split(" ")(fullName.Split(" ").Length - 1)
            End If

            ' Line breaks are removed from HTML bodies only. This also joins a placeholder that
            ' was wrapped across a line break, so it can match. Plain-text bodies keep their line
            ' breaks.
            If .IsBodyHtml = True Then .Body = .Body.Replace(vbNewLine, "")
            If recipient IsNot Nothing Then
                ' Each field has three spellings: two literal forms and one looked up through
                ' GetLangText. String.Replace is case-sensitive, so any other capitalisation is left
                ' untouched.
                .Body = .Body.Replace("{First Name of the Recipient}", firstName)
                .Subject = .Subject.Replace("{First Name of the Recipient}", firstName)
                .Body = .Body.Replace("{Last Name of the Recipient}", lastName)
                .Subject = .Subject.Replace("{Last Name of the Recipient}", lastName)
                .Body = .Body.Replace("{Full Name of the Recipient}", fullName)
                .Subject = .Subject.Replace("{Full Name of the Recipient}", fullName)
                .Body = .Body.Replace("{Email Address of the Recipient}", email)
                .Subject = .Subject.Replace("{Email Address of the Recipient}", email)

                .Body = .Body.Replace("{First name of recipient}", firstName)
                .Subject = .Subject.Replace("{First name of recipient}", firstName)
                .Body = .Body.Replace("{Last name of recipient}", lastName)
                .Subject = .Subject.Replace("{Last name of recipient}", lastName)
                .Body = .Body.Replace("{Full name of recipient}", fullName)
                .Subject = .Subject.Replace("{Full name of recipient}", fullName)
                .Body = .Body.Replace("{eMail address of recipient}", email)
                .Subject = .Subject.Replace("{eMail address of recipient}", email)

                .Body = .Body.Replace("{" & GetLangText("_first_") & "}", firstName)
                .Subject = .Subject.Replace("{" & GetLangText("_first_") & "}", firstName)
                .Body = .Body.Replace("{" & GetLangText("_last_") & "}", lastName)
                .Subject = .Subject.Replace("{" & GetLangText("_last_") & "}", lastName)
                .Body = .Body.Replace("{" & GetLangText("_full_") & "}", fullName)
                .Subject = .Subject.Replace("{" & GetLangText("_full_") & "}", fullName)
                .Body = .Body.Replace("{" & GetLangText("_email_") & "}", email)
                .Subject = .Subject.Replace("{" & GetLangText("_email_") & "}", email)
            End If

            .Body = .Body.Replace("{Long Date}", Format(NewNow, "D"))
            .Body = .Body.Replace("{Short Date}", Format(NewNow, "d"))
            .Body = .Body.Replace("{Long Time}", Format(NewNow, "T"))
            .Body = .Body.Replace("{Short Time}", Format(NewNow, "t"))
            ' The closing brace is part of every token, so "{Long Date}" never matches inside
            ' "{Long Date and Time}". The order of these replacements therefore does not matter.
            .Body = .Body.Replace("{Long Date and Time}", Format(NewNow, "D") & " " & Format(NewNow, "T"))
            .Body = .Body.Replace("{Short Date and Time}", Format(NewNow, "d") & " " & Format(NewNow, "t"))
            .Subject = .Subject.Replace("{Long Date}", Format(NewNow, "D"))
            .Subject = .Subject.Replace("{Short Date}", Format(NewNow, "d"))
            .Subject = .Subject.Replace("{Long Time}", Format(NewNow, "T"))
            .Subject = .Subject.Replace("{Short Time}", Format(NewNow, "t"))
            .Subject = .Subject.Replace("{Long Date and Time}", Format(NewNow, "D") & " " & Format(NewNow, "T"))
            .Subject = .Subject.Replace("{Short Date and Time}", Format(NewNow, "d") & " " & Format(NewNow, "t"))

            .Body = .Body.Replace("{Long date}", Format(NewNow, "D"))
            .Body = .Body.Replace("{Short date}", Format(NewNow, "d"))
            .Body = .Body.Replace("{Long time}", Format(NewNow, "T"))
            .Body = .Body.Replace("{Short time}", Format(NewNow, "t"))
            .Body = .Body.Replace("{Long date time}", Format(NewNow, "D") & " " & Format(NewNow, "T"))
            .Body = .Body.Replace("{Short date time}", Format(NewNow, "d") & " " & Format(NewNow, "t"))
            .Subject = .Subject.Replace("{Long date}", Format(NewNow, "D"))
            .Subject = .Subject.Replace("{Short date}", Format(NewNow, "d"))
            .Subject = .Subject.Replace("{Long time}", Format(NewNow, "T"))
            .Subject = .Subject.Replace("{Short time}", Format(NewNow, "t"))
            .Subject = .Subject.Replace("{Long date time}", Format(NewNow, "D") & " " & Format(NewNow, "T"))
            .Subject = .Subject.Replace("{Short date time}", Format(NewNow, "d") & " " & Format(NewNow, "t"))

            .Body = .Body.Replace("{" & GetLangText("_long_") & "}", Format(NewNow, "D"))
            .Body = .Body.Replace("{" & GetLangText("_short_") & "}", Format(NewNow, "d"))
            .Body = .Body.Replace("{" & GetLangText("_longt_") & "}", Format(NewNow, "T"))
            .Body = .Body.Replace("{" & GetLangText("_shortt_") & "}", Format(NewNow, "t"))
            .Body = .Body.Replace("{" & GetLangText("_longdt_") & "}", Format(NewNow, "D") & " " & Format(NewNow, "T"))
            .Body = .Body.Replace("{" & GetLangText("_shortdt_") & "}", Format(NewNow, "d") & " " & Format(NewNow, "t"))
            .Subject = .Subject.Replace("{" & GetLangText("_long_") & "}", Format(NewNow, "D"))
            .Subject = .Subject.Replace("{" & GetLangText("_short_") & "}", Format(NewNow, "d"))
            .Subject = .Subject.Replace("{" & GetLangText("_longt_") & "}", Format(NewNow, "T"))
            .Subject = .Subject.Replace("{" & GetLangText("_shortt_") & "}", Format(NewNow, "t"))
            .Subject = .Subject.Replace("{" & GetLangText("_longdt_") & "}", Format(NewNow, "D") & " " & Format(NewNow, "T"))
            .Subject = .Subject.Replace("{" & GetLangText("_shortdt_") & "}", Format(NewNow, "d") & " " & Format(NewNow, "t"))

            Dim macName As String = String.Empty
            ' Custom macros come from the data file, and entries marked as presets are skipped
            ' here. Names that start and end with "_" are translated through GetLangText first. Custom
            ' macros run after the built-in tokens, so a custom macro with a built-in name never
            ' sees that token.
            For Each el As Xml.XmlElement In xd.Item("SE_DATA").Item("Macros").ChildNodes
                If el.GetAttribute("preset") = "N" Then
                    macName = el.GetAttribute("name")
                    If macName Like "_*_" Then macName = GetLangText(macName)
                    .Body = .Body.Replace("{" & macName & "}", el.GetAttribute("text"))
                    .Subject = .Subject.Replace("{" & macName & "}", el.GetAttribute("text"))
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Returns the working proxy as "server&lt;TAB&gt;port&lt;TAB&gt;user", or an empty string when
    ''' no proxies are stored or none responds. The default is tried first, and the loop skips it so
    ''' it is not tested twice.
    ''' </summary>
    Public Function SelectProxy() As String
        On Error Resume Next
        SelectProxy = String.Empty
        If xd.Item("SE_DATA").Item("Proxies").HasChildNodes = False Then Exit Function
        Dim px() As String
        If defProxy.Length > 0 Then
            px = defProxy.Split(vbTab)
            If TestProxy(px(0), px(1), px(2)) Then
                SelectProxy = defProxy
                Exit Function
            End If
        End If
        For Each el As Xml.XmlElement In xd.Item("SE_DATA").Item("Proxies").ChildNodes
            If el.GetAttribute("server") & vbTab & el.GetAttribute("port") & vbTab & el.GetAttribute("user") <> defProxy Then
                If TestProxy(el.GetAttribute("server"), el.GetAttribute("port"), el.GetAttribute("user")) Then
                    SelectProxy = el.GetAttribute("server") & vbTab & el.GetAttribute("port") & vbTab & el.GetAttribute("user")
                    Exit Function
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns an empty string on success or a message describing the problem. Duplicate addresses
    ''' already in mac are skipped. When pass is True invalid entries are skipped; when it is False
    ''' the first invalid entry after the header stops reading.
    ''' </summary>
    Public Function ReadRecipientsFromFile(ByVal fn As String, ByVal pass As Boolean, ByRef mac As TMailAddressCollection) As String
        On Error Resume Next
        ReadRecipientsFromFile = String.Empty
        If FileIO.FileSystem.FileExists(fn) = False Then
            ReadRecipientsFromFile = GetLangText("file_no_exist") & vbNewLine & fn
            Exit Function
        End If
        Dim xla, xlw, xls As Object
        Dim sheetCount, maxRow, columns As Integer
        Dim currentData(,) As Object
        Dim cellText As String = String.Empty
        Dim addr As MailAddress

        ' Workbooks are read through Excel automation, so Excel must be installed. The third Open
        ' argument opens the file read-only.
        If Right(fn, 4).ToLower = ".xls" OrElse Right(fn, 5).ToLower = ".xlsx" Then
            xla = CreateObject("Excel.Application")
            If xla Is Nothing Then
                ReadRecipientsFromFile = GetLangText("excel")
                Exit Function
            End If
            xlw = xla.Workbooks.Open(fn, , True)
            If xlw Is Nothing Then
                ReadRecipientsFromFile = GetLangText("invalid_pass")
            Else
                sheetCount = xlw.Worksheets.Count
                For sheet As Integer = 1 To sheetCount
                    xls = xlw.Worksheets(sheet)
                    columns = xls.UsedRange.Columns.Count
                    ' Only sheets with one or two used columns are read: one column holds
                    ' addresses, two hold name in A and address in B.
                    If columns > 2 Then GoTo continue_for
                    If columns < 1 Then GoTo continue_for
                    maxRow = xls.UsedRange.Rows.Count
                    If columns = 1 Then
                        ' Range.Value returns a 1-based two-dimensional array, indexed (row,
                        ' column).
                        currentData = xls.Range("A1:A" & maxRow.ToString).Value
                        If currentData Is Nothing Then GoTo continue_for
                        ' The first row is handled apart from the loop below: an invalid value
                        ' there is skipped even when pass is False, so a header cell such as a
                        ' column title does not abort the import.
                        If currentData(1, 1) IsNot Nothing Then
                            cellText = currentData(1, 1).ToString.Trim
                            If cellText.Length > 0 Then
                                If TMailMessage.CheckEmailAddress(cellText) Then
                                    addr = New MailAddress(cellText)
                                    If mac.Contains(addr) = False Then mac.Add(addr)
                                End If
                            End If
                        End If
                        For row As Integer = 2 To maxRow
                            If currentData(row, 1) IsNot Nothing Then
                                cellText = currentData(row, 1).ToString.Trim
                                If cellText.Length > 0 Then
                                    If TMailMessage.CheckEmailAddress(cellText) Then
                                        addr = New MailAddress(cellText)
                                        If mac.Contains(addr) = False Then mac.Add(addr)
                                    Else
                                        If pass = False Then
                                            ReadRecipientsFromFile = "'" & cellText & "' is an invalid eMail address in " & fn & " at line " & row & "."
                                            GoTo close_excel
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Else
                        currentData = xls.Range("A1:B" & maxRow.ToString).Value
                        If currentData Is Nothing Then GoTo continue_for
                        If currentData(1, 2) IsNot Nothing Then
                            cellText = currentData(1, 2).ToString.Trim
                            If cellText.Length > 0 Then
                                If TMailMessage.CheckEmailAddress(cellText) Then
                                    If currentData(1, 1) IsNot Nothing Then
                                        If currentData(1, 1).ToString.Trim.Length > 0 Then
                                            addr = New MailAddress(cellText, currentData(1, 1).ToString.Trim)
                                        Else
                                            addr = New MailAddress(cellText)
                                        End If
                                    Else
                                        addr = New MailAddress(cellText)
                                    End If
                                    If mac.Contains(addr) = False Then mac.Add(addr)
                                End If
                            End If
                        End If
                        For row As Integer = 2 To maxRow
                            If currentData(row, 2) IsNot Nothing Then
                                cellText = currentData(row, 2).ToString.Trim
                                If cellText.Length > 0 Then
                                    If TMailMessage.CheckEmailAddress(cellText) Then
                                        If currentData(row, 1) IsNot Nothing Then
                                            If currentData(row, 1).ToString.Trim.Length > 0 Then
                                                addr = New MailAddress(cellText, currentData(row, 1).ToString.Trim)
                                            Else
                                                addr = New MailAddress(cellText)
                                            End If
                                        Else
                                            addr = New MailAddress(cellText)
                                        End If
                                        If mac.Contains(addr) = False Then mac.Add(addr)
                                    Else
                                        If pass = False Then
                                            ReadRecipientsFromFile = GetLangText("found_invalid") & vbNewLine & fn & ":" & cellText
                                            GoTo close_excel
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
continue_for:
                Next
            End If
close_excel:
            ' Also reached by the GoTo on an invalid row, so the workbook is closed without saving
            ' and Excel is shut down on that path too.
            xlw.Close()
            xla.Quit()
        Else
            ' Text files are decoded with the system ANSI code page.
            Dim reader As New FileIO.TextFieldParser(fn, System.Text.Encoding.Default)
            If Right(fn, 4).ToLower = ".txt" Then
                reader.SetDelimiters(vbTab)
            ElseIf Right(fn, 4).ToLower = ".csv" Then
                reader.SetDelimiters(",")
            Else
                ' For extensions other than .txt and .csv, the separator is asked for unless pass
                ' is True, in which case tab is assumed. "{Tab}" in any case means a tab
                ' character.
                Dim delim As String = String.Empty
                If pass Then
                    delim = "{tab}"
                Else
                    Do
                        delim = InputBox(GetLangText("separator"), , "{Tab}")
                    Loop While delim.Length < 1
                End If
                If delim.ToLower = "{tab}" Then
                    reader.SetDelimiters(vbTab)
                Else
                    reader.SetDelimiters(delim)
                End If
            End If
            Dim curr As String()
            Dim start As Boolean
            Do Until reader.EndOfData
                curr = reader.ReadFields
                ' Until the first line has been seen, a line whose address field fails validation
                ' is dropped silently as a header. Only lines after it can stop the import when
                ' pass is False.
                If start = False Then
                    ' Lines with a field count other than 1 or 2 are ignored.
                    If curr.Length = 1 Then
                        If TMailMessage.CheckEmailAddress(curr(0).Trim) = False Then GoTo continue_do
                    ElseIf curr.Length = 2 Then
                        If TMailMessage.CheckEmailAddress(curr(1).Trim) = False Then GoTo continue_do
                    End If
                End If
                If curr.Length = 1 Then
                    cellText = curr(0).Trim
                    If cellText.Length > 0 Then
                        If TMailMessage.CheckEmailAddress(cellText) Then
                            addr = New MailAddress(cellText)
                            If mac.Contains(addr) = False Then mac.Add(addr)
                        Else
                            If pass = False Then
                                ReadRecipientsFromFile = GetLangText("found_invalid") & vbNewLine & fn & ":" & cellText
                                Exit Do
                            End If
                        End If
                    End If
                ElseIf curr.Length = 2 Then
                    cellText = curr(1).Trim
                    If cellText.Length > 0 Then
                        If TMailMessage.CheckEmailAddress(cellText) Then

                            If curr(0).Trim.Length > 0 Then
                                addr = New MailAddress(cellText, curr(0).Trim)
                            Else
                                addr = New MailAddress(cellText)
                            End If
                            If mac.Contains(addr) = False Then mac.Add(addr)
                        Else
                            If pass = False Then
                                ReadRecipientsFromFile = GetLangText("found_invalid") & vbNewLine & fn & ":" & cellText
                                Exit Do
                            End If
                        End If
                    End If
                End If
continue_do:
                ' start is set after the first line whether or not that line was kept, so only one
                ' line can be treated as a header.
                start = True
            Loop
            reader.Close()
        End If
    End Function

    ''' <summary>
    ''' Parses a comma-separated list. Returns an empty string on success, or a message for empty
    ''' input or the first invalid entry when pass is False.
    ''' </summary>
    Public Function ReadRecipientsFromStr(ByVal recs As String, ByRef mac As TMailAddressCollection, Optional ByVal pass As Boolean = False) As String
        On Error Resume Next
        Dim recStr As String = String.Empty
        ReadRecipientsFromStr = String.Empty
        Dim tempRec As MailAddress
        recStr = recs.Trim
        ' The replacement is a single pass, so "a,,,b" becomes "a,,b"; the leftover empty entries
        ' are skipped by the length check below.
        recStr = recStr.Replace(",,", ",")
        If Left(recStr, 1) = "," Then recStr = recStr.Substring(1)
        If Right(recStr, 1) = "," Then recStr = recStr.Substring(0, recStr.Length - 1)
        Dim recArray() As String = recStr.Split(",")
        If recStr.Length < 1 Then
            ReadRecipientsFromStr = GetLangText("input_rece")
        Else
            For Each recStr In recArray
                recStr = recStr.Trim
                If recStr.Length > 0 Then
                    tempRec = CheckGetRecip(recStr)
                    If tempRec Is Nothing Then
                        If pass = False Then
                            ReadRecipientsFromStr = GetLangText("invalid_rec") & recStr
                            Exit For
                        Else
                            Continue For
                        End If
                    End If
                    If mac.Contains(tempRec) = False Then mac.Add(tempRec)
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Accounts are tried in this order: special, then the default, then the remaining accounts in
    ''' data order. The list loop always skips the default (even when checkDefault is False),
    ''' special, and the account named in pass. It returns an empty string when none passes
    ''' TestSMTP.
    ''' </summary>
    Public Function SelectSMTP(Optional ByVal checkDefault As Boolean = True, Optional ByVal proxy As String = "", Optional ByVal special As String = "", Optional ByVal pass As String = "") As String
        On Error Resume Next
        SelectSMTP = String.Empty
        If special.Trim.Length > 0 Then
            If TestSMTP(special, proxy) Then
                SelectSMTP = special
                Exit Function
            End If
        End If
        If checkDefault Then
            If defSMTP.Trim.Length > 0 Then
                If defSMTP.Trim.ToLower <> special.Trim.ToLower Then
                    If TestSMTP(defSMTP, proxy) Then
                        SelectSMTP = defSMTP
                        Exit Function
                    End If
                End If
            End If
        End If
        Dim email As String = String.Empty
        For Each el As Xml.XmlElement In xd.Item("SE_DATA").Item("SMTPs").ChildNodes
            email = el.GetAttribute("email").ToLower
            If email <> defSMTP.ToLower Then
                If email <> special.Trim.ToLower Then
                    If email <> pass.Trim.ToLower Then
                        If TestSMTP(email, proxy) Then
                            ' Accounts found in the list loop are returned in lower case; special
                            ' and the default are returned as given.
                            SelectSMTP = email
                            Exit Function
                        End If
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Configures the caller's object like TestSMTP but leaves it connected for sending, and
    ''' disconnects it on failure. A proxy key without exactly three tab-separated fields returns
    ''' False before any connection.
    ''' </summary>
    Public Function ConnectSMTP(ByRef smtpObj As SMTP, ByVal acc As String, Optional ByVal proxy As String = "") As Boolean
        On Error Resume Next
        Dim proxyParts() As String
        ConnectSMTP = False
        Dim account As Xml.XmlNode = DataService.QuerySMTP(acc)
        If account Is Nothing Then Exit Function

        Select Case account.Attributes("protocol").Value
            Case "N"
                smtpObj.Protocol = SecureProtocol.None
            Case "S"
                smtpObj.Protocol = SecureProtocol.SSL
            Case "T"
                smtpObj.Protocol = SecureProtocol.TLS
        End Select
        If proxy.Length > 0 Then
            proxyParts = Split(proxy, vbTab)
            If proxyParts.Length <> 3 Then Exit Function
            Dim px As Xml.XmlNode = DataService.QueryProxy(proxyParts(0), proxyParts(1), proxyParts(2))
            If px Is Nothing Then Exit Function
            smtpObj.ProxyHost = px.Attributes("server").Value
            smtpObj.ProxyPort = CInt(px.Attributes("port").Value)
            smtpObj.ProxyProtocol = IIf(px.Attributes("protocol").Value = "s5", ProxyType.Socks5, ProxyType.Http)
            If px.Attributes("auth").Value = "Y" Then
                smtpObj.ProxyUser = px.Attributes("user").Value
                smtpObj.ProxyPasswd = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(px.Attributes("passwd").Value))
            End If
        End If
        If account.Attributes("auth").Value = "Y" Then
            smtpObj.SMTPUser = account.Attributes("user").Value
            smtpObj.SMTPPasswd = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(account.Attributes("passwd").Value))
        End If
        If smtpObj.Connect(account.Attributes("server").Value, account.Attributes("port").Value) Then
            ConnectSMTP = True
        Else
            smtpObj.Disconnect()
        End If
    End Function

    ''' <summary>
    ''' This routine never returns: every 120000 ms (2 minutes) it reloads settings, language text
    ''' and the data file, then re-checks the expiry notice. It must run on its own thread.
    ''' </summary>
    Public Sub SyncData()
        On Error Resume Next
Start:
        Dim cfg As New Xml.XmlDocument, lang As String
        cfg.Load(cfgPath)
        lang = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""lang""]").Item("value").InnerText
        key = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""key""]").Item("value").InnerText
        getCopy = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""getCopy""]").Item("value").InnerText = "True"
        copyEmail = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""copyEmail""]").Item("value").InnerText
        emptyFolder = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""emptyFolder""]").Item("value").InnerText = "True"
        defSMTP = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""defSMTP""]").Item("value").InnerText
        oboInterval = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""oboInterval""]").Item("value").InnerText
        useProxy = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""useProxy""]").Item("value").InnerText = "True"
        maxThreads = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""maxThreads""]").Item("value").InnerText
        failedTimes = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""failedTimes""]").Item("value").InnerText
        failedInterval = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""failedInterval""]").Item("value").InnerText
        defProxy = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""defProxy""]").Item("value").InnerText
        expirationNotice = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""expirationNotice""]").Item("value").InnerText = "True"
        noticeAdvance = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""noticeAdvance""]").Item("value").InnerText
        noticeEmail = cfg.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""noticeEmail""]").Item("value").InnerText
        ' cfg is reused for the language file, which is why every setting must be read before this
        ' line; the file name depends on lang.
        cfg.Load(startPath & "\langs\" & lang & ".xml")
        xeL = cfg.Item("LANG_TEXT")
        If IO.File.Exists(dataFile) Then
            xd.Load(dataFile)
        Else
            ' A missing data file logs the problem and ends the whole process.
            WriteLog(GetLangText("database_lost") & vbNewLine & dataFile & vbNewLine & GetLangText("stop_execution"))
            End
        End If
        Dim maxR As String = String.Empty, maxT As String = String.Empty, xCR As String = String.Empty, xCT As String = String.Empty
        VerifyKey(key, "AMSSE", maxR, maxT, xCR, licType, licExpire, xCT)
        If expirationNotice Then
            If licType <> "F" Then
                ' Days left = licExpire − serverDate. For example, 9 days left with noticeAdvance
                ' 14 sends a notice. serverDate is the value last fetched by UpdateSpent.
                Dim te As Integer = DateDiff(DateInterval.Day, CDate(serverDate), CDate(licExpire))
                If te <= noticeAdvance Then
                    ' The flag file limits the notice to once. After expiry the days-left value
                    ' goes negative and stays at or below noticeAdvance, so the existing flag
                    ' still suppresses repeats.
                    If FileIO.FileSystem.FileExists(dataPath & "\expirationNotice.flag") = False Then
                        Dim inet As New Net.WebClient
                        inet.DownloadString(My.Settings.u_notifier & noticeEmail & "&days=" & te.ToString)
                        Dim flagup As New IO.StreamWriter(dataPath & "\expirationNotice.flag", True, System.Text.Encoding.UTF8)
                        flagup.WriteLine("Sent")
                        flagup.Close()
                    End If
                Else
                    ' Once days left exceeds noticeAdvance again, the flag is removed so a later
                    ' approach to expiry sends a new notice.
                    If FileIO.FileSystem.FileExists(dataPath & "\expirationNotice.flag") = True Then
                        FileIO.FileSystem.DeleteFile(dataPath & "\expirationNotice.flag")
                    End If
                End If
            End If
        End If
        Threading.Thread.Sleep(120000)
        If (Threading.Thread.CurrentThread.ThreadState And Threading.ThreadState.AbortRequested) = 0 Then GoTo Start ' OnStop's abort, which Mono lets On Error Resume Next take
    End Sub

    ''' <summary>
    ''' This routine never returns: every 360000 ms (6 minutes) it refreshes serverDate and uploads
    ''' usage, so it must run on its own thread. Usage is uploaded only for licence types "P" and
    ''' "B", and only when something is pending.
    ''' </summary>
    Public Sub UpdateSpent()
        On Error Resume Next
Start:
        Dim inet As New Net.WebClient
        serverDate = inet.DownloadString(My.Settings.u_getdate)
        If unsavedSpent > 0 Then
            If InStrings(licType, {"P", "B"}) Then
                Dim res As String = inet.DownloadString(My.Settings.u_getspent & key)
                If res.Length > 0 Then
                    ' The server stores "yyyyMM|count". A stored month different from the current
                    ' one resets usage to 0, so the count is per calendar month. For example,
                    ' stored 1200 for this month plus 50 unsent gives 1250. An empty response
                    ' keeps the in-memory savedSpent.
                    If res.Split("|")(0) = Format(CDate(serverDate), "yyyyMM") Then
                        savedSpent = res.Split("|")(1)
                    Else
                        savedSpent = 0
                    End If
                End If
                savedSpent += unsavedSpent
                unsavedSpent = 0
                res = Format(CDate(serverDate), "yyyyMM") & "|" & savedSpent
                inet.DownloadString(My.Settings.u_updatespent & key & "&spent=" & res)
            End If
        End If
        Threading.Thread.Sleep(360000)
        If (Threading.Thread.CurrentThread.ThreadState And Threading.ThreadState.AbortRequested) = 0 Then GoTo Start ' OnStop's abort, which Mono lets On Error Resume Next take
    End Sub

    ''' <summary>
    ''' Sender is always the account address. From, ReplyTo and ReceiptReceiver each use their own
    ''' address attribute if set, otherwise the account address. The display name is the specific
    ''' name if set, otherwise dname, otherwise none.
    ''' </summary>
    Public Function SetMailSMTPInfo(ByRef tmm As TMailMessage, ByVal smtp As String) As Boolean
        On Error Resume Next
        Dim acc As Xml.XmlNode = DataService.QuerySMTP(smtp)
        If acc Is Nothing Then
            Exit Function
        End If
        With tmm
            .Sender = New System.Net.Mail.MailAddress(acc.Attributes("email").Value)
            If acc.Attributes("senderemail").Value.Length > 0 Then
                If acc.Attributes("sendername").Value.Length > 0 Then
                    .From = New System.Net.Mail.MailAddress(acc.Attributes("senderemail").Value, acc.Attributes("sendername").Value)
                ElseIf acc.Attributes("dname").Value.Length > 0 Then
                    .From = New System.Net.Mail.MailAddress(acc.Attributes("senderemail").Value, acc.Attributes("dname").Value)
                Else
                    .From = New System.Net.Mail.MailAddress(acc.Attributes("senderemail").Value)
                End If
            Else
                If acc.Attributes("sendername").Value.Length > 0 Then
                    .From = New System.Net.Mail.MailAddress(acc.Attributes("email").Value, acc.Attributes("sendername").Value)
                ElseIf acc.Attributes("dname").Value.Length > 0 Then
                    .From = New System.Net.Mail.MailAddress(acc.Attributes("email").Value, acc.Attributes("dname").Value)
                Else
                    .From = New System.Net.Mail.MailAddress(acc.Attributes("email").Value)
                End If
            End If
            If acc.Attributes("replyemail").Value.Length > 0 Then
                If acc.Attributes("replyname").Value.Length > 0 Then
                    .ReplyTo = New System.Net.Mail.MailAddress(acc.Attributes("replyemail").Value, acc.Attributes("replyname").Value)
                ElseIf acc.Attributes("dname").Value.Length > 0 Then
                    .ReplyTo = New System.Net.Mail.MailAddress(acc.Attributes("replyemail").Value, acc.Attributes("dname").Value)
                Else
                    .ReplyTo = New System.Net.Mail.MailAddress(acc.Attributes("replyemail").Value)
                End If
            Else
                If acc.Attributes("replyname").Value.Length > 0 Then
                    .ReplyTo = New System.Net.Mail.MailAddress(acc.Attributes("email").Value, acc.Attributes("replyname").Value)
                ElseIf acc.Attributes("dname").Value.Length > 0 Then
                    .ReplyTo = New System.Net.Mail.MailAddress(acc.Attributes("email").Value, acc.Attributes("dname").Value)
                Else
                    .ReplyTo = New System.Net.Mail.MailAddress(acc.Attributes("email").Value)
                End If
            End If
            If .Receipt = True Then
                If acc.Attributes("receiptemail").Value.Length > 0 Then
                    If acc.Attributes("receiptname").Value.Length > 0 Then
                        .ReceiptReceiver = New System.Net.Mail.MailAddress(acc.Attributes("receiptemail").Value, acc.Attributes("receiptname").Value)
                    ElseIf acc.Attributes("dname").Value.Length > 0 Then
                        .ReceiptReceiver = New System.Net.Mail.MailAddress(acc.Attributes("receiptemail").Value, acc.Attributes("dname").Value)
                    Else
                        .ReceiptReceiver = New System.Net.Mail.MailAddress(acc.Attributes("receiptemail").Value)
                    End If
                Else
                    If acc.Attributes("receiptname").Value.Length > 0 Then
                        .ReceiptReceiver = New System.Net.Mail.MailAddress(acc.Attributes("email").Value, acc.Attributes("receiptname").Value)
                    ElseIf acc.Attributes("dname").Value.Length > 0 Then
                        .ReceiptReceiver = New System.Net.Mail.MailAddress(acc.Attributes("email").Value, acc.Attributes("dname").Value)
                    Else
                        .ReceiptReceiver = New System.Net.Mail.MailAddress(acc.Attributes("email").Value)
                    End If
                End If
            End If
        End With
        SetMailSMTPInfo = True
    End Function

    ''' <summary>
    ''' Takes a "|"-separated list. Each existing folder is deleted with its contents and recreated
    ''' empty; folders that do not exist are left alone and not created.
    ''' </summary>
    Public Sub EmptyFolders(ByVal folders As String)
        On Error Resume Next
        Dim dirs() As String = folders.Split("|")
        For Each folder As String In dirs
            If FileIO.FileSystem.DirectoryExists(folder) Then
                FileIO.FileSystem.DeleteDirectory(folder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                FileIO.FileSystem.CreateDirectory(folder)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Any response of 3 to 9 characters counts as online; any exception counts as offline.
    ''' </summary>
    Public Function CheckConnection() As Boolean
        Dim inet As New Net.WebClient
        Try
            Dim res As String = inet.DownloadString(My.Settings.u_ver)
            If res.Length > 2 AndAlso res.Length < 10 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks up the lowercased entry as a child of the language root and returns its text
    ''' attribute. If there is no such element it returns the entry itself, so an untranslated key
    ''' shows as-is.
    ''' </summary>
    Function GetLangText(ByVal entry As String) As String
        On Error Resume Next
        If xeL.Item(entry.ToLower) IsNot Nothing Then
            GetLangText = xeL.Item(entry.ToLower).GetAttribute("text")
        Else
            GetLangText = entry
        End If
    End Function

    ''' <summary>
    ''' Appends one UTF-8 line to service.log in dataPath, stamped with the long date and long time.
    ''' </summary>
    Sub WriteLog(ByVal s As String)
        On Error Resume Next
        Dim writer As New IO.StreamWriter(dataPath & "\service.log", True, System.Text.Encoding.UTF8)
        writer.WriteLine(Format(NewNow(), "D") & " " & Format(NewNow(), "T") & " " & s)
        writer.Close()
    End Sub

    ''' <summary>
    ''' Returns the current local time to the whole second; milliseconds are dropped.
    ''' </summary>
    Public Function NewNow() As Date
        On Error Resume Next
        Dim n As Date = Now
        Dim t As Date = CDate(Format(n.Year, "0000") & "-" & Format(n.Month, "00") & "-" & Format(n.Day, "00"))
        Return New Date(t.Year, t.Month, t.Day, n.Hour, n.Minute, n.Second)
    End Function
End Module
