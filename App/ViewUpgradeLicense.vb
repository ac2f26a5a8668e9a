' Shows the current license in a list view (type, licensee, expiry, offer and monthly eMail
' usage), lets the user enter a new key, and edits the expiry-notice settings, which are saved
' when the form closes. On Shown, the translated texts load first, then the license rows, then the
' saved settings. License state such as licType, licExpire, serverDate and the spent counters is
' read from shared members declared outside this class, and a new key updates that state before
' the rows are redrawn.
Imports System.ComponentModel
Imports TSSFL.UIControl
Imports TSSFL.Net.Mail
Imports TSSFL.Utility.General
Imports TSSFL.Utility

Public Class ViewUpgradeLicense

    Private Const _TYPE As Integer = 0
    Private Const _TO As Integer = 1
    Private Const _EXPIRE As Integer = 2
    Private Const _OFFER As Integer = 4
    Private Const _SPENT As Integer = 5

    Private Sub Me_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ' Outside a path ending in Debug, runtime errors are skipped silently instead of being
        ' raised; every handler here starts the same way.
        If Not startPath Like "*Debug" Then On Error Resume Next
        SelfService.OpenRes(My.Settings.u_h_about)
        e.Cancel = True
    End Sub

    Private Sub Me_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        If Not startPath Like "*Debug" Then On Error Resume Next
        SelfService.OpenRes(My.Settings.u_h_about)
    End Sub

    Private Sub LoadSettings()
        If Not startPath Like "*Debug" Then On Error Resume Next
        cbGetNotice.Checked = My.Settings.expirationNotice
        nudAdvance.Value = CDec(My.Settings.noticeAdvance)
        tbEmail.Text = My.Settings.noticeEmail
    End Sub

    Private Sub LoadLicense()
        If Not startPath Like "*Debug" Then On Error Resume Next
        If licType = "E" Then bInput.Visible = False
        With lv.Items
            .Item(0).SubItems(1).Text = GetLicenseText(licType)
            If licType = "F" Then
                .Item(1).SubItems(1).Text = GetLangText("anybody")
            Else
                ' With no company, only the user is shown. With no user, the text becomes "@x",
                ' and the next line strips the leading "@" so only "x" remains.
                .Item(1).SubItems(1).Text = IIf(licCompany.Length < 1, licUser, licUser & "@" & licCompany).ToString
                If Strings.Left(.Item(1).SubItems(1).Text, 1) = "@" Then .Item(1).SubItems(1).Text = .Item(1).SubItems(1).Text.Substring(1) ' NO USER, JUST COMPANY
                If TMailMessage.CheckEmailAddress(licEmail) Then
                    With .Item(1).SubItems(1)
                        .Text &= ", by " & licEmail
                    End With
                End If
            End If

            If licExpire.Length = 10 Then
                .Item(2).SubItems(1).ForeColor = .Item(2).ForeColor
                ' This compares the first four characters as strings, which orders four-digit
                ' years correctly. A year above 2068 is shown in green as "lifetime" and no day
                ' count is computed.
                If licExpire.Substring(0, 4) > "2068" Then
                    .Item(2).SubItems(1).Text = GetLangText("lifetime") : .Item(2).SubItems(1).ForeColor = Color.Green
                Else
                    ' This counts whole days from the server date to the expiry date. For example,
                    ' an expiry 5 days after serverDate gives "…5" and turns red because 5 ≤ 6. An
                    ' expiry on serverDate itself gives 0 and shows the expired text.
                    Dim daysLeft As Long = DateDiff(DateInterval.Day, CDate(serverDate), CDate(licExpire))
                    If daysLeft <= 0 Then
                        .Item(2).SubItems(1).Text = Format(CDate(licExpire), "Long Date") & GetLangText("expired2")
                    Else
                        .Item(2).SubItems(1).Text = Format(CDate(licExpire), "Long Date") & GetLangText("days_left2") & daysLeft
                    End If
                    If daysLeft <= 6 Then .Item(2).SubItems(1).ForeColor = Color.Red
                End If
            Else ' UNKNOWN
                If licType = "F" Then .Item(2).SubItems(1).Text = GetLangText("free4") : .Item(2).SubItems(1).ForeColor = Color.Green Else .Item(2).SubItems(1).Text = GetLangText("unknown") : .Item(2).SubItems(1).ForeColor = Color.Red
            End If
            .Item(4).SubItems(1).Text = GetLicenseOffer(licType)

            If licType = "E" Then
                .Item(5).SubItems(1).Text = GetLangText("enter_unlim") : .Item(5).SubItems(1).ForeColor = Color.Green
            Else
                Dim quota As Integer, eMailsSpent As Integer
                Select Case licType
                    Case "F"
                        ' Only the "F" type calls GetOrUpdateFreeSpent before the saved and
                        ' unsaved counters are added up below.
                        quota = 16 : GetOrUpdateFreeSpent(False)
                    Case "P" : quota = 300
                    Case "B" : quota = 900
                End Select
                eMailsSpent = savedSpent + unsavedSpent
                .Item(5).SubItems(1).Text = Format$(eMailsSpent, "#,0") & " of " & Format$(quota, "#,0") & " eMails (" & Format(CDate(serverDate), "y") & ")"
                ' The text turns red from 90% of the quota. With quota 300, 270 eMails is enough.
                ' A type other than F, P, B or E leaves quota at 0, so it is always red.
                If eMailsSpent >= quota * 0.9 Then .Item(5).SubItems(1).ForeColor = Color.Red Else .Item(5).SubItems(1).ForeColor = Color.Green
            End If
        End With
    End Sub

    Private Sub bInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bInput.Click
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim li As String = InputBox(GetLangText("input_key_prompt")).Trim
        If li.Length < 1 Then Exit Sub
        ' On success, the key is stored and saved, UpdateSpent runs, and LoadLicense redraws every
        ' row with the license values now in effect.
        If Not VerifyKey(li, "AMSSE", licCompany, licUser, licEmail, licType, licExpire, "") Then
            MsgBox(GetLangText("error_key"), MsgBoxStyle.Exclamation) : Exit Sub
        Else
            My.Settings.key = li : My.Settings.Save() : UpdateSpent() : LoadLicense()
            MsgBox(GetLangText("congratulation"), MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' LoadLangText sets the first-column texts from item Tags, and LoadLicense fills the
        ' second column. LoadSettings runs last, and its change to cbGetNotice fires
        ' CheckedChanged, which enables or disables the notice controls.
        LoadLangText()
        LoadLicense()
        LoadSettings()
    End Sub

    Private Sub LoadLangText()
        If Not startPath Like "*Debug" Then On Error Resume Next
        Text = GetLangText(AccessibleDescription)
        For Each cntrl As Control In Controls
            If cntrl.AccessibleDescription IsNot Nothing Then
                If cntrl.AccessibleDescription.Length > 0 Then cntrl.Text = GetLangText(cntrl.AccessibleDescription)
            End If
        Next
        For Each x As ListViewItem In lv.Items
            If x.Tag IsNot Nothing Then If x.Tag.ToString.Length > 0 Then x.Text = GetLangText(x.Tag.ToString)
        Next
        ' Translated labels change width, so the notice controls are chained left to right with
        ' 9-pixel gaps. The email box is then stretched so its right edge lands at lv.Width + 9.
        nudAdvance.Left = lAdvance.Left + lAdvance.Width + 9
        lEmail.Left = nudAdvance.Left + nudAdvance.Width + 9
        tbEmail.Left = lEmail.Left + lEmail.Width + 9
        tbEmail.Width = lv.Width + 9 - tbEmail.Left
    End Sub

    Private Sub cbGetNotice_CheckedChanged(sender As Object, e As EventArgs) Handles cbGetNotice.CheckedChanged
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' All four notice controls follow the checkbox, so the advance and email fields are
        ' editable only when notices are on.
        lAdvance.Enabled = cbGetNotice.Checked
        nudAdvance.Enabled = cbGetNotice.Checked
        lEmail.Enabled = cbGetNotice.Checked
        tbEmail.Enabled = cbGetNotice.Checked
    End Sub

    Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not startPath Like "*Debug" Then On Error Resume Next
        If cbGetNotice.Checked Then
            ' The address is checked only when notices are enabled. An invalid address cancels the
            ' close, focuses the box and saves nothing.
            If Not TMailMessage.CheckEmailAddress(tbEmail.Text.Trim) Then
                MsgBox(GetLangText("invalid_ea"), MsgBoxStyle.Information) : tbEmail.Select() : e.Cancel = True : Exit Sub
            End If
        End If
        My.Settings.expirationNotice = cbGetNotice.Checked
        ' The numeric value is rounded to an Integer for the setting. All three settings are saved
        ' together in one Save call.
        My.Settings.noticeAdvance = CInt(nudAdvance.Value)
        My.Settings.noticeEmail = tbEmail.Text.Trim
        My.Settings.Save()
    End Sub

End Class
