' Backs up or restores five groups of application data between their working locations and a
' folder the user picks: the XML data file, the user settings file, the templates folder, the
' prompts file and the logs folder. Shown fills the checklist with localized captions and ticks
' every entry. The shared click handler then matches the checked captions to decide what to copy
' and in which direction. After a restore, the affected in-memory data is reloaded so the running
' program uses the restored files.
Imports System.ComponentModel
Imports System.Configuration

Public Class BackupRestore
    Private Sub Me_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked
        ' Unless the start path ends in "Debug", errors are ignored so a failure to open help
        ' cannot crash the dialog; debug runs let them surface.
        If Not startPath Like "*Debug" Then On Error Resume Next
        SelfService.OpenRes(My.Settings.u_h_backup)
        ' Cancelling stops the form from entering its default context-help cursor mode after the
        ' help resource is opened.
        e.Cancel = True
    End Sub
    Private Sub Me_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        ' F1 opens the same help resource as the title-bar help button.
        If Not startPath Like "*Debug" Then On Error Resume Next
        SelfService.OpenRes(My.Settings.u_h_backup)
    End Sub
    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' LoadLangText clears and refills the list, so it must run before the loop; indexes 0 to 4
        ' are the five entries it adds.
        LoadLangText()
        For i = 0 To 4
            clbOpts.SetItemChecked(i, True)
        Next
    End Sub
    Private Sub Buttons_Click(sender As Object, e As EventArgs) Handles bBack.Click, bRestore.Click
        ' A failed copy ends the backup or restore with its error instead of the success message.
        If Not startPath Like "*Debug" Then On Error GoTo Failed
        ' The direction comes from the button's Name, so renaming either button changes which
        ' operation runs.
        Dim opType As String = "B"
        If CType(sender, Control).Name = "bRestore" Then opType = "R"
        If clbOpts.CheckedItems.Count < 1 Then
            MsgBox(SelfService.GetLangText("need_opt"), vbInformation)
            Return
        End If
        Dim fbd As New FolderBrowserDialog
        fbd.Description = IIf(opType = "B", SelfService.GetLangText("for_back"), SelfService.GetLangText("for_restore"))
        fbd.ShowDialog()
        ' An empty path means the dialog was closed without a choice; the ShowDialog result itself
        ' is not checked.
        If fbd.SelectedPath.Length < 1 Then Return
        ' A three-character path is a drive root such as "C:\", which is refused for both
        ' operations.
        If fbd.SelectedPath.Length = 3 Then
            MsgBox(IIf(opType = "B", SelfService.GetLangText("back_root"), SelfService.GetLangText("restore_root")), vbExclamation)
            Return
        End If
        If opType = "B" Then
            ' Only backups check the drive type, through the scripting FileSystemObject, and a
            ' CD-ROM target is refused.
            Dim fso As New IWshRuntimeLibrary.FileSystemObject
            Dim fldr As IWshRuntimeLibrary.Folder = fso.GetFolder(fbd.SelectedPath)
            If fldr.Drive.DriveType = IWshRuntimeLibrary.DriveTypeConst.CDRom Then
                MsgBox(SelfService.GetLangText("cd"), vbExclamation)
                Return
            End If
        Else
            ' A restore overwrites current data, so any answer except Yes aborts before anything
            ' is copied.
            If MsgBox(SelfService.GetLangText("override"), vbQuestion + vbYesNoCancel) <> vbYes Then Return
        End If
        Dim userConfig As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal)
        ' Mono's settings provider keeps user.config in a folder of its own, not the one
        ' OpenExeConfiguration names, so there the file is taken from the provider.
        Dim userConfigFile As String = userConfig.FilePath
        ' On .NET Framework this type does not resolve, so Type.GetType returns Nothing and the
        ' OpenExeConfiguration path is kept; otherwise the provider's private static userLocalPath
        ' field is read through reflection.
        Dim monoProvider As Type = Type.GetType("System.Configuration.CustomizableFileSettingsProvider, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089")
        If monoProvider IsNot Nothing Then userConfigFile = IO.Path.Combine(CStr(monoProvider.GetField("userLocalPath", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)), "user.config")
        If CType(sender, Control).Name = "bBack" Then
            For Each s In clbOpts.CheckedItems
                ' Items are matched by their displayed text, so these Case keys must be the same
                ' GetLangText keys LoadLangText uses to fill the list.
                Select Case s.ToString
                    Case SelfService.GetLangText("basic")
                        ' If the target already holds this item, any answer except Yes skips only
                        ' this item, and the loop goes on with the rest.
                        If FileIO.FileSystem.FileExists(fbd.SelectedPath & "\amsse.xml") Then
                            If MsgBox(SelfService.GetLangText("exist_basic"), vbQuestion + vbYesNoCancel) <> vbYes Then Continue For
                        End If
                        FileSystem.FileCopy(Declarer.dataFile, fbd.SelectedPath & "\amsse.xml")
                    Case SelfService.GetLangText("settings")
                        If FileIO.FileSystem.FileExists(fbd.SelectedPath & "\user.config") Then
                            If MsgBox(SelfService.GetLangText("exist_settings"), vbQuestion + vbYesNoCancel) <> vbYes Then Continue For
                        End If
                        FileSystem.FileCopy(userConfigFile, fbd.SelectedPath & "\user.config")
                    Case SelfService.GetLangText("templates")
                        If FileIO.FileSystem.DirectoryExists(fbd.SelectedPath & "\templates") Then
                            If MsgBox(SelfService.GetLangText("exist_templates"), vbQuestion + vbYesNoCancel) <> vbYes Then Continue For
                        End If
                        ' Passing True overwrites files with the same names but leaves other files
                        ' already in the target folder in place.
                        FileIO.FileSystem.CopyDirectory(Declarer.tPath, fbd.SelectedPath & "\templates", True)
                    Case SelfService.GetLangText("prompts")
                        If FileIO.FileSystem.FileExists(fbd.SelectedPath & "\prompts.txt") Then
                            If MsgBox(SelfService.GetLangText("exist_prompts"), vbQuestion + vbYesNoCancel) <> vbYes Then Continue For
                        End If
                        FileSystem.FileCopy(Declarer.promptFile, fbd.SelectedPath & "\prompts.txt")
                    Case SelfService.GetLangText("sent_logs")
                        If FileIO.FileSystem.DirectoryExists(fbd.SelectedPath & "\logs") Then
                            If MsgBox(SelfService.GetLangText("exist_log"), vbQuestion + vbYesNoCancel) <> vbYes Then Continue For
                        End If
                        FileIO.FileSystem.CopyDirectory(Declarer.logPath, fbd.SelectedPath & "\logs", True)
                End Select
            Next
            ' This message appears even when every item was skipped by answering No.
            MsgBox(SelfService.GetLangText("backed_up_ok"), vbInformation)
        Else
            ' isOk records whether at least one checked item was found in the chosen folder;
            ' missing items are skipped without a message.
            Dim isOk As Boolean = False
            For Each s In clbOpts.CheckedItems
                Select Case s.ToString
                    Case SelfService.GetLangText("basic")
                        If FileIO.FileSystem.FileExists(fbd.SelectedPath & "\amsse.xml") Then
                            FileSystem.FileCopy(fbd.SelectedPath & "\amsse.xml", Declarer.dataFile)
                            ' The file is copied first, then reloaded into Declarer.xd, followed
                            ' by the SMTP, signature and macro-menu loaders, so the running
                            ' program reflects the restored data.
                            Declarer.xd.Load(Declarer.dataFile)
                            DataService.LoadSMTPsMain()
                            DataService.LoadSignsMain()
                            DataService.LoadMacrosMenu("Main")
                            isOk = True
                        End If
                    Case SelfService.GetLangText("settings")
                        If FileIO.FileSystem.FileExists(fbd.SelectedPath & "\user.config") Then
                            FileSystem.FileCopy(fbd.SelectedPath & "\user.config", userConfigFile)
                            ' Reload re-reads values from the user.config that was just replaced,
                            ' discarding any unsaved in-memory settings.
                            My.Settings.Reload()
                            isOk = True
                        End If
                    Case SelfService.GetLangText("templates")
                        If FileIO.FileSystem.DirectoryExists(fbd.SelectedPath & "\templates") Then
                            ' Restoring merges folders: same-named files are replaced and other
                            ' existing files are kept.
                            FileIO.FileSystem.CopyDirectory(fbd.SelectedPath & "\templates", Declarer.tPath, True)
                            isOk = True
                        End If
                    Case SelfService.GetLangText("prompts")
                        If FileIO.FileSystem.FileExists(fbd.SelectedPath & "\prompts.txt") Then
                            FileSystem.FileCopy(fbd.SelectedPath & "\prompts.txt", Declarer.promptFile)
                            DataService.LoadPrompts()
                            isOk = True
                        End If
                    Case SelfService.GetLangText("sent_logs")
                        If FileIO.FileSystem.DirectoryExists(fbd.SelectedPath & "\logs") Then
                            FileIO.FileSystem.CopyDirectory(fbd.SelectedPath & "\logs", Declarer.logPath, True)
                            isOk = True
                        End If
                End Select
            Next
            ' For example, with settings and templates checked but only user.config in the folder,
            ' settings are restored, templates are skipped, isOk is True and the success message
            ' shows.
            If isOk = True Then
                MsgBox(SelfService.GetLangText("restored_ok"), vbInformation)
            Else
                MsgBox(SelfService.GetLangText("no_se_data"), vbInformation)
            End If
        End If
        Exit Sub
