' A scheduling dialog where the user picks one kind of schedule (yearly, monthly by date or by nth
' weekday, weekly, daily, hourly or one specific time), with optional resend repetition, and adds
' it as a row to Main.tlvSche. On show it localizes and lays out its controls, fills the weekday
' and day lists and sets defaults. Toggling any option re-enables only the matching inputs. Adding
' builds a culture-independent time spec for the row's Tag and a localized display text, rejects
' duplicates, sorts the list, then either saves or only flags the change.
Imports System.ComponentModel
Imports TSSFL.Utility.General

Public Class Schedule

    Private Sub Me_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' When startPath ends in "Debug" errors are raised; otherwise On Error Resume Next skips
        ' each failing statement. Every handler here starts this way.
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        LoadLangText()

        Me.Left = Main.Left + 16
        ' Places the dialog near Main's left edge and above a point derived from Main's toolbar
        ' height and splitter; the next line keeps it from going above the screen top.
        Me.Top = Main.Top + Main.ts.Height + Main.scLeft.SplitterDistance + 16 - Me.Height
        If Me.Top < 0 Then Me.Top = 0

        cbM2.Items.Clear()
        cbWeekday.Items.Clear()
        ' 3 to 9 April 2011 run Sunday through Saturday, so item index 0 is Sunday; that index,
        ' not the name, is stored for weekly and nth-weekday schedules.
        For i As Integer = 3 To 9
            cbM2.Items.Add(Format(New Date(2011, 4, i), "dddd"))
            cbWeekday.Items.Add(Format(New Date(2011, 4, i), "dddd"))
        Next
        ' Assigning today's weekday name selects the matching item.
        cbM2.Text = Format(Now, "dddd")
        cbWeekday.Text = Format(Now, "dddd")

        ' Checking rbMonthly raises RBs_CheckedChanged, which sets which inputs are enabled.
        rbMonthly.Checked = True
        cbM.SelectedIndex = 0
        ' "dd" gives e.g. "07", matching the "00"-formatted items from LoadLangText.
        cbMonthly.Text = Format(Now, "dd")

        cbRepeat.Checked = False

        ' Year 2015 has no 29 February, so day 29 or later in February is clamped to 28; only
        ' month and day of dtpYD are used later.
        Dim d As Integer = Now.Day
        If Now.Month = 2 Then
            If Now.Day > 28 Then d = 28
        End If
        dtpYD.Value = New Date(2015, Now.Month, d)

        nudInter.Value = My.Settings.resendInterval
        nudTimes.Value = My.Settings.resendTimes
    End Sub

    Private Sub RBs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbYearly.CheckedChanged, rbMonthly.CheckedChanged, rbMonthly2.CheckedChanged, rbWeekly.CheckedChanged, rbDaily.CheckedChanged, cbRepeat.CheckedChanged, rbHourly.CheckedChanged
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        ' Only the form's top-level controls are touched: all lists, pickers, labels and number
        ' boxes are disabled before the chosen option's inputs are re-enabled.
        For Each c As Control In Me.Controls
            If TypeOf c Is ComboBox _
            OrElse TypeOf c Is DateTimePicker _
            OrElse TypeOf c Is Label _
            OrElse TypeOf c Is NumericUpDown _
            Then c.Enabled = False
        Next

        ' Select Case True runs the first case whose condition is true.
        Select Case True
            Case rbYearly.Checked
                dtpYD.Enabled = True
                dtpYT.Enabled = True
            Case rbMonthly.Checked
                cbMonthly.Enabled = True
                dtpMT.Enabled = True
            Case rbMonthly2.Checked
                cbM.Enabled = True
                cbM2.Enabled = True
                dtpMT2.Enabled = True
            Case rbWeekly.Checked
                cbWeekday.Enabled = True
                dtpW.Enabled = True
            Case rbDaily.Checked
                dtpD.Enabled = True
            Case rbHourly.Checked
                nudHourly.Enabled = True
            Case rbSpec.Checked
                dtpS.Enabled = True
            Case cbRepeat.Checked
        End Select
        ' Repetition is checked separately, so it combines with any schedule option.
        If cbRepeat.Checked = True Then
            lInter.Enabled = True
            nudInter.Enabled = True
            lTimes.Enabled = True
            nudTimes.Enabled = True
            nudInter.Select()
        End If
    End Sub

    Private Sub Buttons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAdd.Click, bSet.Click
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        ' Both buttons share this handler and are told apart by control name.
        Select Case CType(sender, Control).Name
            Case "bAdd"
                Dim type, sche, timeSpec, repeat As String
                type = String.Empty
                sche = String.Empty
                timeSpec = String.Empty
                repeat = String.Empty

                Dim t As String = String.Empty
                Dim n As String = String.Empty
                ' Tag forms built here: Yearly "04-15 08:30", Monthly "07 08:30" or "LastDay
                ' 08:30", nth weekday "Second 1 09:00", Weekly "3 18:00", Daily "08:30", Hourly
                ' "05", Specific "2024-04-15 08:30".
                Select Case True
                    Case rbYearly.Checked
                        type = "Yearly"
                        sche = GetLangText("yearly2")
                        timeSpec = Format(dtpYD.Value, "MM-dd") & " " & Format(dtpYT.Value, "HH:mm")
                    Case rbMonthly.Checked
                        type = "Monthly"
                        sche = GetLangText("monthly3")
                        ' The localized last-day text becomes the fixed token "LastDay" so the Tag
                        ' does not depend on the UI language; it is turned back into localized
                        ' text for display.
                        timeSpec = cbMonthly.Text.Replace(GetLangText("last_day"), "LastDay") & " " & Format(dtpMT.Value, "HH:mm")
                    Case rbMonthly2.Checked
                        type = "Monthly"
                        sche = GetLangText("monthly3")
                        ' Indices follow the order cbM is filled in LoadLangText.
                        Select Case cbM.SelectedIndex
                            Case 0 : n = "First"
                            Case 1 : n = "Second"
                            Case 2 : n = "Third"
                            Case 3 : n = "Fourth"
                            Case 4 : n = "Fifth"
                            Case 5 : n = "Last"
                        End Select
                        timeSpec = n & " " & cbM2.SelectedIndex & " " & Format(dtpMT2.Value, "HH:mm")
                    Case rbWeekly.Checked
                        type = "Weekly"
                        sche = GetLangText("weekly2")
                        timeSpec = cbWeekday.SelectedIndex & " " & Format(dtpW.Value, "HH:mm")
                    Case rbDaily.Checked
                        type = "Daily"
                        sche = GetLangText("daily2")
                        timeSpec = Format(dtpD.Value, "HH:mm")
                    Case rbHourly.Checked
                        type = "Hourly"
                        sche = GetLangText("hourly2")
                        timeSpec = Format(nudHourly.Value, "00")
                    Case rbSpec.Checked
                        ' A specific time already in the past is refused and nothing is added.
                        If dtpS.Value < Now Then
                            MsgBox(GetLangText("past_time"), MsgBoxStyle.Information)
                            Exit Sub
                        End If
                        type = "Specific"
                        sche = GetLangText("spec1")
                        timeSpec = Format(dtpS.Value, "yyyy-MM-dd HH:mm")
                End Select
                If cbRepeat.Checked = True Then
                    ' E.g. interval 10 and times 3 give "10 * 3".
                    repeat = Convert.ToInt32(nudInter.Value) & " * " & Convert.ToInt32(nudTimes.Value)
                End If

                For Each li As ListViewItem In Main.tlvSche.Items
                    ' A duplicate is the same localized schedule label plus the same
                    ' culture-independent Tag.
                    If li.Text = sche AndAlso li.SubItems(1).Tag = timeSpec Then
                        MsgBox(GetLangText("item_exist"), vbInformation)
                        Exit Sub
                    End If
                Next

                ' t keeps the culture-independent form for the item's Tag. timeSpec is rewritten
                ' from here on as display text only.
                t = timeSpec
                Select Case type
                    Case "Weekly"
                        ' "3 18:00" becomes WeekdayName(4) & " 18:00"; the stored index is shifted
                        ' by one because WeekdayName counts from 1.
                        timeSpec = WeekdayName(CInt(timeSpec.Split(" "c)(0)) + 1) & " " & timeSpec.Split(" "c)(1)
                    Case "Monthly"
                        ' Only the nth-weekday form is rewritten; the lower-cased word ("second")
                        ' is the same language key cbM was filled from.
                        If InStrings(timeSpec.Split(" "c)(0), "First", "Second", "Third", "Fourth", "Fifth", "Last") Then
                            timeSpec = GetLangText(timeSpec.Split(" "c)(0).ToLower) & " " & WeekdayName(CInt(timeSpec.Split(" "c)(1)) + 1) & " " & timeSpec.Split(" "c)(2)
                        End If
                    Case "Yearly"
                        ' "04-15 08:30" is parsed as "2015-04-15 08:30:00" and shown with the
                        ' month name, e.g. "April 15 08:30".
                        timeSpec = Format(CDate("2015-" & timeSpec & ":00"), "MMMM dd HH:mm")
                    Case "Specific"
                        ' The date is shown in the culture's short date format, followed by the
                        ' last five characters, the HH:mm part.
                        timeSpec = Format(CDate(timeSpec & ":00"), "d") & " " & timeSpec.Substring(timeSpec.Length - 5)
                End Select

                Dim newItem = Main.tlvSche.Items.Add(sche)
                newItem.SubItems.Add(timeSpec.Replace("LastDay", GetLangText("last_day")))
                ' The Tag keeps the culture-independent spec that the duplicate check compares.
                newItem.SubItems(1).Tag = t
                newItem.SubItems.Add(repeat)

                Main.tlvSche.Sort()

                ' When Main's title shows the unsaved caption, the change is only flagged in
                ' templateChanged; otherwise SaveTemplate(False) runs at once.
                If Main.Text <> "Auto Mail Sender™ Standard Edition - " & GetLangText("unsaved_t") Then
                    SaveTemplate(False)
                Else
                    templateChanged = True
                End If
            Case "bSet"
                ' Main.Tag is set to 3 before Options opens modally over this dialog.
                Main.Tag = 3
                Options.ShowDialog(Me)
        End Select
    End Sub

    Private Sub Me_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.HelpButtonClicked
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        OpenRes(My.Settings.u_h_schedule)
        ' Cancelling stops the default help-cursor mode after the help resource is opened.
        e.Cancel = True
    End Sub

    Private Sub Me_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        OpenRes(My.Settings.u_h_schedule)
    End Sub

