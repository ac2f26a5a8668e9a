' Adds or edits one macro entry shown in `MacrosManager.tlv`, with `MacrosManager.Tag` choosing
' the mode: the string "A" means add, and any other value is taken as the `ListViewItem` being
' edited. When shown, the form first localizes its captions and lays out its controls, then fills
' the fields. The two save buttons call `SaveMacro`, then either reset the form for another add or
' close it, and re-sort the list. `CheckMacro` validates the name and text against the existing
' entries.
Imports System.ComponentModel

Public Class MacroEditor
    Private Sub Me_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked
        ' Unless the start path ends in "Debug", runtime errors are skipped instead of raised;
        ' each handler here opens with the same guard.
        If Not startPath Like "*Debug" Then On Error Resume Next
        OpenRes(My.Settings.u_h_backup)
        ' Cancelling the event suppresses the default help-cursor mode, since help has already
        ' been opened.
        e.Cancel = True
    End Sub

    Private Sub Me_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        If Not startPath Like "*Debug" Then On Error Resume Next
        OpenRes(My.Settings.u_h_backup)
    End Sub

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not startPath Like "*Debug" Then On Error Resume Next

        LoadLangText()

        If MacrosManager.Tag.ToString = "A" Then  'adding
            Me.Text = GetLangText("add_macro")
            tbName.Text = ""
            tbName.Enabled = True
            tbText.Text = ""
            cbCate.SelectedIndex = 0
            tbName.Select()
        Else
            Dim li As ListViewItem = CType(MacrosManager.Tag, ListViewItem)
            Me.Text = GetLangText("edit_macro") & li.Text
            tbName.Text = li.Text
            tbText.Text = li.SubItems(1).Text
            cbCate.Text = li.SubItems(2).Text
            ' A non-null item `Tag` locks the name; `CheckMacro` then skips the duplicate-name
            ' check because `tbName` is disabled.
            If li.Tag IsNot Nothing Then  'macro has arguments defined, so name is not editable
                tbName.Enabled = False
                tbText.Select()
            Else
                tbName.Enabled = True
                tbName.Select()
            End If
        End If
    End Sub

    Private Sub Buttons_Click(sender As Object, e As EventArgs) Handles bSC.Click, bSA.Click
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim _b As Control = CType(sender, Control)
        If SaveMacro() Then
            ' The sender's name tells the buttons apart: `bSA` resets to add mode as in
            ' `Me_Shown`, and any other button closes the form.
            If _b.Name = bSA.Name Then
                Me.Text = GetLangText("add_macro")
                tbName.Text = ""
                tbName.Enabled = True
                tbText.Text = ""
                cbCate.SelectedIndex = 0
                tbName.Select()
            Else
                Me.Close()
            End If
            MacrosManager.tlv.Sort()
        End If
    End Sub

    Private Sub Editor_GotFocus(sender As Object, e As EventArgs) Handles tbName.GotFocus, tbText.GotFocus
        If Not startPath Like "*Debug" Then On Error Resume Next
        CType(sender, TextBox).SelectAll()
    End Sub

    Public Function CheckMacro() As Boolean
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Every failed check leaves this False, so callers get False whenever a message box was
        ' shown.
        CheckMacro = False
        If tbName.Text.Trim.Length < 1 OrElse tbText.Text.Trim.Length < 1 Then
            MsgBox(GetLangText("fill_macro"), MsgBoxStyle.Information)
            tbName.Select()
        ElseIf tbName.Text.Contains(Chr(34)) Then
            MsgBox(GetLangText("macro_quote"), MsgBoxStyle.Information)
            tbName.Select()
        ElseIf Not tbName.Enabled Then
            Return True
        Else
            For Each li As ListViewItem In MacrosManager.tlv.Items
                If li.Text = tbName.Text.Trim Then
                    ' A matching name counts as a duplicate only when adding (detected by the
                    ' window title) or when the edited name differs from the selected item. For
                    ' example, editing "sig" and keeping "sig" passes, but renaming it to an
                    ' existing "addr" fails.
                    If Me.Text = GetLangText("add_macro") OrElse tbName.Text.Trim <> MacrosManager.tlv.SelectedItems(0).Text Then
                        MsgBox(GetLangText("dup_macro"), MsgBoxStyle.Information)
                        tbName.Select()
                        Exit Function
                    End If
                End If
            Next
            Return True
        End If
    End Function

    Private Sub LoadLangText()
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim labelRight As Integer
        For Each c As Control In Me.Controls
            If c.AccessibleDescription IsNot Nothing AndAlso c.AccessibleDescription.Length > 0 Then c.Text = GetLangText(c.AccessibleDescription)
        Next

        With cbCate.Items
            .Clear()
            .Add(GetLangText("my_info"))
            .Add(GetLangText("other_info"))
        End With

        ' The labels are right-aligned to the widest label plus a 9 px gap. For example, widths
        ' 40, 60 and 50 give `labelRight` 69, so `l1.Left` is 29.
        labelRight = l1.Width
        If l2.Width > labelRight Then labelRight = l2.Width
        If l3.Width > labelRight Then labelRight = l3.Width
        labelRight += 9
        l1.Left = labelRight - l1.Width
        l2.Left = labelRight - l2.Width
        l3.Left = labelRight - l3.Width

        tbName.Left = labelRight + 9
        tbText.Left = tbName.Left
        cbCate.Left = tbName.Left
        Me.ClientSize = New System.Drawing.Size(tbName.Left + tbName.Width + 9, Me.ClientSize.Height)

        bCancel.Left = Me.ClientSize.Width - 9 - bCancel.Width
        bSC.Left = bCancel.Left - 9 - bSC.Width
        bSA.Left = 9
        ' `bSA` stretches from the left margin to 9 px short of `bSC`.
        bSA.Width = bSC.Left - 18
    End Sub

End Class
