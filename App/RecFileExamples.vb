' Dialog that offers example files: one button opens the examples folder under startPath, the help
' button or F1 opens the sample help resource, and Continue closes with OK. Display texts are
' looked up by each control's AccessibleDescription when the dialog is shown.
Imports System.ComponentModel

Public Class RecFileExamples

    Private Sub bExample_Click(sender As Object, e As EventArgs) Handles bExample.Click
        ' Unless startPath ends in Debug, errors in this handler are skipped; every handler here
        ' follows this pattern.
        If Not startPath Like "*Debug" Then On Error Resume Next

        OpenRes(startPath & "\examples")
    End Sub

    Private Sub cbImport_CheckedChanged(sender As Object, e As EventArgs) Handles cbImport.CheckedChanged
        If Not startPath Like "*Debug" Then On Error Resume Next

        ' The box stores its inverse, so checking it saves showExample as False right away.
        My.Settings.showExample = Not cbImport.Checked
        My.Settings.Save()


    End Sub

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not startPath Like "*Debug" Then On Error Resume Next
        LoadLangText()

        ' Clearing a checked box raises CheckedChanged, which saves showExample back to True.
        cbImport.Checked = False


    End Sub


    Private Sub bContinue_Click(sender As Object, e As EventArgs) Handles bContinue.Click
        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Setting DialogResult on a modal form closes it and returns OK.
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub Me_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked
        If Not startPath Like "*Debug" Then On Error Resume Next
        OpenRes(My.Settings.u_h_sample)
        ' Cancelling stops WinForms from entering its help-cursor mode.
        e.Cancel = True
    End Sub

    Private Sub Me_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        If Not startPath Like "*Debug" Then On Error Resume Next
        OpenRes(My.Settings.u_h_sample)
    End Sub

    Private Sub LoadLangText()
        If Not startPath Like "*Debug" Then On Error Resume Next

        Me.Text = GetLangText(Me.AccessibleDescription)

        ' Only direct child controls are translated, and those with no key keep their text.
        For Each c As Control In Me.Controls
            If c.AccessibleDescription IsNot Nothing AndAlso c.AccessibleDescription.Length > 0 Then c.Text = GetLangText(c.AccessibleDescription)
        Next
    End Sub

End Class
