' Routes toolbar clicks to actions by the clicked item's name: new template, save and send, body
' search, and the manager, backup and options dialogs. The color panel and filter list are hidden
' first.
Imports Microsoft.Win32
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Ionic.Zip
Imports System.Drawing.Printing
Imports System.Security.Permissions
Imports System.Web

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Private Sub ToolbarClicked(ByRef tsi As ToolStripItem)
        ' Unless the start path ends in "Debug", errors are skipped so a failing step does not
        ' stop the handler.
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        pColor.Visible = False
        lbFilter.Visible = False
        Select Case tsi.Name

            Case "tsbNew"
                ' A True result from AskSave cancels the new template.
                If SelfService.AskSave Then Exit Sub
                Me.CreateTemplate()

            Case "tsbSend"
                ' Unless the title marks the template unsaved, it is saved first, and a failed
                ' save cancels sending.
                If Not Me.Text = "Auto Mail Sender™ Standard Edition - " & SelfService.GetLangText("unsaved_t") Then
                    If Not DataService.SaveTemplate(False) Then Exit Sub
                End If
                ' Mail is sent only when doneJobs is set.
                If Declarer.doneJobs Then
                    SelfService.SendMail()
                Else
                    MsgBox(SelfService.GetLangText("get_date"), MsgBoxStyle.Information)
                End If

            Case "tsbFind"
                If rbRich.Checked Then
                    tcR.SelectedIndex = 0
                    wbDesign.Select()
                    ' DoEvents lets the design view take focus before Ctrl+F reaches it.
                    System.Windows.Forms.Application.DoEvents()
                    System.Windows.Forms.SendKeys.Send("^f")
                Else
                    Dim find As String = String.Empty
                    If tbBody.SelectedText.Length < 1 Then find = InputBox(SelfService.GetLangText("find_what")).Trim Else find = tbBody.SelectedText.Trim
                    If find.Length < 1 Then Exit Sub
                    Dim f As Integer = -1
                    ' If the selection already equals the term, the case-insensitive search
                    ' resumes after it. With start 10 and length 4, InStr searches from 1-based
                    ' position 15, and subtracting 1 turns a miss (0) into -1.
                    If tbBody.SelectedText = find Then
                        f = InStr(tbBody.SelectionStart + tbBody.SelectionLength + 1, tbBody.Text.ToLower, find.ToLower) - 1
                    Else
                        f = InStr(tbBody.Text.ToLower, find.ToLower) - 1
                    End If
                    If f > -1 Then
                        tbBody.SelectionStart = f
                        tbBody.SelectionLength = find.Length
                        tbBody.Select()
                    End If
                End If

            Case "tsbMacros"
                MacrosManager.ShowDialog()

            Case "tsbPrompts"
                PromptsManager.ShowDialog()

            Case "tsbBR"
                BackupRestore.ShowDialog()

            Case "tsbOpt"
                Me.Tag = 0
                Options.ShowDialog()

            Case "tsbSteps"
                SelfService.OpenRes(My.Settings.u_h_steps)


        End Select
    End Sub

End Class
