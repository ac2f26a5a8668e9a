''' <summary>
''' Runs the options dialog with four tabs: SMTP accounts, proxies, signatures and general
''' preferences, each backed by My.Settings or by signature records read and written through
''' QuerySign and UpdateSign. Shown loads language text, icons, lists and saved values, then opens
''' the tab whose index is in Main.Tag and lays it out; every tab change recomputes control
''' positions and the form size. One Buttons_Click handler dispatches on the sender's name, and the
''' keyboard and double-click handlers reuse it by passing a button as sender. Adding, editing and
''' copying accounts and proxies happens in modal editor dialogs, with an action code placed in this
''' form's Tag just before each opens. Every handler turns on On Error Resume Next unless startPath
''' ends in "Debug".
''' </summary>
Public Class Options

    Private Sub Me_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked

        ' When startPath does not end in "Debug", any runtime error in this handler is skipped and
        ' the next statement runs; under such a path errors propagate normally. Setting Cancel
        ' after opening the help resource stops the default help-cursor mode of the title-bar
        ' button.
        If Not startPath Like "*Debug" Then On Error Resume Next
        SelfService.OpenRes(My.Settings.u_h_options)
        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Covers F1 presses, opening the same help resource as the title-bar help button.
    ''' </summary>
    Private Sub Me_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested

        If Not startPath Like "*Debug" Then On Error Resume Next
        SelfService.OpenRes(My.Settings.u_h_options)

    End Sub

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Captions are set before the tab layout below runs, since that layout positions controls
        ' from their current widths.
        LoadLangText()

        ' The image list is cleared and refilled, so a repeated Shown event does not append
        ' duplicates and the four icons keep indexes 0 to 3.
        ilTabs.Images.Clear()
        ilTabs.Images.Add(My.Resources.proxy)
        ilTabs.Images.Add(My.Resources.smtp)
        ilTabs.Images.Add(My.Resources.sign)
        ilTabs.Images.Add(My.Resources.preferences)

        LoadSMTPs()
        LoadProxies()
        LoadSigns()
        LoadMacrosMenu("Opt")

        LoadFonts()
        LoadSettings()

        ' Main.Tag holds the tab index to open. Setting SelectedIndex to the tab that is already
        ' selected raises no change event, so the layout handler is also called directly.
        tc.SelectedIndex = CShort(Main.Tag)
        tc_SelectedIndexChanged(tc, New EventArgs)

        ' Both lists start sorted ascending on column 0, and the arrow appended to the header
        ' matches that state, so the first header click in tlv_ColumnClick flips to descending.
        tlvSMTPs.Columns(0).Text &= " ▲"
        tlvSMTPs.ListViewItemSorter = New TSSFL.UIControl.ListViewItemComparer(0, SortOrder.Ascending)
        tlvSMTPs.Sorting = SortOrder.Ascending
        tlvProxies.Columns(0).Text &= " ▲"
        tlvProxies.ListViewItemSorter = New TSSFL.UIControl.ListViewItemComparer(0, SortOrder.Ascending)
        tlvProxies.Sorting = SortOrder.Ascending

    End Sub

    Private Sub tc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tc.SelectedIndexChanged

        If Not startPath Like "*Debug" Then On Error Resume Next

        ' The test button applies only to the SMTP tab (0) and the proxy tab (1).
        bTest.Visible = (tc.SelectedIndex < 2)

        ' Each case sizes the tab control to its page's widest content: right edge plus a 9-pixel
        ' gap plus 8 more pixels. For example, bPSAdd at Left 300 with Width 75 gives tc.Width =
        ' 300 + 75 + 9 + 8 = 392.
        Select Case tc.SelectedIndex
            Case 0
                tc.Width = bSAAdd.Left + bSAAdd.Width + 9 + 8
            Case 1
                tc.Width = bPSAdd.Left + bPSAdd.Width + 9 + 8
            Case 2
                ' Signature tab: the file radio button and the path box are chained after the text
                ' radio button, and the path box stretches to end 10 pixels left of the open
                ' button.
                rbFile.Left = rbText.Left + rbText.Width + 9
                tbFile.Left = rbFile.Left + rbFile.Width + 9
                tbFile.Width = bSOpen.Left - 1 - 9 - tbFile.Left
                tc.Width = tbSign.Left + tbSign.Width + 9 + 8
            Case 3
                ' Preferences tab: each control is placed 9 pixels right of the label or control
                ' before it, so a longer caption pushes its neighbours right instead of
                ' overlapping them.
                rbMax.Left = lStart.Left + lStart.Width + 9
                rbTray.Left = rbMax.Left + rbMax.Width + 9
                rbPlain.Left = lType.Left + lType.Width + 9
                rbRich.Left = rbPlain.Left + rbPlain.Width + 9
                cbFontName.Left = lName.Left + lName.Width + 9
                lSize.Left = cbFontName.Left + cbFontName.Width + 9
                cbSize.Left = lSize.Left + lSize.Width + 9
                tbGetCopy.Left = cbGetCopy.Left + cbGetCopy.Width + 9
                nudThreads.Left = lThreads.Left + lThreads.Width + 9
                nudSendInterval.Left = lSendInterval.Left + lSendInterval.Width + 9
                lReInter.Left = lRepeat.Left + lRepeat.Width + 9
                nudReInter.Left = lReInter.Left + lReInter.Width + 9
                lTimes.Left = nudReInter.Left + nudReInter.Width + 9
                nudTimes.Left = lTimes.Left + lTimes.Width + 9
                lResendInter.Left = lResend.Left + lResend.Width + 9
                nudFailedInter.Left = lResendInter.Left + lResendInter.Width + 9
                lFailedTimes.Left = nudFailedInter.Left + nudFailedInter.Width + 9
                nudFailedTimes.Left = lFailedTimes.Left + lFailedTimes.Width + 9
                ' iMaxWidth becomes the largest right edge among the controls that end a row,
                ' starting from rbTray.
                Dim iMaxWidth% = rbTray.Left + rbTray.Width
                ' cbSize is reset to the width stored in its Tag before measuring. Otherwise the
                ' widening from a previous visit would feed into the maximum, and the box could
                ' only grow.
                cbSize.Width = CType(cbSize.Tag, Integer)
                If rbRich.Left + rbRich.Width > iMaxWidth Then iMaxWidth = rbRich.Left + rbRich.Width
                If cbSize.Left + cbSize.Width > iMaxWidth Then iMaxWidth = cbSize.Left + cbSize.Width
                If nudThreads.Left + nudThreads.Width > iMaxWidth Then iMaxWidth = nudThreads.Left + nudThreads.Width
                If nudSendInterval.Left + nudSendInterval.Width > iMaxWidth Then iMaxWidth = nudSendInterval.Left + nudSendInterval.Width
                If nudTimes.Left + nudTimes.Width > iMaxWidth Then iMaxWidth = nudTimes.Left + nudTimes.Width
                If nudFailedTimes.Left + nudFailedTimes.Width > iMaxWidth Then iMaxWidth = nudFailedTimes.Left + nudFailedTimes.Width
                If cbEmpty.Left + cbEmpty.Width > iMaxWidth Then iMaxWidth = cbEmpty.Left + cbEmpty.Width
                If cbExamples.Left + cbExamples.Width > iMaxWidth Then iMaxWidth = cbExamples.Left + cbExamples.Width
                ' The copy-address box, the preview label and the size box are stretched to the
                ' common right edge. The three group boxes then get that width plus 10 pixels.
                tbGetCopy.Width = iMaxWidth - tbGetCopy.Left
                lPreview.Width = iMaxWidth - lPreview.Left
                If iMaxWidth > cbSize.Left + cbSize.Width Then cbSize.Width = iMaxWidth - cbSize.Left
                gbContent.Width = iMaxWidth + 9 + 1
                gbSend.Width = gbContent.Width
                gbOther.Width = gbContent.Width
                tc.Width = gbContent.Left + gbContent.Width + 9 + 8
        End Select

        ' Tabs 0 to 2 take their height from the bottom of tlvSMTPs, and the preferences tab takes
        ' it from the bottom of gbOther. Both add the tab header height and the same 9 + 8 margin.
        If tc.SelectedIndex < 3 Then
            tc.Height = tc.ItemSize.Height + tlvSMTPs.Top + tlvSMTPs.Height + 9 + 8
        Else
            tc.Height = tc.ItemSize.Height + gbOther.Top + gbOther.Height + 9 + 8
        End If

        ' The buttons are lined up right to left from the tab control's right edge, 9 pixels
        ' apart, in a row 9 pixels below it. The client area is then sized to end 9 pixels past
        ' the close button in both directions.
        bClose.Left = tc.Left + tc.Width - bClose.Width
        bRestore.Left = bClose.Left - 9 - bRestore.Width
        bSave.Left = bRestore.Left - 9 - bSave.Width
        bTest.Left = bSave.Left - 9 - bTest.Width

        bClose.Top = tc.Top + tc.Height + 9
        bRestore.Top = bClose.Top
        bSave.Top = bClose.Top
        bTest.Top = bClose.Top

        Me.ClientSize = New Size(bClose.Left + bClose.Width + 9, bClose.Top + bClose.Height + 9)
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' The sort direction is kept per list, not per column. Every click flips it, so clicking a new
    ''' column after an ascending sort sorts that column descending. All arrows are stripped first,
    ''' so only the clicked header shows one.
    ''' </summary>
    Private Sub tlv_ColumnClick(sender As Object, e As ColumnClickEventArgs) _
                                Handles tlvSMTPs.ColumnClick, tlvProxies.ColumnClick

        If Not startPath Like "*Debug" Then On Error Resume Next

        Dim tlv As ListView = CType(sender, TSSFL.UIControl.TListView)

        For Each ch As ColumnHeader In tlv.Columns
            ch.Text = ch.Text.Replace(" ▼", "").Replace(" ▲", "")
        Next
        If tlv.Sorting = SortOrder.Ascending Then
            tlv.Sorting = SortOrder.Descending
            tlv.Columns(e.Column).Text &= " ▼"
        Else
            tlv.Sorting = SortOrder.Ascending
            tlv.Columns(e.Column).Text &= " ▲"
        End If
        ' A new comparer is assigned on each click because it carries both the column and the
        ' direction; assigning ListViewItemSorter makes the list re-sort.
        tlv.ListViewItemSorter = New TSSFL.UIControl.ListViewItemComparer(e.Column, tlv.Sorting)

    End Sub

    Private Sub Buttons_Click(sender As Object, e As EventArgs) _
                              Handles bSAAdd.Click, bSAEdit.Click, bSACopy.Click, bSADel.Click, bSADefault.Click,
                                      bPSAdd.Click, bPSEdit.Click, bPSCopy.Click, bPSDel.Click, bPSDefault.Click,
                                      bSMacro.Click, bSAdd.Click, bSRename.Click, bSDel.Click, bSDefault.Click,
                                      bSOpen.Click, bSView.Click, bTest.Click, bSave.Click, bRestore.Click

        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Dispatch is by control name, and the keyboard and double-click handlers pass buttons in
        ' as sender, so each Case string must match the designer name of its button.
        Select Case CType(sender, Control).Name

            Case "bSAAdd"
                ' Opens the menu of account kinds just below the add button; the choice is handled
                ' in cmsSA_ItemClicked.
                cmsSA.Show(bSAAdd, 0, bSAAdd.Height)
            Case "bSAEdit"
                EditOrCopySMTP("E")
            Case "bSACopy"
                EditOrCopySMTP("C")
            Case "bSADel"
                DelSMTPs()
            Case "bSADefault"
                ' The default account is shown in bold, and choosing the current default does
                ' nothing. Otherwise every row is reset to the list font, the selected row is
                ' bolded, and its third column is stored as defSMTP.
                With tlvSMTPs
                    If .SelectedItems.Count < 1 Then Exit Sub
                    If .SelectedItems(0).Font.Bold Then Exit Sub
                    For Each lvi As ListViewItem In .Items
                        lvi.Font = .Font
                    Next
                    .SelectedItems(0).Font = New Font(.SelectedItems(0).Font, .SelectedItems(0).Font.Style Or FontStyle.Bold)
                    My.Settings.defSMTP = .SelectedItems(0).SubItems(2).Text
                    My.Settings.Save()
                End With

            Case "bPSAdd"
                ' Plain add: the action code "A" is left in the form's Tag before the modal proxy
                ' editor opens.
                Tag = "A"
                ProxyEditor.ShowDialog()
            Case "bPSEdit"
                EditOrCopyProxy("E")
            Case "bPSCopy"
                EditOrCopyProxy("C")
            Case "bPSDel"
                DelProxies()
            Case "bPSDefault"
                With tlvProxies
                    If .SelectedItems.Count < 1 Then Exit Sub
                    If .SelectedItems(0).Font.Bold Then Exit Sub
                    For Each lvi As ListViewItem In .Items
                        lvi.Font = .Font
                    Next
                    .SelectedItems(0).Font = New Font(.SelectedItems(0).Font, .SelectedItems(0).Font.Style Or FontStyle.Bold)
                    ' The default proxy is stored as its first three columns joined by tabs. These
                    ' are the same three values passed to TestProxy below.
                    My.Settings.defProxy = .SelectedItems(0).Text & vbTab & .SelectedItems(0).SubItems(1).Text & vbTab & .SelectedItems(0).SubItems(2).Text
                    My.Settings.Save()
                End With

            Case "bSMacro"
                ' Macros can be inserted only when the signature controls are enabled and the text
                ' option is chosen.
                If rbText.Enabled Then
                    If rbText.Checked Then
                        cmsMacros.Show(bSMacro, 0, bSMacro.Height)
                    Else
                        MsgBox(GetLangText("sign_to_text"), MsgBoxStyle.Information)
                    End If
                Else
                    MsgBox(GetLangText("need_sign"), MsgBoxStyle.Information)
                End If
            Case "bSAdd"
                ' A new signature is refused while the selected one has empty content; see
                ' CheckSign.
                If Not CheckSign() Then Exit Sub
                Dim sig$ = String.Empty
                ' Prompts until the user gives a name that no existing signature has, compared
                ' without regard to case. Continue While inside the For Each re-opens the prompt.
                ' An empty input cancels, and a name containing a double quote ends the add.
                While True
                    sig = InputBox(GetLangText("input_sign"), , GetLangText("my_sign")).Trim
                    If sig.Length < 1 Then Exit Sub
                    If sig.Contains(Chr(34)) Then
                        MsgBox(GetLangText("sign_quote"), MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    For Each lvi As ListViewItem In tlvSigns.Items
                        If lvi.Text.ToLower = sig.ToLower Then
                            MsgBox(GetLangText("sign_exist"), MsgBoxStyle.Information)
                            Continue While
                        End If
                    Next
                    Exit While
                End While
                SaveNewSign(sig)
                LoadSignsMain()
            Case "bSRename"
                ' With no selection, the first signature is renamed. It is selected first so that
                ' SelectedItems(0) below refers to it.
                If tlvSigns.Items.Count < 1 Then
                    MsgBox(GetLangText("no_sign_rn"), MsgBoxStyle.Information)
                    Exit Sub
                End If
                Dim lvi As ListViewItem
                If tlvSigns.SelectedItems.Count > 0 Then
                    lvi = tlvSigns.SelectedItems(0)
                Else
                    lvi = tlvSigns.Items(0)
                End If
                lvi.Selected = True
                Dim sig$ = String.Empty
                ' An empty name, or one that differs from the old name only in letter case, ends
                ' the rename. Unlike adding, a name with a quote re-opens the prompt.
                While True
                    sig = InputBox(GetLangText("input_sign"), , tlvSigns.SelectedItems(0).Text).Trim
                    If sig.Length < 1 OrElse sig.ToLower = tlvSigns.SelectedItems(0).Text.ToLower Then
                        Exit Sub
                    End If
                    If sig.Contains(Chr(34)) Then
                        MsgBox(GetLangText("sign_quote"), MsgBoxStyle.Information)
                        Continue While
                    End If
                    For Each sli As ListViewItem In tlvSigns.Items
                        If sli.Text.ToLower = sig.ToLower Then
                            MsgBox(GetLangText("sign_exist"), MsgBoxStyle.Information)
                            Continue While
                        End If
                    Next
                    Exit While
                End While
                ' The stored record is renamed under its old name before the list text changes. A
                ' bold (default) signature also updates defSign, so the default follows the new
                ' name.
                UpdateSign(tlvSigns.SelectedItems(0).Text, "name", sig)
                tlvSigns.SelectedItems(0).Text = sig
                If tlvSigns.SelectedItems(0).Font.Bold Then
                    My.Settings.defSign = sig
                    My.Settings.Save()
                End If
                LoadSignsMain()
            Case "bSDel"
                DelSign()
            Case "bSDefault"
                With tlvSigns
                    If .SelectedItems.Count < 1 Then Exit Sub
                    If .SelectedItems(0).Font.Bold Then Exit Sub
                    For Each lvi As ListViewItem In .Items
                        lvi.Font = .Font
                    Next
                    ' Uses the same bold-marks-default scheme as the account and proxy lists,
                    ' storing the signature's name in defSign.
                    Dim sel As ListViewItem = .SelectedItems(0)
                    sel.Font = New Font(sel.Font, sel.Font.Style Or FontStyle.Bold)
                    My.Settings.defSign = sel.Text
                    My.Settings.Save()
                    LoadSignsMain()
                End With
            Case "bSOpen"
                ' A cancelled dialog leaves FileName empty, so nothing changes. Otherwise the
                ' selected signature becomes a file signature with the chosen path as its content,
                ' and the text box is cleared.
                With New OpenFileDialog
                    .Filter = GetLangText("sign_filter")
                    .Multiselect = False
                    .ShowDialog()
                    If .FileName.Length > 0 Then
                        tbFile.Text = .FileName
                        UpdateSign(tlvSigns.SelectedItems(0).Text, "type", "F")
                        UpdateSign(tlvSigns.SelectedItems(0).Text, "content", tbFile.Text)
                        tbSign.Text = ""
                    End If
                End With
            Case "bSView"
                ' If the box holds the missing-file message set in tlvSigns_ItemSelectionChanged,
                ' the check fails and the warning shows that text.
                If FileIO.FileSystem.FileExists(tbFile.Text) Then
                    TSSFL.Utility.TFile.ExecFileFolder(tbFile.Text)
                Else
                    MsgBox(GetLangText("sign_no_exist") & vbCrLf & tbFile.Text, MsgBoxStyle.Exclamation)
                End If

            Case "bTest"
                ' Tests the selected account, or the first one when none is selected; all
                ' selections are cleared and only the tested row is reselected. When cbProxy is
                ' checked but no default proxy is stored, the user is sent to the proxy tab
                ' instead.
                If tc.SelectedIndex = 0 Then
                    If tlvSMTPs.Items.Count < 1 Then
                        MsgBox(GetLangText("no_smtp_test"), MsgBoxStyle.Information)
                        Return
                    End If
                    If cbProxy.Checked AndAlso My.Settings.defProxy.Length < 1 Then
                        MsgBox(GetLangText("need_proxy_test"), MsgBoxStyle.Information)
                        tc.SelectedIndex = 1
                        Return
                    End If

                    Dim lvi As ListViewItem
                    If tlvSMTPs.SelectedItems.Count > 0 Then
                        lvi = tlvSMTPs.SelectedItems(0)
                        For Each li As ListViewItem In tlvSMTPs.SelectedItems
                            li.Selected = False
                        Next
                    Else
                        lvi = tlvSMTPs.Items(0)
                    End If
                    lvi.Selected = True
                    ' WaitPrompt and AfterPrompt bracket the blocking test. The proxy argument is
                    ' the stored defProxy string, or empty when proxies are off; IIf returns
                    ' Object, hence the ToString.
                    WaitPrompt(GetLangText("test_smtp"), Me, lProgress)

                    If TestSMTP(lvi.SubItems(2).Text, IIf(cbProxy.Checked, My.Settings.defProxy, "").ToString) Then
                        MsgBox(GetLangText("conn_smtp_succ"), MsgBoxStyle.Information)
                    Else
                        MsgBox(GetLangText("conn_smtp_unsu"), MsgBoxStyle.Exclamation)
                    End If
                    AfterPrompt(Me, lProgress)

                ElseIf tc.SelectedIndex = 1 Then

                    If tlvProxies.Items.Count < 1 Then
                        MsgBox(GetLangText("no_proxy_test"), MsgBoxStyle.Information)
                        Return
                    End If
                    Dim lvi As ListViewItem
                    If tlvProxies.SelectedItems.Count > 0 Then
                        lvi = tlvProxies.SelectedItems(0)
                        For Each li As ListViewItem In tlvProxies.SelectedItems
                            li.Selected = False
                        Next
                    Else
                        lvi = tlvProxies.Items(0)
                    End If
                    lvi.Selected = True
                    WaitPrompt(GetLangText("test_proxy"), Me, lProgress)

                    ' The proxy test passes the row's first three columns, the same fields stored
                    ' as defProxy.
                    If TestProxy(lvi.Text, lvi.SubItems(1).Text, lvi.SubItems(2).Text) Then
                        MsgBox(GetLangText("conn_proxy_succ"), MsgBoxStyle.Information)
                    Else
                        MsgBox(GetLangText("conn_proxy_unsu"), MsgBoxStyle.Exclamation)
                    End If
                    AfterPrompt(Me, lProgress)

                End If

            Case "bSave"
                ' Settings are written only when CheckSettings reports no problem.
                If CheckSettings() Then SaveSettings()
            Case "bRestore"
                ' Only Yes restores; No and Cancel both leave everything unchanged. After
                ' InitSettings, the preference controls are refilled from My.Settings.
                If MsgBox(GetLangText("restore_p"), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                    InitSettings()
                    LoadSettings()
                End If

        End Select

    End Sub

    Private Sub cmsSA_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles cmsSA.ItemClicked

        If Not startPath Like "*Debug" Then On Error Resume Next
        ' The menu is hidden before the modal editor opens. The clicked item's name picks the
        ' action code "AN", "AG" or "AH"; an item with any other name leaves Tag unchanged.
        cmsSA.Visible = False

        Select Case e.ClickedItem.Name
            Case "tsmiN"
                Tag = "AN"
            Case "tsmiG"
                Tag = "AG"
            Case "tsmiH"
                Tag = "AH"

        End Select
        SMTPEditor.ShowDialog()

    End Sub

    ''' <summary>
    ''' action is "E" to edit or "C" to copy, and it becomes the form's Tag. The target is the first
    ''' selected row or, with none selected, the first row; it is the only selected row when the
    ''' editor opens.
    ''' </summary>
    Private Sub EditOrCopySMTP(action As String)

        If Not startPath Like "*Debug" Then On Error Resume Next

        If tlvSMTPs.Items.Count < 1 Then
            MsgBox(IIf(action = "E", GetLangText("no_smtp_ed"), GetLangText("no_smtp_cp")).ToString, MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim lvi As ListViewItem
        If tlvSMTPs.SelectedItems.Count > 0 Then
            lvi = tlvSMTPs.SelectedItems(0)
            For Each li As ListViewItem In tlvSMTPs.SelectedItems
                li.Selected = False
            Next
        Else
            lvi = tlvSMTPs.Items(0)
        End If
        lvi.Selected = True

        Tag = action
        SMTPEditor.ShowDialog()

    End Sub

    ''' <summary>
    ''' Same selection and Tag scheme as EditOrCopySMTP, applied to the proxy list and its editor.
    ''' </summary>
    Private Sub EditOrCopyProxy(action As String)

        If Not startPath Like "*Debug" Then On Error Resume Next

        If tlvProxies.Items.Count < 1 Then
            MsgBox(IIf(action = "E", GetLangText("no_proxy_ed"), GetLangText("no_proxy_cp")).ToString, MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim lvi As ListViewItem
        If tlvProxies.SelectedItems.Count > 0 Then
            lvi = tlvProxies.SelectedItems(0)
            For Each li As ListViewItem In tlvProxies.SelectedItems
                li.Selected = False
            Next
        Else
            lvi = tlvProxies.Items(0)
        End If
        lvi.Selected = True

        Tag = action
        ProxyEditor.ShowDialog()

    End Sub

    Private Sub Shortcuts_KeyUp(sender As Object, e As KeyEventArgs) _
                                     Handles tlvProxies.KeyUp, tlvSMTPs.KeyUp, tlvSigns.KeyUp, tbSign.KeyUp

        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Delete on a list runs that list's delete button, F2 on the signature list renames, and
        ' Ctrl+A in the signature text selects all of it. The KeyEventArgs is passed on as the
        ' click's event arguments.
        Select Case CType(sender, Control).Name
            Case "tlvProxies"
                If e.KeyCode = Keys.Delete Then
                    Buttons_Click(bPSDel, e)
                End If
                Return
            Case "tlvSMTPs"
                If e.KeyCode = Keys.Delete Then
                    Buttons_Click(bSADel, e)
                End If
                Return
            Case "tlvSigns"
                Select Case e.KeyCode
                    Case Keys.Delete
                        Buttons_Click(bSDel, e)
                    Case Keys.F2
                        Buttons_Click(bSRename, e)
                End Select
                Return
            Case "tbSign"
                If e.KeyCode = Keys.A AndAlso e.Control Then
                    tbSign.SelectionStart = 0
                    tbSign.SelectionLength = tbSign.Text.Length
                End If
                Return
        End Select

    End Sub

    ''' <summary>
    ''' Double-clicking a row edits it through the same path as the edit button.
    ''' </summary>
    Private Sub ListViews_DoubleClick(sender As Object, e As EventArgs) Handles tlvSMTPs.DoubleClick, tlvProxies.DoubleClick

        If Not startPath Like "*Debug" Then On Error Resume Next

        Select Case CType(sender, Control).Name
            Case "tlvSMTPs"
                Buttons_Click(bSAEdit, e)
            Case "tlvProxies"
                Buttons_Click(bPSEdit, e)
        End Select

    End Sub

    ''' <summary>
    ''' Public so that code outside this form can switch the signature text box and both type radio
    ''' buttons together. bSMacro reads rbText.Enabled as its first condition.
    ''' </summary>
    Public Sub SetSignEnable(enable As Boolean)

        If Not startPath Like "*Debug" Then On Error Resume Next

        tbSign.Enabled = enable
        rbText.Enabled = enable
        rbFile.Enabled = enable

    End Sub

    ''' <summary>
    ''' With no signatures there is nothing to complete, so the result is True. Otherwise the active
    ''' mode needs non-blank input: tbSign in text mode, tbFile in file mode. On failure, focus
    ''' moves to the text box or the open button and False is returned.
    ''' </summary>
    Private Function CheckSign() As Boolean

        If Not startPath Like "*Debug" Then On Error Resume Next

        If tlvSigns.Items.Count > 0 Then
            If (rbText.Checked AndAlso tbSign.Text.Trim.Length < 1) _
                OrElse (rbFile.Checked AndAlso tbFile.Text.Trim.Length < 1) Then
                MsgBox(GetLangText("input_text"), MsgBoxStyle.Exclamation)
                If rbText.Checked Then
                    tbSign.Select()
                Else
                    bSOpen.Select()
                End If
                Return False
            End If
        End If

        Return True

    End Function

    Private Sub rbText_CheckedChanged(sender As Object, e As EventArgs) Handles rbText.CheckedChanged

        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Handles only rbText, but the two radio buttons change together, so this sets the
        ' controls for both modes: the text box for text, the open and view buttons for file.
        tbSign.Enabled = rbText.Checked
        bSOpen.Enabled = rbFile.Checked
        bSView.Enabled = rbFile.Checked
        If rbText.Checked Then tbSign.Select()

    End Sub

    Private Sub tlvSigns_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) _
                                              Handles tlvSigns.ItemSelectionChanged

        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Deselection events are skipped, so only the newly selected item loads. Type "T" means
        ' the content attribute is the text itself. Any other type treats it as a file path, which
        ' is shown only if the file exists and is otherwise replaced by a message.
        If Not e.IsSelected Then Exit Sub

        Dim xn As Xml.XmlNode = QuerySign(tlvSigns.SelectedItems(0).Text)

        If xn.Attributes("type").Value = "T" Then
            rbText.Checked = True
            tbSign.Text = xn.Attributes("content").Value
            tbFile.Text = ""
        Else
            rbFile.Checked = True
            tbFile.Text = IIf(FileIO.FileSystem.FileExists(xn.Attributes("content").Value), _
                                xn.Attributes("content").Value, GetLangText("file_no_exist2")).ToString
            tbSign.Text = ""
        End If

    End Sub

    Private Sub Macros_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
                                           Handles tsmiRec.DropDownItemClicked, tsmiSend.DropDownItemClicked,
                                                   tsmiMy.DropDownItemClicked, tsmiOth.DropDownItemClicked

        If Not startPath Like "*Debug" Then On Error Resume Next

        ' The clicked macro's name is wrapped in braces and replaces the selection at the caret: a
        ' macro named Name inserts {Name}. Focus then returns to the text box.
        cmsMacros.Visible = False
        tbSign.SelectedText = "{" & e.ClickedItem.Text & "}"
        tbSign.Select()

    End Sub

    Private Sub tbSign_LostFocus(sender As Object, e As EventArgs) Handles tbSign.LostFocus

        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Text signatures are saved when the box loses focus. Blank text is never written, so
        ' clearing the box keeps the stored content.
        If tbSign.Enabled AndAlso tbSign.Text.Trim.Length > 0 Then
            UpdateSign(tlvSigns.SelectedItems(0).Text, "type", "T")
            UpdateSign(tlvSigns.SelectedItems(0).Text, "content", tbSign.Text.Trim)
        End If

    End Sub

    Private Sub LoadFonts()

        If Not startPath Like "*Debug" Then On Error Resume Next

        ' The font list is cleared and refilled from the font families installed on this machine.
        cbFontName.Items.Clear()
        With New Drawing.Text.InstalledFontCollection
            For Each ff As Drawing.FontFamily In .Families
                cbFontName.Items.Add(ff.Name)
            Next
        End With

    End Sub

    Private Sub cbGetCopy_CheckedChanged(sender As Object, e As EventArgs) _
                                         Handles cbGetCopy.CheckedChanged, cbEmpty.CheckedChanged

        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Also raised by cbEmpty, but the enabled state always follows cbGetCopy. Focus moves to
        ' the address only when cbGetCopy itself changed.
        tbGetCopy.Enabled = cbGetCopy.Checked
        If tbGetCopy.Enabled AndAlso sender Is cbGetCopy Then tbGetCopy.Select()

    End Sub

    ''' <summary>
    ''' Überprüft die Werte, die der Benutzer eingegeben hat.
    ''' </summary>
    Private Function CheckSettings() As Boolean

        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Checks run in order and stop at the first problem, switching to the tab that holds it.
        ' First comes proxy use with an empty proxy list (tab 1). Then comes an invalid copy
        ' address, or one equal to defSMTP ignoring case (tab 3).
        If cbProxy.Checked AndAlso tlvProxies.Items.Count < 1 Then
            MsgBox(GetLangText("send_via_proxy"), MsgBoxStyle.Information)
            tc.SelectedIndex = 1
        ElseIf cbGetCopy.Checked Then
            If Not TSSFL.Net.Mail.TMailMessage.CheckEmailAddress(tbGetCopy.Text.Trim) Then
                MsgBox(GetLangText("invalid_ea"), MsgBoxStyle.Information)
                tc.SelectedIndex = 3
                tbGetCopy.Select()
            ElseIf tbGetCopy.Text.Trim.ToLower = My.Settings.defSMTP.ToLower Then
                MsgBox(GetLangText("same_ea"), MsgBoxStyle.Information)
                tc.SelectedIndex = 3
                tbGetCopy.Select()
            Else
                Return True
            End If
        Else
            Return True
        End If

        Return False

    End Function

    Private Sub tbGetCopy_GotFocus(sender As Object, e As EventArgs) Handles tbGetCopy.GotFocus

        If Not startPath Like "*Debug" Then On Error Resume Next

        tbGetCopy.SelectAll()

    End Sub

    Private Sub LoadSettings()

        If Not startPath Like "*Debug" Then On Error Resume Next

        cbFontName.Text = My.Settings.defFont
        cbSize.Text = My.Settings.defSize
        ' The preview converts the point size to pixels at 96 per inch: size 12 gives 12 / 72 * 96
        ' = 16 pixels. A family without a regular style falls back to italic.
        Dim ff As New Drawing.FontFamily(cbFontName.Text)
        lPreview.Font = New Font(ff, CInt(cbSize.Text) / 72 * 96,
                                 IIf(ff.IsStyleAvailable(FontStyle.Regular), FontStyle.Regular, FontStyle.Italic), GraphicsUnit.Pixel)

        nudSendInterval.Value = My.Settings.oboInterval
        nudThreads.Value = My.Settings.maxThreads
        If My.Settings.defMailType = "P" Then
            rbPlain.Checked = True
        Else
            rbRich.Checked = True
        End If
        cbProxy.Checked = My.Settings.useProxy
        cbSign.Checked = My.Settings.addSign
        cbGetCopy.Checked = My.Settings.getCopy
        ' The copy address is shown only when copies are enabled. SaveSettings likewise writes it
        ' only then, so a previous address stays stored while copies are off.
        If cbGetCopy.Checked Then tbGetCopy.Text = My.Settings.copyEmail
        cbExamples.Checked = My.Settings.showExample
        If My.Settings.startPos = "M" Then
            rbMax.Checked = True
        Else
            rbTray.Checked = True
        End If
        nudReInter.Value = My.Settings.resendInterval
        nudTimes.Value = My.Settings.resendTimes
        nudFailedInter.Value = My.Settings.failedInterval
        nudFailedTimes.Value = My.Settings.failedTimes
        cbEmpty.Checked = My.Settings.emptyFolder

    End Sub

    Private Sub SaveSettings()

        If Not startPath Like "*Debug" Then On Error Resume Next

        My.Settings.useProxy = cbProxy.Checked
        My.Settings.addSign = cbSign.Checked
        My.Settings.defFont = cbFontName.Text
        My.Settings.defSize = cbSize.Text
        ' Mail type and start position are stored as one-letter codes, "P" or "R" and "M" or "T".
        ' LoadSettings treats any value other than "P" as rich and any value other than "M" as
        ' tray.
        My.Settings.defMailType = IIf(rbPlain.Checked, "P", "R").ToString
        My.Settings.oboInterval = nudSendInterval.Value
        My.Settings.maxThreads = nudThreads.Value
        My.Settings.getCopy = cbGetCopy.Checked
        My.Settings.startPos = IIf(rbMax.Checked, "M", "T").ToString
        My.Settings.resendInterval = nudReInter.Value
        My.Settings.resendTimes = nudTimes.Value
        My.Settings.failedInterval = nudFailedInter.Value
        My.Settings.failedTimes = nudFailedTimes.Value
        My.Settings.emptyFolder = cbEmpty.Checked
        My.Settings.showExample = cbExamples.Checked
        If cbGetCopy.Checked Then My.Settings.copyEmail = tbGetCopy.Text.Trim
        My.Settings.Save()

        MsgBox(GetLangText("save_succ"), MsgBoxStyle.Information)

    End Sub

    Private Sub Font_SelectedIndexChanged(sender As Object, e As EventArgs) _
                                          Handles cbFontName.SelectedIndexChanged, cbSize.SelectedIndexChanged

        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Rebuilds the preview only when both a font name and a size are present, using the same
        ' point-to-pixel conversion as LoadSettings.
        If cbFontName.Text.Length > 0 AndAlso cbSize.Text.Length > 0 Then
            Dim ff As New Drawing.FontFamily(cbFontName.Text)
            lPreview.Font = New Font(ff, CInt(cbSize.Text) / 72 * 96,
                                     IIf(ff.IsStyleAvailable(FontStyle.Regular), FontStyle.Regular, FontStyle.Italic), GraphicsUnit.Pixel)
        End If

    End Sub

    Private Sub LoadLangText()

        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Captions come from language text keyed by each control's AccessibleDescription, and
        ' controls without a key keep their text. The walk covers the form's own controls, tab
        ' pages, the controls on those pages and one level inside group boxes. List column headers
        ' use their Tag as the key, and buttons on tab pages use AccessibleName as the tooltip
        ' key.
        Me.Text = GetLangText(Me.AccessibleDescription)

        For Each c As Control In Me.Controls
            If c.AccessibleDescription IsNot Nothing Then
                If c.AccessibleDescription.Length > 0 Then c.Text = GetLangText(c.AccessibleDescription)
            End If
            If TypeOf c Is TabControl Then
                For Each tp As TabPage In CType(c, TabControl).TabPages
                    If tp.AccessibleDescription IsNot Nothing Then
                        If tp.AccessibleDescription.Length > 0 Then tp.Text = GetLangText(tp.AccessibleDescription)
                    End If
                    For Each c2 As Control In tp.Controls
                        If c2.AccessibleDescription IsNot Nothing Then
                            If c2.AccessibleDescription.Length > 0 Then c2.Text = GetLangText(c2.AccessibleDescription)
                        End If
                        If TypeOf c2 Is TSSFL.UIControl.TListView Then
                            For Each ch As ColumnHeader In CType(c2, TSSFL.UIControl.TListView).Columns
                                If ch.Tag IsNot Nothing Then
                                    If ch.Tag.ToString.Length > 0 Then ch.Text = GetLangText(ch.Tag.ToString)
                                End If
                            Next
                        End If
                        If TypeOf c2 Is GroupBox Then
                            For Each c3 As Control In c2.Controls
                                If c3.AccessibleDescription IsNot Nothing Then
                                    If c3.AccessibleDescription.Length > 0 Then c3.Text = GetLangText(c3.AccessibleDescription)
                                End If
                            Next
                        End If
                        If TypeOf c2 Is Button Then
                            If c2.AccessibleName IsNot Nothing Then
                                If c2.AccessibleName.ToString.Length > 0 Then tt.SetToolTip(c2, GetLangText(c2.AccessibleName.ToString))
                            End If
                        End If
                    Next
                Next
            End If
        Next

        ' Items of both context menus are translated by the same key rule. Only top-level
        ' ToolStripMenuItems are visited, so their dropdown entries keep their text.
        For Each o In cmsSA.Items
            If TypeOf o Is ToolStripMenuItem Then
                With CType(o, ToolStripMenuItem)
                    If .AccessibleDescription IsNot Nothing Then
                        If .AccessibleDescription.Length > 0 Then _
                            .Text = GetLangText(.AccessibleDescription)
                    End If
                End With
            End If
        Next
        For Each o In cmsMacros.Items
            If TypeOf o Is ToolStripMenuItem Then
                With CType(o, ToolStripMenuItem)
                    If .AccessibleDescription IsNot Nothing Then
                        If .AccessibleDescription.Length > 0 Then _
                            .Text = GetLangText(.AccessibleDescription)
                    End If
                End With
            End If
        Next

    End Sub

End Class
