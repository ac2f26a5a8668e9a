Imports TSSFL.UIControl
Imports TSSFL.Utility
Imports TSSFL.Utility.TFile
Imports TSSFL.Utility.General
Imports TSSFL.Net.Mail
Imports System.Net.Mail
Imports System.Xml
Imports System.Text
Imports System.IO

Imports Ionic.Zip

''' <summary>
''' Shared store for the program's settings data: every member works on the module-level XmlDocument
''' xd, loaded from dataFile, whose SE_DATA root holds Signs, SMTPs, Proxies and Macros sections.
''' Each record there is a child element named with a letter and a running number (S1, P2, M3) that
''' carries its values as attributes. Changes are written back to dataFile right away, and the list
''' views on Options, MacrosManager and Main are refreshed to match. Most failures are caught and
''' reported through a message box built from the inter_err and check_data language texts plus the
''' data file path.
''' </summary>
Module DataService

    ' A value as an XPath string: one that holds a double quote is joined with concat().
    Private Function XPathText(value As String) As String
        ' With no double quote the value is just wrapped in double quotes, so Jack becomes "Jack"
        ' and an empty value becomes "".
        If InStr(value, """") = 0 Then Return """" & value & """"
        ' XPath 1.0 literals cannot escape quotes, so each double quote becomes its own
        ' single-quoted piece: a"b gives concat("a", '"', "b"), which matches the three characters
        ' a, " and b.
        Return "concat(""" & value.Replace("""", """, '""', """) & """)"
    End Function

    ' 01 Sign
    '  Query
    Public Function QuerySign(name As String) As XmlNode
        ' Returns the first Signs child whose name attribute matches exactly, with case counting,
        ' or Nothing when none does. If the query throws, the message is shown and the function
        ' still ends without a value, so callers get Nothing in that case too.
        Try
            Return xd.SelectSingleNode("/SE_DATA/Signs/*[@name=" & XPathText(name) & "]")
        Catch ex As Exception
            MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
        End Try
    End Function

    ' 02 SMTP
    '  Query
    Public Function QuerySMTP(email As String) As XmlNode
        Try
            ' The email attribute works as the key of an SMTP account: DelSMTPs and SaveSMTP both
            ' look accounts up by the email shown in column 2 of tlvSMTPs. When two accounts share
            ' an email, only the first in document order is found.
            Return xd.SelectSingleNode("/SE_DATA/SMTPs/*[@email = " & XPathText(email) & "]")
        Catch ex As Exception
            MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
        End Try
    End Function

    ' 03 Proxy
    '  Query
    Public Function QueryProxy(server As String, port As String, user As String) As XmlNode
        Try
            ' A proxy is found only when server, port and user all match as plain strings, so a
            ' port of "080" will not match "80". The three values come from the three columns of
            ' tlvProxies.
            Return xd.SelectSingleNode("/SE_DATA/Proxies/*[@server = " & XPathText(server) & "][@port = " & XPathText(port) & "][@user = " & XPathText(user) & "]")
        Catch ex As Exception
            MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
        End Try
    End Function

    ' 04 Macro
    '  Query
    Public Function QueryMacro(name As String) As XmlNode
        Try
            ' Preset macros are stored under language-key names such as "_my_first_", so callers
            ' must pass the raw stored name, not the translated text shown in the list.
            Return xd.SelectSingleNode("/SE_DATA/Macros/*[@name = " & XPathText(name) & "]")
        Catch ex As Exception
            MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
        End Try
    End Function

    ' 07 Option
    '  Del Macros
    Public Sub DelMacros()
        ' Deletes the selected rows of MacrosManager.tlv from the Macros section and from the
        ' list, then rebuilds Main's macro menu.
        With MacrosManager.tlv
            Try
                ' An empty list returns quietly, while a list with nothing selected gets an
                ' information message below.
                If .Items.Count < 1 Then Exit Sub
                If .SelectedItems.Count > 0 Then
                    ' Any answer other than Yes, including No and Cancel, leaves everything
                    ' untouched.
                    If MsgBox(GetLangText("del_mac_p"), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then Exit Sub
                Else
                    MsgBox(GetLangText("sel_mac_d"), MsgBoxStyle.Information)
                    Exit Sub
                End If

                ' BeginUpdate keeps the list from redrawing on each removal; EndUpdate below
                ' repaints once.
                .BeginUpdate()
                For Each item As ListViewItem In .SelectedItems
                    ' Gray rows are presets, marked in LoadMacros from preset="Y", so they are
                    ' never removed here even when selected.
                    If item.ForeColor = Color.Gray Then Continue For
                    Dim xe As XmlNode
                    ' LoadMacros stores the raw "_name_" key in Tag for preset-style names because
                    ' their Text is translated; other macros are looked up by the visible text.
                    If item.Tag IsNot Nothing Then
                        xe = QueryMacro(item.Tag.ToString)
                    Else
                        xe = QueryMacro(item.Text)
                    End If
                    xd("SE_DATA")("Macros").RemoveChild(xe)
                    ' The file is saved after every single removal, so an error halfway through
                    ' leaves the earlier deletions on disk.
                    xd.Save(dataFile)
                    .Items.Remove(item)
                Next
                .EndUpdate()

                ' Selecting the first remaining row keeps the editor buttons tied to a valid
                ' selection.
                If .Items.Count > 0 Then .Items(0).Selected = True
                ' Main's Insert Macro menu is rebuilt from xd so the deleted names vanish from it.
                LoadMacrosMenu("Main")
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
            End Try
        End With
    End Sub
    '  Del SMTPs
    Public Sub DelSMTPs()
        ' Deletes the selected SMTP accounts from the SMTPs section and from Options.tlvSMTPs,
        ' then keeps exactly one default account marked bold when any account remains.
        With Options.tlvSMTPs
            Try
                ' With no accounts at all, or none selected, an information message is shown and
                ' nothing changes.
                If .Items.Count < 1 Then
                    MsgBox(GetLangText("no_smtp_del"), MsgBoxStyle.Information)
                    Exit Sub
                End If
                If .SelectedItems.Count < 1 Then
                    MsgBox(GetLangText("sel_smtp_del"), MsgBoxStyle.Information)
                    Exit Sub
                End If

                If MsgBox(GetLangText("del_smtp_p"), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                    .BeginUpdate()
                    For Each item As ListViewItem In .SelectedItems
                        ' Column 2 of tlvSMTPs holds the email, the key QuerySMTP matches on
                        ' (columns are server, port, email as filled by LoadSMTPs).
                        Dim xe As XmlNode = QuerySMTP(item.SubItems(2).Text)
                        xd("SE_DATA")("SMTPs").RemoveChild(xe)
                        item.Remove()
                    Next
                    ' Unlike DelMacros, the file is saved once after all selected accounts are
                    ' removed.
                    xd.Save(dataFile)
                    .EndUpdate()
                    ' Main's account combo is refreshed before the default is checked so it no
                    ' longer lists the deleted emails.
                    LoadSMTPsMain()

                    ' If some remaining row is still bold, the default survived the deletion and
                    ' the method returns here, without touching the settings.
                    For Each item As ListViewItem In .Items
                        If item.Font.Bold Then Exit Sub
                    Next
                    ' The default was deleted, so the first remaining row becomes the new default:
                    ' deleting the bold account out of three makes the first of the two left bold
                    ' and stores its email in defSMTP.
                    If .Items.Count > 0 Then
                        .Items(0).Font = New Font(.Items(0).Font, .Items(0).Font.Style Or FontStyle.Bold)
                        My.Settings.defSMTP = .Items(0).SubItems(2).Text
                    Else
                        ' No accounts left means no default; the empty string is what LoadSMTPs
                        ' and LoadSMTPsMain then compare against.
                        My.Settings.defSMTP = ""
                    End If
                    My.Settings.Save()
                    ' Refreshed again so Main's combo can fall back to the new defSMTP when its
                    ' text is empty.
                    LoadSMTPsMain()
                End If
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
            End Try
        End With
    End Sub
    '  Del Proxies
    Public Sub DelProxies()
        ' Deletes the selected proxies from the Proxies section and Options.tlvProxies and keeps
        ' one bold default when any proxy remains.
        With Options.tlvProxies
            Try
                If .Items.Count < 1 Then
                    MsgBox(GetLangText("no_proxy_del"), MsgBoxStyle.Information)
                    Exit Sub
                End If
                If .SelectedItems.Count < 1 Then
                    MsgBox(GetLangText("sel_proxy_del"), MsgBoxStyle.Information)
                    Exit Sub
                End If

                If MsgBox(GetLangText("del_proxy_p"), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                    .BeginUpdate()
                    For Each item As ListViewItem In .SelectedItems
                        ' The proxy key is the full row: server in Text, port in column 1, user in
                        ' column 2.
                        Dim xe As XmlNode = QueryProxy(item.Text, item.SubItems(1).Text, item.SubItems(2).Text)
                        xd("SE_DATA")("Proxies").RemoveChild(xe)
                        item.Remove()
                    Next
                    xd.Save(dataFile)
                    .EndUpdate()

                    ' When the bold default still exists the method returns before saving
                    ' settings; otherwise the first remaining proxy is promoted.
                    If .Items.Count > 0 Then
                        For Each item As ListViewItem In .Items
                            If item.Font.Bold Then Exit Sub
                        Next
                        .Items(0).Font = New Font(.Items(0).Font, .Items(0).Font.Style Or FontStyle.Bold)
                        ' defProxy is stored as server, port and user joined by tabs, the layout
                        ' LoadProxies splits on.
                        My.Settings.defProxy = .Items(0).Text & vbTab & .Items(0).SubItems(1).Text & vbTab & .Items(0).SubItems(2).Text
                    Else
                        ' An empty defProxy tells LoadProxies to skip the default check
                        ' altogether.
                        My.Settings.defProxy = ""
                    End If
                    My.Settings.Save()
                End If
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
            End Try
        End With
    End Sub
    '  Del Sign
    Public Sub DelSign()
        ' Deletes one signature: only the first selected row is used, even when several are
        ' selected.
        With Options
            Try
                If .tlvSigns.Items.Count < 1 Then
                    MsgBox(GetLangText("no_sign_del"), MsgBoxStyle.Information)
                    Exit Sub
                End If
                If .tlvSigns.SelectedItems.Count < 1 Then
                    MsgBox(GetLangText("sel_sign_del"), MsgBoxStyle.Information)
                    Exit Sub
                End If

                If MsgBox(GetLangText("del_sign_p"), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                    ' Signatures are keyed by the name shown in the list.
                    Dim xe As XmlNode = QuerySign(.tlvSigns.SelectedItems(0).Text)
                    xd("SE_DATA")("Signs").RemoveChild(xe)
                    xd.Save(dataFile)
                    .tlvSigns.Items.Remove(.tlvSigns.SelectedItems(0))
                    ' Main's signature menu is rebuilt before the default is checked, so the
                    ' removed name disappears from it.
                    LoadSignsMain()

                    ' As with SMTP accounts, a surviving bold row ends the method; otherwise the
                    ' first row becomes the new default.
                    If .tlvSigns.Items.Count > 0 Then
                        For Each item As ListViewItem In .tlvSigns.Items
                            If item.Font.Bold Then Exit Sub
                        Next
                        .tlvSigns.Items(0).Font = New Font(.tlvSigns.Items(0).Font, .tlvSigns.Items(0).Font.Style Or FontStyle.Bold)
                        My.Settings.defSign = .tlvSigns.Items(0).Text
                    Else
                        ' With no signatures left, the default is cleared and the editor fields
                        ' are emptied, reset to text mode and disabled.
                        My.Settings.defSign = ""
                        .tbSign.Text = ""
                        .rbText.Checked = True
                        .tbFile.Text = ""
                        .SetSignEnable(False)
                    End If
                    My.Settings.Save()
                End If
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
            End Try
        End With
    End Sub
    '  Load Macros
    Public Sub LoadMacros()
        ' Fills MacrosManager.tlv with one row per Macros element: the name, a sample or stored
        ' text, and the category label.
        Try
            Dim item As ListViewItem
            Dim macName As String = String.Empty
            With MacrosManager.tlv
                .Items.Clear()
                ' The sorter is removed while rows are added, so each Add does not re-sort; a new
                ' comparer is set once all rows are in.
                .ListViewItemSorter = Nothing
                For Each xe As XmlElement In xd("SE_DATA")("Macros").ChildNodes
                    macName = xe.GetAttribute("name")
                    ' Like "_*_" matches names that start and end with an underscore and have at
                    ' least two characters, such as "_long_"; those are language keys, so the row
                    ' shows the translated text and keeps the key in Tag.
                    If macName Like "_*_" Then
                        item = .Items.Add(GetLangText(macName))
                        item.Tag = macName
                    Else
                        item = .Items.Add(macName)
                    End If
                    ' Compared against the translated texts, so the six date and time presets show
                    ' the current moment formatted as a live sample instead of their stored text:
                    ' "D" is the long date, "T" the long time, "d" and "t" the short forms.
                    Select Case item.Text
                        Case GetLangText("_long_")
                            item.SubItems.Add(Format(Now, "D"))
                        Case GetLangText("_longt_")
                            item.SubItems.Add(Format(Now, "T"))
                        Case GetLangText("_longdt_")
                            item.SubItems.Add(Format(Now, "D") & " " & Format(Now, "T"))
                        Case GetLangText("_short_")
                            item.SubItems.Add(Format(Now, "d"))
                        Case GetLangText("_shortt_")
                            item.SubItems.Add(Format(Now, "t"))
                        Case GetLangText("_shortdt_")
                            item.SubItems.Add(Format(Now, "d") & " " & Format(Now, "t"))
                        Case Else
                            ' macName is reused for the stored text, which may itself be a
                            ' language key like "_jack_" and is then translated for display.
                            macName = xe.GetAttribute("text")
                            If macName Like "_*_" Then
                                item.SubItems.Add(GetLangText(macName))
                            Else
                                item.SubItems.Add(macName)
                            End If
                    End Select
                    ' Category codes R, S, M and O map to the four label texts; an unknown code
                    ' adds no third column to the row.
                    Select Case xe.GetAttribute("category")
                        Case "R"
                            item.SubItems.Add(GetLangText("rec_info"))
                        Case "S"
                            item.SubItems.Add(GetLangText("send_dt"))
                        Case "M"
                            item.SubItems.Add(GetLangText("my_info"))
                        Case "O"
                            item.SubItems.Add(GetLangText("other_info"))
                    End Select

                    'presets
                    If xe.GetAttribute("preset") = "Y" Then item.ForeColor = Color.Gray
                Next

                ' The header of column 2 gets an arrow to show that rows are sorted by category,
                ' ascending, by the comparer set next.
                .Columns(2).Text &= " ▲"
                .ListViewItemSorter = New ListViewItemComparer(2, SortOrder.Ascending)
                .Sorting = SortOrder.Ascending
                ' The first row is selected so the editor has a current item right after loading.
                If .Items.Count > 0 Then .Items(0).Selected = True
            End With
        Catch ex As Exception
            MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    '  Load SMTPs
    Public Sub LoadSMTPs()
        ' Fills Options.tlvSMTPs with server, port and email for each account, in document order.
        With Options.tlvSMTPs
            Try
                Dim item As ListViewItem
                .Items.Clear()
                .ListViewItemSorter = Nothing
                For Each xe As XmlElement In xd("SE_DATA")("SMTPs").ChildNodes
                    item = .Items.Add(xe.GetAttribute("server"))
                    item.SubItems.Add(xe.GetAttribute("port"))
                    item.SubItems.Add(xe.GetAttribute("email"))
                    ' The account whose email equals defSMTP is drawn bold; the Del and Save
                    ' methods rely on the bold font to find the default.
                    If item.SubItems(2).Text = My.Settings.defSMTP Then item.Font = New Font(item.Font, item.Font.Style Or FontStyle.Bold)
                Next
                If .Items.Count > 0 Then .Items(0).Selected = True
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
            End Try
        End With
    End Sub
    '  Load SMTPs
    Public Sub LoadSMTPsMain()
        ' Rebuilds the account combo on Main with every account's email while keeping what the
        ' user had chosen.
        Try
            ' The current text is saved first because clearing the items may change it.
            Dim smtp As String = Main.cbAcc.Text
            Main.cbAcc.Items.Clear()
            For Each xe As XmlElement In xd("SE_DATA")("SMTPs").ChildNodes
                Main.cbAcc.Items.Add(xe.GetAttribute("email"))
            Next
            ' The earlier choice is put back even if its account no longer exists; only an empty
            ' box falls back to defSMTP, so a fresh form shows the default account.
            If smtp.Length > 0 Then Main.cbAcc.Text = smtp
            If Main.cbAcc.Text.Length < 1 Then Main.cbAcc.Text = My.Settings.defSMTP
        Catch ex As Exception
            MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    '  Load Proxies
    Public Sub LoadProxies()
        ' Fills Options.tlvProxies with server, port and user per proxy and bolds the one named in
        ' defProxy.
        With Options.tlvProxies
            Try
                Dim item As ListViewItem
                .Items.Clear()
                .ListViewItemSorter = Nothing
                ' defProxy holds server, port and user joined by tabs; the split is only indexed
                ' when the setting is not empty.
                Dim cdef As String() = Split(My.Settings.defProxy, vbTab)
                For Each xe As XmlElement In xd("SE_DATA")("Proxies").ChildNodes
                    item = .Items.Add(xe.GetAttribute("server"))
                    item.SubItems.Add(xe.GetAttribute("port"))
                    item.SubItems.Add(xe.GetAttribute("user"))
                    If My.Settings.defProxy.Length > 0 Then
                        ' The server is compared without regard to case, while port and user must
                        ' match exactly.
                        If item.Text.ToLower = cdef(0).ToLower AndAlso item.SubItems(1).Text = cdef(1) AndAlso item.SubItems(2).Text = cdef(2) Then
                            item.Font = New Font(item.Font, item.Font.Style Or FontStyle.Bold)
                        End If
                    End If
                Next
                If .Items.Count > 0 Then .Items(0).Selected = True
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
            End Try
        End With
    End Sub
    '  Load Sign Items
    Public Sub LoadSignsMain()
        ' Rebuilds Main's signature drop-down with one entry per signature, in document order.
        With Main.tsmiSign
            Try
                Dim name As String
                .DropDownItems.Clear()
                For Each xe As XmlElement In xd("SE_DATA")("Signs").ChildNodes
                    name = xe.GetAttribute("name")
                    If name = My.Settings.defSign Then
                        ' The default signature gets the translated "def" text appended to its
                        ' name, so menu handlers comparing against names must allow for that
                        ' suffix.
                        .DropDownItems.Add(name & GetLangText("def"))
                    Else
                        .DropDownItems.Add(name)
                    End If
                Next
                ' The menu is disabled when there are no signatures.
                .Enabled = .DropDownItems.Count > 0
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
            End Try
        End With
    End Sub
    '  Load Signs
    Public Sub LoadSigns()
        ' Fills Options.tlvSigns with signature names, bolding the one equal to defSign.
        Try
            Dim item As ListViewItem
            Options.tlvSigns.Items.Clear()
            For Each xe As XmlElement In xd("SE_DATA")("Signs").ChildNodes
                item = Options.tlvSigns.Items.Add(xe.GetAttribute("name"))
                If item.Text = My.Settings.defSign Then item.Font = New Font(item.Font, item.Font.Style Or FontStyle.Bold)
            Next
            ' With no signatures the editor is disabled, since nothing could be edited.
            If Options.tlvSigns.Items.Count > 0 Then
                Options.tlvSigns.Items(0).Selected = True
            Else
                Options.SetSignEnable(False)
            End If
        Catch ex As Exception
            MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    '08 Load Template
    Public Sub LoadPrompts()
        ' As in the rest of this module's On Error handlers, errors are skipped unless startPath
        ' ends in "Debug".
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim ptStr As String = String.Empty
        ' The prompts file holds one "Name <address>" line per known recipient, as SavePrompts and
        ' ImportV6 write it.
        If FileIO.FileSystem.FileExists(promptFile) Then
            Dim sr As New StreamReader(promptFile, UTF8Encoding.UTF8)
            ptStr = sr.ReadToEnd
            sr.Close()
        End If
        ' Split on an empty string gives one empty element, so prompts is never Nothing after this
        ' runs, even when the file is missing.
        prompts = Split(ptStr, vbCrLf)
    End Sub
    '  Template
    Public Sub LoadTemplate(datFile As String)
        ' Loads a template file (SE_TEMP root) into every field of Main: account, subject,
        ' recipients, body, priority, receipt, attachments, send time, one-by-one flag and
        ' schedule.
        With Main
            Try
                ' A missing file shows a message and jumps to done, which still moves focus to the
                ' template list.
                If Not FileIO.FileSystem.FileExists(datFile) Then
                    MsgBox(GetLangText("tem_no_exist"), MsgBoxStyle.Information)
                    GoTo done
                End If
                Dim fi As New FileInfo(datFile)
                ' The window title carries the template name after a fixed prefix; SaveTemplate
                ' strips that prefix again to find the name to save under, so "Promo.amsse" shows
                ' as "Promo".
                Main.Text = "Auto Mail Sender™ Standard Edition - " & fi.Name.Replace(fi.Extension, "")

                Dim xdTemp As New XmlDocument
                xdTemp.Load(datFile)
                ' Each child is read by name, so a template lacking one of the elements raises an
                ' error that the Catch below reports with the check_temp text.
                Dim xe As XmlElement = xdTemp("SE_TEMP")
                .cbAcc.Text = xe("Account").InnerText

                .tbSubject.Text = xe("Subject").InnerText

                ' Each of To, CC and BCC is reset first, then filled either as a recipients-file
                ' path shown in the label (Use...="Y") or as addresses in the text box.
                .lRecFileTo.Text = GetLangText("sel_rec")
                .tbTo.Text = ""
                If xe("UseRecFileTo").InnerText = "Y" Then
                    .rbFile.Checked = True
                    .lRecFileTo.Text = xe("To").InnerText
                    ' An empty file path puts back the "select recipients" prompt text instead of
                    ' an empty label.
                    If .lRecFileTo.Text.Length < 1 Then .lRecFileTo.Text = GetLangText("sel_rec")
                Else
                    .rbRecs.Checked = True
                    .tbTo.Text = xe("To").InnerText
                End If

                .lRecFileCC.Text = GetLangText("sel_rec")
                .tbCC.Text = ""
                If xe("UseRecFileCC").InnerText = "Y" Then
                    .rbFileCC.Checked = True
                    .lRecFileCC.Text = xe("CC").InnerText
                    If .lRecFileCC.Text.Length < 1 Then .lRecFileCC.Text = GetLangText("sel_rec")
                Else
                    .rbRecsCC.Checked = True
                    .tbCC.Text = xe("CC").InnerText
                End If

                .lRecFileBCC.Text = GetLangText("sel_rec")
                .tbBCC.Text = ""
                If xe("UseRecFileBCC").InnerText = "Y" Then
                    .rbFileBCC.Checked = True
                    .lRecFileBCC.Text = xe("BCC").InnerText
                    If .lRecFileBCC.Text.Length < 1 Then .lRecFileBCC.Text = GetLangText("sel_rec")
                Else
                    .rbRecsBCC.Checked = True
                    .tbBCC.Text = xe("BCC").InnerText
                End If

                ' All three body editors are cleared so text from the previous template cannot
                ' linger in the one not used by this template.
                .wbDesign.DocumentText = ""
                .tbBody.Text = ""
                .tbSource.Text = ""
                ' Rich content goes to both the HTML source box and the design browser; lastTab is
                ' set to 1 and the tab handler is then raised by hand so the tab state matches the
                ' loaded content.
                If xe("Type").InnerText = "R" Then
                    .rbRich.Checked = True
                    .tbSource.Text = xe("Content").InnerText
                    .wbDesign.DocumentText = .tbSource.Text
                    .tbSource.Text = xe("Content").InnerText
                    lastTab = 1
                    .All_SelectedIndexChanged(.tcR, New EventArgs)
                Else
                    .rbPlain.Checked = True
                    .tbBody.Text = xe("Content").InnerText
                End If

                ' Priority codes are H, N and L, the same codes SaveTemplate writes; any other
                ' code leaves the radio buttons as they were.
                Select Case xe("Priority").InnerText
                    Case "H"
                        .rbHigh.Checked = True
                    Case "N"
                        .rbNormal.Checked = True
                    Case "L"
                        .rbLow.Checked = True
                End Select

                .cbRRR.Checked = xe("Receipt").InnerText = "Y"

                Dim vt As Integer
                .tlvAtts.Items.Clear()
                ' Images are removed from the end down to index 1, so positions stay valid while
                ' removing; image 0 is kept because folder rows below use it.
                For vt = .ilAtts.Images.Count - 1 To 1 Step -1
                    .ilAtts.Images.RemoveAt(vt)
                Next
                Dim fileInfo As FileInfo
                ' Attachments are stored as paths joined by "|"; a path that is neither an
                ' existing file nor an existing folder is skipped without notice.
                For Each s As String In xe("Attachments").InnerText.Split("|")
                    If FileIO.FileSystem.FileExists(s) Then
                        fileInfo = New FileInfo(s)
                        .ilAtts.Images.Add(TFile.GetFileIcon(s, TFile.IconSize.Small, False))
                        ' Size is shown in KB rounded with Math.Round, so a 1536-byte file gives
                        ' 1.5 and shows "2 KB"; the full path goes in Tag, which SaveTemplate
                        ' reads back.
                        .tlvAtts.Items.Add(fileInfo.Name & " (" & Format(Math.Round(fileInfo.Length / 1024), "#,0") & " KB)", .ilAtts.Images.Count - 1).Tag = s
                    ElseIf FileIO.FileSystem.DirectoryExists(s) Then
                        ' Folder size comes from the Windows Script Host FileSystemObject, which
                        ' totals the folder's contents.
                        Dim fo As IWshRuntimeLibrary.Folder = New IWshRuntimeLibrary.FileSystemObject().GetFolder(s)
                        .tlvAtts.Items.Add(fo.Name & " (" & Format(Math.Round(CType(fo.Size, Long) / 1024), "#,0") & " KB)" _
                                          , 0).Tag = s
                    End If
                Next

                ' "Actual" means send immediately; anything else is a stored date-time, parsed
                ' with CDate and put in both pickers, the date picker using its date part and the
                ' time picker its time part.
                If xe("DateTime").InnerText = "Actual" Then
                    .rbActual.Checked = True
                Else
                    .rbCustom.Checked = True
                    .dtpD.Value = CDate(xe("DateTime").InnerText)
                    .dtpT.Value = .dtpD.Value
                End If

                .cbOBO.Checked = xe("OBO").InnerText = "Y"

                ' The schedule is stored as entries joined by "|", each "Kind when" with an
                ' optional "*repeat" part; the raw "when" is kept in Tag while a localized form is
                ' shown.
                Dim whenText As String = String.Empty
                Dim kind As String = String.Empty
                Dim repeat As String = String.Empty
                Dim whenKept As String = String.Empty
                Dim kindText As String = String.Empty
                .tlvSche.Items.Clear()
                ' Fewer than three characters is taken as an empty schedule, and the list stays
                ' empty.
                If xe("Schedule").InnerText.Trim.Length >= 3 Then
                    For Each entry As String In xe("Schedule").InnerText.Trim.Split("|")
                        repeat = String.Empty
                        ' The kind is the first word, and the Substring skips it plus the single
                        ' space after it: "Weekly 1 09:00*2 3" yields kind Weekly, when "1 09:00"
                        ' and repeat "2 3".
                        kind = entry.Split(" ")(0)
                        entry = entry.Substring(kind.Length + 1)
                        If entry.IndexOf("*") > -1 Then
                            whenText = entry.Split("*")(0)
                            repeat = entry.Split("*")(1)
                            ' Spaces in the repeat part are shown as " * ", so "2 3" displays as
                            ' "2 * 3"; SaveTemplate turns " * " back into a space.
                            repeat = repeat.Replace(" ", " * ")
                        Else
                            whenText = entry
                        End If
                        ' The raw text is kept before localizing so SaveTemplate can write it back
                        ' unchanged.
                        whenKept = whenText

                        Select Case kind
                            Case "Weekly"
                                ' Weekdays are stored as 0 to 6 from Sunday; adding 1 fits
                                ' WeekdayName with Sunday first, so "1 09:00" displays as Monday's
                                ' name followed by "09:00".
                                whenText = WeekdayName(CInt(whenText.Split(" ")(0)) + 1, False, FirstDayOfWeek.Sunday) & " " & whenText.Split(" ")(1)
                            Case "Monthly"
                                ' Only the ordinal form, such as "Second 2 10:00", is localized:
                                ' the ordinal word becomes its language text in lower case and the
                                ' day number its weekday name; other monthly forms are shown as
                                ' stored.
                                If InStrings(whenText.Split(" ")(0), {"First", "Second", "Third", "Fourth", "Fifth", "Last"}) Then
                                    whenText = GetLangText(whenText.Split(" ")(0).ToLower) & " " & WeekdayName(CInt(whenText.Split(" ")(1)) + 1, False, FirstDayOfWeek.Sunday) & " " & whenText.Split(" ")(2)
                                End If
                            Case "Yearly"
                                ' Yearly entries hold "MM-dd HH:mm", so a fixed year and seconds
                                ' are added to let CDate parse them: "03-15 08:30" shows as the
                                ' month name, "15" and "08:30".
                                whenText = Format(CDate("2015-" & whenText & ":00"), "MMMM dd HH:mm")
                            Case "Specific"
                                ' Specific entries hold "yyyy-MM-dd HH:mm"; the date is shown in
                                ' short format and the last five characters, the time, are
                                ' appended.
                                whenText = Format(CDate(whenText & ":00"), "d") & " " & whenText.Substring(whenText.Length - 5)
                        End Select

                        ' The kind keyword maps to its display text; SaveTemplate maps the display
                        ' text back to the keyword, so both lists must name the same language
                        ' keys.
                        Select Case kind
                            Case "Yearly"
                                kindText = GetLangText("yearly2")
                            Case "Monthly"
                                kindText = GetLangText("monthly3")
                            Case "Weekly"
                                kindText = GetLangText("weekly2")
                            Case "Daily"
                                kindText = GetLangText("daily2")
                            Case "Hourly"
                                kindText = GetLangText("hourly2")
                            Case "Specific"
                                kindText = GetLangText("spec1")
                        End Select
                        With .tlvSche.Items.Add(kindText)
                            ' The "LastDay" token of monthly entries is replaced by its language
                            ' text for display only; the Tag keeps the token.
                            .SubItems.Add(whenText.Replace("LastDay", GetLangText("last_day")))
                            .SubItems(1).Tag = whenKept
                            .SubItems.Add(repeat)
                        End With
                    Next

                    If .tlvSche.Items.Count > 0 Then
                        ' The schedule list is sorted with whatever sorter it currently has, then
                        ' the first row is selected.
                        .tlvSche.Sort()
                        .tlvSche.Items(0).Selected = True
                    End If
                End If
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_temp"), MsgBoxStyle.Exclamation)
            End Try
done:
            ' Reached both after a normal load and from the missing-file jump, so focus always
            ' returns to the template list.
            .tlvTemps.Select()
        End With
    End Sub
    '  Macros Menu
    Public Sub LoadMacrosMenu(targetForm As String)
        ' Clears the submenus of the target menu, then re-adds one item per macro under its
        ' category; the clearing step tests for "Opt" while the filling step tests for "Main", so
        ' callers pass one of those two values.
        If targetForm = "Opt" Then
            With Options
                For Each tsmi As ToolStripMenuItem In .cmsMacros.Items
                    tsmi.DropDownItems.Clear()
                Next
            End With
        Else
            With Main.tsmiMacro
                For Each tsmi As ToolStripMenuItem In .DropDownItems
                    tsmi.DropDownItems.Clear()
                Next
            End With
        End If

        Try
            Dim name As String = String.Empty
            For Each xe As XmlElement In xd("SE_DATA")("Macros").ChildNodes
                ' User macros with empty text are left out of the menu, but presets are listed
                ' even when their text is empty, since their value is filled in at send time or
                ' later.
                If xe.GetAttribute("text").Length < 1 AndAlso xe.GetAttribute("preset") = "N" Then Continue For
                name = xe.GetAttribute("name")
                ' Preset names are language keys and are shown translated.
                If name Like "_*_" Then name = GetLangText(name)
                Select Case xe.GetAttribute("category")
                    Case "R"
                        If targetForm = "Main" Then
                            Main.tsmiRec.DropDownItems.Add(name)
                        Else
                            Options.tsmiRec.DropDownItems.Add(name)
                        End If
                    Case "S"
                        If targetForm = "Main" Then
                            Main.tsmiSend.DropDownItems.Add(name)
                        Else
                            Options.tsmiSend.DropDownItems.Add(name)
                        End If
                    Case "M"
                        If targetForm = "Main" Then
                            Main.tsmiMy.DropDownItems.Add(name)
                        Else
                            Options.tsmiMy.DropDownItems.Add(name)
                        End If
                    Case "O"
                        If targetForm = "Main" Then
                            Main.tsmiOth.DropDownItems.Add(name)
                        Else
                            Options.tsmiOth.DropDownItems.Add(name)
                        End If
                End Select
            Next
            If targetForm = "Main" Then
                ' A category submenu is hidden when it ended up with no entries.
                Main.tsmiRec.Visible = Main.tsmiRec.DropDownItems.Count > 0
                Main.tsmiSend.Visible = Main.tsmiSend.DropDownItems.Count > 0
                Main.tsmiMy.Visible = Main.tsmiMy.DropDownItems.Count > 0
                Main.tsmiOth.Visible = Main.tsmiOth.DropDownItems.Count > 0
            Else
                Options.tsmiRec.Visible = Options.tsmiRec.DropDownItems.Count > 0
                Options.tsmiSend.Visible = Options.tsmiSend.DropDownItems.Count > 0
                Options.tsmiMy.Visible = Options.tsmiMy.DropDownItems.Count > 0
                Options.tsmiOth.Visible = Options.tsmiOth.DropDownItems.Count > 0
            End If
        Catch ex As Exception
            MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    '  Save Macro
    Public Function SaveMacro() As Boolean
        ' Adds or updates a macro from MacroEditor in both xd and MacrosManager.tlv, returning
        ' False when validation or saving fails.
        With MacroEditor
            Try
                If Not .CheckMacro() Then Return False

                Dim item As ListViewItem
                ' The editor's title tells add mode from edit mode: it equals the "add_macro" text
                ' only when adding.
                If .Text = GetLangText("add_macro") Then 'New
                    Dim macro As String = String.Empty
                    If xd("SE_DATA")("Macros").HasChildNodes Then
                        ' The new element is named one past the number of the last child: after
                        ' "M7" comes "M8". & binds looser than +, so the number is added before
                        ' joining; this keeps names unique only while the last child carries the
                        ' highest number.
                        macro = "M" & CInt(xd("SE_DATA")("Macros").LastChild.Name.Substring(1)) + 1
                    Else
                        macro = "M1"
                    End If
                    xd("SE_DATA")("Macros").AppendChild(xd.CreateElement(macro))
                    Dim xe As XmlElement = xd("SE_DATA")("Macros")(macro)
                    xe.SetAttribute("name", .tbName.Text.Trim)
                    xe.SetAttribute("text", .tbText.Text.Trim)
                    ' Combo index 0 is the "my info" category (M); every other choice is stored as
                    ' O.
                    xe.SetAttribute("category", IIf(.cbCate.SelectedIndex = 0, "M", "O").ToString)
                    xe.SetAttribute("preset", "N")

                    'listview
                    item = MacrosManager.tlv.Items.Add(.tbName.Text.Trim)
                    item.SubItems.Add(.tbText.Text.Trim)
                    item.SubItems.Add(.cbCate.Text)
                Else
                    item = MacrosManager.tlv.SelectedItems(0)
                    Dim xe As XmlNode
                    ' An enabled name box means a user macro, found by its shown name; presets
                    ' have the box disabled and are found by the raw key kept in Tag.
                    If .tbName.Enabled Then
                        xe = QueryMacro(item.Text)
                        xe.Attributes("name").Value = .tbName.Text.Trim
                    Else
                        xe = QueryMacro(item.Tag.ToString)
                    End If
                    xe.Attributes("text").Value = .tbText.Text.Trim
                    xe.Attributes("category").Value = IIf(.cbCate.SelectedIndex = 0, "M", "O").ToString
                    ' After an edit the element is no longer marked as a preset, so LoadMacros
                    ' will stop graying it.
                    xe.Attributes("preset").Value = "N"

                    'update sign and templates
                    If item.Text <> .tbName.Text.Trim Then UpdateMacro(item.Text, .tbName.Text.Trim)
                    item.Text = .tbName.Text.Trim
                    item.SubItems(1).Text = .tbText.Text.Trim
                    item.SubItems(2).Text = .cbCate.Text
                End If
                ' One save covers both the add and the edit path.
                xd.Save(dataFile)

                'macros menu
                LoadMacrosMenu("Main")
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
                Return False
            End Try
        End With
        ' Only reached when no exception was caught; the Catch returns False.
        Return True
    End Function
    '  New Sign
    Public Sub SaveNewSign(name As String)
        ' Creates an empty text signature with the given name, saves it and selects it in Options
        ' ready for typing.
        With Options
            Try
                Dim sign As String = String.Empty
                If xd("SE_DATA")("Signs").HasChildNodes Then
                    ' New signatures are named one past the last child's number, as with macros.
                    sign = "S" & CInt(xd("SE_DATA")("Signs").LastChild.Name.Substring(1)) + 1
                Else
                    sign = "S1"
                End If
                xd("SE_DATA")("Signs").AppendChild(xd.CreateElement(sign))
                With xd("SE_DATA")("Signs")(sign)
                    .SetAttribute("name", name)
                    ' Type "T" is a text signature with content stored inline; imported signatures
                    ' may instead be "F" with a file path as content.
                    .SetAttribute("type", "T")
                    .SetAttribute("content", "")
                End With
                xd.Save(dataFile)

                .SetSignEnable(True)

                Dim item As ListViewItem
                item = .tlvSigns.Items.Add(name)
                item.Selected = True
                .tbSign.Text = ""
                .rbText.Checked = True
                .tbFile.Text = ""

                'set default
                If .tlvSigns.Items.Count = 1 Then
                    item.Font = New Font(item.Font, item.Font.Style Or FontStyle.Bold)
                    My.Settings.defSign = name
                    My.Settings.Save()
                End If

                .tbSign.Select()
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
            End Try
        End With
    End Sub
    '  Proxy
    Public Function SaveProxy() As Boolean
        ' Adds or edits a proxy from ProxyEditor in both xd and Options.tlvProxies, returning
        ' False on validation failure or error.
        With ProxyEditor
            Try
                If Not .CheckProxy() Then Return False

                Dim item As ListViewItem
                If .Text = GetLangText("add_proxy") Then
                    Dim proxy As String = String.Empty
                    If xd("SE_DATA")("Proxies").HasChildNodes Then
                        proxy = "P" & CInt(xd("SE_DATA")("Proxies").LastChild.Name.Substring(1)) + 1
                    Else
                        proxy = "P1"
                    End If
                    xd("SE_DATA")("Proxies").AppendChild(xd.CreateElement(proxy))
                    Dim xe As XmlElement = xd("SE_DATA")("Proxies")(proxy)
                    xe.SetAttribute("server", .tbAddr.Text.Trim)
                    xe.SetAttribute("port", .tbPort.Text)
                    ' Only Socks5 gets a protocol code ("s5"); every other choice is stored as an
                    ' empty string.
                    xe.SetAttribute("protocol", IIf(.cbProtocol.Text = "Socks5", "s5", "").ToString)
                    If .cbAuth.Checked Then xe.SetAttribute("auth", "Y") Else xe.SetAttribute("auth", "N")
                    xe.SetAttribute("user", .tbUser.Text.Trim)
                    ' The password is stored as Base64 of its UTF-8 bytes, so "abc" is saved as
                    ' "YWJj"; it is not trimmed, unlike the other fields.
                    xe.SetAttribute("passwd", Convert.ToBase64String(Encoding.UTF8.GetBytes(.tbPasswd.Text)))

                    'listview
                    item = Options.tlvProxies.Items.Add(.tbAddr.Text.Trim)
                    item.SubItems.Add(.tbPort.Text)
                    item.SubItems.Add(.tbUser.Text.Trim)
                    ' The first proxy added becomes the default, in the same tab-joined form
                    ' DelProxies writes.
                    If Options.tlvProxies.Items.Count = 1 Then
                        item.Font = New Font(item.Font, item.Font.Style Or FontStyle.Bold)
                        My.Settings.defProxy = item.Text & vbTab & item.SubItems(1).Text & vbTab & item.SubItems(2).Text
                        My.Settings.Save()
                    End If
                Else
                    ' In edit mode the element is looked up by the row's old server, port and user
                    ' before the row is changed, since those three values are its key.
                    item = Options.tlvProxies.SelectedItems(0)
                    Dim xe As XmlNode = QueryProxy(item.Text, item.SubItems(1).Text, item.SubItems(2).Text)
                    With xe
                        .Attributes("server").Value = ProxyEditor.tbAddr.Text.Trim
                        .Attributes("port").Value = ProxyEditor.tbPort.Text
                        .Attributes("protocol").Value = IIf(ProxyEditor.cbProtocol.Text = "Socks5", "s5", "").ToString
                        If ProxyEditor.cbAuth.Checked Then .Attributes("auth").Value = "Y" Else .Attributes("auth").Value = "N"
                        .Attributes("user").Value = ProxyEditor.tbUser.Text.Trim
                        .Attributes("passwd").Value = Convert.ToBase64String(Encoding.UTF8.GetBytes(ProxyEditor.tbPasswd.Text))
                    End With

                    'update default info
                    item.Text = .tbAddr.Text.Trim
                    item.SubItems(1).Text = .tbPort.Text
                    item.SubItems(2).Text = .tbUser.Text.Trim
                    ' A bold row is the default, and its key may just have changed, so defProxy is
                    ' rewritten with the new values.
                    If item.Font.Bold Then
                        My.Settings.defProxy = .tbAddr.Text.Trim & vbTab & .tbPort.Text & vbTab & .tbUser.Text.Trim
                        My.Settings.Save()
                    End If
                End If
                ' One save covers both branches; the Catch returns False without saving.
                xd.Save(dataFile)
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
                Return False
            End Try
        End With
        Return True
    End Function
    '  SMTP
    Public Function SaveSMTP() As Boolean
        ' Adds or edits an SMTP account from SMTPEditor in both xd and Options.tlvSMTPs, then
        ' refreshes Main's account combo.
        With SMTPEditor
            Try
                If Not .CheckSMTP() Then Return False

                Dim item As ListViewItem
                If .Text = GetLangText("add_smtp") Then
                    Dim smtp As String = String.Empty
                    If xd("SE_DATA")("SMTPs").HasChildNodes Then
                        smtp = "S" & CInt(xd("SE_DATA")("SMTPs").LastChild.Name.Substring(1)) + 1
                    Else
                        smtp = "S1"
                    End If
                    xd("SE_DATA")("SMTPs").AppendChild(xd.CreateElement(smtp))
                    Dim xe As XmlElement = xd("SE_DATA")("SMTPs")(smtp)
                    xe.SetAttribute("server", .tbServer.Text.Trim)
                    xe.SetAttribute("port", .tbPort.Text)
                    ' Select Case True takes the first radio button that is checked: N for none, S
                    ' for SSL, T for TLS; if none is checked, no protocol attribute is written
                    ' when adding.
                    Select Case True
                        Case .rbNone.Checked
                            xe.SetAttribute("protocol", "N")
                        Case .rbSSL.Checked
                            xe.SetAttribute("protocol", "S")
                        Case .rbTLS.Checked
                            xe.SetAttribute("protocol", "T")
                    End Select
                    If .cbAuth.Checked Then xe.SetAttribute("auth", "Y") Else xe.SetAttribute("auth", "N")
                    xe.SetAttribute("user", .tbUser.Text.Trim)
                    ' Stored as Base64 of the untrimmed password's UTF-8 bytes, the form ImportV6
                    ' also writes.
                    xe.SetAttribute("passwd", Convert.ToBase64String(Encoding.UTF8.GetBytes(.tbPasswd.Text)))
                    xe.SetAttribute("dname", .tbDisp.Text.Trim)
                    xe.SetAttribute("email", .tbEmail.Text.Trim)
                    xe.SetAttribute("receiptname", .tbRRRDisp.Text.Trim)
                    xe.SetAttribute("receiptemail", .tbRRREmail.Text.Trim)

                    xe.SetAttribute("sendername", .tbSDisp.Text.Trim)
                    xe.SetAttribute("senderemail", .tbSEmail.Text.Trim)
                    xe.SetAttribute("replyname", .tbRRDisp.Text.Trim)
                    xe.SetAttribute("replyemail", .tbRREmail.Text.Trim)
                    xd.Save(dataFile)

                    'listview
                    item = Options.tlvSMTPs.Items.Add(.tbServer.Text.Trim)
                    item.SubItems.Add(.tbPort.Text)
                    item.SubItems.Add(.tbEmail.Text.Trim)
                    ' The first account added becomes the default, and UpdateMyInfo then fills the
                    ' empty "my info" macros from this account's name and email.
                    If Options.tlvSMTPs.Items.Count = 1 Then
                        item.Font = New Font(item.Font, item.Font.Style Or FontStyle.Bold)
                        My.Settings.defSMTP = item.SubItems(2).Text
                        My.Settings.Save()
                        UpdateMyInfo()
                    End If
                Else
                    item = Options.tlvSMTPs.SelectedItems(0)
                    ' Looked up by the row's old email, column 2, before the row shows the new
                    ' one.
                    Dim xe As XmlNode = QuerySMTP(item.SubItems(2).Text)
                    With xe
                        .Attributes("server").Value = SMTPEditor.tbServer.Text.Trim
                        .Attributes("port").Value = SMTPEditor.tbPort.Text
                        Select Case True
                            Case SMTPEditor.rbNone.Checked
                                .Attributes("protocol").Value = "N"
                            Case SMTPEditor.rbSSL.Checked
                                .Attributes("protocol").Value = "S"
                            Case SMTPEditor.rbTLS.Checked
                                .Attributes("protocol").Value = "T"
                        End Select
                        If SMTPEditor.cbAuth.Checked Then .Attributes("auth").Value = "Y" Else .Attributes("auth").Value = "N"
                        .Attributes("user").Value = SMTPEditor.tbUser.Text.Trim
                        .Attributes("passwd").Value = Convert.ToBase64String(Encoding.UTF8.GetBytes(SMTPEditor.tbPasswd.Text))
                        .Attributes("dname").Value = SMTPEditor.tbDisp.Text.Trim
                        .Attributes("email").Value = SMTPEditor.tbEmail.Text.Trim
                        .Attributes("receiptname").Value = SMTPEditor.tbRRRDisp.Text.Trim
                        .Attributes("receiptemail").Value = SMTPEditor.tbRRREmail.Text.Trim

                        .Attributes("sendername").Value = SMTPEditor.tbSDisp.Text.Trim
                        .Attributes("senderemail").Value = SMTPEditor.tbSEmail.Text.Trim
                        .Attributes("replyname").Value = SMTPEditor.tbRRDisp.Text.Trim
                        .Attributes("replyemail").Value = SMTPEditor.tbRREmail.Text.Trim
                    End With
                    xd.Save(dataFile)

                    'update default info
                    item.Text = .tbServer.Text.Trim
                    item.SubItems(1).Text = .tbPort.Text
                    item.SubItems(2).Text = .tbEmail.Text.Trim
                    ' A bold row is the default, so defSMTP follows an email change.
                    If item.Font.Bold Then
                        My.Settings.defSMTP = item.SubItems(2).Text
                        My.Settings.Save()
                    End If
                End If
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
                Return False
            End Try
        End With
        ' Only reached on success, since both failure paths return earlier.
        LoadSMTPsMain()
        Return True
    End Function

    '  Prompts
    Public Sub SavePrompts()
        ' Appends every new recipient address found in Main's To, CC and BCC boxes to the prompts
        ' file, one "Name <address>" per line.
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim mails As String = Main.tbTo.Text.Trim & "," & Main.tbCC.Text.Trim & "," & Main.tbBCC.Text.Trim
        ' Without any "@" there is no address to record, so the file is not even opened.
        If Not mails.Contains("@") Then Exit Sub

        Dim prs As String = String.Empty
        If FileIO.FileSystem.FileExists(promptFile) Then
            Dim sr As New StreamReader(promptFile, UTF8Encoding.UTF8)
            ' Existing content is lowered so the check below matches addresses without regard to
            ' case.
            prs = sr.ReadToEnd.ToLower
            sr.Close()
        End If

        Dim recs As New TMailAddressCollection
        ReadRecipientsFromStr(mails, recs, True)
        Dim sw As New StreamWriter(promptFile, True, UTF8Encoding.UTF8)
        ' Lines end in CR LF on every platform: LoadPrompts splits on it.
        sw.NewLine = vbCrLf
        For Each rec As MailAddress In recs
            ' An address already present as "<address>" in the file is skipped, comparing in lower
            ' case; the new line keeps the original case.
            If Not prs.Contains("<" & rec.Address.ToLower & ">") Then
                If rec.DisplayName.Trim.Length < 1 Then
                    ' With no display name, the user part of the address, before the "@", is
                    ' written as the name.
                    sw.WriteLine(rec.User & " <" & rec.Address & ">")
                Else
                    sw.WriteLine(rec.DisplayName & " <" & rec.Address & ">")
                End If
            End If
        Next
        sw.Close()
    End Sub
    ''' <summary>
    ''' Saves Main's current message as a template file under tPath, asking for a name when the
    ''' template is unsaved or saveAs is set; returns True only when the file was written.
    ''' </summary>
    Public Function SaveTemplate(Optional saveAs As Boolean = False) As Boolean
        Dim sv As Boolean = False
        ' Incomplete messages are refused; the jump to L3 still records recipients as prompts.
        If Not CheckTemplate() Then
            MsgBox(GetLangText("need_info"), MsgBoxStyle.Information)
            GoTo L3
        End If

        ' When the running executable's size in whole KB is more than 3 away from the fixed sum,
        ' the user is asked a Yes/No/Cancel question, Yes calls Purchase(True), and End then
        ' terminates the program whatever the answer.
        If Math.Abs(CInt(New FileInfo(Application.ExecutablePath).Length / 1024) - 636 - 126 - 209) > 3 Then
            If MsgBox(GetLangText("csdcjewbrwfewfepr34t3adif234ra##fDSAFAoFfg0493".Replace("csdcjew", "").Replace("rwfewfe", "").Replace("r34t3ad", "").Replace("f234r", "").Replace("##fDSAFA", "").Replace("Ffg0493", "")) _
                      , MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + MsgBoxStyle.MsgBoxSetForeground, "Auto Mail Sender™ Standard Edition") = MsgBoxResult.Yes Then
                Purchase(True)
            End If
            End
            Application.Exit()
        End If

        With Main
            ' The template name is the window title minus the fixed prefix that LoadTemplate and
            ' this method put there.
            Dim tName As String = .Text.Replace("Auto Mail Sender™ Standard Edition - ", "").Trim
            If tName = GetLangText("unsaved_t") OrElse saveAs Then
                ' An unsaved template is offered its subject as name, or "new-template-" plus
                ' today's date as yyyyMMdd when the subject is empty.
                If tName = GetLangText("unsaved_t") Then tName = IIf(.tbSubject.Text.Trim.Length < 1, "new-template-" & Format(Now, "yyyyMMdd"), .tbSubject.Text.Trim)
                Do
                    tName = InputBox(GetLangText("inputn_temp"), , tName).Trim
                    ' Characters not allowed in Windows file names are stripped, so a name like
                    ' "a/b:c" becomes "abc".
                    tName = tName.Replace("\", "").Replace("/", "").Replace(":", "").Replace("*", "").Replace("?", "").Replace("""", "").Replace("<", "").Replace(">", "").Replace("|", "")
                    If tName.Length < 1 Then GoTo L3
                    ' For a name already in the template list, Yes overwrites, No asks for another
                    ' name and Cancel abandons the save.
                    If .tlvTemps.Items.Count >= 1 AndAlso .tlvTemps.FindItemWithText(tName, False, 0, False) IsNot Nothing Then
                        Dim dr As MsgBoxResult = MsgBox(GetLangText("temp_exists") _
                                                        , MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel)
                        If dr = MsgBoxResult.Yes Then
                            Exit Do
                        ElseIf dr = MsgBoxResult.No Then
                            Continue Do
                        Else
                            GoTo L3
                        End If
                    End If
                    Exit Do
                Loop
            End If

            Try
                ' This local xd hides the module's data document, so everything in this Try builds
                ' the new template, not dataFile.
                Dim xd As New XmlDocument
                xd.LoadXml("<?xml version=""1.0"" encoding=""utf-8""?><SE_TEMP></SE_TEMP>")
                Dim xe As XmlNode = xd("SE_TEMP")
                xe.AppendChild(xd.CreateElement("Account")).InnerText = .cbAcc.Text
                xe.AppendChild(xd.CreateElement("Subject")).InnerText = .tbSubject.Text.Trim
                ' Each recipient field is written as a Y/N flag plus either the file path from the
                ' label or the addresses from the text box, the pairs LoadTemplate reads back.
                If .rbFile.Checked Then
                    xe.AppendChild(xd.CreateElement("UseRecFileTo")).InnerText = "Y"
                    xe.AppendChild(xd.CreateElement("To")).InnerText = .lRecFileTo.Text
                Else
                    xe.AppendChild(xd.CreateElement("UseRecFileTo")).InnerText = "N"
                    xe.AppendChild(xd.CreateElement("To")).InnerText = .tbTo.Text.Trim
                End If
                If .rbFileCC.Checked Then
                    xe.AppendChild(xd.CreateElement("UseRecFileCC")).InnerText = "Y"
                    xe.AppendChild(xd.CreateElement("CC")).InnerText = .lRecFileCC.Text
                Else
                    xe.AppendChild(xd.CreateElement("UseRecFileCC")).InnerText = "N"
                    xe.AppendChild(xd.CreateElement("CC")).InnerText = .tbCC.Text.Trim
                End If

                If .rbFileBCC.Checked Then
                    xe.AppendChild(xd.CreateElement("UseRecFileBCC")).InnerText = "Y"
                    xe.AppendChild(xd.CreateElement("BCC")).InnerText = .lRecFileBCC.Text
                Else
                    xe.AppendChild(xd.CreateElement("UseRecFileBCC")).InnerText = "N"
                    xe.AppendChild(xd.CreateElement("BCC")).InnerText = .tbBCC.Text.Trim
                End If

                If .rbRich.Checked Then
                    xe.AppendChild(xd.CreateElement("Type")).InnerText = "R"
                Else
                    xe.AppendChild(xd.CreateElement("Type")).InnerText = "P"
                End If

                Select Case True
                    Case .rbHigh.Checked
                        xe.AppendChild(xd.CreateElement("Priority")).InnerText = "H"
                    Case .rbNormal.Checked
                        xe.AppendChild(xd.CreateElement("Priority")).InnerText = "N"
                    Case .rbLow.Checked
                        xe.AppendChild(xd.CreateElement("Priority")).InnerText = "L"
                End Select

                If .cbRRR.Checked Then
                    xe.AppendChild(xd.CreateElement("Receipt")).InnerText = "Y"
                Else
                    xe.AppendChild(xd.CreateElement("Receipt")).InnerText = "N"
                End If

                ' Only attachments whose path still exists are kept, joined by "|" with the
                ' trailing bar cut off.
                Dim fs As String = String.Empty
                For Each i As ListViewItem In .tlvAtts.Items
                    If FileIO.FileSystem.FileExists(i.Tag.ToString) OrElse FileIO.FileSystem.DirectoryExists(i.Tag.ToString) Then fs &= i.Tag.ToString & "|"
                Next
                If fs.Length > 0 Then fs = Left(fs, fs.Length - 1)
                xe.AppendChild(xd.CreateElement("Attachments")).InnerText = fs

                If .rbPlain.Checked Then
                    xe.AppendChild(xd.CreateElement("Content")).InnerText = .tbBody.Text.Trim
                Else
                    ' Rich content is taken from the tab being shown: tab 1 is the HTML source
                    ' box, any other tab the design browser's document.
                    If .tcR.SelectedIndex = 1 Then
                        xe.AppendChild(xd.CreateElement("Content")).InnerText = .tbSource.Text
                    Else
                        xe.AppendChild(xd.CreateElement("Content")).InnerText = .wbDesign.DocumentText
                    End If
                End If

                If .rbActual.Checked Then
                    xe.AppendChild(xd.CreateElement("DateTime")).InnerText = "Actual"
                Else
                    ' The date comes from the date picker and the time from the time picker, as
                    ' "yyyy-MM-dd HH:mm:ss", which LoadTemplate parses with CDate.
                    xe.AppendChild(xd.CreateElement("DateTime")).InnerText = Format(.dtpD.Value, "yyyy-MM-dd") & " " & Format(.dtpT.Value, "HH:mm:ss")
                End If

                xe.AppendChild(xd.CreateElement("OBO")).InnerText = IIf(.cbOBO.Checked, "Y", "N")

                Dim char1 As String = String.Empty
                Dim char2 As String = String.Empty
                ' Rebuilds the schedule string: each row's display kind is mapped back to its
                ' keyword and joined with the raw "when" kept in Tag; a row shown as "Weekly", "1
                ' 09:00" and "2 * 3" is saved as "Weekly 1 09:00*2 3|".
                For Each i As ListViewItem In .tlvSche.Items
                    Select Case i.Text
                        Case GetLangText("yearly2")
                            char2 = "Yearly"
                        Case GetLangText("monthly3")
                            char2 = "Monthly"
                        Case GetLangText("weekly2")
                            char2 = "Weekly"
                        Case GetLangText("daily2")
                            char2 = "Daily"
                        Case GetLangText("hourly2")
                            char2 = "Hourly"
                        Case GetLangText("spec1")
                            char2 = "Specific"
                    End Select
                    char1 &= char2 & " " & i.SubItems(1).Tag.ToString
                    If i.SubItems(2).Text.Trim.Length > 0 Then
                        ' " * " turns back into a single space, undoing what LoadTemplate did for
                        ' display.
                        char1 &= "*" & i.SubItems(2).Text.Trim.Replace(" * ", " ") & "|"
                    Else
                        char1 &= "|"
                    End If
                Next
                ' The trailing "|" is removed so LoadTemplate's split yields no empty entry.
                If char1.Length > 0 Then char1 = Left(char1, char1.Length - 1)
                xe.AppendChild(xd.CreateElement("Schedule")).InnerText = char1

                ' tPath is joined directly to the name, so it must end with a path separator.
                xd.Save(tPath & tName & ".amsse")
                ' The name is added to the template list only when new, and is then selected; an
                ' overwritten template keeps its row.
                If .tlvTemps.Items.Count < 1 Then
                    .tlvTemps.Items.Add(tName).Selected = True
                Else
                    If .tlvTemps.FindItemWithText(tName, False, 0, False) Is Nothing Then .tlvTemps.Items.Add(tName).Selected = True
                End If
                .Text = "Auto Mail Sender™ Standard Edition - " & tName
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message, MsgBoxStyle.Exclamation)
                GoTo L3
            End Try
        End With
        ' The unsaved-changes flag is cleared only after a successful write; every failure path
        ' jumps past this to L3.
        templateChanged = False
        sv = True
' Every path ends here, including cancel and failure, so recipients typed so far are recorded and
' the prompts list reloaded.
L3:
        SavePrompts()
        LoadPrompts()

        Return sv
    End Function
    '  My Info
    Public Sub UpdateMyInfo()
        ' Fills the empty "my info" preset macros from the account in SMTPEditor: "Ann Lee Smith"
        ' gives first name Ann and last name Smith, a single word gives that word for both, and an
        ' empty name gives empty values.
        Dim fullName As String = SMTPEditor.tbDisp.Text
        Dim names As String() = fullName.Split(" ")
        Dim firstName As String = names(0)
        Dim lastName As String = names(names.Length - 1)
        Try
            Dim xe As XmlNode = QueryMacro("_my_first_")
            ' Only empty macro texts are filled; values the user already set are never overwritten
            ' here.
            If xe IsNot Nothing AndAlso xe.Attributes("text").Value.Trim.Length < 1 Then xe.Attributes("text").Value = firstName
            xd.Save(dataFile)
            xe = QueryMacro("_my_last_")
            If xe IsNot Nothing AndAlso xe.Attributes("text").Value.Trim.Length < 1 Then xe.Attributes("text").Value = lastName
            xd.Save(dataFile)
            xe = QueryMacro("_my_full_")
            If xe IsNot Nothing AndAlso xe.Attributes("text").Value.Trim.Length < 1 Then xe.Attributes("text").Value = fullName
            xd.Save(dataFile)
            xe = QueryMacro("_my_email_")
            If xe IsNot Nothing AndAlso xe.Attributes("text").Value.Trim.Length < 1 Then xe.Attributes("text").Value = SMTPEditor.tbEmail.Text.Trim
            xd.Save(dataFile)
        Catch ex As Exception
            MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    '  Sign
    Public Sub UpdateSign(name As String, prop As String, newValue As String)
        ' Sets one attribute, named by prop, on the signature with the given name; a missing
        ' signature or attribute raises an error, reported by the Catch.
        With Options
            Try
                QuerySign(name).Attributes(prop).Value = newValue
                xd.Save(dataFile)
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile, MsgBoxStyle.Exclamation)
            End Try
        End With
    End Sub
    '  Recipients
    Public Sub SaveRecipients([type] As String)
        ' Writes the recipients of Main's To, CC or BCC box to a file the user picks: an Excel
        ' workbook for .xls or .xlsx, quoted CSV for .csv, tab-separated text otherwise.
        On Error Resume Next
        Dim xlApp, xlSheet As Object
        Dim recFile As String = String.Empty
        Dim sfd As New SaveFileDialog
        sfd.Filter = GetLangText("save_rec_filter")
        sfd.FileName = "MyRecipients_" & Format(Now, "yyyyMMdd")
        ' OK or Yes proceeds; any other result goes straight to AfterPrompt.
        Select Case sfd.ShowDialog
            Case DialogResult.OK, DialogResult.Yes
                recFile = sfd.FileName
                ' The old file is deleted first; if it still exists afterwards, it is taken to be
                ' in use and the data goes to "new-copy-" plus the same name in the same folder.
                Kill(recFile)
                If FileIO.FileSystem.FileExists(recFile) Then
                    Dim fi As New FileInfo(recFile)
                    Dim newFile As String = fi.DirectoryName & "\new-copy-" & fi.Name
                    MsgBox(GetLangText("in_use2") & vbCrLf & vbCrLf & GetLangText("save_new") & vbCrLf & newFile, MsgBoxStyle.Information)
                    recFile = newFile
                End If
                ' The wait prompt shown here is closed by AfterPrompt at the end.
                WaitPrompt(GetLangText("saving_rec"), Main, Main.lProgress)

                Dim recs As String = String.Empty
                Select Case [type]
                    Case "To"
                        ' Line breaks and semicolons are turned into commas so a single split
                        ' yields one candidate per address.
                        recs = Main.tbTo.Text.Trim.Replace(vbCrLf, ",").Replace(vbCr, ",").Replace(vbLf, ",").Replace(";", ",")
                    Case "CC"
                        recs = Main.tbCC.Text.Trim.Replace(vbCrLf, ",").Replace(vbCr, ",").Replace(vbLf, ",").Replace(";", ",")
                    Case "BCC"
                        recs = Main.tbBCC.Text.Trim.Replace(vbCrLf, ",").Replace(vbCr, ",").Replace(vbLf, ",").Replace(";", ",")
                End Select
                Dim parts As String() = recs.Split(",")
                Dim recList As New List(Of String())
                Dim rec As MailAddress
                Dim found As Boolean
                For Each part As String In parts
                    ' Parts that CheckGetRecip cannot turn into an address are skipped.
                    rec = CheckGetRecip(part)
                    If rec Is Nothing Then Continue For
                    ' Addresses are deduplicated without regard to case, keeping the first
                    ' occurrence and its name.
                    If recList.Count > 0 Then
                        found = False
                        For Each entry As String() In recList
                            If entry(1).ToLower = rec.Address.ToLower Then
                                found = True
                                Exit For
                            End If
                        Next
                        If found Then Continue For
                    End If
                    ' Each row is a name and an address; with no display name, the user part
                    ' before "@" serves as the name.
                    If rec.DisplayName.Trim.Length < 1 Then
                        recList.Add({rec.User, rec.Address})
                    Else
                        recList.Add({rec.DisplayName.Trim, rec.Address})
                    End If
                Next

                If Right(recFile, 4).ToLower = ".xls" OrElse Right(recFile, 5).ToLower = ".xlsx" Then
                    xlApp = CreateObject("Excel.Application")
                    If xlApp Is Nothing Then
                        MsgBox(GetLangText("excel"), MsgBoxStyle.Exclamation)
                        ' Exit Select leaves the outer Select on the dialog result, so the method
                        ' goes to AfterPrompt without writing anything or updating prompts.
                        Exit Select
                    End If
                    xlApp.Workbooks.Add()
                    xlSheet = xlApp.Worksheets(1)
                    xlSheet.Cells.Select()
                    ' All cells are formatted as text ("@") so Excel keeps the addresses exactly
                    ' as written.
                    xlApp.Selection.NumberFormatLocal = "@"
                    ' Reading the range's Value gives a 1-based two-column array of the right
                    ' size, which is filled and written back in one call instead of cell by cell.
                    Dim values As Object(,) = xlSheet.Range("A1:B" & recList.Count).Value
                    For row As Integer = 1 To recList.Count
                        For col As Integer = 1 To 2
                            values(row, col) = recList(row - 1)(col - 1)
                        Next
                    Next
                    xlSheet.Range("A1:B" & recList.Count).Value = values
                    xlApp.Cells.Font.Name = "Verdana"
                    xlApp.Cells.Font.Size = 12
                    xlSheet.Columns("A:B").EntireColumn.AutoFit()
                    ' Excel 12 and later write the new format, so a ".xls" name gains an "x";
                    ' older Excel drops the last character of an ".xlsx" name.
                    If CDec(xlApp.Version) >= 12 Then
                        If Right(recFile, 5).ToLower <> ".xlsx" Then recFile &= "x"
                    ElseIf Right(recFile, 4).ToLower <> ".xls" Then
                        recFile = Left(recFile, recFile.Length - 1)
                    End If
                    xlApp.ActiveWorkbook.SaveAs(recFile)
                    xlApp.Quit()
                Else
                    Dim sep As String = String.Empty
                    If Right(recFile, 4).ToLower = ".csv" Then
                        sep = ","
                    Else
                        sep = vbTab
                    End If
                    Dim sw As New StreamWriter(recFile, False, Encoding.UTF8)
                    For idx As Integer = 0 To recList.Count - 1
                        ' CSV rows wrap both fields in double quotes, so a comma inside a display
                        ' name does not split the row.
                        If sep = "," Then
                            sw.WriteLine("""" & recList(idx)(0) & """" & sep & """" & recList(idx)(1) & """")
                        Else
                            sw.WriteLine(recList(idx)(0) & sep & recList(idx)(1))
                        End If
                    Next
                    sw.Close()
                End If
                ' The saved recipients are also added to the prompts file for autocompletion.
                SavePrompts()
                LoadPrompts()
                If FileIO.FileSystem.FileExists(recFile) Then
                    ' After a successful write the user may open the file with its associated
                    ' program.
                    If MsgBox(GetLangText("save_rec_suc") & vbCrLf & recFile & vbCrLf & GetLangText("view_now2"), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                        TFile.ExecFileFolder(recFile, AppWinStyle.NormalFocus)
                    End If
                End If
        End Select
        AfterPrompt(Main, Main.lProgress)
    End Sub


    ' 09 Log
    '  Save
    Public Sub Log(ByRef dic As Dictionary(Of String, String))
        ' Logs go in one folder per month (yyyyMM) with one XML file per day (dd.xml).
        Dim lPath As String = logPath & Format(Now, "yyyyMM") & "\"
        Dim lFile As String = lPath & "\" & Format(Now, "dd") & ".xml"
        If Not Directory.Exists(lPath) Then Directory.CreateDirectory(lPath)

        Try
            Dim logDoc As New XmlDocument
            Dim xe As XmlNode
            ' A day's file gets a new child named one past the last child's number; a new file
            ' starts with an empty L1 element.
            If FileIO.FileSystem.FileExists(lFile) Then
                logDoc.Load(lFile)
                Dim logName As String = "L" & CInt(logDoc("SE_LOG").LastChild.Name.Substring(1)) + 1
                xe = logDoc("SE_LOG").AppendChild(logDoc.CreateElement(logName))
            Else
                logDoc.LoadXml("<?xml version=""1.0"" encoding=""utf-8""?><SE_LOG><L1></L1></SE_LOG>")
                xe = logDoc("SE_LOG")("L1")
            End If
            ' dic must hold every key read below; a missing key throws, the Catch reports
            ' "fail_log" and nothing is written.
            xe.AppendChild(logDoc.CreateElement("Template")).InnerText = dic("Template")
            xe.AppendChild(logDoc.CreateElement("OBO")).InnerText = dic("OBO")
            xe.AppendChild(logDoc.CreateElement("Method")).InnerText = dic("Method")
            xe.AppendChild(logDoc.CreateElement("Plan")).InnerText = dic("Plan")
            xe.AppendChild(logDoc.CreateElement("Begin")).InnerText = dic("Begin")
            xe.AppendChild(logDoc.CreateElement("End")).InnerText = dic("End")
            xe.AppendChild(logDoc.CreateElement("Counts")).InnerText = dic("Counts")
            xe.AppendChild(logDoc.CreateElement("Successes")).InnerText = dic("Successes")
            xe.AppendChild(logDoc.CreateElement("Failures")).InnerText = dic("Failures")
            xe.AppendChild(logDoc.CreateElement("Cancels")).InnerText = dic("Cancels")
            xe.AppendChild(logDoc.CreateElement("Receivers")).InnerText = dic("Receivers")
            logDoc.Save(lFile)
        Catch ex As Exception
            MsgBox(GetLangText("fail_log") & vbCrLf & GetLangText("inter_err") & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    '  Load
    Public Sub LoadLog(began As Date, ended As Date, Optional tempName As String = "")
        ' Fills LogViewer's summary list with one row per logged send between the two dates,
        ' optionally only for templates whose name contains tempName.
        Dim d As Date
        Dim ld As Date
        Dim stamp As String = String.Empty
        Dim item As ListViewItem
        Dim logDoc As New XmlDocument
        Dim lFile As String = String.Empty
        Dim seconds As Integer
        Dim total As Integer
        Dim success As Integer
        Dim failure As Integer
        Dim cancel As Integer
        With LogViewer
            ' The current sorter is set aside so rows are not re-sorted while being added; it is
            ' restored after the Try, even when loading failed.
            Dim savedSorter As IComparer = .tlvS.ListViewItemSorter
            Try
                .tlvS.Items.Clear()
                .tlvD.Items.Clear()
                .tlvS.ListViewItemSorter = Nothing
                d = began
                ' Days are compared as yyyyMMdd numbers, so times of day are ignored and both end
                ' days are included: a range whose end is two days after its start reads three
                ' daily files.
                Do Until CInt(Format(d, "yyyyMMdd")) > CInt(Format(ended, "yyyyMMdd"))
                    lFile = logPath & Format(d, "yyyyMM") & "\" & Format(d, "dd") & ".xml"
                    If FileIO.FileSystem.FileExists(lFile) Then
                        logDoc.Load(lFile)
                        For Each xe As XmlNode In logDoc("SE_LOG").ChildNodes
                            ' The name filter is a case-insensitive contains test done with Like
                            ' "*name*".
                            If tempName.Length > 0 AndAlso xe("Template").InnerText.ToLower Like "*" & tempName.ToLower & "*" = False Then Continue For

                            item = .tlvS.Items.Add(xe("Template").InnerText)
                            ' Turning off item style lets the success, failure and cancel columns
                            ' keep their own colors.
                            item.UseItemStyleForSubItems = False
                            item.SubItems.Add(IIf(xe("OBO").InnerText = "Y", GetLangText("yes"), GetLangText("no")))

                            stamp = xe("Plan").InnerText
                            ' A "-" marks a missing timestamp and is shown as is; other values are
                            ' parsed and shown as short date plus 24-hour time.
                            If "-" = stamp Then
                                item.SubItems.Add(stamp)
                            Else
                                ld = CDate(stamp)
                                item.SubItems.Add(Format(ld, "d") & " " & Format(ld, "HH:mm:ss"))
                            End If

                            stamp = xe("Begin").InnerText
                            If "-" = stamp Then
                                item.SubItems.Add(stamp)
                            Else
                                ld = CDate(stamp)
                                item.SubItems.Add(Format(ld, "d") & " " & Format(ld, "HH:mm:ss"))
                            End If

                            stamp = xe("End").InnerText
                            If "-" = stamp Then
                                item.SubItems.Add(stamp)
                            Else
                                ld = CDate(stamp)
                                item.SubItems.Add(Format(ld, "d") & " " & Format(ld, "HH:mm:ss"))
                            End If

                            item.SubItems.Add(IIf(xe("Method").InnerText = "M", GetLangText("manual"), GetLangText("auto")))

                            ' Duration is worked out from the begin and end columns just added:
                            ' 125 seconds shows as "2 mins 5 sec" via integer division and Mod, 45
                            ' seconds as "45 sec".
                            If IsDate(item.SubItems(3).Text) AndAlso IsDate(item.SubItems(4).Text) Then
                                seconds = DateDiff(DateInterval.Second, CDate(item.SubItems(3).Text), CDate(item.SubItems(4).Text))
                                If seconds >= 60 Then
                                    item.SubItems.Add(seconds \ 60 & " " & GetLangText("mins") & " " & seconds Mod 60 & " " & GetLangText("sec"))
                                Else
                                    item.SubItems.Add(seconds & " " & GetLangText("sec"))
                                End If
                            Else
                                item.SubItems.Add(GetLangText("unknown"))
                                seconds = -1
                            End If
                            ' The Tag holds "BYNUM" plus the number of seconds, with -1 when the
                            ' duration is unknown.
                            item.SubItems(6).Tag = "BYNUM" & seconds.ToString

                            total = CInt(xe("Counts").InnerText)
                            success = CInt(xe("Successes").InnerText)
                            failure = CInt(xe("Failures").InnerText)
                            cancel = CInt(xe("Cancels").InnerText)

                            item.SubItems.Add(total.ToString)
                            ' When the total and the count are both zero no percentage is
                            ' computed, which avoids dividing by zero; otherwise 8 successes of 10
                            ' show "8 (80%)" with Tag "BYNUM80".
                            If total = 0 AndAlso success = 0 Then
                                item.SubItems.Add(success.ToString)
                                item.SubItems(8).Tag = "BYNUM0"
                            Else
                                item.SubItems.Add(success.ToString & " (" & Math.Round(success / total * 100).ToString & "%)")
                                item.SubItems(8).Tag = "BYNUM" & (success / total * 100).ToString
                            End If
                            item.SubItems(8).ForeColor = Color.ForestGreen
                            If total = 0 AndAlso failure = 0 Then
                                item.SubItems.Add(success.ToString)
                                item.SubItems(9).Tag = "BYNUM0"
                            Else
                                item.SubItems.Add(failure.ToString & " (" & Math.Round(failure / total * 100).ToString & "%)")
                                item.SubItems(9).Tag = "BYNUM" & (failure / total * 100).ToString
                            End If
                            item.SubItems(9).ForeColor = Color.Red
                            If total = 0 AndAlso cancel = 0 Then
                                item.SubItems.Add(success.ToString)
                                item.SubItems(10).Tag = "BYNUM0"
                            Else
                                item.SubItems.Add(cancel.ToString & " (" & Math.Round(cancel / total * 100).ToString & "%)")
                                item.SubItems(10).Tag = "BYNUM" & (cancel / total * 100).ToString
                            End If
                            item.SubItems(10).ForeColor = Color.Chocolate

                            ' The receiver list, when logged, is kept in the row's Tag.
                            If xe("Receivers") IsNot Nothing Then item.Tag = xe("Receivers").InnerText
                        Next
                    End If

                    d = d.AddDays(1)
                Loop

                If .tlvS.Items.Count > 0 Then .tlvS.Items(0).Selected = True
                ' The labels show how many summary rows were loaded and how many detail rows are
                ' listed.
                .lSum.Text = GetLangText("summary2") & .tlvS.Items.Count
                .lDetail.Text = GetLangText("detail2") & .tlvD.Items.Count & ", " & GetLangText("context")
            Catch ex As Exception
                MsgBox(GetLangText("inter_err") & ex.Message, MsgBoxStyle.Exclamation)
            End Try
            .tlvS.ListViewItemSorter = savedSorter
        End With
    End Sub

    ' 10
    '  Update Macro
    Public Sub UpdateMacro(oldName As String, Optional newName As String = "")
        ' Replaces the placeholder "{oldName}" with "{newName}" in every text signature and in the
        ' subject and content of every template file; called by SaveMacro on a rename.
        If Not startPath Like "*Debug" Then On Error Resume Next
        'sign
        For Each xe As XmlElement In xd("SE_DATA")("Signs").ChildNodes
            ' Only text signatures (type "T") are changed; file signatures keep their content as
            ' is.
            If xe.GetAttribute("type") = "T" Then xe.SetAttribute("content", xe.GetAttribute("content").Replace("{" & oldName & "}", "{" & newName & "}"))
        Next
        xd.Save(dataFile)
        'templates
        Dim xdTemp As New XmlDocument
        Dim xeTemp As XmlElement
        Dim fi As FileInfo
        ' Every file in tPath is loaded as a template, and each is rewritten in place.
        For Each fi In New DirectoryInfo(tPath).GetFiles
            xdTemp.Load(fi.FullName)
            xeTemp = xdTemp("SE_TEMP")
            xeTemp("Subject").InnerText = xeTemp("Subject").InnerText.Replace("{" & oldName & "}", "{" & newName & "}")
            ' Rich content has its CRLF line breaks removed before the placeholder is replaced.
            If xeTemp("Type").InnerText = "R" Then xeTemp("Content").InnerText = xeTemp("Content").InnerText.Replace(vbCrLf, "")
            xeTemp("Content").InnerText = xeTemp("Content").InnerText.Replace("{" & oldName & "}", "{" & newName & "}")
            xdTemp.Save(fi.FullName)
        Next
    End Sub
    '  Import data from old v6
    Public Sub ImportV6()
        ' Imports accounts, proxies, prompts, macros, options, signatures and templates from the
        ' older data folder under ApplicationData, doing nothing when that folder is absent; each
        ' kind is handled only if its file exists.
        Dim oldPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\TALMELIX\AMS\data\"
        If Not FileIO.FileSystem.DirectoryExists(oldPath) Then Exit Sub

        Dim data As String = String.Empty
        Dim info As String = String.Empty
        'smtp
        If FileIO.FileSystem.FileExists(oldPath & "smtp.dll") Then
            ' These data files are read with the system's default ANSI encoding, not UTF-8.
            Dim sr As New StreamReader(oldPath & "smtp.dll", UTF8Encoding.Default)
            data = sr.ReadToEnd
            sr.Close()
            For Each str As String In Split(data, vbCrLf)
                ' Only lines containing the "/SAEND" marker are account records; their
                ' tab-separated fields are server, port, protocol, auth, user, password, display
                ' name, email, receipt name and receipt email.
                If str.Contains("/SAEND") Then
                    Dim smtp As String = String.Empty
                    If xd("SE_DATA")("SMTPs").HasChildNodes Then
                        smtp = "S" & CInt(xd("SE_DATA")("SMTPs").LastChild.Name.Substring(1)) + 1
                    Else
                        smtp = "S1"
                    End If
                    xd("SE_DATA")("SMTPs").AppendChild(xd.CreateElement(smtp))
                    With xd("SE_DATA")("SMTPs")(smtp)
                        Dim fields As String() = Split(str, vbTab)
                        .SetAttribute("server", fields(0).Trim)
                        .SetAttribute("port", fields(1).Trim)
                        .SetAttribute("protocol", fields(2).Trim)
                        .SetAttribute("auth", fields(3).Trim)
                        .SetAttribute("user", fields(4).Trim)
                        .SetAttribute("passwd", Convert.ToBase64String(Encoding.UTF8.GetBytes(fields(5))))
                        .SetAttribute("dname", fields(6).Trim)
                        .SetAttribute("email", fields(7).Trim)
                        .SetAttribute("receiptname", fields(8).Trim)
                        .SetAttribute("receiptemail", fields(9).Trim)
                        ' Sender and reply-to name and email are filled with the account's own
                        ' display name and email.
                        .SetAttribute("sendername", fields(6).Trim)
                        .SetAttribute("senderemail", fields(7).Trim)
                        .SetAttribute("replyname", fields(6))
                        .SetAttribute("replyemail", fields(7).Trim)
                    End With
                    xd.Save(dataFile)
                End If
            Next
        End If
        'proxy
        If FileIO.FileSystem.FileExists(oldPath & "proxy.dll") Then
            Dim sr As New StreamReader(oldPath & "proxy.dll", UTF8Encoding.Default)
            data = sr.ReadToEnd
            sr.Close()
            For Each str As String In Split(data, vbCrLf)
                ' Proxy records hold the "/PSEND" marker, with tab-separated fields protocol,
                ' server, port, auth, user and password.
                If str.Contains("/PSEND") Then
                    Dim proxy As String = String.Empty
                    If xd("SE_DATA")("Proxies").HasChildNodes Then
                        proxy = "P" & CInt(xd("SE_DATA")("Proxies").LastChild.Name.Substring(1)) + 1
                    Else
                        proxy = "P1"
                    End If
                    xd("SE_DATA")("Proxies").AppendChild(xd.CreateElement(proxy))
                    With xd("SE_DATA")("Proxies")(proxy)
                        Dim fields As String() = Split(str, vbTab)
                        .SetAttribute("server", fields(1).Trim)
                        .SetAttribute("port", fields(2).Trim)
                        .SetAttribute("protocol", IIf(fields(0).Trim = "Socks5", "s5", "").ToString)
                        .SetAttribute("auth", fields(3).Trim)
                        .SetAttribute("user", fields(4).Trim)
                        .SetAttribute("passwd", Convert.ToBase64String(Encoding.UTF8.GetBytes(fields(5))))
                    End With
                    xd.Save(dataFile)
                End If
            Next
        End If
        'prompts
        If FileIO.FileSystem.FileExists(oldPath & "prompts.dll") Then
            Dim sr As New StreamReader(oldPath & "prompts.dll", UTF8Encoding.Default)
            data = sr.ReadToEnd
            sr.Close()
            ' Each line is parsed as a mail address; lines that do not parse are skipped by the
            ' empty Catch.
            Dim s As String() = Split(data, vbCrLf)
            data = String.Empty
            Dim rec As MailAddress
            For Each str As String In s
                Try
                    rec = New MailAddress(str)
                    If rec.DisplayName.Trim.Length < 1 Then
                        data &= rec.User & " <" & rec.Address & ">" & vbCrLf
                    Else
                        ' MailAddress.ToString puts the display name in double quotes; they are
                        ' removed to match the "Name <address>" lines SavePrompts writes.
                        data &= rec.ToString.Replace("""", "") & vbCrLf
                    End If
                Catch ex As Exception
                End Try
            Next
            ' The prompts file is replaced only when at least one address was read.
            If data.Length > 0 AndAlso data <> vbCrLf Then
                Dim sw As New StreamWriter(promptFile, False, UTF8Encoding.UTF8)
                sw.Write(data)
                sw.Close()
            End If
        End If
        'macro
        If FileIO.FileSystem.FileExists(oldPath & "macros.dll") Then
            Dim sr As New StreamReader(oldPath & "macros.dll", UTF8Encoding.Default)
            data = sr.ReadToEnd
            sr.Close()
            Dim fields As String()
            For Each str As String In Split(data, vbCrLf)
                fields = Split(str, vbTab)
                ' Only rows with at least four tab-separated fields, "U" in the fourth and a
                ' non-empty text are imported.
                If fields.Length <= 3 OrElse fields(3).Trim <> "U" OrElse fields(1).Trim.Length < 1 Then Continue For
                ' Known "{My ...}" names fill the text of the matching preset macro; any other
                ' name becomes a new user macro.
                Select Case fields(0).Trim
                    Case "{My First Name}"
                        QueryMacro("_my_first_").Attributes("text").Value = fields(1).Trim
                    Case "{My Last Name}"
                        QueryMacro("_my_last_").Attributes("text").Value = fields(1).Trim
                    Case "{My Full Name}"
                        QueryMacro("_my_full_").Attributes("text").Value = fields(1).Trim
                    Case "{My Email Address}"
                        QueryMacro("_my_email_").Attributes("text").Value = fields(1).Trim
                    Case "{My Website}"
                        QueryMacro("_web_").Attributes("text").Value = fields(1).Trim
                    Case "{My Company Name}"
                        QueryMacro("_comp_").Attributes("text").Value = fields(1).Trim
                    Case "{My Tel No.}"
                        QueryMacro("_tel_").Attributes("text").Value = fields(1).Trim
                    Case "{My Mobile Phone}"
                        QueryMacro("_mobile_").Attributes("text").Value = fields(1).Trim
                    Case "{My Fax No.}"
                        QueryMacro("_fax_").Attributes("text").Value = fields(1).Trim
                    Case "{My Bank Account}"
                        QueryMacro("_bank_").Attributes("text").Value = fields(1).Trim
                    Case Else
                        Dim macro As String = String.Empty
                        If xd("SE_DATA")("Macros").HasChildNodes Then
                            macro = "M" & CInt(xd("SE_DATA")("Macros").LastChild.Name.Substring(1)) + 1
                        Else
                            macro = "M1"
                        End If
                        xd("SE_DATA")("Macros").AppendChild(xd.CreateElement(macro))
                        With xd("SE_DATA")("Macros")(macro)
                            ' The surrounding braces are stripped, so "{Dept}" is stored as the
                            ' name "Dept".
                            data = fields(0).Trim.Substring(1)
                            data = data.Substring(0, data.Length - 1)
                            .SetAttribute("name", data)
                            .SetAttribute("text", fields(1).Trim)
                            ' A category equal to the translated "my_info" text becomes M, any
                            ' other becomes O.
                            .SetAttribute("category", IIf(fields(2).Trim = GetLangText("my_info"), "M", "O").ToString)
                            .SetAttribute("preset", "N")
                        End With
                End Select
                xd.Save(dataFile)
            Next
        End If
        'options
        If FileIO.FileSystem.FileExists(oldPath & "options.dll") Then
            ' Options come from an INI file, read section by section with ReadIni.
            data = ReadIni(oldPath & "options.dll", "Other", "Startup")
            ' "Sys" maps to start position "T", anything else to "M".
            My.Settings.startPos = IIf(data = "Sys", "T", "M").ToString
            data = ReadIni(oldPath & "options.dll", "Other", "Font Name")
            If data.Trim.Length > 0 Then My.Settings.defFont = data
            data = ReadIni(oldPath & "options.dll", "Other", "Font Size")
            If data.Trim.Length > 0 Then My.Settings.defSize = data
            data = ReadIni(oldPath & "options.dll", "Other", "Format")
            My.Settings.defMailType = IIf(data = "Rich", "R", "P").ToString
            data = ReadIni(oldPath & "options.dll", "Other", "Del Folder")
            My.Settings.emptyFolder = IIf(data = "True", True, False)

            data = ReadIni(oldPath & "options.dll", "Proxy Server", "Use")
            My.Settings.useProxy = IIf(data = "True", True, False)
            data = ReadIni(oldPath & "options.dll", "Proxy Server", "Default")
            ' The old default record is tab-split like a proxy record, so fields 1, 2 and 4 give
            ' server, port and user in the tab-joined form LoadProxies expects.
            If data.Trim.Length > 0 Then My.Settings.defProxy = Split(data, vbTab)(1) & vbTab & Split(data, vbTab)(2) & vbTab & Split(data, vbTab)(4)

            data = ReadIni(oldPath & "options.dll", "Signature", "AutoAdd")
            My.Settings.addSign = IIf(data = "True", True, False)
            data = ReadIni(oldPath & "options.dll", "Signature", "Default")
            If data.Trim.Length > 0 Then My.Settings.defSign = data

            data = ReadIni(oldPath & "options.dll", "SMTP Account", "Default")
            ' Field 7 of the old default account record is its email, the key defSMTP holds.
            If data.Trim.Length > 0 Then My.Settings.defSMTP = Split(data, vbTab)(7)

            data = ReadIni(oldPath & "options.dll", "System", "Key")
            If data.Trim.Length > 0 Then My.Settings.key = data
        End If
        'signs
        If FileIO.FileSystem.FileExists(oldPath & "signs\signs.dll") Then
            ' Each line of the signature list is a name and an optional file path separated by a
            ' tab.
            Dim sr As New StreamReader(oldPath & "signs\signs.dll", UTF8Encoding.Default)
            data = sr.ReadToEnd
            sr.Close()
            For Each str As String In Split(data, vbCrLf)
                If str.Trim.Length > 0 Then
                    Dim sign As String = String.Empty
                    Dim signs As String() = Split(str, vbTab)
                    If xd("SE_DATA")("Signs").HasChildNodes Then
                        sign = "S" & CInt(xd("SE_DATA")("Signs").LastChild.Name.Substring(1)) + 1
                    Else
                        sign = "S1"
                    End If
                    xd("SE_DATA")("Signs").AppendChild(xd.CreateElement(sign))
                    With xd("SE_DATA")("Signs")(sign)
                        .SetAttribute("name", signs(0).Trim)
                        ' A path makes it a file signature ("F"); otherwise the text is read from
                        ' "sign_" plus the name plus ".dll" next to the list.
                        If signs(1).Trim.Length > 0 Then
                            .SetAttribute("type", "F")
                            .SetAttribute("content", signs(1).Trim)
                        Else
                            .SetAttribute("type", "T")
                            Dim sign2 As New StreamReader(oldPath & "signs\sign_" & signs(0).Trim & ".dll", UTF8Encoding.Default)
                            data = sign2.ReadToEnd
                            sign2.Close()
                            .SetAttribute("content", data)
                        End If
                    End With
                    xd.Save(dataFile)
                End If
            Next
        End If
        'templates
        If FileIO.FileSystem.DirectoryExists(oldPath & "templates") AndAlso Dir(oldPath & "templates\head_*").Trim.Length > 0 Then
            Dim fi As FileInfo
            For Each fi In New DirectoryInfo(oldPath & "templates").GetFiles
                If fi.Name Like "head_*" Then
                    Dim xdTemp As New XmlDocument
                    xdTemp.LoadXml("<?xml version=""1.0"" encoding=""utf-8""?><SE_TEMP></SE_TEMP>")
                    Dim xeTemp As XmlNode = xdTemp("SE_TEMP")
                    xeTemp.AppendChild(xdTemp.CreateElement("Account")).InnerText = ReadIni(fi.FullName, "Head", "SMTP Account")
                    xeTemp.AppendChild(xdTemp.CreateElement("UseRecFileTo")).InnerText = "N"
                    xeTemp.AppendChild(xdTemp.CreateElement("UseRecFileCC")).InnerText = "N"
                    xeTemp.AppendChild(xdTemp.CreateElement("UseRecFileBCC")).InnerText = "N"
                    ' The subject is stored as Base64 of UTF-8 text and is decoded here.
                    xeTemp.AppendChild(xdTemp.CreateElement("Subject")).InnerText = Encoding.UTF8.GetString(Convert.FromBase64String(ReadIni(fi.FullName, "Head", "Subject")))
                    xeTemp.AppendChild(xdTemp.CreateElement("To")).InnerText = ReadIni(fi.FullName, "Head", "To")
                    xeTemp.AppendChild(xdTemp.CreateElement("CC")).InnerText = ReadIni(fi.FullName, "Head", "CC")
                    xeTemp.AppendChild(xdTemp.CreateElement("BCC")).InnerText = ReadIni(fi.FullName, "Head", "BCC")
                    If ReadIni(fi.FullName, "Head", "Type") = "HTML" Then
                        xeTemp.AppendChild(xdTemp.CreateElement("Type")).InnerText = "R"
                    Else
                        xeTemp.AppendChild(xdTemp.CreateElement("Type")).InnerText = "P"
                    End If
                    Select Case ReadIni(fi.FullName, "Head", "Priority")
                        Case "High"
                            xeTemp.AppendChild(xdTemp.CreateElement("Priority")).InnerText = "H"
                        Case "Normal"
                            xeTemp.AppendChild(xdTemp.CreateElement("Priority")).InnerText = "N"
                        Case "Low"
                            xeTemp.AppendChild(xdTemp.CreateElement("Priority")).InnerText = "L"
                    End Select
                    If ReadIni(fi.FullName, "Head", "Receipt") = "True" Then
                        xeTemp.AppendChild(xdTemp.CreateElement("Receipt")).InnerText = "Y"
                    Else
                        xeTemp.AppendChild(xdTemp.CreateElement("Receipt")).InnerText = "N"
                    End If
                    xeTemp.AppendChild(xdTemp.CreateElement("Attachments")).InnerText = ReadIni(fi.FullName, "Head", "Attachments")
                    ' The body sits in a twin file with "head_" replaced by "content_", read as
                    ' UTF-8; without it no Content element is written.
                    Dim cont As String = fi.FullName.Replace("head_", "content_")
                    If FileIO.FileSystem.FileExists(cont) Then
                        Dim sr As New StreamReader(cont, UTF8Encoding.UTF8)
                        data = sr.ReadToEnd
                        sr.Close()
                        xeTemp.AppendChild(xdTemp.CreateElement("Content")).InnerText = data
                    End If
                    data = ReadIni(fi.FullName, "Head", "Date & Time")
                    If data = "Actual" Then
                        xeTemp.AppendChild(xdTemp.CreateElement("DateTime")).InnerText = "Actual"
                    Else
                        ' A stored date such as "yyyyMMdd hh:mm:ss" gets dashes after the year and
                        ' month, giving the "yyyy-MM-dd hh:mm:ss" form LoadTemplate parses.
                        xeTemp.AppendChild(xdTemp.CreateElement("DateTime")).InnerText = data.Substring(0, 4) & "-" & data.Substring(4, 2) & "-" & data.Substring(6)
                    End If
                    xeTemp.AppendChild(xdTemp.CreateElement("OBO")).InnerText = IIf(ReadIni(fi.FullName, "Head", "One By One") = "True", "Y", "N").ToString
                    Dim sche As String = fi.FullName.Replace("head_", "sche_")
                    If FileIO.FileSystem.FileExists(sche) Then
                        Dim sr As New StreamReader(sche, UTF8Encoding.Default)
                        data = sr.ReadToEnd
                        sr.Close()
                        Dim lines As String() = Split(data, vbCrLf)
                        data = String.Empty
                        Dim whenText As String = String.Empty
                        Dim kind As String = String.Empty
                        For Each line As String In lines
                            ' Schedule lines hold the kind padded to ten characters, then the
                            ' "when" text; anything from " (" on is dropped.
                            If line.Trim.Length > 10 Then
                                whenText = line.Substring(10)
                                If whenText.IndexOf(" (") >= 0 Then whenText = whenText.Substring(0, whenText.IndexOf(" ("))
                                kind = line.Substring(0, 10).Trim
                                Select Case kind
                                    Case "Yearly"
                                        ' Yearly entries are converted to the "MM-dd HH:mm" form
                                        ' LoadTemplate expects.
                                        data &= "Yearly " & Format(CDate(whenText.Substring(6)), "MM-dd") & " " & Format(CDate(whenText.Substring(7) & ":00"), "HH:mm") & "|"
                                    Case "Monthly"
                                        If whenText.Contains("Last Day") Then
                                            ' "Last Day" becomes the single token "LastDay", so
                                            ' splitting on spaces keeps it whole.
                                            data &= "Monthly " & whenText.Replace("Last Day", "LastDay") & "|"
                                        Else
                                            If InStrings(whenText.Split(" ")(0), {"First", "Second", "Third", "Fourth", "Fifth", "Last"}) Then
                                                ' Ordinal monthly entries have their abbreviated day
                                                ' name replaced by its 0 to 6 number, the form
                                                ' LoadTemplate expects.
                                                data &= "Monthly " & whenText.Replace(whenText.Split(" ")(1), ReplaceDayName(whenText.Split(" ")(1))) & "|"
                                            Else
                                                data &= "Monthly " & whenText & "|"
                                            End If
                                        End If
                                    Case "Weekly"
                                        ' Weekly entries start with an abbreviated day name,
                                        ' turned into its number the same way.
                                        data &= "Weekly " & whenText.Replace(whenText.Split(" ")(0), ReplaceDayName(whenText.Split(" ")(0))) & "|"
                                    Case "Daily"
                                        data &= "Daily " & whenText & "|"
                                    Case "Specific"
                                        ' Specific dates are rewritten as "yyyy-MM-dd HH:mm" for
                                        ' LoadTemplate's Specific branch.
                                        data &= "Specific " & Format(CDate(whenText & ":00"), "yyyy-MM-dd HH:mm") & "|"
                                End Select
                            End If
                        Next
                        If data.Length > 0 Then data = Left(data, data.Length - 1)
                        xeTemp.AppendChild(xdTemp.CreateElement("Schedule")).InnerText = IIf(data.Length > 0, data, "").ToString
                    Else
                        xeTemp.AppendChild(xdTemp.CreateElement("Schedule")).InnerText = ""
                    End If
                    ' The new template is named after the head file minus "head_" and with ".dll"
                    ' turned into ".amsse".
                    xdTemp.Save(tPath & fi.Name.Replace("head_", "").Replace(".dll", ".amsse"))
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Maps an abbreviated day name in the current culture to "0" through "6": the seven fixed
    ''' dates run Sunday to Saturday, so the numbering matches WeekdayName with Sunday first in
    ''' LoadTemplate; an unknown name gives "".
    ''' </summary>
    Private Function ReplaceDayName(ddd As String) As String
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim str As String = String.Empty
        Select Case ddd
            Case Format(New Date(2014, 1, 5), "ddd")
                str = "0"
            Case Format(New Date(2014, 1, 6), "ddd")
                str = "1"
            Case Format(New Date(2014, 1, 7), "ddd")
                str = "2"
            Case Format(New Date(2014, 1, 8), "ddd")
                str = "3"
            Case Format(New Date(2014, 1, 9), "ddd")
                str = "4"
            Case Format(New Date(2014, 1, 10), "ddd")
                str = "5"
            Case Format(New Date(2014, 1, 11), "ddd")
                str = "6"
            Case Else
                str = ""
        End Select
        Return str
    End Function
    '  Del Old resend records
    Public Sub DelOldResendRecords()
        ' Rewrites the resend file keeping only records dated today or later.
        If Not startPath Like "*Debug" Then On Error Resume Next
        If Not FileIO.FileSystem.FileExists(resendFile) Then Exit Sub

        Dim sr As New StreamReader(resendFile, UTF8Encoding.UTF8)
        Dim str As String = sr.ReadToEnd.Trim
        sr.Close()
        ' CRLF is turned into "?" so one split gives one record per line, after a trailing "?" is
        ' cut off.
        str = str.Replace(vbCrLf, "?")
        If str.Length > 0 AndAlso str.Substring(str.Length - 1) = "?" Then str = str.Substring(0, str.Length - 1)
        Dim parts As String() = str.Split("?")
        str = ""
        If parts IsNot Nothing AndAlso parts.Length > 0 Then
            For Each part As String In parts
                If part.Trim.Length < 1 Then Continue For
                If Not part.Contains("|") Then Continue For
                ' The first ten characters of the third "|" field are a yyyy-MM-dd date; that form
                ' sorts the same as a plain string, so earlier dates compare lower than today's
                ' and those records are dropped.
                If part.Split("|")(2).Substring(0, 10) < Format(Now, "yyyy-MM-dd") Then Continue For
                ' Empty lines and lines without "|" were skipped above; kept records are written
                ' back one per CRLF line.
                str &= part & vbCrLf
            Next
        End If

        Dim sw As New StreamWriter(resendFile, False, UTF8Encoding.UTF8)
        sw.Write(str)
        sw.Close()
    End Sub

    ' Other
    '  Upgrade Database
    Public Sub UpgradeDb()
        ' Rewrites the data file on disk, renaming English preset macro names to "_key_" names; xd
        ' in memory is not touched, so a document already loaded keeps the old names until it is
        ' reloaded.
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim sr As StreamReader
        Dim s As String = String.Empty
        sr = New StreamReader(dataFile)
        s = sr.ReadToEnd
        sr.Close()

        ' The English first-name preset with text "Jack" marks a file still in the old naming;
        ' files without it are left unchanged.
        If Not s.Contains("name=""First name of recipient"" text=""Jack""") Then Exit Sub

        s = s.Replace("name=""First name of recipient"" text=""Jack""", "name=""_first_"" text=""_jack_""")
        s = s.Replace("name=""Last name of recipient"" text=""Smith""", "name=""_last_"" text=""_smith_""")
        s = s.Replace("name=""Full name of recipient"" text=""Jack Smith""", "name=""_full_"" text=""_js_""")
        s = s.Replace("name=""eMail address of recipient"" text=", "name=""_email_"" text=")
        s = s.Replace("name=""Long date"" text=", "name=""_long_"" text=")
        s = s.Replace("name=""Short date"" text=", "name=""_short_"" text=")
        s = s.Replace("name=""Long time"" text=", "name=""_longt_"" text=")
        s = s.Replace("name=""Short time"" text=", "name=""_shortt_"" text=")
        s = s.Replace("name=""Long date time"" text=", "name=""_longdt_"" text=")
        s = s.Replace("name=""Short date time"" text=", "name=""_shortdt_"" text=")
        s = s.Replace("name=""My first name"" text=", "name=""_my_first_"" text=")
        s = s.Replace("name=""My last name"" text=", "name=""_my_last_"" text=")
        s = s.Replace("name=""My full name"" text=", "name=""_my_full_"" text=")
        s = s.Replace("name=""My nickname"" text=", "name=""_my_nick_"" text=")
        s = s.Replace("name=""My title"" text=", "name=""_my_title_"" text=")
        s = s.Replace("name=""My eMail address"" text=", "name=""_my_email_"" text=")
        s = s.Replace("name=""My website"" text=", "name=""_web_"" text=")
        s = s.Replace("name=""My company name"" text=", "name=""_comp_"" text=")
        s = s.Replace("name=""My tel No."" text=", "name=""_tel_"" text=")
        s = s.Replace("name=""My mobile phone"" text=", "name=""_mobile_"" text=")
        s = s.Replace("name=""My fax No."" text=", "name=""_fax_"" text=")
        s = s.Replace("name=""My bank account"" text=", "name=""_bank_"" text=")
        ' The whole file is written back as UTF-8 with the replaced names.
        Dim sw As New StreamWriter(dataFile, False, UTF8Encoding.UTF8)
        sw.Write(s)
        sw.Close()
    End Sub

End Module
