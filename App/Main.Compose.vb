' Handles the message-composition part of the main form: colour and background commands on the
' HTML design browser, inserting signatures, macro placeholders and text files, and resetting the
' form to a blank template. Insertions go through the clipboard and are pasted with a Ctrl+V
' keystroke into tbBody for plain mail or into wbDesign for rich mail. HTML files are first loaded
' in wbPreview and copied from there. Background sound is added or removed by rewriting
' wbDesign.DocumentText as a string. The flags _suggestRecipients and Declarer.templateChanged are
' shared with the TextChanged handlers, and CreateTemplate turns suggestions off while it clears
' fields and resets the changed flag last. Each handler starts with On Error Resume Next unless
' Declarer.startPath ends in Debug, so outside such a path a failing line is skipped and the next
' one runs.
Imports System.IO
Imports System.Net.Mail
Imports System.Text
Imports System.Xml
Imports TSSFL.General
Imports TSSFL.UIControl
Imports TSSFL.Serialization

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Private Sub Colors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles lBl.Click, lMa.Click, lMore.Click, lTe.Click, lSi.Click, lOl.Click, _
        lNa.Click, lRe.Click, lLi.Click, lPu.Click, lGra.Click, lWh.Click, _
        lFu.Click, lAq.Click, lBlu.Click, lGr.Click, lYe.Click, _
        lWhC.Click, lAqC.Click, lFuC.Click, lBluC.Click, lYeC.Click, lLiC.Click, lReC.Click, lSiC.Click, _
        lGraC.Click, lTeC.Click, lPuC.Click, lNaC.Click, lOlC.Click, lGrC.Click, lMaC.Click, lBlC.Click
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Dim cTarget As Control = DirectCast(sender, Control)
        ' Palette labels whose names end in C send the name of their own BackColor, so a label
        ' painted Red sends "Red". A pColor.Tag of F selects the text colour command, and any
        ' other tag selects the background colour.
        If cTarget.Name Like "*C" Then
            wbDesign.Document.ExecCommand(IIf(pColor.Tag.ToString = "F", "ForeColor", "BackColor").ToString, _
             False, cTarget.BackColor.Name)
        ElseIf cTarget.Name = "lMore" Then
            ' For lMore, RGB packs the chosen colour as red + green*256 + blue*65536, so pure blue
            ' (0,0,255) is passed as 16711680.
            Dim cDialog As New ColorDialog
            If cDialog.ShowDialog = DialogResult.OK Then
                wbDesign.Document.ExecCommand(IIf(pColor.Tag.ToString = "F", "ForeColor", "BackColor").ToString, _
                 False, RGB(cDialog.Color.R, cDialog.Color.G, cDialog.Color.B))
            End If
        Else
            ' The remaining palette labels carry their colour value in Tag.
            wbDesign.Document.ExecCommand(IIf(pColor.Tag.ToString = "F", "ForeColor", "BackColor").ToString, _
         False, cTarget.Tag.ToString)
        End If
        ' The palette panel is hidden after every pick, including a cancelled colour dialog.
        pColor.Visible = False
    End Sub

    Private Sub cms_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cms.ItemClicked
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' The menu is hidden before any dialog opens, so it does not stay over the dialog.
        cms.Visible = False
        Select Case e.ClickedItem.Name
            Case "tsmiPic"
                Dim ofd As New OpenFileDialog, imagePath As String = String.Empty
                ofd.Filter = SelfService.GetLangText("img_all")
                ofd.Multiselect = False
                ofd.ShowDialog()
                imagePath = ofd.FileName
                ' A cancelled dialog leaves FileName empty, which ends the handler without
                ' changes.
                If imagePath.Length < 1 Then Exit Sub
                ' The body background points straight at the chosen local file path.
                wbDesign.Document.Body.SetAttribute("background", imagePath)
            Case "tsmiCol"
                Dim cd As New ColorDialog
                If cd.ShowDialog() = DialogResult.OK Then wbDesign.Document.BackColor = cd.Color
            Case "tsmiSound"
                Dim ofd As New OpenFileDialog, soundPath As String = String.Empty, playTimes As String = String.Empty
                ofd.Filter = SelfService.GetLangText("audio_all")
                ofd.Multiselect = False
                ofd.ShowDialog()
                soundPath = ofd.FileName
                If soundPath.Length < 1 Then Exit Sub
                ' Re-prompts until the answer is numeric. An empty answer, which InputBox also
                ' returns on Cancel, aborts the handler.
                Do
                    playTimes = InputBox(SelfService.GetLangText("play_times"), "", "1")
                    If playTimes.Length < 1 Then Exit Sub
                Loop Until IsNumeric(playTimes)
                ' Any existing BGSOUND tag is stripped first through the tsmiRSound branch, so the
                ' page keeps a single tag. The text is read after this, so it reflects the
                ' removal.
                tsmiRSound.PerformClick()
                Dim docText As String = wbDesign.DocumentText
                ' The closing body tag is found case-insensitively, so for text ending
                ' "...</BODY></HTML>" the new tag goes just before "</BODY>".
                Dim insertIndex As Integer = docText.ToLower.IndexOf("</body>")
                Application.DoEvents()
                wbDesign.AllowNavigation = True
                wbDesign.Document.OpenNew(True)
                ' If no closing tag is found (-1), or it sits at index 0, the tag is appended to
                ' the end of the text instead.
                If insertIndex > 0 Then
                    ' A play count of 0 gives loop=infinite, and any other count is written as is,
                    ' so 3 gives loop=3.
                    wbDesign.DocumentText = String.Concat(Microsoft.VisualBasic.Left(docText, insertIndex), vbCrLf, _
                                                          "<BGSOUND src=""", soundPath, """ loop=", _
                                                          IIf(CInt(playTimes) = 0, "infinite", CInt(playTimes)), _
                                                         ">", vbCrLf, Microsoft.VisualBasic.Right(docText, docText.Length - insertIndex))
                Else
                    wbDesign.DocumentText = String.Concat(docText, vbCrLf, "<BGSOUND src=""", soundPath, _
                                                          """ loop=", IIf(CInt(playTimes) = 0, "infinite", CInt(playTimes)),
                                                          ">", vbCrLf)
                End If
                Application.DoEvents()
            Case "tsmiRPic"
                wbDesign.Document.Body.SetAttribute("background", "")
            Case "tsmiRCol"
                wbDesign.Document.Body.SetAttribute("bgColor", "")
            Case "tsmiRSound"
                ' The search runs on an upper-cased copy so a bgsound tag in any letter case is
                ' found. The position is then used to slice the original text.
                Dim bgsIndex As Integer = wbDesign.DocumentText.ToUpper.IndexOf("<BGSOUND")
                If bgsIndex < 0 Then Exit Sub
                Dim header As String = Microsoft.VisualBasic.Left(wbDesign.DocumentText, bgsIndex), footer As String = Microsoft.VisualBasic.Right(wbDesign.DocumentText, wbDesign.DocumentText.Length - bgsIndex)
                ' header keeps everything before the tag, and footer is cut after the first > that
                ' follows it, so a whole tag such as <BGSOUND src="a.wav" loop=2> disappears.
                bgsIndex = footer.IndexOf(">")
                footer = footer.Substring(bgsIndex + 1)
                ' Navigation is allowed and a new document is opened before the rebuilt text is
                ' assigned, the same order used when adding sound.
                wbDesign.AllowNavigation = True
                wbDesign.Document.OpenNew(True)
                wbDesign.DocumentText = header + footer
        End Select
    End Sub

    Private Sub ts_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts.ItemClicked
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ToolbarClicked(e.ClickedItem)
    End Sub

    ''' <summary>
    ''' Resets every compose field to defaults from My.Settings and, when enabled, preloads the
    ''' default signature into both editors.
    ''' </summary>
    Private Sub CreateTemplate()
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' Turned off so that clearing tbTo, tbCC and tbBCC below does not pop up recipient
        ' suggestions in Recs_TextChanged.
        _suggestRecipients = False
        Me.Text = String.Concat("Auto Mail Sender™ Standard Edition - ", SelfService.GetLangText("unsaved_t"))
        If My.Settings.defSMTP.Length > 0 Then cbAcc.Text = My.Settings.defSMTP
        tbSubject.Text = ""
        rbFile.Checked = True
        rbFileCC.Checked = True
        rbFileBCC.Checked = True
        lRecFileTo.Text = SelfService.GetLangText("sel_rec")
        lRecFileCC.Text = SelfService.GetLangText("sel_rec")
        lRecFileBCC.Text = SelfService.GetLangText("sel_rec")
        tbTo.Text = ""
        tbCC.Text = ""
        tbBCC.Text = ""
        rbNormal.Checked = True
        cbRRR.Checked = False
        tlvAtts.Items.Clear()
        ' Removes images from the end back to index 1, so indices do not shift during removal and
        ' the first image in ilAtts is kept.
        For i As Integer = ilAtts.Images.Count - 1 To 1 Step -1
            ilAtts.Images.RemoveAt(i)
        Next
        tlvSche.Items.Clear()
        rbActual.Checked = True
        cbOBO.Checked = False
        tbBody.Text = ""
        tbSource.Text = ""
        cbFontName.Text = My.Settings.defFont
        cbFontSize.Text = My.Settings.defSize
        wbDesign.AllowNavigation = True
        wbDesign.Document.OpenNew(True)
        tcR.SelectedIndex = 0
        Dim fFamily As New FontFamily(cbFontName.Text)
        ' Points are converted to pixels at 96 per inch, so a size of 12 becomes 16 px. Italic is
        ' used if the family has no regular style.
        tbBody.Font = New Font(fFamily, CInt(cbFontSize.Text) / 72 * 96, _
                                IIf(fFamily.IsStyleAvailable(FontStyle.Regular), _
                                     FontStyle.Regular, FontStyle.Italic), GraphicsUnit.Pixel)
        Dim defSizeConverted As String = String.Empty
        ' Maps point sizes to HTML font sizes 1 to 7, for example 12 becomes 3. Any other setting
        ' leaves the value empty, giving "size=" with nothing after it.
        Select Case My.Settings.defSize
            Case "8"
                defSizeConverted = "1"
            Case "10"
                defSizeConverted = "2"
            Case "12"
                defSizeConverted = "3"
            Case "14"
                defSizeConverted = "4"
            Case "18"
                defSizeConverted = "5"
            Case "24"
                defSizeConverted = "6"
            Case "36"
                defSizeConverted = "7"
        End Select
        wbDesign.DocumentText = "<html><body><font face=""" + My.Settings.defFont + """ size=" + _
                                    defSizeConverted + "></font></body></html>"
        ' Both jumps skip the signature, leaving tbSource and wbPreview untouched and going
        ' straight to the mail-type choice.
        If Not My.Settings.addSign Then GoTo ENDBLOCK
        If My.Settings.defSign.Trim.Length < 1 Then GoTo ENDBLOCK
        Dim signXml As XmlNode = DataService.QuerySign(My.Settings.defSign), _
            signContent As String = signXml.Attributes("content").Value
        ' A type of T means content holds the signature text itself. Any other type treats content
        ' as a file path.
        If signXml.Attributes("type").Value = "T" Then
            tbBody.Text = signContent
            wbDesign.DocumentText = "<html><body><font face=""" + My.Settings.defFont + """ size=" + _
                                       defSizeConverted + ">" + tbBody.Text + _
                                       "</font></body></html>"
        Else
            If Not FileIO.FileSystem.FileExists(signContent) Then GoTo ENDBLOCK
            Dim signReader As New StreamReader(signContent, Encoding.Default)
            Dim signText As String = signReader.ReadToEnd
            signReader.Close()
            ' HTML signature files are loaded unchanged. DoEvents lets the document load before
            ' its body's InnerText is copied into the plain-text box.
            If Microsoft.VisualBasic.Right(signContent.ToLower, 4) = ".htm" _
               OrElse Microsoft.VisualBasic.Right(signContent.ToLower, 5) = ".html" Then
                wbDesign.DocumentText = signText
                Application.DoEvents()
                tbBody.Text = wbDesign.Document.Body.InnerText
            Else
                tbBody.Text = signText
                wbDesign.DocumentText = "<html><body><font face=""" + My.Settings.defFont + """ size=" + _
                                       defSizeConverted + ">" + signText + _
                                       "</font></body></html>"
            End If
        End If
        ' The source box and the preview are synced to the design document only when a signature
        ' was loaded.
        tbSource.Text = wbDesign.DocumentText
        wbPreview.DocumentText = wbDesign.DocumentText
ENDBLOCK:
        If My.Settings.defMailType = "R" Then
            rbRich.Checked = True
        Else
            rbPlain.Checked = True
        End If
        ' Suggestions come back on, and templateChanged is reset last because clearing the text
        ' boxes above raised TB_TextChanged.
        _suggestRecipients = True
        Declarer.templateChanged = False
    End Sub

    Private Sub tsmiSign_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
        Handles tsmiSign.DropDownItemClicked
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        tsddbInsert.HideDropDown()
        ' The menu text minus the localized "def" marker gives the signature title to look up.
        Dim signTitle As String = e.ClickedItem.Text.Replace(SelfService.GetLangText("def"), "")
        Dim signNode As XmlNode = DataService.QuerySign(signTitle)
        If signNode Is Nothing Then Exit Sub
        ' A text signature with blank content is ignored.
        If signNode.Attributes("type").Value = "T" AndAlso signNode.Attributes("content").Value.Trim.Length < 1 Then Exit Sub
        Dim signText As String = String.Empty
        Clipboard.Clear()
        If signNode.Attributes("type").Value = "T" Then
            Clipboard.SetText(signNode.Attributes("content").Value)
        Else
            If Not FileIO.FileSystem.FileExists(signNode.Attributes("content").Value) Then Exit Sub
            Dim signReader As New StreamReader(signNode.Attributes("content").Value, Encoding.Default)
            signText = signReader.ReadToEnd()
            signReader.Close()
            If Microsoft.VisualBasic.Right(signNode.Attributes("content").Value.ToLower, 4) = ".htm" _
               OrElse Microsoft.VisualBasic.Right(signNode.Attributes("content").Value.ToLower, 5) = ".html" Then
                ' An HTML signature is rendered in wbPreview, then selected and copied so the
                ' clipboard holds formatted content. DoEvents between the steps lets each command
                ' finish first.
                wbPreview.DocumentText = signText
                Application.DoEvents()
                wbPreview.Document.ExecCommand("SelectAll", False, VariantType.Null)
                Application.DoEvents()
                wbPreview.Document.ExecCommand("Copy", False, VariantType.Null)
                Application.DoEvents()
            Else
                Clipboard.SetText(signText)
            End If
        End If
        If rbPlain.Checked Then tbBody.Select() Else wbDesign.Select()
        ' Pastes into whichever editor was just focused for the current mail type.
        SendKeys.Send("^v")
    End Sub

    Private Sub Macros_DropDownItemClicked(ByVal sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
        Handles tsmiSend.DropDownItemClicked, tsmiRec.DropDownItemClicked, tsmiMy.DropDownItemClicked, tsmiOth.DropDownItemClicked
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        tsddbInsert.HideDropDown()
        Clipboard.Clear()
        ' The macro name is wrapped in braces, so an item "Name" inserts "{Name}".
        Clipboard.SetText("{" & e.ClickedItem.Text & "}")
        ' When the subject has focus it keeps it, so the placeholder is pasted into the subject
        ' line.
        If tbSubject.Focused Then
            'do nothing
        ElseIf rbPlain.Checked Then
            tbBody.Select()
        Else
            wbDesign.Select()
        End If
        SendKeys.Send("^v")
    End Sub

    Private Sub tsmiText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiText.Click
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Dim ofd As New OpenFileDialog, filePath As String = String.Empty
        ofd.Filter = SelfService.GetLangText("sign_filter")
        ofd.Multiselect = False
        ofd.ShowDialog()
        filePath = ofd.FileName
        If filePath.Length < 1 Then Exit Sub
        Dim sr As New StreamReader(filePath, Encoding.Default)
        Dim fileText As String = sr.ReadToEnd()
        sr.Close()
        If Microsoft.VisualBasic.Right(filePath.ToLower, 4) = ".htm" _
           OrElse Microsoft.VisualBasic.Right(filePath.ToLower, 5) = ".html" Then
            wbPreview.DocumentText = fileText
            Application.DoEvents()
            wbPreview.Document.ExecCommand("SelectAll", False, VariantType.Null)
            Application.DoEvents()
            wbPreview.Document.ExecCommand("Copy", False, VariantType.Null)
            Application.DoEvents()
        Else
            Clipboard.SetText(fileText)
        End If
        ' Right after the file dialog the window may not be active again yet (on X11 the window
        ' manager hands it back later) and keys sent now are lost, so plain text is pasted into
        ' the body directly.
        If rbPlain.Checked Then
            tbBody.Select()
            tbBody.Paste()
            Exit Sub
        End If
        ' Rich mail still relies on the keystroke paste into the design browser.
        wbDesign.Select()
        SendKeys.Send("^v")
    End Sub

    Private Sub tsmiShortcuts_DropDownItemClicked(ByVal sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
        Handles tsmiShortcuts.DropDownItemClicked
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Select Case e.ClickedItem.Name
            ' Each shortcut item triggers the matching toolbar button or menu item, so both run
            ' the same code.
            Case "tsmiSendS"
                tsbSend.PerformClick()
            Case "tsmiNewS"
                tsbNew.PerformClick()
            Case "tsmiFindS"
                tsbFind.PerformClick()
            Case "tsmiLogS"
                tsmiLogViewer.PerformClick()
            Case "tsmiOptS"
                tsbOpt.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' tbTo, tbCC and tbBCC are also handled by Recs_TextChanged, so both handlers run on each
    ''' change.
    ''' </summary>
    Private Sub TB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles tbSource.TextChanged, tbBody.TextChanged, tbCC.TextChanged, tbBCC.TextChanged, tbTo.TextChanged, tbSubject.TextChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' Any edit marks the template as changed. Only CreateTemplate clears the flag again in
        ' this file.
        Declarer.templateChanged = True
    End Sub

    Private Sub Recs_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
       Handles tbCC.TextChanged, tbBCC.TextChanged, tbTo.TextChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' The suggestion list is hidden on every change, even when suggestions are off.
        lbFilter.Visible = False
        If Not _suggestRecipients Then Exit Sub
        ' Suggestions are also suppressed while Declarer.checkingTemplate is set.
        If Declarer.checkingTemplate Then Exit Sub
        Dim tb As TextBox = DirectCast(sender, TextBox)
        ' VB's Filter returns the entries of Declarer.prompts that contain the input as a
        ' substring, compared case-sensitively by default.
        Dim matches As String() = Filter(Declarer.prompts, GetUserInput(tb))
        If matches Is Nothing Then Exit Sub
        lbFilter.Items.Clear()
        For Each item As String In matches
            ' Blank matches are skipped. If none remain, the list stays hidden.
            If item.Trim.Length > 0 Then lbFilter.Items.Add(item)
        Next
        If lbFilter.Items.Count < 1 Then Exit Sub
        lbFilter.SelectedIndex = 0
        lbFilter.Visible = True
        _activeTB = tb
        ' The list is placed directly under the textbox being edited.
        lbFilter.Top = tb.Top + tb.Height
        lbFilter.BringToFront()
    End Sub
End Class
