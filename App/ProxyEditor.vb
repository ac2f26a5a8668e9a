''' <summary>
''' Form for adding or editing one proxy entry (server, port, protocol, optional user and password)
''' shown in the Options form's tlvProxies list. On Shown it translates control captions, re-lays
''' out the controls to fit the new text widths, and then fills the fields based on Options.Tag. The
''' window title also serves as the add/edit mode flag that CheckProxy reads when looking for
''' duplicates. Each handler turns on On Error Resume Next unless Declarer.startPath matches
''' "*Debug", so runtime errors are ignored there and only raised in that case.
''' </summary>
Public Class ProxyEditor
    Private Sub Me_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        OpenRes(My.Settings.u_h_proxy)
        ' Cancelling stops the default help-cursor mode that the title-bar help button would
        ' otherwise start.
        e.Cancel = True
    End Sub

    Private Sub Me_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        OpenRes(My.Settings.u_h_proxy)
    End Sub

    Private Sub Buttons_Click(sender As Object, e As EventArgs) Handles bSA.Click, bSC.Click
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' If SaveProxy returns False, nothing below runs and the form keeps the user's input.
        If Not SaveProxy() Then Exit Sub
        Select Case DirectCast(sender, Control).Name
            ' Clears the form to the same defaults InitInter uses for "A" and sets the add title,
            ' so the next save is treated as a new entry.
            Case "bSA"
                With Me
                    .Text = GetLangText("add_proxy")
                    tbAddr.Text = String.Empty
                    tbPort.Text = "1080"
                    cbProtocol.SelectedIndex = 0
                    cbAuth.Checked = False
                    tbUser.Text = String.Empty
                    tbPasswd.Text = String.Empty
                    tbAddr.Select()
                End With
            Case "bSC"
                Close()
        End Select
        ' Runs for both buttons after a successful save, including after Close for bSC.
        Options.tlvProxies.Sort()
    End Sub

    ''' <summary>
    ''' Selecting the whole text on focus means typing replaces the old value.
    ''' </summary>
    Private Sub Editors_GotFocus(sender As Object, e As EventArgs) Handles tbAddr.GotFocus, tbPort.GotFocus, tbUser.GotFocus, tbPasswd.GotFocus
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        DirectCast(sender, TextBox).SelectAll()
    End Sub

    Private Sub cbAuth_CheckedChanged(sender As Object, e As EventArgs) Handles cbAuth.CheckedChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        lUser.Enabled = cbAuth.Checked
        lPasswd.Enabled = cbAuth.Checked
        tbUser.Enabled = cbAuth.Checked
        tbPasswd.Enabled = cbAuth.Checked
        ' Focus moves to the user box only when authentication is switched on.
        If cbAuth.Checked Then tbUser.Select()
    End Sub

    Private Sub tbPort_TextChanged(sender As Object, e As EventArgs) Handles tbPort.TextChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' An empty box is allowed while typing; CheckProxy rejects an empty port at save time.
        If tbPort.Text.Length = 0 Then Exit Sub
        ' No valid port has more than five characters, and this also keeps CInt below from
        ' overflowing.
        If tbPort.Text.Length > 5 Then GoTo Err
        If IsNumeric(tbPort.Text) Then
            ' IsNumeric accepts text such as "1.5" or " 80", so dots and spaces are rejected
            ' separately; "70000" is numeric but fails the range check and falls through to Err.
            If CInt(tbPort.Text) >= 1 AndAlso CInt(tbPort.Text) <= 65535 AndAlso Not tbPort.Text.IndexOf(".") > -1 AndAlso Not tbPort.Text.IndexOf(" ") > -1 Then
                Exit Sub
            End If
        End If
Err:
        MsgBox(GetLangText("port_err"), vbInformation)
        ' Setting the text raises TextChanged again, and "1080" passes every check.
        tbPort.Text = "1080"
    End Sub

    Private Sub InitInter()
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' "E" and "C" both load the selected row, but only "E" gets an edit title; "C" gets the
        ' add title, so its save is duplicate-checked as a new entry.
        Select Case Options.Tag.ToString
            Case "E", "C"
                With Options.tlvProxies.SelectedItems(0)
                    Dim proxyNode As Xml.XmlNode = QueryProxy(.Text, .SubItems(1).Text, .SubItems(2).Text)
                    Me.Text = IIf(Options.Tag.ToString = "E", GetLangText("edit_proxy") & proxyNode.Attributes("server").Value & ":" & proxyNode.Attributes("port").Value, GetLangText("add_proxy")).ToString
                    tbAddr.Text = proxyNode.Attributes("server").Value
                    tbPort.Text = proxyNode.Attributes("port").Value
                    cbProtocol.SelectedIndex = 0
                    cbAuth.Checked = proxyNode.Attributes("auth").Value = "Y"
                    tbUser.Text = proxyNode.Attributes("user").Value
                    ' The password attribute holds Base64 of the UTF-8 bytes.
                    tbPasswd.Text = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(proxyNode.Attributes("passwd").Value))
                    tbAddr.Select()
                End With
            Case "A"
                With Me
                    .Text = GetLangText("add_proxy")
                    tbAddr.Text = String.Empty
                    tbPort.Text = "1080"
                    cbProtocol.SelectedIndex = 0
                    cbAuth.Checked = False
                    tbUser.Text = String.Empty
                    tbPasswd.Text = String.Empty
                    tbAddr.Select()
                End With
        End Select
    End Sub

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        LoadLangText()
        InitInter()
    End Sub

    ''' <summary>
    ''' Returns True only when the server is given, the port is given, the user is given if
    ''' authentication is checked, neither server nor user contains a double quote, and the
    ''' duplicate scan passes.
    ''' </summary>
    Public Function CheckProxy() As Boolean
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Dim server As String = String.Empty
        Dim port As String = String.Empty
        Dim user As String = String.Empty
        CheckProxy = False
        server = tbAddr.Text.Trim
        port = tbPort.Text
        user = tbUser.Text.Trim
        If server.Length = 0 Then
            MsgBox(GetLangText("lost_server"), vbInformation)
            tbAddr.Select()
        ElseIf port.Length = 0 Then
            MsgBox(GetLangText("lost_port"), vbInformation)
            tbPort.Select()
        ElseIf cbAuth.Checked AndAlso user.Length = 0 Then
            MsgBox(GetLangText("lost_user"), vbInformation)
            tbUser.Select()
        ElseIf server.Contains(Chr(34)) Then
            MsgBox(GetLangText("server_quote"), vbInformation)
            tbAddr.Select()
        ElseIf user.Contains(Chr(34)) Then
            MsgBox(GetLangText("user_quote"), vbInformation)
            tbUser.Select()
        Else
            For Each li As ListViewItem In Options.tlvProxies.Items
                If li.Text.ToLower = server.ToLower AndAlso li.SubItems(1).Text = port AndAlso li.SubItems(2).Text = user Then
                    ' In add mode any row with the same server (case-insensitive), port and user
                    ' is a duplicate; in edit mode a match is allowed only when those values equal
                    ' the selected row's, e.g. renaming "Host" to "host" on the same port and
                    ' user.
                    If Me.Text = GetLangText("add_proxy") Then
                        MsgBox(GetLangText("dup_proxy"), vbInformation)
                        tbAddr.Select()
                        Exit Function
                    Else
                        With Options.tlvProxies.SelectedItems(0)
                            If (server & port).ToLower & user <> (.Text & .SubItems(1).Text).ToLower & .SubItems(2).Text Then
                                MsgBox(GetLangText("dup_proxy"), vbInformation)
                                tbAddr.Select()
                                Exit Function
                            End If
                        End With
                    End If
                    ' Only the first matching row is examined.
                    Exit For
                End If
            Next
            CheckProxy = True
        End If
    End Function

    Private Sub LoadLangText()
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Dim labelWidth As Integer
        ' A control's AccessibleDescription, when non-empty, is the key used to look up its
        ' translated text.
        For Each ctl As Control In Controls
            If ctl.AccessibleDescription IsNot Nothing Then
                If ctl.AccessibleDescription.Length > 0 Then ctl.Text = GetLangText(ctl.AccessibleDescription)
            End If
        Next

        ' Controls sit in three label/box columns with 9-pixel gaps, each label right-aligned next
        ' to its box.
        tbAddr.Left = lS.Left + lS.Width + 9
        cbAuth.Left = tbAddr.Left + tbAddr.Width - cbAuth.Width

        ' Both labels in a column are right-aligned against the wider one; with lP 30 and lUser 50
        ' wide, labelWidth is 59, so lUser starts 9 pixels after tbAddr's right edge.
        labelWidth = lP.Width
        If lUser.Width > labelWidth Then labelWidth = lUser.Width
        labelWidth = labelWidth + 9
        lP.Left = tbAddr.Left + tbAddr.Width + labelWidth - lP.Width
        lUser.Left = tbAddr.Left + tbAddr.Width + labelWidth - lUser.Width

        tbPort.Left = lP.Left + lP.Width + 9
        tbUser.Left = tbPort.Left
        labelWidth = lPro.Width
        If lPasswd.Width > labelWidth Then labelWidth = lPasswd.Width
        labelWidth = labelWidth + 9
        lPro.Left = tbPort.Left + tbPort.Width + labelWidth - lPro.Width
        lPasswd.Left = tbUser.Left + tbUser.Width + labelWidth - lPasswd.Width

        cbProtocol.Left = lPro.Left + lPro.Width + 9
        tbPasswd.Left = cbProtocol.Left
        ' The form width follows the last column plus a 9-pixel margin, and the buttons are then
        ' chained leftward from the right edge.
        ClientSize = New Size(cbProtocol.Left + cbProtocol.Width + 9, ClientSize.Height)
        bCancel.Left = ClientSize.Width - 9 - bCancel.Width
        bSC.Left = bCancel.Left - 9 - bSC.Width
        bSA.Left = bSC.Left - 9 - bSA.Width
    End Sub
End Class