#Region "Language"
    Private Sub LoadLangText()
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        ' Each control's AccessibleDescription serves as its language key; controls with none or
        ' an empty one keep their text.
        Me.Text = GetLangText(Me.AccessibleDescription)
        For Each c As Control In Me.Controls
            If c.AccessibleDescription IsNot Nothing Then
                If c.AccessibleDescription.Length > 0 Then c.Text = GetLangText(c.AccessibleDescription)
            End If
        Next

        tt.SetToolTip(bSet, GetLangText(bSet.AccessibleName))

        ' Order must stay First to Last to match the index switch in Buttons_Click.
        cbM.Items.Clear()
        cbM.Items.Add(GetLangText("first"))
        cbM.Items.Add(GetLangText("second"))
        cbM.Items.Add(GetLangText("third"))
        cbM.Items.Add(GetLangText("fourth"))
        cbM.Items.Add(GetLangText("fifth"))
        cbM.Items.Add(GetLangText("last"))
        cbM.SelectedIndex = 0

        ' Items "01" to "31" plus the localized last-day entry, which Buttons_Click turns into
        ' "LastDay".
        cbMonthly.Items.Clear()
        For i As Integer = 1 To 31
            cbMonthly.Items.Add(Format(i, "00"))
        Next
        cbMonthly.Items.Add(GetLangText("last_day"))

        ' The input column starts 18 px right of the widest option label, so long translated
        ' labels push the inputs right.
        Dim iw As Integer = rbYearly.Width
        If rbMonthly.Width > iw Then iw = rbMonthly.Width
        If rbMonthly2.Width > iw Then iw = rbMonthly2.Width
        If rbWeekly.Width > iw Then iw = rbWeekly.Width
        If rbDaily.Width > iw Then iw = rbDaily.Width
        If rbHourly.Width > iw Then iw = rbHourly.Width
        If rbSpec.Width > iw Then iw = rbSpec.Width
        If cbRepeat.Width > iw Then iw = cbRepeat.Width
        iw += 9

        dtpYD.Left = iw + 9
        cbMonthly.Left = dtpYD.Left
        cbM.Left = dtpYD.Left
        cbM2.Left = cbM.Left + cbM.Width + 9
        cbWeekday.Left = dtpYD.Left
        dtpD.Left = dtpYD.Left
        nudHourly.Left = dtpYD.Left
        dtpS.Left = dtpYD.Left
        lInter.Left = dtpYD.Left

        ' Time pickers form a second column 9 px right of the date column.
        dtpYT.Left = dtpYD.Left + dtpYD.Width + 9
        dtpMT.Left = dtpYT.Left
        dtpMT2.Left = dtpYT.Left
        dtpW.Left = dtpYT.Left

        ' The form width follows the widest row, dtpS, plus a 9 px margin.
        Me.ClientSize = New Size(dtpS.Left + dtpS.Width + 9, Me.ClientSize.Height)

        bSet.Left = Me.ClientSize.Width - 1 - bSet.Width

        ' The space between lInter and bSet, minus both labels and 27 px of gaps, is split between
        ' the two number boxes; e.g. w = 101 gives CInt(50.5) = 50 (banker's rounding) and 51.
        Dim w As Integer = bSet.Left - 1 - 27 - lInter.Left - lInter.Width - lTimes.Width
        nudInter.Width = CInt(w / 2)
        nudTimes.Width = w - nudInter.Width
        nudInter.Left = lInter.Left + lInter.Width + 9
        lTimes.Left = nudInter.Left + nudInter.Width + 9
        nudTimes.Left = lTimes.Left + lTimes.Width + 9

        ' bClose and then bAdd are right-aligned with 9 px gaps.
        bClose.Left = Me.ClientSize.Width - 9 - bClose.Width
        bAdd.Left = bClose.Left - 9 - bAdd.Width
    End Sub
#End Region

End Class
