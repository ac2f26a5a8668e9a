' Shows a log of past send runs. It has a summary list of runs filtered by date range and
' template, a detail list of one run's records, and a pie chart of that run's three result groups.
' Changing any filter control calls LoadLogs, which passes the chosen date range and template to
' DataService.LoadLog. Selecting a summary row rebuilds the detail list from the row's Tag string
' and redraws the chart from the Tags of subitems 8 to 10. Each handler turns on On Error Resume
' Next unless Declarer.startPath ends in "Debug", and all visible text comes through
' SelfService.GetLangText.
Imports TSSFL.Utility
Imports TSSFL.UIControl
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing

Public Class LogViewer

    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The Like pattern matches only when startPath ends with "Debug". Only then does an error
        ' stop the handler; otherwise each failing statement is skipped. The same guard opens
        ' every other method here.
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        LoadLangText()
        ' The image order is 0 success, 1 failure, 2 cancelled. The header icons below and the
        ' ImageIndex values set in tlvS_SelectedIndexChanged both rely on this order.
        il.Images.Clear()
        il.Images.Add(My.Resources.Resources.success16)
        il.Images.Add(My.Resources.Resources.failed16)
        il.Images.Add(My.Resources.Resources.cancelled16)
        tlvS.Columns(8).ImageIndex = 0
        tlvS.Columns(9).ImageIndex = 1
        tlvS.Columns(10).ImageIndex = 2
        Dim templateDir As IO.DirectoryInfo
        With pc
            ' The slice settings are three-element arrays in the same success, failure, cancelled
            ' order that UpdateChart uses for Values and Texts.
            .SliceRelativeDisplacements = New Single() {0.06F, 0.06F, 0.06F}
            .Colors = New System.Drawing.Color() {Drawing.Color.FromArgb(122, Color.ForestGreen), Drawing.Color.FromArgb(122, Color.Red), Drawing.Color.FromArgb(122, Color.Chocolate)}
            .ToolTips = {SelfService.GetLangText("succ"), SelfService.GetLangText("failure"), SelfService.GetLangText("cancelled")}
            .FitChart = True
            .EdgeColorType = System.Drawing.PieChart.EdgeColorType.LighterThanSurface
            .EdgeLineWidth = 1.0F
            .SliceRelativeHeight = 0.06F
            .ShadowStyle = System.Drawing.PieChart.ShadowStyle.GradualShadow
            .InitialAngle = 60
            .LeftMargin = 3
            .TopMargin = 3
            .RightMargin = 3
            .BottomMargin = 90
        End With

        ' Setting this can raise rbExact_CheckedChanged, which enables cbExact, disables the date
        ' pickers and calls LoadLogs.
        rbExact.Checked = True

        ' Add items to Relative period combobox
        cbExact.Items.Clear()
        ' Each relative period is a language text, and four of them are followed by a formatted
        ' date or month name. LoadLogs matches these by prefix pattern because the suffix changes
        ' with the current date.
        cbExact.Items.Add(SelfService.GetLangText("today2") & Format(Now, "MMMM dd"))
        cbExact.Items.Add(SelfService.GetLangText("yester") & Format(Now.AddDays(-1), "MMMM dd"))
        cbExact.Items.Add(SelfService.GetLangText("last7"))
        cbExact.Items.Add(SelfService.GetLangText("last30"))
        cbExact.Items.Add(SelfService.GetLangText("this_mon") & Format(Now, "MMMM"))
        cbExact.Items.Add(SelfService.GetLangText("last_mon") & Format(Now.AddMonths(-1), "MMMM"))
        ' select first option
        cbExact.SelectedIndex = 0

        ' Both pickers start at the current time, so switching to a specific range first covers
        ' only today.
        dtpF.Value = Now
        dtpT.Value = Now

        ' Add items to Templates combo box
        cbEmails.Items.Clear()
        ' The first item is the language text for all templates, and LoadLogs turns it into an
        ' empty template filter.
        cbEmails.Items.Add(SelfService.GetLangText("all"))
        templateDir = New IO.DirectoryInfo(Declarer.tPath)
        ' Only .amsse files are listed, and they are shown without the extension. Personalized
        ' templates are kept only for the current language: with My.Settings.lang set to en, only
        ' simple-personalized-template-en is added and the other language variants are skipped.
        For Each fi As FileInfo In templateDir.GetFiles
            If fi.Extension.ToLower = ".amsse" Then
                If fi.Name Like "simple-personalized-template-*" Then
                    If fi.Name = "simple-personalized-template-" & My.Settings.lang & ".amsse" Then cbEmails.Items.Add(fi.Name.Replace(".amsse", ""))
                Else
                    cbEmails.Items.Add(fi.Name.Replace(".amsse", ""))
                End If
            End If
        Next
        ' Selecting index 0 changes the combo text and can raise TextChanged, which reaches
        ' FilterChanged and loads the logs.
        cbEmails.SelectedIndex = 0

        ' Add sort symbol
        With tlvS.Columns(3)
            ' The summary list starts sorted on column 3 descending and the detail list on column
            ' 0 ascending. The header arrows must match these, because tlv_ColumnClick strips and
            ' re-adds them.
            .Text = String.Format("{0} ▼", .Text)
            tlvS.ListViewItemSorter = New TSSFL.UIControl.ListViewItemComparer(3, SortOrder.Descending)
            tlvS.Sorting = SortOrder.Descending
        End With
        With tlvD.Columns(0)
            .Text = String.Format("{0} ▲", .Text)
            tlvD.ListViewItemSorter = New TSSFL.UIControl.ListViewItemComparer(0, SortOrder.Ascending)
            tlvD.Sorting = SortOrder.Ascending
        End With
    End Sub

