' Handles the main form's drop-down menus and a few editor events. One handler sends every menu
' click, by item name, to pane toggling, saving, clipboard keystrokes, dialogs or localized web
' resources. Other handlers mark the template changed on design-view keys, enlarge a recipient box
' on double-click, start a worker thread on each timer tick, and add dropped files or folders to
' the attachment list. GetUserInput pulls the word at the caret out of a recipient box. Each
' handler swallows runtime errors unless startPath ends in "Debug".
Option Explicit On
Imports TSSFL.Utility

Imports Starksoft.Net.Proxy
Imports System.Threading
Imports System.Net.Mail
Imports System.IO 'FileStream
Imports System.Data.Odbc
Imports System.Runtime.InteropServices
Imports System.Web

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves seven drop-down buttons and picks the action from the clicked item's
    ''' Name, so renaming a menu item in the designer silently disconnects it from its case here.
    ''' </summary>
    Private Sub tsddb_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsddbTools.DropDownItemClicked, tsddbSave.DropDownItemClicked, tsddbLogs.DropDownItemClicked, tsddbLicense.DropDownItemClicked, tsddbHelp.DropDownItemClicked, tsddbEdit.DropDownItemClicked, tsddbToggle.DropDownItemClicked
        ' Like "*Debug" matches any path ending in Debug. Only there do errors surface. Elsewhere
        ' a failing step is skipped and the handler runs on.
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Closes the menus before acting, so the keystrokes sent by SendKeys below go to the
        ' editing control instead of an open drop-down.
        tsddbHelp.HideDropDown()
        tsddbLicense.HideDropDown()
        tsddbEdit.HideDropDown()
        tsddbTools.HideDropDown()
        tsddbSave.HideDropDown()
        tsddbToggle.HideDropDown()

        ' The six layout items toggle their check mark on every click, whatever the actual panel
        ' state. If the panel was resized by hand, the mark and the layout can disagree.
        If e.ClickedItem.Name.InStrings("tsmiTemps", "tsmiSche", "tsmiHeader", "tsmiContent", "tsmiLeft", "tsmiRight") Then
            CType(e.ClickedItem, ToolStripMenuItem).Checked = Not CType(e.ClickedItem, ToolStripMenuItem).Checked
        End If

        Select Case e.ClickedItem.Name
            Case "tsmiTemps" 'View and Hide boxes again
                ' A splitter distance of 0 collapses the top panel, and any positive distance
                ' counts as shown. Showing it again restores the saved _left position.
                If scLeft.SplitterDistance > 0 Then 'Hide
                    scLeft.SplitterDistance = 0
                Else
                    scLeft.SplitterDistance = _left
                End If
            Case "tsmiSche"
                ' The bottom panel counts as hidden once the splitter sits within SplitterWidth of
                ' the bottom edge. For example, with Height 500 and SplitterWidth 4, any distance
                ' of 496 or more counts as hidden. Hiding pushes the splitter to Height.
                If scLeft.SplitterDistance >= scLeft.Height - scLeft.SplitterWidth Then 'Show
                    scLeft.SplitterDistance = _left
                Else 'Hide
                    scLeft.SplitterDistance = scLeft.Height
                End If
            Case "tsmiHeader"
                If scRight.SplitterDistance > 0 Then 'Hide
                    scRight.SplitterDistance = 0
                Else
                    scRight.SplitterDistance = _right
                End If
            Case "tsmiContent"
                ' Same test as the schedule pane, but horizontal: Width minus SplitterWidth marks
                ' the content pane as collapsed.
                If scRight.SplitterDistance >= scRight.Width - scRight.SplitterWidth Then 'Show
                    scRight.SplitterDistance = _right
                Else 'Hide
                    scRight.SplitterDistance = scRight.Width
                End If
            Case "tsmiLeft"
                If scMain.SplitterDistance > 0 Then 'Hide
                    scMain.SplitterDistance = 0
                Else
                    scMain.SplitterDistance = _main
                End If
            Case "tsmiRight"
                ' Hides the right side of the main splitter by moving the splitter to the full
                ' width, and restores it from _main.
                If scMain.SplitterDistance >= scMain.Width - scMain.SplitterWidth Then 'Show
                    scMain.SplitterDistance = _main
                Else 'Hide
                    scMain.SplitterDistance = scMain.Width
                End If
            Case "tsmiSave"
                ' _saving is raised only while the save runs. Under On Error Resume Next a failing
                ' save still reaches the reset line, so the flag is not left set. Save As differs
                ' only in passing True.
                _saving = True
                DataService.SaveTemplate(False)
                _saving = False
            Case "tsmiSaveAs"
                _saving = True
                DataService.SaveTemplate(True)
                _saving = False
            Case "tsmiAll"
                ' The design browser gets Ctrl+A as a keystroke. The six text boxes get their
                ' selection set directly to the whole text. Any other focused control is left
                ' unchanged.
                If tsc.ActiveControl Is wbDesign Then
                    SendKeys.Send("^a")
                ElseIf scRight.ActiveControl Is tbSubject OrElse _
                        scRight.ActiveControl Is tbTo OrElse _
                        scRight.ActiveControl Is tbCC OrElse _
                        scRight.ActiveControl Is tbBCC OrElse _
                        scRight.ActiveControl Is tbBody OrElse _
                        scRight.ActiveControl Is tbSource Then
                    CType(scRight.ActiveControl, TextBox).SelectionStart = 0
                    CType(scRight.ActiveControl, TextBox).SelectionLength = CType(scRight.ActiveControl, TextBox).Text.Length
                End If
            Case "tsmiCut"
                SendKeys.Send("^x")
            Case "tsmiCopy"
                SendKeys.Send("^c")
            Case "tsmiPaste"
                SendKeys.Send("^v")
            Case "tsmiDel"
                SendKeys.Send("{DEL}")
            Case "tsmiUndo"
                SendKeys.Send("^z")
            Case "tsmiRedo"
                ' In text boxes a second Ctrl+Z stands in for redo, because a standard TextBox
                ' undo toggles its single last edit back and forth.
                If tsc.ActiveControl Is wbDesign Then
                    SendKeys.Send("^y")
                Else
                    SendKeys.Send("^z")
                End If
            Case "tsmiLView"
                ' The dialog opens only once doneJobs is set. Before that the user gets the
                ' localized "getting" message.
                If doneJobs Then
                    ViewUpgradeLicense.ShowDialog()
                Else
                    MsgBox(GetLangText("getting"), MsgBoxStyle.Information)
                End If
            Case "tsmiLBuy"
                Purchase(False)
            Case "tsmiLRetrieve"
                ' Picks the language-specific setting from My.Settings.lang. Languages without
                ' their own variant fall back to the plain setting. Only this menu and the company
                ' page have a "fr" entry, so French users get u_video for the tutorial.
                Select Case My.Settings.lang
                    Case "de"
                        OpenRes(My.Settings.u_key_de)
                    Case "fr"
                        OpenRes(My.Settings.u_key_fr)
                    Case "sc"
                        OpenRes(My.Settings.u_key_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_key_tc)
                    Case Else
                        OpenRes(My.Settings.u_key)
                End Select
            Case "tsmiHelp"
                OpenRes(My.Settings.u_help)
            Case "tsmiVT" 'TUTORIAL
                Select Case My.Settings.lang
                    Case "de"
                        OpenRes(My.Settings.u_video_de)
                    Case "sc"
                        OpenRes(My.Settings.u_video_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_video_tc)
                    Case Else
                        OpenRes(My.Settings.u_video)
                End Select
            Case "tsmiSteps"
                ToolbarClicked(tsbSteps)
            Case "tsmiNew"
                OpenRes(My.Settings.u_updates)
            Case "tsmiSupport"
                Select Case My.Settings.lang
                    Case "de"
                        OpenRes(My.Settings.u_support_de)
                    Case "sc"
                        OpenRes(My.Settings.u_support_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_support_tc)
                    Case Else
                        OpenRes(My.Settings.u_support)
                End Select
            Case "tsmiODL"
                ' Opens the folder that holds dataFile, not the file itself.
                OpenRes(New FileInfo(dataFile).DirectoryName)
            Case "tsmiHome"
                Select Case My.Settings.lang
                    Case "de"
                        OpenRes(My.Settings.u_home_de)
                    Case "sc"
                        OpenRes(My.Settings.u_home_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_home_tc)
                    Case Else
                        OpenRes(My.Settings.u_home)
                End Select
            Case "tsmiSHome"
                Select Case My.Settings.lang
                    Case "de"
                        OpenRes(My.Settings.u_solution_de)
                    Case "sc"
                        OpenRes(My.Settings.u_solution_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_solution_tc)
                    Case Else
                        OpenRes(My.Settings.u_solution)
                End Select
            Case "tsmiCHome"
                Select Case My.Settings.lang
                    Case "de"
                        OpenRes(My.Settings.u_company_de)
                    Case "fr"
                        OpenRes(My.Settings.u_company_fr)
                    Case "sc"
                        OpenRes(My.Settings.u_company_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_company_tc)
                    Case Else
                        OpenRes(My.Settings.u_company)
                End Select
            Case "tsmiFAQ"
                Select Case My.Settings.lang
                    Case "de"
                        OpenRes(My.Settings.u_faq_de)
                    Case "sc"
                        OpenRes(My.Settings.u_faq_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_faq_tc)
                    Case Else
                        OpenRes(My.Settings.u_faq)
                End Select
            Case "tsmiBlog"
                OpenRes(My.Settings.u_blog)
            Case "tsmiRecommend"
                Select Case My.Settings.lang
                    Case "de"
                        OpenRes(My.Settings.u_recommend_de)
                    Case "sc"
                        OpenRes(My.Settings.u_recommend_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_recommend_tc)
                    Case Else
                        OpenRes(My.Settings.u_recommend)
                End Select
            Case "tsmiHFB"
                OpenRes(My.Settings.u_facebook)
            Case "tsmiHTwitter"
                OpenRes(My.Settings.u_twitter)
            Case "tsmiTrans"
                OpenRes(My.Settings.u_translate)
            Case "tsmiCheckVer"
                ' WaitPrompt and AfterPrompt bracket the synchronous version check, so lProgress
                ' is visible only while CheckLatestVer runs. Keep that order.
                WaitPrompt(GetLangText("checking_new"), Me, lProgress)
                CheckLatestVer(False)
                AfterPrompt(Me, lProgress)
            Case "tsmiAbout"
                If doneJobs Then
                    About.ShowDialog()
                Else
                    MsgBox(GetLangText("getting"), MsgBoxStyle.Information)
                End If
            Case "tsmiSAB"
                ExecFileFolder("wab", AppWinStyle.NormalFocus)
            Case "tsmiLogViewer"
                LogViewer.ShowDialog()
            Case "tsmiServiceLog"
                ' The service log is expected in the same folder as dataFile.
                ExecFileFolder(New FileInfo(dataFile).DirectoryName & "\service.log")
        End Select
    End Sub

    ''' <summary>
    ''' PreviewKeyDown fires for every key, including arrows and other navigation keys, so any key
    ''' press in design view marks the template as changed.
    ''' </summary>
    Private Sub wbDesign_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles wbDesign.PreviewKeyDown
        If Not startPath Like "*Debug" Then On Error Resume Next
        templateChanged = True
    End Sub

    Private Function GetUserInput(ByRef tb As TextBox) As String
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim result As String = String.Empty
        Dim beforeCaret As String = String.Empty
        Dim spaceindex As Integer = 0
        Dim commaindex As Integer = 0
        Dim breakindex As Integer = 0
        Dim startpos As Integer = 0
        Dim nextspaceindex As Integer = 0
        Dim nextcommaindex As Integer = 0
        Dim nextbreakindex As Integer = 0
        Dim wordlength As Integer = 0

        ' CRLF is two characters, so the start goes two past its index. With no delimiter at all,
        ' spaceindex is -1 and the start becomes 0.
        beforeCaret = tb.Text.Substring(0, tb.SelectionStart)
        spaceindex = beforeCaret.LastIndexOf(" ")
        commaindex = beforeCaret.LastIndexOf(",")
        breakindex = beforeCaret.LastIndexOf(ControlChars.NewLine)

        startpos = spaceindex + 1
        If commaindex > -1 Then
            If startpos < commaindex + 1 Then startpos = commaindex + 1
        End If
        If breakindex > -1 Then
            If startpos < breakindex + 2 Then startpos = breakindex + 2
        End If

        ' wordlength ends as the nearest delimiter after the start, or -1 when none follows. In
        ' that case the whole remainder of the text is kept.
        result = tb.Text.Substring(startpos)
        nextspaceindex = result.IndexOf(" ")
        nextcommaindex = result.IndexOf(",")
        nextbreakindex = result.IndexOf(ControlChars.NewLine)
        wordlength = nextspaceindex
        If nextcommaindex > -1 Then
            If wordlength = -1 OrElse wordlength > nextcommaindex Then wordlength = nextcommaindex
        End If
        If nextbreakindex > -1 Then
            If wordlength = -1 OrElse wordlength > nextbreakindex Then wordlength = nextbreakindex
        End If
        If wordlength > -1 Then
            result = result.Substring(0, wordlength)
        End If

        Return result
    End Function

    Private Sub lbFilter_Click(sender As Object, e As EventArgs) Handles lbFilter.Click
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Simulates Enter on the active recipient box through Recs_KeyPress, then gives that box
        ' focus again.
        Recs_KeyPress(_activeTB, New System.Windows.Forms.KeyPressEventArgs(ChrW(Keys.Enter)))
        _activeTB.Select()
    End Sub

    ''' <summary>
    ''' A double-click toggles the clicked box between 23 and 115 pixels and collapses the other
    ''' two. At most one recipient box is expanded at a time.
    ''' </summary>
    Private Sub Recs_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCC.DoubleClick, tbBCC.DoubleClick, tbTo.DoubleClick
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Hides the filter list and colour panel so they don't sit over the resized boxes.
        lbFilter.Visible = False
        pColor.Visible = False
        Dim tb As Control = CType(sender, Control)
        Select Case tb.Name
            Case "tbTo"
                ' IIf returns Object, so CInt is needed. Any height other than 23 is treated as
                ' expanded and goes back to 23.
                tbTo.Height = CInt(IIf(tbTo.Height = 23, 115, 23))
                tbCC.Height = 23
                tbBCC.Height = 23
            Case "tbCC"
                tbCC.Height = CInt(IIf(tbCC.Height = 23, 115, 23))
                tbTo.Height = 23
                tbBCC.Height = 23
            Case "tbBCC"
                tbBCC.Height = CInt(IIf(tbBCC.Height = 23, 115, 23))
                tbTo.Height = 23
                tbCC.Height = 23
        End Select
        ' BringToFront lets the expanded box overlap the controls below it.
        tb.BringToFront()
    End Sub


    Private Sub t_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles t.Tick
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Each tick starts a new, unjoined thread running UpdateSpent, so the ticks don't wait for
        ' one another.
        Dim spentThread As New Thread(New ThreadStart(AddressOf UpdateSpent))
        spentThread.Start()
        Application.DoEvents()
    End Sub

    Private Sub tlvAtts_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tlvAtts.DragEnter
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Accepts any drag payload on entry. Filtering happens only on drop.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub tlvAtts_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tlvAtts.DragDrop
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Only file-drop data is handled. Paths that are neither an existing folder nor an
        ' existing file are skipped.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim myFilesAndFolders() As String
            Dim myFilesAndFolder As String
            ' Assign the files to an array. 
            myFilesAndFolders = CType(e.Data.GetData(DataFormats.FileDrop), String())

            For Each myFilesAndFolder In myFilesAndFolders
                'Got a file or folder - get the file's attributes 
                If FileIO.FileSystem.DirectoryExists(myFilesAndFolder) Then
                    AttachFolder(myFilesAndFolder)
                ElseIf FileIO.FileSystem.FileExists(myFilesAndFolder) Then
                    ' Files go to AttachFiles one at a time, each in a single-element array.
                    AttachFiles({myFilesAndFolder})
                End If
            Next
        End If
    End Sub

    Private Sub AttachFolder(ByVal folderToAdd As String)
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' A path of exactly three characters, such as a drive root "C:\", is refused with a
        ' warning before any folder is read.
        If folderToAdd.Length = 3 Then
            MsgBox(GetLangText("drive_att"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The Windows Script Host FileSystemObject provides the folder's total size in bytes for
        ' the label.
        Dim fso As New IWshRuntimeLibrary.FileSystemObject
        Dim f As IWshRuntimeLibrary.Folder = fso.GetFolder(folderToAdd)

        Dim item As ListViewItem
        ' Each item's Tag holds its full path. A folder already listed, compared without case, is
        ' ignored silently.
        For Each lvi As System.Windows.Forms.ListViewItem In tlvAtts.Items
            If folderToAdd.ToLower = lvi.Tag.ToString.ToLower Then
                Exit Sub
            End If
        Next
        ' The label shows the name and the size rounded to whole KB. For example, 1,536,000 bytes
        ' / 1024 = 1500 gives "Docs (1,500 KB)". Image index 0 is used for the item.
        item = tlvAtts.Items.Add(f.Name & " (" & Format(Math.Round(CLng(f.Size) / 1024), "#,0") & " KB)", 0)
        item.Tag = folderToAdd
        ' Adding an attachment counts as an unsaved template edit.
        templateChanged = True
    End Sub

End Class
