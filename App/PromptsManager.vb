' Lets the user add, remove, find and edit mail recipients kept one per line in the UTF-8 text
' file promptFile and shown in the list box lb. On Shown the list is filled from prompts, with the
' _noRec text as a single placeholder item when nothing is stored, so lb always holds at least one
' item. The four buttons share Buttons_Click, which picks its action from the sender's Name, and
' the key and double-click handlers reuse it. Add, edit and delete each write the file before
' calling LoadPrompts.
Imports System.Text.Encoding


Public Class PromptsManager
    ''' <summary>
    ''' Placeholder text shown as the only item when there are no recipients; every button action
    ''' compares lb.Items(0) against it.
    ''' </summary>
    Dim _noRec As String = GetLangText("rec_main")

    Private Sub Me_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ' When startPath does not end in "Debug", errors are skipped statement by statement;
        ' otherwise they are raised.
        If Not startPath Like "*Debug" Then On Error Resume Next
        OpenRes(My.Settings.u_h_prompt)
        ' Cancelling keeps the form from going into its default help mode after the help page is
        ' opened.
        e.Cancel = True
    End Sub

    Private Sub Me_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        If Not startPath Like "*Debug" Then On Error Resume Next
        OpenRes(My.Settings.u_h_prompt)
    End Sub

    Sub Buttons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bDel.Click, bAdd.Click, bFind.Click, bEdit.Click
        If Not startPath Like "*Debug" Then On Error Resume Next
        Select Case DirectCast(sender, Control).Name
            Case "bAdd"

Me_Input:
                ' Re-entered through GoTo until the text is valid and new; an empty or blank
                ' answer ends the action.
                Dim newitem As String = InputBox(GetLangText("valid_rec")).Trim

                If newitem.Length < 1 Then Exit Sub

                ' CheckGetRecip returns Nothing for text it rejects. Accepted text is rebuilt as
                ' "display name <address>", or, with no display name, as the part before the @
                ' followed by " <address>".
                Dim ma As Net.Mail.MailAddress = CheckGetRecip(newitem)
                If ma Is Nothing Then
                    MsgBox(GetLangText("valid_rec"))
                    GoTo Me_Input
                Else
                    newitem = If(ma.DisplayName.Trim.Length < 1, ma.User & " <" & ma.Address & ">", ma.DisplayName & " <" & ma.Address & ">")
                End If

                ' FindStringExact ignores case, so an entry differing from an existing one only in
                ' case counts as a duplicate.
                If lb.FindStringExact(newitem) > -1 Then
                    MsgBox(GetLangText("item_exist"))
                    GoTo Me_Input
                End If

                ' Drops the placeholder before the first real entry goes in.
                If lb.Items(0).ToString = _noRec Then lb.Items.RemoveAt(0)

                ' Clears the selection so that only the new item, whose index Add returns, ends up
                ' selected.
                lb.SelectedIndex = -1
                lb.SetSelected(lb.Items.Add(newitem), True)

                Dim sw As New IO.StreamWriter(promptFile, True, UTF8)
                ' Lines end in CR LF on every platform: the list is read back split on it.
                sw.NewLine = vbCrLf
                sw.WriteLine(newitem)
                sw.Close()

                LoadPrompts()

            Case "bDel"

                If lb.Items(0).ToString = _noRec Then
                    MsgBox(GetLangText("rec_del"))
                    Exit Sub
                End If

                If MsgBox(GetLangText("del_rec_p"), vbQuestion + vbYesNoCancel + vbDefaultButton2) = MsgBoxResult.Yes Then
                    Dim content As String = String.Empty
                    Dim sr As New IO.StreamReader(promptFile, UTF8)
                    content = sr.ReadToEnd
                    sr.Close()

                    ' Walks backwards so that removing an item does not shift the indices still to
                    ' be checked. For the file "A", CRLF, "B", CRLF with A selected, the padded
                    ' text becomes CRLF, "B", CRLF, and dropping the leading CRLF leaves "B",
                    ' CRLF.
                    For i As Integer = lb.Items.Count - 1 To 0 Step -1
                        If lb.GetSelected(i) Then
                            ' Matches the whole line, from the line end before it (one is put in
                            ' front of the first line) to the CRLF that WriteLine appends.
                            content = (vbNewLine & content).Replace(vbNewLine & lb.Items(i).ToString & vbNewLine, vbNewLine).Substring(vbNewLine.Length)
                            lb.Items.RemoveAt(i)
                        End If
                    Next

                    Dim sw As New IO.StreamWriter(promptFile, False, UTF8)
                    sw.Write(content)
                    sw.Close()

                    ' Restores the placeholder if everything was deleted, keeping Items(0) valid
                    ' for the next action.
                    If lb.Items.Count < 1 Then lb.Items.Add(_noRec)
                    lb.SelectedIndex = 0

                    LoadPrompts()
                End If


            Case "bFind"

                If lb.Items(0).ToString = _noRec Then
                    MsgBox(GetLangText("rec_find"))
                    Exit Sub
                End If

                ' Lower-cases both the query and each item, so the search is a case-insensitive
                ' substring match that may select several items.
                Dim srch As String = InputBox(GetLangText("input_rec")).Trim.ToLower
                If srch.Length < 1 Then Exit Sub

                Dim c As Integer = lb.Items.Count - 1

                lb.SelectedIndex = -1

                For i As Integer = 0 To c
                    If lb.Items(i).ToString.ToLower.Contains(srch) Then lb.SetSelected(i, True)
                Next

            Case "bEdit"

                If lb.Items(0).ToString = _noRec Then
                    MsgBox(GetLangText("rec_edit"))
                    Exit Sub
                End If

                If lb.SelectedIndex < 0 Then
                    MsgBox(GetLangText("sel_edit"))
                    Exit Sub
                End If

