Imports System.Xml

''' <summary>
''' Drives the dialogs the way a user does: each dialog that opens is filled in and its button
''' pressed, input boxes are answered, file and folder pickers are given a path.
''' </summary>
Module Dialogs
    ''' <summary>
    ''' Holds non-public instance members: Pick reads private fields of the framework's dialog
    ''' objects with it, and Raise calls Control's protected On methods.
    ''' </summary>
    Private ReadOnly Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>A fresh data folder, the default settings and the main window shown once its start jobs are done.</summary>
    Public Function Open() As Main
        Reset()
        ' Reply is the answer to questions asked from here on; the tests set it to Yes only around
        ' a delete or restore that asks for confirmation and back to No right after, so a later
        ' question is not answered Yes.
        Reply = "No"
        Dim m As Main = Nothing
        Ui(Sub()
               SelfService.InitSettings()
               ' The defaults are blanked after InitSettings, so each test starts with no default
               ' account, proxy or signature; the proxy and signature tests check that the first
               ' one added becomes the default.
               My.Settings.defSMTP = "" : My.Settings.defProxy = "" : My.Settings.defSign = ""
               ' This is the form's default instance; the tray test sets it to Nothing to get a
               ' new one.
               m = My.MyProject.Forms.Main
               m.Show()
           End Sub)
        ' Declarer.doneJobs is polled until the main window's start jobs report done.
        WaitFor(Function() Declarer.doneJobs)
        ' The start's timer offers to add an account (answered No) once the window is up.
        WaitFor(Function()
                    Dim busy As Boolean
                    ' tStart is read through Ui, on the thread that owns the form; WaitFor's
                    ' second argument bounds the wait.
                    Ui(Sub() busy = m.tStart.Enabled)
                    Return Not busy
                End Function, 10)
        Return m
    End Function

    ''' <summary>Options opened at a tab, as the main window opens it.</summary>
    Public Function ShowOptions(tab As Integer) As Options
        ' Options takes its tab from Main's Tag: the tests use 0 for SMTP accounts, 1 for proxies,
        ' 2 for signatures and 3 for preferences.
        My.MyProject.Forms.Main.Tag = tab
        Dim o As Options = My.MyProject.Forms.Options
        o.Show()
        ' DoEvents lets the form's load and show handlers run before the caller reads or sets its
        ' controls.
        Application.DoEvents()
        Return o
    End Function

    ''' <summary>
    ''' Each dialog that shows from now on is handed once to act, and each input box takes the next
    ''' of the answers (an empty answer is Cancel). act runs from the message loop, so it may open
    ''' dialogs of its own.
    ''' </summary>
    Public Sub Drive(act As Action(Of Form), ParamArray answers As String())
        Dim seen As New HashSet(Of Form), q As New Queue(Of String)(answers)
        ' Each call replaces CloseWhen, so a newer Drive, Save or Answers takes over from an older
        ' one, even when it is called from within act.
        CloseWhen = Function(f)
                        ' HashSet.Add returns False for a form already there, so each form is
                        ' acted on once, the first time it is seen visible, however often the hook
                        ' is called for it.
                        If f.Visible AndAlso seen.Add(f) Then
                            ' Only a form of the exact type Form, not one of the program's
                            ' designed forms, is taken for an input box; Single throws unless it
                            ' holds exactly one TextBox.
                            If f.GetType Is GetType(Form) Then
                                ' When the answers run out, the box gets an empty text and is
                                ' cancelled.
                                Dim a As String = If(q.Count > 0, q.Dequeue, "")
                                ' BeginInvoke defers the step until the message loop runs again,
                                ' so the box has finished showing before its text is set and its
                                ' button pressed.
                                f.BeginInvoke(Sub()
                                                  f.Controls.OfType(Of TextBox).Single.Text = a
                                                  ' An empty answer presses CancelButton and any other
                                                  ' answer AcceptButton: Answers("Work") types Work
                                                  ' and presses OK.
                                                  CType(If(a = "", f.CancelButton, f.AcceptButton), Button).PerformClick()
                                              End Sub)
                            ElseIf act IsNot Nothing Then
                                ' A step that fails closes its dialog, so that the test fails instead of waiting.
                                f.BeginInvoke(Sub()
                                                  Try
                                                      act(f)
                                                  Catch ex As Exception
                                                      ' The exception text goes into Shown, which the
                                                      ' tests print in their assertion messages.
                                                      Shown.Add(ex.ToString)
                                                      f.Close()
                                                  End Try
                                              End Sub)
                            End If
                        End If
                        ' The hook returns False in every case; all its work is done by the queued
                        ' steps.
                        Return False
                    End Function
    End Sub

    ''' <summary>The next editor of type T that shows is filled in and saved with its Save and close button.</summary>
    Public Sub Save(Of T As Form)(fill As Action(Of T))
        Drive(Sub(f)
                  ' A dialog of another type is still marked seen by Drive and left untouched, so
                  ' the editor must be the next dialog that shows.
                  If TypeOf f IsNot T Then Return
                  fill(CType(f, T))
                  ' Controls.Find searches nested containers too; when no bSC is found, the index
                  ' throws, and Drive records the error and closes the form.
                  CType(f.Controls.Find("bSC", True)(0), Button).PerformClick()
                  ' A refused entry leaves the editor open: close it so the test goes on to fail.
                  If f.Visible Then f.Close()
              End Sub)
    End Sub

    ''' <summary>The input boxes that show from now on take these answers in turn.</summary>
    Public Sub Answers(ParamArray a As String())
        ' With no act, dialogs other than input boxes are marked seen and left as they are.
        Drive(Nothing, a)
    End Sub

    ''' <summary>Picks a file or folder in the open file or folder dialog, as typing its path and pressing OK does.</summary>
    Public Sub Pick(f As Form, path As String)
        ' The dialog window keeps the FileDialog or FolderBrowserDialog that made it in a private
        ' field named owner.
        Dim owner As Object = f.GetType.GetField("owner", Flags).GetValue(f)
        If TypeOf owner Is FolderBrowserDialog Then
            CType(owner, FolderBrowserDialog).SelectedPath = path
            ' Setting SelectedPath and then pressing the dialog's own OK button returns the path
            ' the same way a user's choice would.
            CType(owner.GetType.GetField("okButton", Flags).GetValue(owner), Button).PerformClick()
        Else
            ' The fields are looked up on FileDialog rather than on owner's own type, because
            ' reflection does not find a base class's private fields through a derived type such
            ' as OpenFileDialog.
            CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(owner), ComboBox).Text = path
            CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(owner), Button).PerformClick()
        End If
    End Sub

    ''' <summary>Selects the one list row that has the text in any column.</summary>
    Public Sub SelectRow(lv As ListView, text As String)
        For Each i As ListViewItem In lv.Items
            ' Every row is assigned, so a row selected by an earlier step is deselected unless it
            ' has the text too.
            i.Selected = i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(s) s.Text = text)
        Next
    End Sub

    ''' <summary>Whether a message box showed the text of the language key since the last Shown.Clear.</summary>
    Public Function Said(key As String) As Boolean
        ' The key is turned into the loaded language's text, and a message only has to contain it,
        ' so extra text around it still counts.
        Return Shown.Any(Function(s) s.Contains(SelfService.GetLangText(key)))
    End Function

    ''' <summary>What the explorer and notepad stand-ins were asked to open while act ran.</summary>
    Public Function Opened(ParamArray acts As Action()) As String
        ' The log sits beside the data folder and is named after this process's id, so two test
        ' runs do not mix their lines.
        Dim log As String = Path.Combine(DataDir, "..", "opened-" & Process.GetCurrentProcess.Id & ".log")
        File.Delete(log)
        Environment.SetEnvironmentVariable("STUBS_OPENED", log)
        ' One at a time: each act opens one thing, and the stand-ins append to the same file.
        For n = 1 To acts.Length
            Ui(acts(n - 1))
            ' Act n goes on only once the file has n lines, so each act's line is written before
            ' the next act runs.
            WaitFor(Function() File.Exists(log) AndAlso File.ReadAllLines(log).Length >= n, 20)
        Next
        Return If(File.Exists(log), File.ReadAllText(log), "")
    End Function

    ''' <summary>
    ''' These are Xlib entry points; XOpenDisplay is given a null name, so it connects to the
    ''' display named by DISPLAY.
    ''' </summary>
    Private Declare Function XOpenDisplay Lib "libX11.so.6" (name As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (d As IntPtr) As IntPtr
    Private Declare Function XInternAtom Lib "libX11.so.6" (d As IntPtr, name As String, onlyIfExists As Boolean) As IntPtr
    Private Declare Function XChangeProperty Lib "libX11.so.6" (d As IntPtr, w As IntPtr, prop As IntPtr, type As IntPtr, format As Integer, mode As Integer, ByRef data As IntPtr, n As Integer) As Integer
    Private Declare Function XSetInputFocus Lib "libX11.so.6" (d As IntPtr, w As IntPtr, revertTo As Integer, time As IntPtr) As Integer
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (d As IntPtr) As Integer

    ''' <summary>
    ''' Makes the form the active window, as a window manager does when the user clicks it (Xvfb
    ''' runs none); SendKeys goes to the active window's focused control.
    ''' </summary>
    Public Sub Activate(f As Form)
        Dim d As IntPtr = XOpenDisplay(IntPtr.Zero)
        ' Sets _NET_ACTIVE_WINDOW on the root window to the form's handle: type 33 is XA_WINDOW,
        ' format 32 with one item, and mode 0 replaces the old value.
        XChangeProperty(d, XDefaultRootWindow(d), XInternAtom(d, "_NET_ACTIVE_WINDOW", False), New IntPtr(33), 32, 0, f.Handle, 1)
        ' RevertTo 2 is RevertToParent, and a time of zero is CurrentTime, so the focus moves to
        ' the form at once.
        XSetInputFocus(d, f.Handle, 2, IntPtr.Zero)
        ' Each call opens and closes its own connection to the display.
        XCloseDisplay(d)
    End Sub

    ''' <summary>Raises a control's event as Windows does, e.g. OnLostFocus when the user clicks elsewhere.</summary>
    Public Sub Raise(c As Control, method As String)
        ' Only an On method that takes a single EventArgs can be named, since it is invoked with
        ' EventArgs.Empty; its handlers then run as they would on the real event.
        GetType(Control).GetMethod(method, Flags).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Lets the UI thread run its queued messages (keys sent, pastes) until the condition holds, 3 s at most (0.4 s without one).</summary>
    Public Sub Pump(Optional condition As Func(Of Boolean) = Nothing)
        ' 20 rounds of about 20 ms make the 0.4 s, and 150 rounds make the 3 s; DoEvents runs
        ' before each check, so a condition that already holds still pumps once.
        For i = 1 To If(condition Is Nothing, 20, 150)
            Application.DoEvents()
            ' A condition that never holds just ends the loop; the caller's next assertion then
            ' fails.
            If condition IsNot Nothing AndAlso condition() Then Return
            Threading.Thread.Sleep(20)
        Next
    End Sub

    ''' <summary>Adds an account for the local server as the SMTP editor saves it.</summary>
    Public Sub Account()
        ' The editor's fields, title included, are set on its default instance without showing it;
        ' DataService.SaveSMTP then saves the account from them.
        With My.MyProject.Forms.SMTPEditor
            .Text = SelfService.GetLangText("add_smtp")
            ' With rbNone checked and cbAuth unchecked, the local server on SmtpPort is reached
            ' without encryption or login.
            .tbServer.Text = "127.0.0.1" : .tbPort.Text = SmtpPort.ToString : .rbNone.Checked = True
            .cbAuth.Checked = False : .tbEmail.Text = "me@example.com" : .tbDisp.Text = "Me"
        End With
        DataService.SaveSMTP()
    End Sub

    Public Function Names(menu As ToolStripMenuItem) As String()
        ' Every drop-down item counts, separators included, so the tests use Contains rather than
        ' comparing whole lists.
        Return (From i As ToolStripItem In menu.DropDownItems Select i.Text).ToArray
    End Function
End Module

''' <summary>
''' Most tests begin with Open, which gives them a fresh data folder and default settings, so they
''' do not depend on each other's data.
''' </summary>
Public Class DialogTests
    Implements IClassFixture(Of Closing)

    <Fact>
    Public Sub OptionsSmtpAccountsAddEditCopyDeleteDefaultAndTest()
        Open()
        Dim presets As New List(Of String)
        Ui(Sub()
               Dim o As Options = ShowOptions(0)
               ' The Save hook is set before the click that opens the editor, so the editor is
               ' filled in and saved as soon as it shows.
               Save(Of SMTPEditor)(Sub(e)
                                       e.tbServer.Text = "127.0.0.1" : e.tbPort.Text = SmtpPort.ToString : e.cbAuth.Checked = False
                                       e.tbEmail.Text = "me@example.com"
                                   End Sub)
               Click(o.tsmiN)
               ' Each preset menu opens the editor already filled in; its values are recorded
               ' before a password is typed, and the list is checked after the Ui block ends.
               For Each preset In {o.tsmiG, o.tsmiH}
                   Save(Of SMTPEditor)(Sub(e)
                                           presets.Add(e.tbServer.Text & " " & e.tbPort.Text & " " & e.rbSSL.Checked & " " & e.rbTLS.Checked & " " & e.tbEmail.Text)
                                           e.tbPasswd.Text = "pw"
                                       End Sub)
                   Click(preset)
               Next
               SelectRow(o.tlvSMTPs, "me@example.com")
               Save(Of SMTPEditor)(Sub(e) e.tbDisp.Text = "Edited")
               o.bSAEdit.PerformClick()
               SelectRow(o.tlvSMTPs, "me@example.com")
               Save(Of SMTPEditor)(Sub(e)
                                       e.tbEmail.Text = "copy@example.com" : e.tbPort.Text = "2599"
                                   End Sub)
               ' The copy starts from the selected account, so it carries the Edited display name
               ' even though only the address and port were changed.
               o.bSACopy.PerformClick()
               Assert.Equal("Edited", DataService.QuerySMTP("copy@example.com").Attributes("dname").Value)
               SelectRow(o.tlvSMTPs, "copy@example.com")
               o.bSADefault.PerformClick()
               Assert.Equal("copy@example.com", My.Settings.defSMTP)
               ' Yes confirms the delete; of the four accounts added (me, the Gmail preset, the
               ' Outlook preset and the copy), three remain.
               Reply = "Yes"
               SelectRow(o.tlvSMTPs, "YourAccount@gmail.com")
               o.bSADel.PerformClick()
               Reply = "No"
               Assert.Null(DataService.QuerySMTP("YourAccount@gmail.com"))
               Assert.Equal(3, o.tlvSMTPs.Items.Count)
               Shown.Clear()
               SelectRow(o.tlvSMTPs, "me@example.com")
               o.bTest.PerformClick()
               Assert.True(Said("conn_smtp_succ"), String.Join("|", Shown))
               SelectRow(o.tlvSMTPs, "copy@example.com")
               o.bTest.PerformClick()
               Assert.True(Said("conn_smtp_unsu"), String.Join("|", Shown))
               o.Close()
           End Sub)
        ' Each line holds the server, port, rbSSL, rbTLS and address, with the Booleans written as
        ' True or False.
        Assert.Equal({"smtp.gmail.com 465 True False YourAccount@gmail.com", "smtp-mail.outlook.com 587 False True YourAccount@outlook.com"}, presets)
    End Sub

    <Fact>
    Public Sub OptionsProxiesAddEditCopyDeleteDefaultAndTestThroughSocks()
        Open()
        Dim socks As Process = Process.Start(New ProcessStartInfo("microsocks", "-i 127.0.0.1 -p 21551") With {.UseShellExecute = False})
        Try
            WaitFor(Function() Listening(21551), 10)
            Ui(Sub()
                   Dim o As Options = ShowOptions(1)
                   Save(Of ProxyEditor)(Sub(e)
                                            e.tbAddr.Text = "127.0.0.1" : e.tbPort.Text = "21551"
                                        End Sub)
                   o.bPSAdd.PerformClick()
                   ' With no default proxy yet, the first one added becomes the default: defProxy
                   ' is the address, port and user joined by tabs, here with an empty user.
                   Assert.Equal("127.0.0.1" & vbTab & "21551" & vbTab, My.Settings.defProxy)
                   Save(Of ProxyEditor)(Sub(e) e.tbPort.Text = "21552")
                   ' The copy differs only in its port, 21552, and is then edited to add the user
                   ' u.
                   o.bPSCopy.PerformClick()
                   SelectRow(o.tlvProxies, "21552")
                   Save(Of ProxyEditor)(Sub(e)
                                            e.cbAuth.Checked = True : e.tbUser.Text = "u" : e.tbPasswd.Text = "p"
                                        End Sub)
                   o.bPSEdit.PerformClick()
                   ' QueryProxy finds a proxy by address, port and user, so the edited entry is
                   ' looked up with u.
                   Assert.Equal("Y", DataService.QueryProxy("127.0.0.1", "21552", "u").Attributes("auth").Value)
                   SelectRow(o.tlvProxies, "21552")
                   o.bPSDefault.PerformClick()
                   Assert.Equal("127.0.0.1" & vbTab & "21552" & vbTab & "u", My.Settings.defProxy)
                   SelectRow(o.tlvProxies, "21551")
                   ' Only 21551 has a server behind it, so the test through that proxy succeeds.
                   o.bTest.PerformClick()
                   Assert.True(Said("conn_proxy_succ"), String.Join("|", Shown))
                   Reply = "Yes"
                   SelectRow(o.tlvProxies, "21552")
                   ' Deleting the default proxy makes the remaining 21551 entry the default again.
                   o.bPSDel.PerformClick()
                   Reply = "No"
                   Assert.Single(o.tlvProxies.Items)
                   Assert.Equal("127.0.0.1" & vbTab & "21551" & vbTab, My.Settings.defProxy)
                   o.Close()
               End Sub)
        Finally
            socks.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub OptionsSignaturesAddRenameDeleteDefaultMacroTextFileAndView()
        Open()
        Dim file As String = Path.Combine(DataDir, "sign.txt")
        IO.File.WriteAllText(file, "From a file")
        Dim seen As String = Opened(Sub()
                                          Dim o As Options = ShowOptions(2)
                                          ' The Add input box takes Work and the Rename box takes
                                          ' Home; the first signature is the default and keeps
                                          ' that role under its new name.
                                          Answers("Work")
                                          o.bSAdd.PerformClick()
                                          Answers("Home")
                                          o.bSRename.PerformClick()
                                          Assert.Equal("Home", My.Settings.defSign)
                                          o.tbSign.Text = "Regards, "
                                          ' The caret is put at the end, so the macro is inserted
                                          ' after "Regards, ".
                                          o.tbSign.Select(o.tbSign.Text.Length, 0)
                                          o.bSMacro.PerformClick()
                                          o.tsmiRec.DropDownItems(0).PerformClick()
                                          ' The content is saved when the box loses focus, so the
                                          ' test raises that event before it queries the content.
                                          Raise(o.tbSign, "OnLostFocus")
                                          Assert.Equal("Regards, {" & SelfService.GetLangText("_first_") & "}", DataService.QuerySign("Home").Attributes("content").Value)
                                          Answers("Other")
                                          o.bSAdd.PerformClick()
                                          o.rbFile.Checked = True
                                          ' The Open button's file dialog is given the path, and a
                                          ' file signature stores that path as its content.
                                          Drive(Sub(f) Pick(f, file))
                                          o.bSOpen.PerformClick()
                                          Assert.Equal(file, DataService.QuerySign("Other").Attributes("content").Value)
                                          o.bSDefault.PerformClick()
                                          Assert.Equal("Other", My.Settings.defSign)
                                          o.bSView.PerformClick()
                                          Reply = "Yes"
                                          SelectRow(o.tlvSigns, "Home")
                                          o.bSDel.PerformClick()
                                          Reply = "No"
                                          Assert.Null(DataService.QuerySign("Home"))
                                          o.Close()
                                      End Sub)
        Assert.Contains(file, seen)
    End Sub

    <Fact>
    Public Sub OptionsPreferencesSaveRestoreAndRefuseAWrongCopyAddress()
        Open()
        Ui(Sub()
               Dim o As Options = ShowOptions(3)
               o.rbRich.Checked = True
               o.rbTray.Checked = True
               ' The wrong copy address is refused before anything is saved: defMailType stays P
               ' even though Rich is checked.
               o.nudThreads.Value = 3
               o.cbGetCopy.Checked = True
               o.tbGetCopy.Text = "not an address"
               o.bSave.PerformClick()
               Assert.True(Said("invalid_ea"))
               Assert.Equal("P", My.Settings.defMailType)
               o.tbGetCopy.Text = "copy@example.com"
               o.bSave.PerformClick()
               Assert.True(Said("save_succ"))
               Assert.Equal({"R", "T", "3", "copy@example.com"}, {My.Settings.defMailType, My.Settings.startPos, My.Settings.maxThreads.ToString, My.Settings.copyEmail})
               Reply = "Yes"
               ' Restore, confirmed with Yes, puts back P, M and 5 and the plain radio button.
               o.bRestore.PerformClick()
               Reply = "No"
               Assert.Equal({"P", "M", "5"}, {My.Settings.defMailType, My.Settings.startPos, My.Settings.maxThreads.ToString})
               Assert.True(o.rbPlain.Checked)
               o.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub AFirstStartSavesTheDeclaredDefaultsOfTheUserSettings()
        Ui(Sub()
               ' No user.config yet, as before a first start; Mono's provider names its folder.
               Dim provider As Type = GetType(Configuration.ApplicationSettingsBase).Assembly.GetType("System.Configuration.CustomizableFileSettingsProvider")
               ' userLocalPath is a private static field of the settings provider; with
               ' user.config deleted there, Reload falls back to the declared defaults.
               File.Delete(Path.Combine(CStr(provider.GetField("userLocalPath", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)), "user.config"))
               My.Settings.Reload()
               My.Settings.lang = "en"
               ' The second Reload drops the values held in memory and reads user.config again, so
               ' the assertion passes only if UpgradeSettings wrote the defaults to the file.
               SelfService.UpgradeSettings()
               My.Settings.Reload()
               Assert.Equal({"M", "P", "Verdana", "10", "5", "60"}, {My.Settings.startPos, My.Settings.defMailType, My.Settings.defFont, My.Settings.defSize, My.Settings.maxThreads.ToString, My.Settings.failedInterval.ToString})
           End Sub)
    End Sub

    <Fact>
    Public Sub NewMessageTakesTheDefaultSignatureAndFontAndInsertsAndFinds()
        Dim m As Main = Open()
        Dim text As String = Path.Combine(DataDir, "insert.txt")
        File.WriteAllText(text, "from a file")
        Ui(Sub()
               ' A signature element is appended straight into the loaded data document;
               ' LoadSignsMain then loads the signatures into the main window, whose signature
               ' menu is used below.
               Dim xe As XmlElement = CType(Declarer.xd("SE_DATA")("Signs").AppendChild(Declarer.xd.CreateElement("S1")), XmlElement)
               xe.SetAttribute("name", "Sig") : xe.SetAttribute("type", "T") : xe.SetAttribute("content", "Kind regards")
               My.Settings.defSign = "Sig" : My.Settings.defFont = "DejaVu Serif" : My.Settings.defSize = "12"
               DataService.LoadSignsMain()
               Click(m.tsbNew)
               Assert.Equal("Kind regards", m.tbBody.Text)
               Assert.Equal({"DejaVu Serif", "DejaVu Serif", "16"}, {m.tbBody.Font.Name, m.cbFontName.Text, m.tbBody.Font.Size.ToString})
               ' The user clicks into the emptied body, then inserts.
               Activate(m)
               m.tbBody.Text = ""
               m.tbBody.Select()
               Pump()
               m.tsmiSign.DropDownItems(0).PerformClick()
               Pump(Function() m.tbBody.Text.Length > 0)
               m.tsmiRec.DropDownItems(0).PerformClick()
               Pump(Function() m.tbBody.Text.EndsWith("}"))
               Drive(Sub(f) Pick(f, text))
               m.tsmiText.PerformClick()
               Pump(Function() m.tbBody.Text.EndsWith("file"))
               ' The signature, then the _first_ macro in braces, then the file's text, each added
               ' at the caret, which stays at the end of the body.
               Assert.Equal("Kind regards{" & SelfService.GetLangText("_first_") & "}from a file", m.tbBody.Text)
               m.tbBody.Text = "one two one"
               ' Only one answer is queued: the first Find asks for the term and selects
               ' characters 0 to 3, and the second is expected to move on to the match at 8
               ' without a box of its own.
               Answers("one")
               Click(m.tsbFind)
               Assert.Equal({0, 3}, {m.tbBody.SelectionStart, m.tbBody.SelectionLength})
               Click(m.tsbFind)
               Assert.Equal({8, 3}, {m.tbBody.SelectionStart, m.tbBody.SelectionLength})
           End Sub)
    End Sub

    <Fact>
    Public Sub MacrosManagerAddsEditsAndDeletesAndTheInsertMenuFollows()
        Dim m As Main = Open()
        Ui(Sub()
               Dim mm As MacrosManager = My.MyProject.Forms.MacrosManager
               mm.Show()
               Application.DoEvents()
               SelectRow(mm.tlv, SelfService.GetLangText("_first_"))
               ' The preset macro shows grey, and Edit and Delete stay disabled for it.
               Assert.Equal(Drawing.Color.Gray, mm.tlv.SelectedItems(0).ForeColor)
               Assert.False(mm.bEdit.Enabled OrElse mm.bDel.Enabled)
               Save(Of MacroEditor)(Sub(e)
                                        ' With category index 1, the macro is expected in the
                                        ' tsmiOth menu.
                                        e.tbName.Text = "Greeting" : e.tbText.Text = "Hello there" : e.cbCate.SelectedIndex = 1
                                    End Sub)
               mm.bAdd.PerformClick()
               Assert.Contains("Greeting", Names(m.tsmiOth))
               SelectRow(mm.tlv, "Greeting")
               Save(Of MacroEditor)(Sub(e) e.tbName.Text = "Hi")
               ' Renaming replaces the menu entry, so Greeting is gone and Hi is listed.
               mm.bEdit.PerformClick()
               Assert.Contains("Hi", Names(m.tsmiOth))
               Assert.DoesNotContain("Greeting", Names(m.tsmiOth))
               ' A preset of the user's own details keeps its name; once it has a text it is offered.
               Dim locked As Boolean
               SelectRow(mm.tlv, SelfService.GetLangText("_my_first_"))
               Save(Of MacroEditor)(Sub(e)
                                        ' The name box is read while the editor is open; for this
                                        ' preset it is disabled, and the preset appears in tsmiMy
                                        ' once it has a text.
                                        locked = Not e.tbName.Enabled : e.tbText.Text = "Jack"
                                    End Sub)
               mm.bEdit.PerformClick()
               Assert.True(locked)
               Assert.Contains(SelfService.GetLangText("_my_first_"), Names(m.tsmiMy))
               Reply = "Yes"
               SelectRow(mm.tlv, "Hi")
               mm.bDel.PerformClick()
               Reply = "No"
               Assert.DoesNotContain("Hi", Names(m.tsmiOth))
               Assert.Null(DataService.QueryMacro("Hi"))
               mm.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub PromptsAddEditFindDeleteAndRefuseAnInvalidAddress()
        Open()
        Ui(Sub()
               Dim pm As PromptsManager = My.MyProject.Forms.PromptsManager
               pm.Show()
               Application.DoEvents()
               ' Both answers serve one Add: the first is refused with the valid_rec message, and
               ' the box is expected to ask again and take the second.
               Answers("not an address", "Jack Smith <jack@example.com>")
               pm.bAdd.PerformClick()
               Assert.True(Said("valid_rec"))
               Answers("anna@example.com")
               ' A bare address gets the part before @ as its name, and the list shows anna ahead
               ' of Jack.
               pm.bAdd.PerformClick()
               Assert.Equal({"anna <anna@example.com>", "Jack Smith <jack@example.com>"}, pm.lb.Items.Cast(Of String))
               pm.lb.ClearSelected()
               pm.lb.SelectedItem = "Jack Smith <jack@example.com>"
               Answers("Jack Smyth <jack@example.com>")
               pm.bEdit.PerformClick()
               Answers("ANNA")
               ' Find ignores case: ANNA selects only the anna entry, which Delete then removes.
               pm.bFind.PerformClick()
               Assert.Equal({"anna <anna@example.com>"}, pm.lb.SelectedItems.Cast(Of String))
               Reply = "Yes"
               pm.bDel.PerformClick()
               Reply = "No"
               ' The check skips empty entries; the prompt file holds the one remaining line.
               Assert.Equal({"Jack Smyth <jack@example.com>"}, Declarer.prompts.Where(Function(p) p.Length > 0))
               Assert.Equal("Jack Smyth <jack@example.com>", File.ReadAllText(Declarer.promptFile).Trim)
               ' An entry that ends another one's line is deleted and edited on its own line alone.
               For Each a In {"Ann Lee <lee@example.com>", "Lee <lee@example.com>"}
                   Answers(a)
                   pm.bAdd.PerformClick()
               Next
               pm.lb.ClearSelected()
               pm.lb.SelectedItem = "Lee <lee@example.com>"
               Reply = "Yes"
               pm.bDel.PerformClick()
               Reply = "No"
               Answers("Lee <lee@example.com>")
               pm.bAdd.PerformClick()
               pm.lb.ClearSelected()
               pm.lb.SelectedItem = "Lee <lee@example.com>"
               Answers("Leo <lee@example.com>")
               pm.bEdit.PerformClick()
               ' The file keeps its lines in order, separated by CR LF, with the edited line last.
               Assert.Equal({"Jack Smyth <jack@example.com>", "Ann Lee <lee@example.com>", "Leo <lee@example.com>"}, File.ReadAllText(Declarer.promptFile).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
               pm.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub BackupAndRestoreTheFiveKindsOfData()
        Dim m As Main = Open()
        Dim folder As String = Path.Combine(DataDir, "backup")
        Directory.CreateDirectory(folder)
        Ui(Sub()
               ' One of each kind of data is made: an account in the data file, a prompt file, a
               ' log and saved settings, alongside the templates the data folder already has.
               Account()
               File.WriteAllText(Declarer.promptFile, "Jack <jack@example.com>" & vbCrLf)
               DataService.Log(New Dictionary(Of String, String) From {{"Template", "t"}, {"OBO", "N"}, {"Method", "M"}, {"Plan", "-"}, {"Begin", "-"}, {"End", "-"},
                                                                       {"Counts", "0"}, {"Successes", "0"}, {"Failures", "0"}, {"Cancels", "0"}, {"Receivers", ""}})
               My.Settings.defFont = "DejaVu Serif"
               My.Settings.Save()
               Dim br As BackupRestore = My.MyProject.Forms.BackupRestore
               br.Show()
               Application.DoEvents()
               Drive(Sub(f) Pick(f, folder))
               br.bBack.PerformClick()
               Assert.True(Said("backed_up_ok"))
               ' Backup writes the data file, the prompts and user.config, and copies the logs and
               ' templates folders.
               Assert.Equal({"amsse.xml", "prompts.txt", "user.config"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
               Assert.Equal({"logs", "templates"}, Directory.GetDirectories(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
               ' Everything changes, then comes back.
               Declarer.xd("SE_DATA")("SMTPs").RemoveAll()
               Declarer.xd.Save(Declarer.dataFile)
               File.Delete(Declarer.promptFile)
               Directory.Delete(Declarer.tPath, True)
               Directory.Delete(Declarer.logPath, True)
               My.Settings.defFont = "Changed"
               My.Settings.Save()
               Reply = "Yes"
               Drive(Sub(f) Pick(f, folder))
               br.bRestore.PerformClick()
               Reply = "No"
               Assert.True(Said("restored_ok"))
               Assert.NotNull(DataService.QuerySMTP("me@example.com"))
               ' The main window's account list is reloaded too, not just the data file.
               Assert.Contains("me@example.com", m.cbAcc.Items.Cast(Of String))
               Assert.Contains("Jack <jack@example.com>", Declarer.prompts)
               Assert.True(File.Exists(Path.Combine(Declarer.tPath, "simple-personalized-template-en.amsse")))
               ' A log is kept in a folder named by year and month, in a file named by the day.
               Assert.True(File.Exists(Path.Combine(Declarer.logPath, Format(Now, "yyyyMM"), Format(Now, "dd") & ".xml")))
               Assert.Equal("DejaVu Serif", My.Settings.defFont)
               ' A copy that fails ends the restore with its error, not with the success message.
               Shown.Clear()
               ' The prompt file is held open with FileShare.None, so restoring over it fails
               ' while the Using block lasts.
               Using File.Open(Declarer.promptFile, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                   Reply = "Yes"
                   Drive(Sub(f) Pick(f, folder))
                   br.bRestore.PerformClick()
                   Reply = "No"
               End Using
               Assert.True(Said("inter_err"))
               Assert.False(Said("restored_ok"))
               br.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub LogViewerPeriodsRangeFilterDetailsChartCopyAndOpen()
        Open()
        Dim seen As String = Opened(Sub()
                                        ' The template file exists only for "logged", so a
                                        ' double-click on that run has something to open.
                                        File.WriteAllText(Path.Combine(Declarer.tPath, "logged.amsse"), "<SE_TEMP/>")
                                        For Each t In {"logged", "other"}
                                            DataService.Log(New Dictionary(Of String, String) From {{"Template", t}, {"OBO", "Y"}, {"Method", "M"}, {"Plan", "-"},
                                                {"Begin", Format(Now, "yyyy-MM-dd HH:mm:ss")}, {"End", Format(Now, "yyyy-MM-dd HH:mm:ss")}, {"Counts", "2"}, {"Successes", "1"}, {"Failures", "1"}, {"Cancels", "0"},
                                                {"Receivers", "a@example.com||me@example.com||" & SelfService.GetLangText("succ") & "||-||||b@example.com||me@example.com||" & SelfService.GetLangText("failure") & "||refused||||"}})
                                        Next
                                        Dim lv As LogViewer = My.MyProject.Forms.LogViewer
                                        lv.Show()
                                        Application.DoEvents()
                                        Dim counts As New List(Of Integer)
                                        For i = 0 To 5
                                            lv.cbExact.SelectedIndex = i
                                            counts.Add(lv.tlvS.Items.Count)
                                        Next
                                        ' Index i of cbExact picks one of six preset periods;
                                        ' today's two entries fall in four of them and in neither
                                        ' of the other two.
                                        Assert.Equal({2, 0, 2, 2, 2, 0}, counts)
                                        lv.rbSpecific.Checked = True
                                        lv.dtpF.Value = Now.AddDays(-3)
                                        ' A range from three days ago to yesterday leaves out
                                        ' today's entries; moving its end to now takes them in.
                                        lv.dtpT.Value = Now.AddDays(-1)
                                        Assert.Equal(0, lv.tlvS.Items.Count)
                                        lv.dtpT.Value = Now
                                        Assert.Equal(2, lv.tlvS.Items.Count)
                                        lv.cbEmails.Text = "logged"
                                        Assert.Equal("logged", lv.tlvS.Items.Cast(Of ListViewItem).Single.Text)
                                        lv.tlvS.Items(0).Selected = True
                                        Assert.Equal({"a@example.com", "b@example.com"}, lv.tlvD.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                                        ' The chart gets percentages: one success and one failure
                                        ' out of two messages give 50 and 50, and no cancels give
                                        ' 0.
                                        Assert.Equal({50D, 50D, 0D}, lv.pc.Values)
                                        Click(lv.tsmiCopyFailure)
                                        Assert.Equal("b@example.com", Clipboard.GetText)
                                        Raise(lv.tlvS, "OnDoubleClick")
                                        lv.Close()
                                    End Sub)
        ' Backslashes become slashes on both sides, so the path matches whichever separator was
        ' written.
        Assert.Contains("notepad.exe " & Path.Combine(Declarer.tPath, "logged.amsse").Replace("\", "/"), seen.Replace("\", "/"))
    End Sub

    <Fact>
    Public Sub LicenceViewShowsTheFreeLicenceRefusesAKeyAndKeepsTheNoticeSettings()
        Dim m As Main = Open()
        Dim rows As String() = Nothing
        Dim seen As String = Opened(Sub()
                                        ' Only the licence view is worked on; other dialogs are
                                        ' passed over as seen.
                                        Drive(Sub(f)
                                                  Dim v = TryCast(f, ViewUpgradeLicense)
                                                  If v Is Nothing Then Return
                                                  ' The last column of each row is kept and checked
                                                  ' after Opened returns.
                                                  rows = (From i As ListViewItem In v.lv.Items Select i.SubItems(i.SubItems.Count - 1).Text).ToArray
                                                  ' This Answers replaces the hook, so from here on
                                                  ' only input boxes are answered; the wrong key given
                                                  ' to bInput brings error_key.
                                                  Answers("ABCD-EFGH")
                                                  v.bInput.PerformClick()
                                                  v.cbGetNotice.Checked = True
                                                  v.nudAdvance.Value = 10
                                                  v.tbEmail.Text = "not an address"
                                                  ' With notices on and a wrong address, the view
                                                  ' refuses to close and shows invalid_ea; with a
                                                  ' valid address it closes and keeps the notice
                                                  ' settings.
                                                  v.Close()
                                                  Assert.True(v.Visible)
                                                  v.tbEmail.Text = "me@example.com"
                                                  v.Close()
                                              End Sub)
                                        ' The view opens first; Buy then opens the order link, and
                                        ' Retrieve, as the second act, the key link, each one
                                        ' waited for by Opened.
                                        m.tsmiLView.PerformClick()
                                        m.tsmiLBuy.PerformClick()
                                    End Sub, Sub() m.tsmiLRetrieve.PerformClick())
        Assert.True(rows IsNot Nothing, String.Join("|", Shown))
        Assert.Equal(SelfService.GetLangText("free"), rows(0))
        Assert.StartsWith("0 of 16 eMails", rows(5))
        Assert.True(Said("error_key") AndAlso Said("invalid_ea"), String.Join("|", Shown))
        Assert.Equal({"True", "10", "me@example.com"}, {My.Settings.expirationNotice.ToString, My.Settings.noticeAdvance.ToString, My.Settings.noticeEmail})
        Assert.Contains("explorer " & My.Settings.u_order, seen)
        Assert.Contains("explorer " & My.Settings.u_key, seen)
    End Sub

    <Fact>
    Public Sub HelpLinksVersionCheckDataFolderAndServiceLog()
        Dim m As Main = Open()
        Dim items As ToolStripItem() = {m.tsmiHelp, m.tsmiVT, m.tsmiNew, m.tsmiSupport, m.tsmiHome, m.tsmiSHome, m.tsmiCHome, m.tsmiFAQ, m.tsmiBlog,
                                        m.tsmiRecommend, m.tsmiHFB, m.tsmiHTwitter, m.tsmiTrans, m.tsmiSteps, m.tsmiODL, m.tsmiServiceLog}
        ' An empty service.log is created so the service log item finds a file to open.
        File.WriteAllText(Path.Combine(DataDir, "service.log"), "")
        ' Sixteen items, one act each: fourteen open the URLs checked below, tsmiODL opens the
        ' data folder and tsmiServiceLog the log file.
        Dim seen As String = Opened(items.Select(Function(i) CType(Sub() i.PerformClick(), Action)).ToArray)
        For Each u In {My.Settings.u_help, My.Settings.u_video, My.Settings.u_updates, My.Settings.u_support, My.Settings.u_home, My.Settings.u_solution, My.Settings.u_company,
                       My.Settings.u_faq, My.Settings.u_blog, My.Settings.u_recommend, My.Settings.u_facebook, My.Settings.u_twitter, My.Settings.u_translate, My.Settings.u_h_steps}
            ' Each URL is checked together with the line end after it, so a URL that only begins a
            ' longer one does not pass.
            Assert.Contains("explorer " & u & vbLf, seen.Replace(vbCrLf, vbLf))
        Next
        Assert.Contains("explorer " & DataDir & vbLf, seen.Replace(vbCrLf, vbLf))
        Assert.Contains("explorer " & Path.Combine(DataDir, "service.log"), seen.Replace("\", "/"))
        Dim web As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Root, "stubs", "WebService", "bin", "WebService.exe") & """ 21561 18.5") With {.UseShellExecute = False})
        Dim ver As String = My.Settings.u_ver
        Try
            WaitFor(Function() Listening(21561), 10)
            Ui(Sub()
                   m.tsmiCheckVer.PerformClick()
                   Assert.True(Said("no_new_ver"), String.Join("|", Shown))
                   My.Settings.Item("u_ver") = "http://localhost:21561/ver"
                   m.tsmiCheckVer.PerformClick()
                   Assert.True(Said("new_ver_found"), String.Join("|", Shown))
               End Sub)
        Finally
            My.Settings.Item("u_ver") = ver
            web.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub ChoosingALanguageRelabelsTheWindowAndMovesTheCheck()
        Dim m As Main = Open()
        Try
            Ui(Sub()
                   ' The language menu lists each language by its own name; choosing one relabels
                   ' the window at once, so New becomes Neu.
                   Dim item = m.tsddbLang.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Deutsch")
                   item.PerformClick()
                   Assert.Equal("Neu", m.tsbNew.Text)
                   Assert.Equal({"Deutsch"}, From i In m.tsddbLang.DropDownItems.OfType(Of ToolStripMenuItem) Where i.Checked Select i.Text)
               End Sub)
        Finally
            Ui(Sub()
                   ' English is restored both in the settings and in the loaded texts, so the
                   ' texts that later tests compare are English again.
                   My.Settings.lang = "en"
                   Declarer.xdL.Load(Path.Combine(Bin, "langs", "en.xml"))
                   Declarer.xeL = Declarer.xdL("LANG_TEXT")
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub ViewMenuTogglesPanelsEditMenuActsOnTheFocusedBoxAndTrayStartIsHonoured()
        Dim m As Main = Open()
        Ui(Sub()
               Click(m.tsbNew)
               Activate(m)
               m.tbBody.Text = "abc"
               m.tbBody.Focus()
               ' Select all acts on the focused box, so the body must hold the focus, which
               ' Activate makes possible.
               m.tsmiAll.PerformClick()
               Assert.Equal(3, m.tbBody.SelectionLength)
               For Each t In {(m.tsmiTemps, m.scLeft.Panel1), (m.tsmiSche, m.scLeft.Panel2), (m.tsmiHeader, m.scRight.Panel1),
                              (m.tsmiContent, m.scRight.Panel2), (m.tsmiLeft, m.scMain.Panel1), (m.tsmiRight, m.scMain.Panel2)}
                   ' A panel is hidden when no part of it lies within its splitter once the window
                   ' has laid itself out.
                   Dim sc As SplitContainer = CType(t.Item2.Parent, SplitContainer)
                   ' Each menu item is clicked twice, first hiding and then showing its panel, and
                   ' Pump lets the layout run before each check.
                   t.Item1.PerformClick()
                   Pump()
                   Assert.False(sc.ClientRectangle.IntersectsWith(t.Item2.Bounds), t.Item1.Name)
                   t.Item1.PerformClick()
                   Pump()
                   Assert.True(sc.ClientRectangle.IntersectsWith(t.Item2.Bounds), t.Item1.Name)
               Next
               ' With the start position T, the new main window is expected to hide once shown;
               ' setting the default instance to Nothing makes a new window get built.
               My.Settings.startPos = "T"
               My.MyProject.Forms.Main = Nothing
               m = My.MyProject.Forms.Main
               m.Show()
           End Sub)
        ' Visibility is read on the UI thread until the window has gone, with 10 as the bound.
        WaitFor(Function()
                    Dim v As Boolean = True
                    Ui(Sub() v = m.Visible)
                    Return Not v
                End Function, 10)
        Ui(Sub() Assert.False(m.Visible))
    End Sub
End Class
