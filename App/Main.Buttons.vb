Imports System.IO
Imports System.Text

Imports TSSFL.Utility

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A click or a focus anywhere else closes the recipient suggestions and the colour palette,
    ''' as a toolbar click does.
    ''' </summary>
    Private Sub Others_Click(sender As Object, e As EventArgs) _
        Handles pBody.Click, pHTMLToolbar.Click, lSubject.Click, lBCC.Click, lDT.Click, ts.Click, tsc.Click,
        pCCType.Click, pBCCType.Click, pInputRecButtonsCC.Click, pInputRecButtonsBCC.Click,
        pUseFileButtonsCC.Click, pUseFileButtonsBCC.Click, rbFile.Click, rbFileCC.Click, rbFileBCC.Click,
        rbRecs.Click, rbRecsCC.Click, rbRecsBCC.Click, rbActual.Click, rbCustom.Click,
        cbFontName.Click, cbFontSize.Click, tcR.Click, tcR.Deselected, dtpD.GotFocus, dtpT.GotFocus,
        tbTo.GotFocus, tbCC.GotFocus, tbBCC.GotFocus, tbBody.GotFocus, tbSource.GotFocus,
        wbDesign.GotFocus, wbPreview.GotFocus
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        lbFilter.Visible = False
        pColor.Visible = False
    End Sub

    ''' <summary>
    ''' The template list's buttons: a new message, and renaming or deleting the selected
    ''' template's file in the templates folder.
    ''' </summary>
    Private Sub Temps_Click(sender As Object, e As EventArgs) Handles bAdd.Click, bRename.Click, bRemove.Click
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Dim title As String = "Auto Mail Sender™ Standard Edition - "
        Select Case CType(sender, Control).Name
            Case "bAdd"
                ToolbarClicked(tsbNew)

            Case "bRename"
                If tlvTemps.SelectedItems.Count < 1 Then Exit Sub
                Dim lvi As ListViewItem = tlvTemps.SelectedItems(0)
                Dim oldName As String = lvi.Text, tName As String = lvi.Text
                ' The new name is cleaned as SaveTemplate cleans it; a name already listed is
                ' replaced only on Yes, No asks again.
                Do
                    tName = InputBox(SelfService.GetLangText("inputn_temp"), , tName).Trim
                    tName = tName.Replace("\", "").Replace("/", "").Replace(":", "").Replace("*", "").Replace("?", "").Replace("""", "").Replace("<", "").Replace(">", "").Replace("|", "")
                    If tName.Length < 1 OrElse tName = oldName Then Exit Sub
                    Dim other As ListViewItem = tlvTemps.FindItemWithText(tName, False, 0, False)
                    If other IsNot Nothing AndAlso other.Text.ToLower = tName.ToLower AndAlso other IsNot lvi Then
                        Select Case MsgBox(SelfService.GetLangText("temp_exists"), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel)
                            Case MsgBoxResult.Yes
                                FileIO.FileSystem.DeleteFile(Declarer.tPath & other.Text & ".amsse")
                                tlvTemps.Items.Remove(other)
                            Case MsgBoxResult.No
                                Continue Do
                            Case Else
                                Exit Sub
                        End Select
                    End If
                    Exit Do
                Loop
                FileIO.FileSystem.MoveFile(Declarer.tPath & oldName & ".amsse", Declarer.tPath & tName & ".amsse")
                lvi.Text = tName
                tlvTemps.Sort()
                ' The open template keeps its edits and is saved under its new name from now on.
                If Me.Text = title & oldName Then Me.Text = title & tName

            Case "bRemove"
                If tlvTemps.SelectedItems.Count < 1 Then Exit Sub
                If MsgBox(SelfService.GetLangText("del_rec_p"), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton2) <> MsgBoxResult.Yes Then Exit Sub
                For Each lvi As ListViewItem In tlvTemps.SelectedItems
                    FileIO.FileSystem.DeleteFile(Declarer.tPath & lvi.Text & ".amsse")
                Next
                ' The deleted template's edits go with its file: the list is read again and its
                ' first template opened, or a new message started when none is left.
                Declarer.templateChanged = False
                LoadTemps()
                If tlvTemps.Items.Count < 1 Then CreateTemplate()
        End Select
    End Sub

    ''' <summary>
    ''' The schedule and queue buttons. The schedule dialog adds its entries itself; queue
    ''' entries leave queue.txt too.
    ''' </summary>
    Private Sub ScheQueue_Click(sender As Object, e As EventArgs) Handles bAddS.Click, bDelS.Click, bClsS.Click, bDelQ.Click, bClsQ.Click
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        lbFilter.Visible = False
        pColor.Visible = False
        Select Case CType(sender, Control).Name
            Case "bAddS"
                Schedule.ShowDialog()
            Case "bDelS"
                If tlvSche.SelectedItems.Count < 1 Then Exit Sub
                For Each lvi As ListViewItem In tlvSche.SelectedItems.Cast(Of ListViewItem).ToList
                    lvi.Remove()
                Next
                Declarer.templateChanged = True
            Case "bClsS"
                If tlvSche.Items.Count < 1 Then Exit Sub
                tlvSche.Items.Clear()
                Declarer.templateChanged = True
            Case "bDelQ"
                DelQueue(tlvQueue.SelectedItems.Cast(Of ListViewItem).ToList)
            Case "bClsQ"
                DelQueue(tlvQueue.Items.Cast(Of ListViewItem).ToList)
        End Select
    End Sub

    ''' <summary>
    ''' Takes the listed jobs out of queue.txt and the list. A line goes when its template and time
    ''' match an item; the resend lines ("N"), which the list does not show, stay.
    ''' </summary>
    Private Sub DelQueue(items As List(Of ListViewItem))
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        If items.Count < 1 OrElse Not FileIO.FileSystem.FileExists(Declarer.queueFile) Then Exit Sub
        Dim sr As New StreamReader(Declarer.queueFile, Encoding.UTF8)
        Dim lines As String() = sr.ReadToEnd.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        sr.Close()
        Dim kept As New StringBuilder
        For Each line As String In lines
            Dim drop As Boolean = False
            If line.Split("|"c).Length > 3 AndAlso line.Split("|"c)(3) <> "N" Then
                For Each lvi As ListViewItem In items
                    If line.Split("|"c)(1) = lvi.Text AndAlso CDate(line.Split("|"c)(2)) = CDate(lvi.Tag) Then drop = True
                Next
            End If
            If Not drop Then kept.Append(line & vbCrLf)
        Next
        Dim sw As New StreamWriter(Declarer.queueFile, False, Encoding.UTF8)
        sw.Write(kept.ToString)
        sw.Close()
        For Each lvi As ListViewItem In items
            lvi.Remove()
        Next
    End Sub

    ''' <summary>
    ''' The attachment buttons: add files or a folder, delete the selected ones, clear all, open
    ''' the selected one.
    ''' </summary>
    Private Sub Atts_Click(sender As Object, e As EventArgs) Handles bFiles.Click, bFolders.Click, bDel.Click, bCls.Click, bRun.Click
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        lbFilter.Visible = False
        pColor.Visible = False
        Select Case CType(sender, Control).Name
            Case "bFiles"
                Dim ofd As New OpenFileDialog
                ofd.Multiselect = True
                If ofd.ShowDialog() = DialogResult.OK Then AttachFiles(ofd.FileNames)
            Case "bFolders"
                Dim fbd As New FolderBrowserDialog
                If fbd.ShowDialog() = DialogResult.OK Then AttachFolder(fbd.SelectedPath)
            Case "bDel"
                If tlvAtts.SelectedItems.Count < 1 Then Exit Sub
                For Each lvi As ListViewItem In tlvAtts.SelectedItems.Cast(Of ListViewItem).ToList
                    lvi.Remove()
                Next
                Declarer.templateChanged = True
            Case "bCls"
                If tlvAtts.Items.Count < 1 Then Exit Sub
                tlvAtts.Items.Clear()
                ' Image 0 is the folder icon; the files' icons go with their items.
                For i As Integer = ilAtts.Images.Count - 1 To 1 Step -1
                    ilAtts.Images.RemoveAt(i)
                Next
                Declarer.templateChanged = True
            Case "bRun"
                If tlvAtts.SelectedItems.Count < 1 Then Exit Sub
                TFile.ExecFileFolder(tlvAtts.SelectedItems(0).Tag.ToString, AppWinStyle.NormalFocus)
        End Select
    End Sub

    ''' <summary>
    ''' The buttons of the To, CC and BCC rows. The row is told by the name's ending; the To
    ''' row's buttons have none (bSelRecFileTo and bClsFileTo end in "To").
    ''' </summary>
    Private Sub RecButtons_Click(sender As Object, e As EventArgs) _
        Handles bSelRec.Click, bSelRecCC.Click, bSelRecBCC.Click, bSaveRec.Click, bSaveRecCC.Click, bSaveRecBCC.Click,
        bClsRec.Click, bClsRecCC.Click, bClsRecBCC.Click, bSelRecFileTo.Click, bSelRecFileCC.Click, bSelRecFileBCC.Click,
        bViewRecFile.Click, bViewRecFileCC.Click, bViewRecFileBCC.Click, bClsFileTo.Click, bClsFileCC.Click, bClsFileBCC.Click,
        bHelpTo.Click, bHelpCC.Click, bHelpBCC.Click, bHelpTime.Click
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        lbFilter.Visible = False
        pColor.Visible = False
        Dim b As Button = CType(sender, Button)
        Dim row As String = IIf(b.Name Like "*BCC", "BCC", IIf(b.Name Like "*CC", "CC", "To")).ToString
        Dim tb As TextBox = IIf(row = "BCC", tbBCC, IIf(row = "CC", tbCC, tbTo))
        Dim l As Label = IIf(row = "BCC", lRecFileBCC, IIf(row = "CC", lRecFileCC, lRecFileTo))
        Select Case b.Name.Replace("BCC", "").Replace("CC", "").Replace("To", "")
            Case "bSelRec"
                ' SelRecs puts its list into the box its Tag names.
                SelRecs.Tag = b.Name
                SelRecs.ShowDialog()
            Case "bSaveRec"
                DataService.SaveRecipients(row)
            Case "bClsRec"
                tb.Text = ""
            Case "bSelRecFile"
                Dim recFile As String = SelfService.SelRecFile()
                If recFile.Length < 1 Then Exit Sub
                l.Text = recFile
                Declarer.templateChanged = True
            Case "bViewRecFile"
                If FileIO.FileSystem.FileExists(l.Text) Then
                    TFile.ExecFileFolder(l.Text, AppWinStyle.NormalFocus)
                Else
                    MsgBox(SelfService.GetLangText("file_no_exist") & vbCrLf & l.Text, MsgBoxStyle.Information)
                End If
            Case "bClsFile"
                If l.Text = SelfService.GetLangText("sel_rec") Then Exit Sub
                l.Text = SelfService.GetLangText("sel_rec")
                Declarer.templateChanged = True
            Case "bHelp", "bHelpTime"
                ' The help is the button's tooltip text.
                MsgBox(SelfService.GetLangText(b.AccessibleName), MsgBoxStyle.Information)
        End Select
    End Sub

    ''' <summary>
    ''' The HTML toolbar runs its editing commands on the design view; the two colour buttons
    ''' open the palette under them for the text (Tag "F") or the highlight colour.
    ''' </summary>
    Private Sub HTML_Click(sender As Object, e As EventArgs) _
        Handles bBold.Click, bItalic.Click, bUnderline.Click, bFore.Click, bBack.Click, bLeft.Click, bCenter.Click,
        bRight.Click, bNum.Click, bSymbol.Click, bInc.Click, bDec.Click, bImg.Click, bLink.Click, bRLink.Click,
        bLine.Click, bBackground.Click
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        lbFilter.Visible = False
        Dim b As Button = CType(sender, Button)
        If b Is bFore OrElse b Is bBack Then
            pColor.Tag = IIf(b Is bFore, "F", "B")
            pColor.Left = pHTMLToolbar.Left + b.Left
            pColor.Top = pHTMLToolbar.Top + pHTMLToolbar.Height
            pColor.BringToFront()
            pColor.Visible = True
            Exit Sub
        End If
        pColor.Visible = False
        Select Case b.Name
            Case "bBackground"
                cms.Show(b, 0, b.Height)
                Exit Sub
            Case "bBold" : wbDesign.Document.ExecCommand("Bold", False, Nothing)
            Case "bItalic" : wbDesign.Document.ExecCommand("Italic", False, Nothing)
            Case "bUnderline" : wbDesign.Document.ExecCommand("Underline", False, Nothing)
            Case "bLeft" : wbDesign.Document.ExecCommand("JustifyLeft", False, Nothing)
            Case "bCenter" : wbDesign.Document.ExecCommand("JustifyCenter", False, Nothing)
            Case "bRight" : wbDesign.Document.ExecCommand("JustifyRight", False, Nothing)
            Case "bNum" : wbDesign.Document.ExecCommand("InsertOrderedList", False, Nothing)
            Case "bSymbol" : wbDesign.Document.ExecCommand("InsertUnorderedList", False, Nothing)
            Case "bInc" : wbDesign.Document.ExecCommand("Indent", False, Nothing)
            Case "bDec" : wbDesign.Document.ExecCommand("Outdent", False, Nothing)
            ' Images and links are asked for by the browser's own dialogs.
            Case "bImg" : wbDesign.Document.ExecCommand("InsertImage", True, Nothing)
            Case "bLink" : wbDesign.Document.ExecCommand("CreateLink", True, Nothing)
            Case "bRLink" : wbDesign.Document.ExecCommand("Unlink", False, Nothing)
            Case "bLine" : wbDesign.Document.ExecCommand("InsertHorizontalRule", False, Nothing)
        End Select
        Declarer.templateChanged = True
    End Sub

    ''' <summary>
    ''' The font lists set the font of the selection: the sizes 8 to 36 points are the HTML
    ''' sizes 1 to 7, as CreateTemplate maps them.
    ''' </summary>
    Private Sub Font_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbFontName.SelectedIndexChanged, cbFontSize.SelectedIndexChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        If sender Is cbFontName Then
            wbDesign.Document.ExecCommand("FontName", False, cbFontName.Text)
        Else
            wbDesign.Document.ExecCommand("FontSize", False, cbFontSize.SelectedIndex + 1)
        End If
        Declarer.templateChanged = True
    End Sub

    ''' <summary>The custom date and time can be set only while Custom is chosen.</summary>
    Private Sub Custom_CheckedChanged(sender As Object, e As EventArgs) Handles rbCustom.CheckedChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        dtpD.Enabled = rbCustom.Checked
        dtpT.Enabled = rbCustom.Checked
    End Sub

End Class