Failed:
        ' Items copied before the failure stay copied; the error text is appended directly after
        ' the localized prefix.
        MsgBox(SelfService.GetLangText("inter_err") & Err.Description, vbExclamation)
    End Sub
    Private Sub LoadLangText()
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Each control's AccessibleDescription serves as its language key; controls with no
        ' description or an empty one keep their design-time text, and only direct children of the
        ' form are visited.
        Text = SelfService.GetLangText(AccessibleDescription)
        For Each ctrl As Control In Controls
            If Not ctrl.AccessibleDescription Is Nothing Then
                If ctrl.AccessibleDescription.Length > 0 Then ctrl.Text = SelfService.GetLangText(ctrl.AccessibleDescription)
            End If
        Next
        ' This order fixes the indexes the Shown loop ticks, and these texts are the values the
        ' click handler matches.
        With clbOpts.Items
            .Clear()
            .Add(SelfService.GetLangText("basic"))
            .Add(SelfService.GetLangText("settings"))
            .Add(SelfService.GetLangText("templates"))
            .Add(SelfService.GetLangText("prompts"))
            .Add(SelfService.GetLangText("sent_logs"))
        End With
        ' bRestore is placed 9 pixels to the right of bBack, so the gap stays the same whatever
        ' width bBack has.
        bRestore.Left = bBack.Left + bBack.Width + 9
    End Sub
End Class