#Region "Click full detail tlv"
    ''' <summary>
    ''' Shared by both lists. All arrow marks are removed first so only the clicked column carries
    ''' one. The direction flips from the list's current Sorting even when a different column is
    ''' clicked, so a list sorted descending on column 3 becomes ascending on whichever column is
    ''' clicked next. Assigning a new comparer makes the list resort.
    ''' </summary>
    Private Sub tlv_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles tlvS.ColumnClick, tlvD.ColumnClick
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Dim tlv As TListView
        tlv = DirectCast(sender, TListView)
        ' Remove Sort Symbol
        For Each ch As ColumnHeader In tlv.Columns
            ch.Text = ch.Text.Replace(" ▼", "").Replace(" ▲", "")
        Next

        ' Figure out the new sorting order.
        If tlv.Sorting = SortOrder.Ascending Then
            tlv.Sorting = SortOrder.Descending
            With tlv.Columns(e.Column)
                .Text = String.Format("{0} ▼", .Text)
            End With
        Else
            tlv.Sorting = SortOrder.Ascending
            With tlv.Columns(e.Column)
                .Text = String.Format("{0} ▲", .Text)
            End With
        End If

        ' Sort.
        tlv.ListViewItemSorter = New TSSFL.UIControl.ListViewItemComparer(e.Column, tlv.Sorting)

    End Sub

