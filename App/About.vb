' The About dialog (Main.DropDowns.vb, tsmiAbout).
Public Class About

    Private Sub Me_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ' Errors are skipped unless startPath ends in "Debug", as in every handler of this form.
        If Not startPath Like "*Debug" Then On Error Resume Next
        If My.Settings.u_h_about.Trim.Length > 0 Then SelfService.OpenRes(My.Settings.u_h_about)
        e.Cancel = True
    End Sub

    Private Sub Me_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        If Not startPath Like "*Debug" Then On Error Resume Next
        If My.Settings.u_h_about.Trim.Length > 0 Then SelfService.OpenRes(My.Settings.u_h_about)
    End Sub

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Translate first: the licence text is placed after the translated label's width.
        LoadLangText()

        lName.Text = Declarer.EFN
        lVersion.Text = SelfService.GetLangText("version") & " " & Declarer.MAIN_VER & "." & Declarer.BUILD_VER
        lCopyright.Text = "Copyright © " & Declarer.copyright & " " & My.Application.Info.CompanyName
        lLicense.Text = SelfService.GetLicenseText(licType)
        lLicense.Left = lLicType.Left + lLicType.Width + 6

        ' The link shows only while a help address is set.
        llHelp.Visible = My.Settings.u_h_about.Trim.Length > 0
        bOK.Select()
    End Sub

    Private Sub llHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llHelp.LinkClicked
        If Not startPath Like "*Debug" Then On Error Resume Next
        SelfService.OpenRes(My.Settings.u_h_about)
    End Sub

    Private Sub LoadLangText()
        If Not startPath Like "*Debug" Then On Error Resume Next

        ' The "about" text ends in a space and is followed by the program name, as in the Help
        ' menu of Main.
        Me.Text = SelfService.GetLangText(Me.AccessibleDescription) & Declarer.EFN

        For Each cntrl As Control In Me.Controls
            If cntrl.AccessibleDescription IsNot Nothing AndAlso cntrl.AccessibleDescription.Length > 0 Then
                cntrl.Text = SelfService.GetLangText(cntrl.AccessibleDescription)
            End If
        Next
    End Sub

End Class
