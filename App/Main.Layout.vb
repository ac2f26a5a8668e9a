' Runs the main window's template editor. It adds attachments, lays out the split panels, lists
' the template files, shows the send queue, sorts the schedule list, and hides the window to the
' tray and brings it back. Most handlers set Declarer.templateChanged, so switching templates
' saves the current one before the next is loaded. LoadQueue is a polling loop that rereads the
' queue file every 16 seconds while the form is visible and changes the list through Invoke. Every
' handler skips errors with On Error Resume Next unless Declarer.startPath ends in "Debug".
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading

Imports Ionic.Zip
Imports TSSFL.FoundationDelegate
Imports TSSFL.UIControl
Imports TSSFL.Utility

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each path is skipped if any attachment item's Tag holds the same path, compared
    ''' case-insensitively. The icon is appended to ilAtts and the item takes the last image index,
    ''' so icons and items stay paired only while images are appended and never removed.
    ''' </summary>
    Private Sub AttachFiles(ByRef filesToAdd As String())
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next

        For Each fileToAdd As String In filesToAdd
            Dim alreadyAttached As Boolean = False
            For Each l As ListViewItem In tlvAtts.Items
                If fileToAdd.ToLower = l.Tag.ToString.ToLower Then
                    alreadyAttached = True
                    Exit For
                End If
            Next
            If alreadyAttached Then Continue For

            Dim fi As New System.IO.FileInfo(fileToAdd)
            ilAtts.Images.Add(TSSFL.Utility.TFile.GetFileIcon(fileToAdd, TSSFL.Utility.TFile.IconSize.Small, False))
            ' The size uses Math.Round's default banker's rounding: 1536 bytes is 1.5, shown as "2
            ' KB"; 2560 bytes is 2.5, also "2 KB"; a file of 512 bytes or less shows "0 KB".
            Dim lvi As ListViewItem = tlvAtts.Items.Add($"{fi.Name} ({Format(Math.Round(fi.Length / 1024), "#,0")} KB)", ilAtts.Images.Count - 1)
            lvi.Tag = fileToAdd
            Declarer.templateChanged = True
        Next
    End Sub

    Private Sub sc_SizeChanged(sender As Object, e As EventArgs) Handles scMain.SizeChanged, scLeft.SizeChanged, scRight.SizeChanged, scLB.SizeChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ToneInterface()
    End Sub

    ''' <summary>
    ''' ToneInterface runs first, then each splitter distance is stored only while both panels have
    ''' room. A collapsed panel never overwrites the remembered position. scLeft is tested on height
    ''' and the others on width.
    ''' </summary>
    Private Sub sc_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles scLB.SplitterMoved, scLeft.SplitterMoved, scMain.SplitterMoved, scRight.SplitterMoved
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ToneInterface()
        If scLeft.SplitterDistance > 0 AndAlso scLeft.Panel2.Height > 0 Then
            _left = scLeft.SplitterDistance
        End If
        If scRight.SplitterDistance > 0 AndAlso scRight.Panel2.Width > 0 Then
            _right = scRight.SplitterDistance
        End If
        If scMain.SplitterDistance > 0 AndAlso scMain.Panel2.Width > 0 Then
            _main = scMain.SplitterDistance
        End If
    End Sub

    Private Sub ToneInterface()
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' While the form is hidden no layout is done; the next resize or splitter move after
        ' showing redoes it.
        If Not Me.Visible Then Exit Sub

        pTemps.Width = scLeft.Panel1.ClientSize.Width
        ' Each list starts one pixel above the bottom of its header panel, so the two borders
        ' overlap.
        tlvTemps.Top = pTemps.Height - 1
        tlvTemps.Height = scLeft.Panel1.ClientSize.Height - tlvTemps.Top
        tlvTemps.Width = scLeft.Panel1.ClientSize.Width '不加这句的话，scLeft收缩到最小，再扩大，tlvTemps 有空隙
        tlvTemps.Columns(0).Width = tlvTemps.Width - 25

        pSche.Width = scLB.Panel1.ClientSize.Width
        tlvSche.Top = pSche.Height - 1
        tlvSche.Height = scLB.Panel1.ClientSize.Height - tlvSche.Top
        tlvSche.Width = scLB.Panel1.ClientSize.Width '不加这句的话，scLeft收缩到最小，再扩大，tlvSche 有空隙
        ' Column 1 fills what columns 0 and 2 leave, and their widths are read as numbers from
        ' their Tags. For example, a width of 300 with Tags 60 and 80 gives 300-60-80-4 = 156.
        tlvSche.Columns(1).Width = tlvSche.Width - CInt(tlvSche.Columns(0).Tag) - CInt(tlvSche.Columns(2).Tag) - 4

        pQueue.Width = pSche.Width
        tlvQueue.Top = pQueue.Height - 1
        tlvQueue.Width = tlvSche.Width
        tlvQueue.Height = scLB.Panel2.ClientSize.Height - tlvQueue.Top
        tlvQueue.Columns(0).Width = tlvQueue.Width - CInt(tlvQueue.Columns(1).Tag) - 4

        cbAcc.Width = pHeader.ClientSize.Width - cbAcc.Left - bViewAccs.Width - 2
        bViewAccs.Left = cbAcc.Left + cbAcc.Width + 1
        tbTo.Width = pHeader.ClientSize.Width - tbTo.Left - bHelpTo.Width - 2
        tbCC.Width = tbTo.Width
        tbBCC.Width = tbTo.Width
        lbFilter.Width = tbTo.Width
        bHelpTo.Left = tbTo.Left + tbTo.Width + 1
        bHelpCC.Left = bHelpTo.Left
        bHelpBCC.Left = bHelpTo.Left
        tbSubject.Width = pHeader.ClientSize.Width - tbSubject.Left - 4
        ' The date picker gets half of the width left after margins and the help button. With a
        ' client width of 400 and a 24-pixel button, that is (400-8-24-2)/2 = 183, and the time
        ' picker starts 4 pixels after it.
        dtpD.Width = CInt((pHeader.ClientSize.Width - 8 - bHelpTime.Width - 2) / 2)
        dtpT.Left = dtpD.Left + dtpD.Width + 4
        dtpT.Width = pHeader.ClientSize.Width - dtpT.Left - bHelpTime.Width - 2
        bHelpTime.Left = dtpT.Left + dtpT.Width + 1
        tlvAtts.Width = tbSubject.Width
        tlvAtts.Height = pHeader.ClientSize.Height - 4 - tlvAtts.Top


        '调整 WebBrowser
        wbDesign.Dock = DockStyle.Fill
        ' The browser is docked to Fill only to measure the area it would take. It is then
        ' undocked and placed below the HTML toolbar, with the toolbar's space taken off its
        ' height.
        Dim s As Size = wbDesign.Size
        Dim n As Point = wbDesign.Location
        wbDesign.Dock = DockStyle.None

        wbDesign.Top = pHTMLToolbar.Top + pHTMLToolbar.Height + 1
        wbDesign.Left = n.X
        wbDesign.Height = s.Height - wbDesign.Top
        wbDesign.Width = s.Width
    End Sub

    Private Sub SelFile_Click(sender As Object, e As EventArgs) Handles lRecFileCC.Click, lRecFileBCC.Click, lRecFileTo.Click
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next

        ' A label whose text is the localized "sel_rec" clicks its select button; any other label
        ' clicks its view button. The button is chosen by the label's name, and any name other
        ' than To or CC falls to BCC.
        Dim c As Control = DirectCast(sender, Control)
        Dim b As Button
        If c.Text = SelfService.GetLangText("sel_rec") Then
            b = IIf(c.Name = "lRecFileTo", bSelRecFileTo, IIf(c.Name = "lRecFileCC", bSelRecFileCC, bSelRecFileBCC))
        Else
            b = IIf(c.Name = "lRecFileTo", bViewRecFile, IIf(c.Name = "lRecFileCC", bViewRecFileCC, bViewRecFileBCC))
        End If
        b.PerformClick()
    End Sub

    ''' <summary>
    ''' Lists every .amsse file in Declarer.tPath, with the six characters of ".amsse" removed from
    ''' the name. Personalized template files appear only for the current language setting.
    ''' </summary>
    Private Sub LoadTemps()
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next

        tlvTemps.Items.Clear()
        For Each fi As FileInfo In New DirectoryInfo(Declarer.tPath).GetFiles
            If fi.Extension.ToLower = ".amsse" Then
                If fi.Name Like "simple-personalized-template-*" Then
                    If fi.Name = $"simple-personalized-template-{My.Settings.lang}.amsse" Then
                        tlvTemps.Items.Add(fi.Name.Substring(0, fi.Name.Length - 6))
                    End If

                Else
                    tlvTemps.Items.Add(fi.Name.Substring(0, fi.Name.Length - 6))
                End If
            End If
        Next
        ' The flag is cleared before the first item is selected. The selection fires
        ' tlvTemps_SelectedIndexChanged, which then loads that template without saving anything.
        Declarer.templateChanged = False
        If tlvTemps.Items.Count > 0 Then tlvTemps.Items(0).Selected = True
    End Sub

    Private Sub tlvTemps_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tlvTemps.SelectedIndexChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' Selection changes made while _saving is set are ignored.
        If _saving Then Exit Sub

        If Declarer.templateChanged Then
            ' Changes are saved first unless the window title carries the localized "unsaved_t"
            ' suffix.
            If Not Me.Text = $"Auto Mail Sender™ Standard Edition - {SelfService.GetLangText("unsaved_t")}" Then
                DataService.SaveTemplate(False)
            End If
        End If
        ' _suggestRecipients stays False while the template fields are filled and is restored
        ' afterwards.
        _suggestRecipients = False

        ' The path is tPath plus the item text plus the extension, so tPath must already end with
        ' a separator.
        DataService.LoadTemplate($"{Declarer.tPath}{tlvTemps.SelectedItems(0).Text}.amsse")
        ' Loading changes controls whose handlers set the flag, so it is reset once the load is
        ' done.
        Declarer.templateChanged = False
        _suggestRecipients = True
    End Sub

    Private Sub cbAcc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAcc.SelectedIndexChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Declarer.templateChanged = True
    End Sub

    Private Sub DTP_ValueChanged(sender As Object, e As EventArgs) Handles dtpD.ValueChanged, dtpT.ValueChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Declarer.templateChanged = True
    End Sub

    Private Sub ni_Click(sender As Object, e As EventArgs) Handles ni.Click
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' The window is maximised before it shows, and Me_Resize leaves it alone meanwhile:
        ' Mono still reports it minimised while it shows it again.
        _showingFromTray = True
        Me.WindowState = FormWindowState.Maximized
        Me.Show()
        Me.Activate()
        _showingFromTray = False
    End Sub

    Private Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        If _showingFromTray Then Exit Sub
        ' Minimizing hides the window; ni_Click shows it again.
        If Me.WindowState = FormWindowState.Minimized Then Me.Hide()
    End Sub

    Private Sub tStart_Tick(sender As Object, e As EventArgs) Handles tStart.Tick
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' Stopping first makes this a one-shot start-up step.
        tStart.Stop()

        ' A startPos setting of "T" starts the application hidden.
        If My.Settings.startPos = "T" Then
            Me.Hide()
        End If

        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' With no accounts listed, the user is asked to create one. Only Yes opens Options, with
        ' Me.Tag set to 0 first.
        If cbAcc.Items.Count < 1 Then
            If MsgBox(SelfService.GetLangText("create_smtp"), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
                Me.Tag = 0
                Options.ShowDialog(Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' cbOBO is wired through Click, not CheckedChanged.
    ''' </summary>
    Private Sub RB_CheckedChanged(sender As Object, e As EventArgs) Handles rbActual.CheckedChanged, rbHigh.CheckedChanged, rbNormal.CheckedChanged, rbLow.CheckedChanged, cbRRR.CheckedChanged, cbOBO.Click
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Declarer.templateChanged = True
    End Sub

    ''' <summary>
    ''' Meant for a background thread, as the Invoke calls show. Each pass clears the queue list and
    ''' rebuilds it from the queue file.
    ''' </summary>
    Private Sub LoadQueue()
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next

        Dim ss() As String
        Dim s As String = String.Empty

        Do While True
            If FileIO.FileSystem.FileExists(Declarer.queueFile) Then
                ' The list is changed on the window's thread: Mono does not redraw a list that
                ' another thread fills.
                Me.Invoke(New MethodInvoker(AddressOf tlvQueue.Items.Clear))
                Dim sr As New StreamReader(Declarer.queueFile, System.Text.Encoding.UTF8)
                s = sr.ReadToEnd
                sr.Close()
                s = s.Replace(vbCrLf, "?")
                ' A trailing separator is dropped so Split does not yield an empty last entry.
                If s.Length > 0 AndAlso s.Substring(s.Length - 1) = "?" Then s = s.Substring(0, s.Length - 1)
                ss = s.Split("?"c)

                If ss IsNot Nothing AndAlso ss.Length >= 1 Then
                    Dim d As Date
                    For Each i As String In ss
                        If i.Trim.Length < 1 Then Continue For
                        If Not i.Contains("|") Then Continue For
                        ' A line needs at least four pipe-separated fields. Lines whose fourth
                        ' field is "N" are left out.
                        If i.Split("|"c)(3) = "N" Then Continue For

                        ' The third field is parsed with CDate. The second field is shown with the
                        ' time as HH:mm:ss, and the full Date is kept in the item's Tag.
                        d = CDate(i.Split("|"c)(2))
                        Me.Invoke(New Func(Of ListViewItem, ListViewItem)(AddressOf tlvQueue.Items.Add), New ListViewItem({i.Split("|"c)(1), Format(d, "HH:mm:ss")}) With {.Tag = d})
                    Next
                End If
            End If
            ' The loop ends once the form is hidden; otherwise it waits 16 seconds and rereads.
            If Not Me.Visible Then Exit Sub
            Thread.Sleep(16 * 1000)
        Loop
    End Sub

    Private Sub tlvQueue_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tlvQueue.SelectedIndexChanged
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next

        If tlvTemps.Items.Count <= 0 Then Exit Sub

        ' Finds the template whose text matches the queued name, not as a prefix. Selecting it
        ' loads that template through tlvTemps_SelectedIndexChanged, and TopItem scrolls it into
        ' view.
        Dim lvi As ListViewItem = tlvTemps.FindItemWithText(tlvQueue.SelectedItems(0).Text, False, 0, False)
        If lvi Is Nothing Then Exit Sub

        lvi.Selected = True
        tlvTemps.TopItem = lvi
    End Sub

    Private Sub tlvSche_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles tlvSche.ColumnClick
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next

        ' Arrow marks are removed from every header before one is put on the clicked column.
        For Each ch As ColumnHeader In tlvSche.Columns
            ch.Text = ch.Text.Replace(" ▼", "").Replace(" ▲", "")
        Next

        ' The order flips on every click, even when a different column is clicked.
        If tlvSche.Sorting = SortOrder.Ascending Then
            tlvSche.Sorting = SortOrder.Descending
            tlvSche.Columns(e.Column).Text &= " ▼"
        Else
            tlvSche.Sorting = SortOrder.Ascending
            tlvSche.Columns(e.Column).Text &= " ▲"
        End If

        ' The comparer takes the column index and the order that was just set.
        tlvSche.ListViewItemSorter = New TSSFL.UIControl.ListViewItemComparer(e.Column, tlvSche.Sorting)
    End Sub
End Class