#End Region

    ''' <summary>
    ''' Opens the selected run's template in Notepad. The path is built from Declarer.tPath, the
    ''' item's text and .amsse, and if that file does not exist the user gets a message instead.
    ''' </summary>
    Private Sub tlvS_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlvS.DoubleClick
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next

        If tlvS.SelectedItems.Count > 0 Then
            With tlvS.SelectedItems(0)
                Dim templateFile As String = Declarer.tPath & .Text & ".amsse"
                If FileIO.FileSystem.FileExists(templateFile) Then
                    Shell("notepad.exe """ & templateFile & """", AppWinStyle.NormalFocus)
                Else
                    MsgBox(SelfService.GetLangText("unsaved_temp"), MsgBoxStyle.Exclamation)
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' The detail list is cleared before the selection check, so with no selection it stays empty
    ''' and the label at the end reports zero records.
    ''' </summary>
    Private Sub tlvS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlvS.SelectedIndexChanged

        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        tlvD.Items.Clear()
        If tlvS.SelectedItems.Count < 1 Then
        Else
            'Make pie chart
            UpdateChart()

            'update full detail tlv
            Dim s1 As String = tlvS.SelectedItems(0).Tag.ToString()
            ' The Tag holds every record of the run, with records joined by "||||" and fields by
            ' "||". For example, a||b||c||d||||e||f||g||h gives two rows of four fields. Any piece
            ' that does not split into exactly four fields, such as an empty trailing piece, is
            ' skipped.
            Dim items() As String = Split(s1, "||||")
            Dim row() As String

            Dim lvitem As ListViewItem
            For Each item In items
                row = Split(item, "||")
                If row.Length <> 4 Then Continue For
                lvitem = tlvD.Items.Add(row(0))
                ' Item style is turned off so the result column can get its own fore color.
                lvitem.UseItemStyleForSubItems = False
                lvitem.SubItems.Add(row(1))
                lvitem.SubItems.Add(row(2))
                ' The result text is compared with the current language texts, so a status text
                ' that matches none of them gets no color or icon. The image indexes follow the
                ' order loaded into il.
                Select Case lvitem.SubItems(2).Text
                    Case SelfService.GetLangText("succ")
                        lvitem.SubItems(2).ForeColor = Color.ForestGreen
                        lvitem.ImageIndex = 0
                    Case SelfService.GetLangText("failure")
                        lvitem.SubItems(2).ForeColor = Color.Red
                        lvitem.ImageIndex = 1
                    Case SelfService.GetLangText("cancelled")
                        lvitem.SubItems(2).ForeColor = Color.Chocolate
                        lvitem.ImageIndex = 2
                End Select
                lvitem.SubItems.Add(row(3))
            Next

            ' Sort.
            tlvD.Sort()
            If tlvD.Items.Count > 0 Then tlvD.Items(0).Selected = True
        End If
        'make detail label
        lDetail.Text = SelfService.GetLangText("detail2") & tlvD.Items.Count & ", " & SelfService.GetLangText("context")
    End Sub

    Private Sub UpdateChart()
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next

        ' Subitems 8 to 10 sit under the headers that carry the success, failure and cancelled
        ' icons. Their Tags have the text BYNUM removed before conversion.
        With tlvS.SelectedItems(0)
            ' When all three numbers are 0, the chart gets three equal slices labelled N/A.
            ' Otherwise the numbers become the slice sizes, and as whole numbers with a percent
            ' sign they become the labels: Tags BYNUM70, BYNUM20 and BYNUM10 give slices labelled
            ' 70%, 20% and 10%.
            If CInt(.SubItems(8).Tag.ToString().Replace("BYNUM", "")) + CInt(.SubItems(9).Tag.ToString().Replace("BYNUM", "")) + CInt(.SubItems(10).Tag.ToString().Replace("BYNUM", "")) = 0 Then
                pc.Values = New Decimal() {1D, 1D, 1D}
                pc.Texts = {"N/A", "N/A", "N/A"}
            Else
                pc.Values = New Decimal() {CDec(.SubItems(8).Tag.ToString().Replace("BYNUM", "")), CDec(.SubItems(9).Tag.ToString().Replace("BYNUM", "")), CDec(.SubItems(10).Tag.ToString().Replace("BYNUM", ""))}
                pc.Texts = New String() {CInt(.SubItems(8).Tag.ToString().Replace("BYNUM", "")).ToString() & "%", CInt(.SubItems(9).Tag.ToString().Replace("BYNUM", "")).ToString() & "%", CInt(.SubItems(10).Tag.ToString().Replace("BYNUM", "")).ToString() & "%"}
            End If
        End With
    End Sub

#Region "Resize controls"
    ''' <summary>
    ''' Lays controls out top to bottom: tips label, tips box, filter panel, summary label and
    ''' summary list. Below these, the detail label and detail list sit left of the pie chart, which
    ''' is anchored to the bottom-right corner. The -1 and -2 offsets make adjacent borders overlap,
    ''' and the height is kept at 600 or more.
    ''' </summary>
    Private Sub Me_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next

        If Me.Height < 600 Then Me.Height = 600

        lTips.Location = New Point(9, 9)
        lTips.Width = Me.ClientSize.Width - 18

        tbTips.Location = New Point(9, lTips.Top + lTips.Height - 1)
        tbTips.Width = lTips.Width

        pFC.Location = New Point(9, tbTips.Top + tbTips.Height - 2)

        lFC.Location = New Point(-1, 0)
        pFC.Width = Me.ClientSize.Width - 18
        lFC.Width = pFC.Width + 1
        ' The template box is stretched to 9 pixels short of the panel edge only when that width
        ' is positive.
        If pFC.Width - cbEmails.Left - 9 > 0 Then cbEmails.Width = pFC.Width - cbEmails.Left - 9

        pc.Location = New Point(Me.ClientSize.Width - pc.Width - 9, Me.ClientSize.Height - pc.Height - 9)
        l3D.Location = New Point(pc.Left, pc.Top - l3D.Height + 1)
        l3D.Width = pc.Width
        lDetail.Location = New Point(9, l3D.Top)
        lDetail.Width = pc.Left - 9 + 1
        tlvD.Location = New Point(9, pc.Top)
        tlvD.Size = New Size(lDetail.Width, pc.Height)
        '' set tlvD columns width
        tlvD.Columns(0).Width = 250
        Dim SumWidth As Integer
        SumWidth += tlvD.Columns(0).Width
        tlvD.Columns(1).Width = 200
        SumWidth += tlvD.Columns(1).Width
        tlvD.Columns(2).Width = 80
        SumWidth += tlvD.Columns(2).Width
        tlvD.Columns(3).Width = tlvD.Width - 30 - SumWidth

        lSum.Location = New Point(9, pFC.Top + pFC.Height - 1)
        lSum.Width = pFC.Width
        tlvS.Location = New Point(9, lSum.Top + lSum.Height - 1)
        tlvS.Width = pFC.Width
        tlvS.Height = lDetail.Top - tlvS.Top + 1

        '' resize tlvS columns
        Dim SumWidth2 As Integer
        ' Summary columns 1 to 10 read their widths from their Tags, which must convert to
        ' integers. Column 0 gets what remains of the list width less 30.
        tlvS.Columns(1).Width = CInt(tlvS.Columns(1).Tag)
        SumWidth2 += tlvS.Columns(1).Width
        tlvS.Columns(2).Width = CInt(tlvS.Columns(2).Tag)
        SumWidth2 += tlvS.Columns(2).Width
        tlvS.Columns(3).Width = CInt(tlvS.Columns(3).Tag)
        SumWidth2 += tlvS.Columns(3).Width
        tlvS.Columns(4).Width = CInt(tlvS.Columns(4).Tag)
        SumWidth2 += tlvS.Columns(4).Width
        tlvS.Columns(5).Width = CInt(tlvS.Columns(5).Tag)
        SumWidth2 += tlvS.Columns(5).Width
        tlvS.Columns(6).Width = CInt(tlvS.Columns(6).Tag)
        SumWidth2 += tlvS.Columns(6).Width
        tlvS.Columns(7).Width = CInt(tlvS.Columns(7).Tag)
        SumWidth2 += tlvS.Columns(7).Width
        tlvS.Columns(8).Width = CInt(tlvS.Columns(8).Tag)
        SumWidth2 += tlvS.Columns(8).Width
        tlvS.Columns(9).Width = CInt(tlvS.Columns(9).Tag)
        SumWidth2 += tlvS.Columns(9).Width
        tlvS.Columns(10).Width = CInt(tlvS.Columns(10).Tag)
        SumWidth2 += tlvS.Columns(10).Width
        tlvS.Columns(0).Width = tlvS.Width - 30 - SumWidth2
    End Sub
#End Region

#Region "Load Log"
    ''' <summary>
    ''' One handler serves all filter controls and dispatches on the sender's Name. A period or date
    ''' change reloads only when its radio button is the active mode. A template change always
    ''' reloads, and blank template text is first reset to the all text.
    ''' </summary>
    Private Sub FilterChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbExact.SelectedIndexChanged, dtpF.ValueChanged, dtpT.ValueChanged, cbEmails.TextChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Select Case DirectCast(sender, Control).Name
            Case "cbExact"
                If rbExact.Checked Then LoadLogs()
            Case "dtpF", "dtpT"
                If rbSpecific.Checked Then LoadLogs()
            Case "cbEmails"
                If cbEmails.Text.Trim.Length < 1 Then cbEmails.Text = SelfService.GetLangText("all")
                LoadLogs()
        End Select
    End Sub

    ''' <summary>
    ''' Shows a wait prompt in lProgress, loads, and then calls AfterPrompt. The template filter is
    ''' the trimmed combo text, or an empty string when that text in lowercase equals the all_l
    ''' text.
    ''' </summary>
    Private Sub LoadLogs()
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        SelfService.WaitPrompt(SelfService.GetLangText("load_log"), Me, lProgress)
        Dim Template As String = cbEmails.Text.Trim
        If Template.ToLower = SelfService.GetLangText("all_l") Then Template = ""
        ' Date flag is exact period
        If rbExact.Checked Then
            ' Relative periods are recognized by their language-text prefix or by exact text. Last
            ' 7 days runs from six days back to now, which is seven calendar days including today,
            ' and last 30 days likewise starts 29 days back.
            If cbExact.Text Like SelfService.GetLangText("today2") & "*" Then
                DataService.LoadLog(Now, Now, Template)
            ElseIf cbExact.Text Like SelfService.GetLangText("yester") & "*" Then
                DataService.LoadLog(Now.AddDays(-1), Now.AddDays(-1), Template)
            ElseIf cbExact.Text = SelfService.GetLangText("last7") Then
                DataService.LoadLog(Now.AddDays(-6), Now, Template)
            ElseIf cbExact.Text = SelfService.GetLangText("last30") Then
                DataService.LoadLog(Now.AddDays(-29), Now, Template)
            ElseIf cbExact.Text Like SelfService.GetLangText("this_mon") & "*" Then
                DataService.LoadLog(New DateTime(Now.Year, Now.Month, 1), Now, Template)
            ElseIf cbExact.Text Like SelfService.GetLangText("last_mon") & "*" Then
                ' This month runs from day 1 to now. Last month runs from its day 1 to its final
                ' day, taken from DaysInMonth, so when the previous month has 30 days the range
                ' ends on day 30.
                Dim lastMonth As DateTime = Now.AddMonths(-1)
                DataService.LoadLog(New DateTime(lastMonth.Year, lastMonth.Month, 1), New DateTime(lastMonth.Year, lastMonth.Month, DateTime.DaysInMonth(lastMonth.Year, lastMonth.Month)), Template)
            End If
        Else
            ' Specific mode passes the two picker values unchanged.
            DataService.LoadLog(dtpF.Value, dtpT.Value, Template)
        End If
        SelfService.AfterPrompt(Me, lProgress)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when rbExact becomes checked and when it becomes unchecked, so
    ''' this one handler covers both modes. It enables the matching controls, moves focus to the
    ''' first enabled one and reloads.
    ''' </summary>
    Private Sub rbExact_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbExact.CheckedChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        cbExact.Enabled = rbExact.Checked
        dtpF.Enabled = Not rbExact.Checked
        dtpT.Enabled = Not rbExact.Checked
        If cbExact.Enabled Then
            cbExact.Select()
        Else
            dtpF.Select()
        End If
        LoadLogs()
    End Sub
#End Region

    ''' <summary>
    ''' Double-clicking the tips box passes the log folder path to TFile.ExecFileFolder.
    ''' </summary>
    Private Sub tbTips_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTips.DoubleClick
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        TSSFL.Utility.TFile.ExecFileFolder(Declarer.logPath, AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Each control's AccessibleDescription is used as the key for its language text, and controls
    ''' without one keep their text. Only the form's direct controls and the children of direct
    ''' Panel controls are covered.
    ''' </summary>
    Private Sub LoadLangText()
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next

        Me.Text = SelfService.GetLangText(Me.AccessibleDescription)

        For Each ctl As Control In Me.Controls
            If ctl.AccessibleDescription IsNot Nothing AndAlso ctl.AccessibleDescription.Length > 0 Then
                ctl.Text = SelfService.GetLangText(ctl.AccessibleDescription)
            End If
            If TypeOf ctl Is Panel Then
                For Each ctl2 As Control In ctl.Controls
                    If ctl2.AccessibleDescription IsNot Nothing AndAlso ctl2.AccessibleDescription.Length > 0 Then
                        ctl2.Text = SelfService.GetLangText(ctl2.AccessibleDescription)
                    End If
                Next
            End If
        Next

        ' Context menu items are not in Controls, so they are translated here. Items that are not
        ' ToolStripMenuItem, such as separators, are skipped.
        For Each tsi As Object In cmsD.Items
            If TypeOf tsi Is ToolStripMenuItem Then
                Dim tsmi As ToolStripMenuItem = DirectCast(tsi, ToolStripMenuItem)
                If tsmi.AccessibleDescription IsNot Nothing AndAlso tsmi.AccessibleDescription.Length > 0 Then
                    tsmi.Text = SelfService.GetLangText(tsmi.AccessibleDescription)
                End If
            End If
        Next

        ' tlvS
        chEmailFile.Text = SelfService.GetLangText("temp")
        ' Column headers are not in the control tree either, so each gets its text from a fixed
        ' key.
        chStart.Text = SelfService.GetLangText("start_time")
        chEnd.Text = SelfService.GetLangText("end_time")
        chSpent.Text = SelfService.GetLangText("spent")
        chRecs.Text = SelfService.GetLangText("recs")
        chSucc.Text = SelfService.GetLangText("succ")
        chOBO.Text = SelfService.GetLangText("obo_q")
        chPlan.Text = SelfService.GetLangText("p_time")
        chMethod.Text = SelfService.GetLangText("method")
        chFailure.Text = SelfService.GetLangText("failure")
        chCancelled.Text = SelfService.GetLangText("cancelled")
        ' tlvD
        chRec.Text = SelfService.GetLangText("rec")
        chAcc.Text = SelfService.GetLangText("sma")
        chResult.Text = SelfService.GetLangText("result")
        chReason.Text = SelfService.GetLangText("fail_rea2")
    End Sub

    ''' <summary>
    ''' The menu is hidden first so it does not stay open over the message boxes. Copy failures
    ''' collects the column 0 text of each detail row whose result equals the failure text, joins
    ''' them with ", " and puts the result on the clipboard.
    ''' </summary>
    Private Sub cmsD_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsD.ItemClicked
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        cmsD.Visible = False
        Select Case e.ClickedItem.Name
            Case "tsmiCopyFailure"
                If tlvD.Items.Count < 1 Then
                    MsgBox(SelfService.GetLangText("no_data"), MsgBoxStyle.Information)
                    Exit Sub
                End If
                Dim strSend As String = String.Empty
                For Each lvi As ListViewItem In tlvD.Items
                    If lvi.SubItems(2).Text = SelfService.GetLangText("failure") Then
                        strSend &= lvi.Text & ", "
                    End If
                Next
                ' With no failure there is nothing to copy. Else this drops the trailing ", ",
                ' turning "a@x, b@y, " into "a@x, b@y".
                If strSend.Length < 1 Then
                    MsgBox(SelfService.GetLangText("no_data"), MsgBoxStyle.Information)
                    Exit Sub
                End If
                strSend = strSend.Substring(0, strSend.Length - 2)
                Clipboard.Clear()
                Clipboard.SetText(strSend)
                MsgBox(SelfService.GetLangText("copy_failure_succ"), MsgBoxStyle.Information)
        End Select
    End Sub
End Class