Me_Input2:
                Dim newitem As String = InputBox(GetLangText("valid_rec"), , lb.SelectedItem.ToString).Trim
                If newitem.Length < 1 Then Exit Sub

                Dim ma As Net.Mail.MailAddress = CheckGetRecip(newitem)
                If ma Is Nothing Then
                    MsgBox(GetLangText("valid_rec"))
                    GoTo Me_Input2
                Else
                    newitem = If(ma.DisplayName.Trim.Length < 1, ma.User & " <" & ma.Address & ">", ma.DisplayName & " <" & ma.Address & ">")
                End If

                ' Leaves when only case or outer spaces changed; otherwise FindStringExact would
                ' find the item itself and report it as existing.
                If lb.SelectedItem.ToString.Trim.ToLower = newitem.ToLower Then Exit Sub

                If lb.FindStringExact(newitem) > -1 Then
                    MsgBox(GetLangText("item_exist"))
                    GoTo Me_Input2
                End If

                Dim content As String = String.Empty
                Dim sr As New IO.StreamReader(promptFile, UTF8)
                content = sr.ReadToEnd
                sr.Close()
                ' Replaces every line that holds the old text, whether or not the last line ends
                ' in CRLF.
                content = (vbCrLf & content & vbCrLf).Replace(vbCrLf & lb.SelectedItem.ToString & vbCrLf, vbCrLf & newitem & vbCrLf)
                ' Strips the CRLF added at each end: "A", CRLF, "B" (4 characters) becomes 8 when
                ' padded, and after B becomes C, Substring(2, 4) gives "A", CRLF, "C".
                content = content.Substring(2, content.Length - 4)
                Dim sw As New IO.StreamWriter(promptFile, False, UTF8)
                sw.Write(content)
                sw.Close()

                ' The list item is replaced in place, so its position and selection stay the same.
                lb.Items(lb.SelectedIndex) = newitem

                LoadPrompts()
        End Select
    End Sub

    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not startPath Like "*Debug" Then On Error Resume Next
        LoadLangText()
        lb.Items.Clear()
        For Each r As String In prompts
            If r.Trim.Length > 0 Then lb.Items.Add(r)
        Next
        ' Guarantees at least one item, since the button actions read lb.Items(0) without checking
        ' the count.
        If lb.Items.Count < 1 Then lb.Items.Add(_noRec)
        lb.SelectedIndex = 0
    End Sub

    Private Sub lb_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb.DoubleClick
        If Not startPath Like "*Debug" Then On Error Resume Next
        bEdit.PerformClick()
    End Sub

    Private Sub lb_KeyUp(sender As Object, e As KeyEventArgs) Handles lb.KeyUp
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Calls the handler directly with bEdit as sender, relying on the dispatch by control
        ' Name.
        If e.KeyCode = Keys.Enter Then Buttons_Click(bEdit, e)
    End Sub

    Private Sub Me_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If Not startPath Like "*Debug" Then On Error Resume Next
        Select Case e.KeyCode
            Case Keys.Delete
                Buttons_Click(bDel, e)
            Case Keys.F3
                Buttons_Click(bFind, e)
        End Select
    End Sub

    Private Sub LoadLangText()
        If Not startPath Like "*Debug" Then On Error Resume Next

        ' Each AccessibleDescription holds a language key; the form's gives the title, and only
        ' direct child controls are translated.
        Me.Text = GetLangText(Me.AccessibleDescription)

        For Each c As Control In Me.Controls
            If c.AccessibleDescription IsNot Nothing AndAlso c.AccessibleDescription.Length > 0 Then
                c.Text = GetLangText(c.AccessibleDescription)
            End If
        Next
    End Sub

End Class
