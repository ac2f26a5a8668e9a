' Lists macros in a sortable list view and sends add, edit and delete actions to the editor dialog
' or the data service. Once the form is shown, it localizes its captions and then loads the
' macros. Gray rows cannot be edited or deleted, because selecting one disables both buttons. A
' timer keeps the date and time sample rows current. When startPath does not end in "Debug", each
' handler runs under On Error Resume Next, so runtime errors are skipped instead of raised.
Imports System.ComponentModel
Imports TSSFL.UIControl

Public Class MacrosManager

    Private Sub Me_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles MyBase.HelpButtonClicked
      If Not startPath Like "*Debug" Then On Error Resume Next
      SelfService.OpenRes(My.Settings.u_h_macro)
      ' Cancelling keeps the form from entering the default help mode after the help resource is
      ' opened.
      e.Cancel = True
    End Sub

    Private Sub Me_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
      If Not startPath Like "*Debug" Then On Error Resume Next
      SelfService.OpenRes(My.Settings.u_h_macro)
    End Sub

    Sub Buttons_Click(sender As Object, e As EventArgs) Handles bAdd.Click, bEdit.Click, bDel.Click
      If Not startPath Like "*Debug" Then On Error Resume Next

      Dim b As Control = CType(sender, Control)
      Select Case b.Name
        Case "bAdd"
          ' Tag holds "A" for add mode; in edit mode it holds the chosen ListViewItem instead.
          Me.Tag = "A"
          MacroEditor.ShowDialog()

        Case "bEdit"
          Dim itm As ListViewItem
          If tlv.SelectedItems.Count > 0 Then
            ' Each selected item is cleared, and only the non-gray ones are reselected, so itm
            ' ends as the last non-gray item. For example, with rows gray, A and B selected, A and
            ' B stay selected and itm is B.
            For Each item As ListViewItem In tlv.SelectedItems
              item.Selected = False
              If item.ForeColor <> Color.Gray Then
                itm = item
                itm.Selected = True
              End If
            Next
          End If
          ' Reached when nothing is selected or every selected item is gray.
          If itm Is Nothing Then
            MsgBox(SelfService.GetLangText("sel_mac_ed"), MsgBoxStyle.Information)
            Exit Sub
          End If

          Me.Tag = itm
          MacroEditor.ShowDialog()

        Case "bDel"
          DataService.DelMacros()
      End Select
    End Sub

    Private Sub tlv_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles tlv.ColumnClick
      If Not startPath Like "*Debug" Then On Error Resume Next
      ' Arrows are stripped from every header, so only the clicked column shows one.
      For Each col As ColumnHeader In tlv.Columns
        col.Text = col.Text.Replace(" ▼", "").Replace(" ▲", "")
      Next
      ' With no sort set yet, the Else branch runs and the first click sorts ascending.
      If tlv.Sorting = SortOrder.Ascending Then
        tlv.Sorting = SortOrder.Descending
        tlv.Columns(e.Column).Text += " ▼"
      Else
        tlv.Sorting = SortOrder.Ascending
        tlv.Columns(e.Column).Text += " ▲"
      End If
      tlv.ListViewItemSorter = New ListViewItemComparer(e.Column, tlv.Sorting)
    End Sub

    Private Sub tlv_DoubleClick(sender As Object, e As EventArgs) Handles tlv.DoubleClick
      If Not startPath Like "*Debug" Then On Error Resume Next
      If bEdit.Enabled Then Buttons_Click(bEdit, e)
    End Sub

    Private Sub tlv_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles tlv.ItemSelectionChanged
      If Not startPath Like "*Debug" Then On Error Resume Next
      If e.IsSelected Then
        If e.Item.ForeColor = Color.Gray Then
          bEdit.Enabled = False
          bDel.Enabled = False
        Else
          bEdit.Enabled = True
          bDel.Enabled = True
        End If
      End If
    End Sub

    Private Sub t_Tick(sender As Object, e As EventArgs) Handles t.Tick
      If Not startPath Like "*Debug" Then On Error Resume Next
      ' Rows are matched by their localized name, and column 1 gets the current time using the
      ' .NET formats D (long date), T (long time), d (short date) or t (short time).
      For Each tli As ListViewItem In tlv.Items
        Select Case tli.Text
          Case SelfService.GetLangText("_long_")
            tli.SubItems(1).Text = Format(Now(), "D")
          Case SelfService.GetLangText("_longt_")
            tli.SubItems(1).Text = Format(Now(), "T")
          Case SelfService.GetLangText("_longdt_")
            tli.SubItems(1).Text = Format(Now(), "D") & " " & Format(Now(), "T")
          Case SelfService.GetLangText("_short_")
            tli.SubItems(1).Text = Format(Now(), "d")
          Case SelfService.GetLangText("_shortt_")
            tli.SubItems(1).Text = Format(Now(), "t")
          Case SelfService.GetLangText("_shortdt_")
            tli.SubItems(1).Text = Format(Now(), "d") & " " & Format(Now(), "t")
        End Select
      Next
    End Sub

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
      If Not startPath Like "*Debug" Then On Error Resume Next
      ' Captions are localized before the macros are loaded.
      LoadLangText()
      DataService.LoadMacros()
    End Sub

    Private Sub tlv_KeyUp(sender As Object, e As KeyEventArgs) Handles tlv.KeyUp
      If Not startPath Like "*Debug" Then On Error Resume Next
      If e.KeyCode = Keys.Delete Then
        ' The button state follows the selection, so Delete does nothing while a gray row is
        ' selected.
        If bDel.Enabled Then Buttons_Click(bDel, e)
      End If
    End Sub

    Private Sub LoadLangText()
      If Not startPath Like "*Debug" Then On Error Resume Next
      Me.Text = SelfService.GetLangText(Me.AccessibleDescription)
      ' Only direct child controls are visited, and controls without a key keep their designer
      ' text.
      For Each c As Control In Me.Controls
        If c.AccessibleDescription IsNot Nothing Then
          If c.AccessibleDescription.Length > 0 Then
            c.Text = SelfService.GetLangText(c.AccessibleDescription)
          End If
        End If
      Next
      For Each h As ColumnHeader In tlv.Columns
        ' Column headers keep their text key in Tag instead of AccessibleDescription.
        If h.Tag IsNot Nothing Then
          If h.Tag.ToString.Length > 0 Then h.Text = SelfService.GetLangText(h.Tag.ToString)
        End If
      Next
    End Sub

End Class
