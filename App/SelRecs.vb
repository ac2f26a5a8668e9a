' Lets the user build a recipient list, by importing addresses from a file or deleting and
' clearing entries, and then appends it to the main form's To, CC or BCC box, chosen by the form's
' Tag. Each list change refreshes the count label. Control texts and tooltips are loaded on every
' Shown event, and the button row and form width are then laid out from the translated button
' sizes.
Imports ZALVINIA
Imports TSSFL.Net.Mail

Public Class SelRecs

    Private Sub Buttons_Click(sender As Object, e As EventArgs) _
        Handles bClear.Click, bDel.Click, bOK.Click, bOpen.Click

        ' Outside a path ending in "Debug", errors are ignored and execution continues with the
        ' next statement.
        If Not startPath Like "*Debug" Then On Error Resume Next
        Select Case CType(sender, Button).Name
            Case ("bOK")
                Dim tb As TextBox
                ' Tag holds the name of the main-form button that opened this dialog, and that
                ' name picks the target box.
                Select Case Tag.ToString
                    Case ("bSelRec") : tb = Main.tbTo
                    Case ("bSelRecCC") : tb = Main.tbCC
                    Case ("bSelRecBCC") : tb = Main.tbBCC
                End Select
                With tb
                    For Each o In lb.Items
                        If .Text.Trim.Length < 1 Then
                            .Text = o.ToString
                        Else
                            ' Wrapping both sides in ", " matches whole entries only, ignoring
                            ' case: with ", a@x, b@y, " the entry b@y is skipped, but b@ would
                            ' still be added.
                            If Not (", " & (.Text.ToLower) & ", ") _
                            .Contains(", " & o.ToString.ToLower & ", ") Then .Text &= ", " & o.ToString
                        End If
                    Next
                End With
            Case ("bClear")
                lb.Items.Clear()
                lCount.Text = GetLangText("sum2") & 0
                lb.Select()
            Case ("bDel")
                ' Goes backwards so each RemoveAt leaves the indexes still to be checked
                ' unchanged.
                For i As Integer = lb.Items.Count - 1 To 0 Step -1
                    If lb.GetSelected(i) Then lb.Items.RemoveAt(i)
                Next
                lCount.Text = GetLangText("sum2") & lb.Items.Count
                lb.Select()
            Case ("bOpen")
                Dim recFile As String = SelRecFile()
                ' An empty path from SelRecFile skips the import.
                If recFile.Length > 0 Then
                    Dim tmpAddr As String = String.Empty
                    WaitPrompt(GetLangText("imping"),
                    Me, lProgress)
                    Dim adr As New TMailAddressCollection
                    Dim res As String =
                        ReadRecipientsFromFile(recFile, True, adr)
                    ' A non-empty result is shown as a message, and nothing is added to the list.
                    If res.Length > 0 Then
                        MsgBox(res,
                        MsgBoxStyle.Information)
                    Else
                        For Each addr In adr
                            ' Entries with no display name are stored as the bare address, others
                            ' as "Name <address>". FindStringExact keeps either form from being
                            ' listed twice.
                            If addr.DisplayName.Trim.Length < 1 Then
                                If lb.FindStringExact(addr.Address) < 0 Then _
                                lb.Items.Add(addr.Address)
                            Else
                                tmpAddr = addr.DisplayName & " <" & addr.Address & ">"
                                If lb.FindStringExact(tmpAddr) < 0 Then _
                                lb.Items.Add(tmpAddr)
                            End If
                        Next
                    End If
                    ' Closes the prompt opened by WaitPrompt, whether or not the import succeeded.
                    AfterPrompt(Me, lProgress)
                    lCount.Text = GetLangText("sum2") & lb.Items.Count
                    lb.Select()
                End If
        End Select
    End Sub

    Private Sub Me_Shown(sender As Object, e As EventArgs) _
        Handles MyBase.Shown
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Runs on each Shown, so the list starts empty every time the dialog appears.
        LoadLangText()
        lb.Items.Clear
        lCount.Text = GetLangText("sum2") & 0
    End Sub

    Private Sub Me_KeyUp(sender As Object, e As KeyEventArgs) _
        Handles Me.KeyUp
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Delete removes the selected entries, and Ctrl+O imports from a file.
        If e.KeyCode = Keys.Delete Then
            bDel.PerformClick
        ElseIf e.Control Then
            Select Case e.KeyCode
                Case Keys.O : bOpen.PerformClick
            End Select
        End If
    End Sub

    Private Sub LoadLangText()
        If Not startPath Like "*Debug" Then On Error Resume Next
        Text = GetLangText(AccessibleDescription)

        'In modo tale da non avere dopo di 'Open...' spazio eccedente
        bOpen.AutoSize = False :  bDel.AutoSize = False :  bClear.AutoSize = False
        bOpen.Width = 10       :  bDel.Width = 10       :  bClear.Width = 10
        ' AccessibleDescription holds the text key, and AccessibleName holds the tooltip key, for
        ' each top-level control.
        For Each cnt As Control In Controls
            If Not cnt.AccessibleDescription Is Nothing Then
                If cnt.AccessibleDescription.Length > 0 Then _
                cnt.Text = GetLangText(cnt.AccessibleDescription)
            End If
            If Not cnt.AccessibleName Is Nothing Then
                If cnt.AccessibleName.Length > 0 Then _
                tt.SetToolTip(cnt, GetLangText(cnt.AccessibleName))
            End If
        Next
        bOpen.AutoSize = True : bDel.AutoSize = True : bClear.AutoSize = True
        ' Buttons are chained 9 pixels apart. If bOpen sits at 9 and is 80 wide, bDel starts at
        ' 98.
        bOpen.Width += 32 : bDel.Width += 32 :  bClear.Width += 32
        bDel.Left = bOpen.Left + bOpen.Width + 9
        bClear.Left = bDel.Left + bDel.Width + 9
        Me.ClientSize = New Size(bClear.Left + bClear.Width + 9, ClientSize.Height)
        lb.Width = Me.ClientSize.Width - 36 \ 2
        ' OK and Cancel are right-aligned with a 9-pixel margin and gap.
        bCancel.Left = ClientSize.Width - 9 - bCancel.Width
        bOK.Left = bCancel.Left - 9 - bOK.Width
    End Sub

End Class
