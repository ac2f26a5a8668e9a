''' <summary>
''' The main window's buttons, lists and boxes, raised as a user raises them, on an unsaved message
''' (saving a saved template ends the program here, see gaps §4).
''' </summary>
Public Class MainEventsTests
    Implements IClassFixture(Of Closing)

    ''' <summary>
    ''' Shows Main as the start does, with queue.txt holding the given lines and a saved template
    ''' (the English one, with that subject) for each of the given names.
    ''' </summary>
    Private Shared Function Start(Optional queue As String = Nothing, Optional templates As String() = Nothing) As Main
        Reset()
        Dim m As Main = Nothing
        Ui(Sub()
               If queue IsNot Nothing Then File.WriteAllText(Path.Combine(DataDir, "queue.txt"), queue)
               Directory.CreateDirectory(Path.Combine(DataDir, "templates"))
               For Each name In If(templates, {})
                   File.WriteAllText(Path.Combine(DataDir, "templates", name & ".amsse"),
                                     File.ReadAllText(Path.Combine(Bin, "templates", "simple-personalized-template-en.amsse")).Replace("Hello {First Name of the Recipient}", name))
               Next
               m = My.MyProject.Forms.Main
               m.Show()
               ' An account is listed, so the start does not ask for one.
               m.cbAcc.Items.Add("me@example.com")
           End Sub)
        Return m
    End Function

    ''' <summary>Raises a control's event through its protected On... method.</summary>
    Private Shared Sub Raise(c As Object, name As String, e As EventArgs)
        c.GetType.GetMethod("On" & name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Types text into a file dialog's name box or an input box and presses its OK.</summary>
    Private Shared Function Fill(f As Form, text As String) As Boolean
        If f.GetType.Name <> "DialogForm" AndAlso f.GetType IsNot GetType(Form) Then Return False
        Dim box As Control = If(CType(f.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown), Control), f.Controls.OfType(Of TextBox).FirstOrDefault)
        If box Is Nothing Then Return False
        box.Text = text
        f.Controls.OfType(Of Button).First(Function(b) {"OK", "Open", "Save"}.Contains(b.Text)).PerformClick()
        Return False
    End Function

    ''' <summary>
    ''' Clicks the button and answers its message box Yes: the click follows a tick of the
    ''' harness, whose next tick (which answers No) comes later than this one-off answer.
    ''' </summary>
    Private Shared Sub ClickYes(b As Button)
        Reply = "Yes"
        Try
            b.PerformClick()
        Finally
            Reply = "No"
        End Try
    End Sub

    <Fact>
    Public Sub NewRenameAndDeleteActOnTheTemplates()
        Dim m As Main = Start()
        Dim temps As String = Path.Combine(DataDir, "templates")
        Ui(Sub()
               m.tbSubject.Text = "changed"
               m.bAdd.PerformClick()
               Assert.Contains(SelfService.GetLangText("save_temp_p"), String.Join("|", Shown))
               Assert.Equal("", m.tbSubject.Text)
               Assert.EndsWith(SelfService.GetLangText("unsaved_t"), m.Text)

               Dim old As String = m.tlvTemps.Items(0).Text
               m.tlvTemps.Items(0).Selected = True
               CloseWhen = Function(f) Fill(f, "Letter")
               m.bRename.PerformClick()
               Assert.True(File.Exists(Path.Combine(temps, "Letter.amsse")))
               Assert.False(File.Exists(Path.Combine(temps, old & ".amsse")))
               Assert.Equal("Letter", m.tlvTemps.Items(0).Text)

               m.tlvTemps.Items(0).Selected = True
               ClickYes(m.bRemove)
               Assert.False(File.Exists(Path.Combine(temps, "Letter.amsse")))
               Assert.Equal(0, m.tlvTemps.Items.Count)
           End Sub)

        ' Started on saved templates and nothing edited, choosing another loads it, and neither
        ' saves the one shown nor asks anything (a save would end at the size check here).
        m = Start(templates:={"Alpha news", "Beta news"})
        Ui(Sub()
               Assert.False(Declarer.templateChanged)
               Dim other As String = m.tlvTemps.Items.Cast(Of ListViewItem).First(Function(i) Not i.Selected AndAlso i.Text.EndsWith(" news")).Text
               SelectRow(m.tlvTemps, other)
               Assert.Equal(other, m.tbSubject.Text)
               Assert.EndsWith(other, m.Text)
               Assert.Empty(Shown)
           End Sub)
    End Sub

    <Fact>
    Public Sub EachRecipientRowSwapsChoosesViewsTakesSavesClearsSuggestsAndHelps()
        Dim m As Main = Start()
        Dim recs As String = Path.Combine(DataDir, "recs.txt")
        File.WriteAllText(recs, "jack@example.com" & vbCrLf)
        Dim opened As String = Path.Combine(DataDir, "opened.log")
        Environment.SetEnvironmentVariable("STUBS_OPENED", opened)
        Ui(Sub()
               For Each row In {"To", "CC", "BCC"}
                   ' In a name, "*" stands for the row's name and "+" for the same but empty in
                   ' the To row (bSelRec, bSelRecCC, bSelRecBCC).
                   Dim c = Function(n As String) GetType(Main).GetProperty(n.Replace("*", row).Replace("+", If(row = "To", "", row)), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(m)
                   Dim tb As TextBox = c("tb*"), l As Label = c("lRecFile*")
                   c("rbFile+").Checked = True
                   Assert.True(l.Visible AndAlso Not tb.Visible)
                   ' The examples come first, then the file dialog.
                   CloseWhen = Function(f)
                                   If TypeOf f Is RecFileExamples Then CType(f, RecFileExamples).bContinue.PerformClick()
                                   Return Fill(f, recs)
                               End Function
                   c("bSelRecFile*").PerformClick()
                   Assert.Equal(recs, l.Text)
                   c("bViewRecFile+").PerformClick()
                   WaitFor(Function() File.Exists(opened))
                   Assert.Contains("explorer " & recs, File.ReadAllText(opened))
                   File.Delete(opened)
                   c("bClsFile*").PerformClick()
                   Assert.Equal(SelfService.GetLangText("sel_rec"), l.Text)

                   c("rbRecs+").Checked = True
                   Assert.True(tb.Visible AndAlso Not l.Visible)
                   CloseWhen = Function(f)
                                   If TypeOf f IsNot SelRecs Then Return False
                                   CType(f, SelRecs).lb.Items.Add("Anna Lee <anna@example.com>")
                                   CType(f, SelRecs).bOK.PerformClick()
                                   Return False
                               End Function
                   c("bSelRec+").PerformClick()
                   Assert.Equal("Anna Lee <anna@example.com>", tb.Text)
                   For Each ext In {".txt", ".csv"}
                       CloseWhen = Function(f) Fill(f, Path.Combine(DataDir, row & ext))
                       c("bSaveRec+").PerformClick()
                   Next
                   Assert.Equal("Anna Lee" & vbTab & "anna@example.com", File.ReadAllText(Path.Combine(DataDir, row & ".txt")).Trim)
                   Assert.Equal("""Anna Lee"",""anna@example.com""", File.ReadAllText(Path.Combine(DataDir, row & ".csv")).Trim)
                   c("bClsRec+").PerformClick()
                   Assert.Equal("", tb.Text)

                   ' Typing part of a stored address offers it; Enter (or, in the BCC row, a
                   ' click on the list) puts it in place of the typed word.
                   Declarer.prompts = {"Anna Lee <anna@example.com>", "Jack Smith <jack@example.com>"}
                   tb.Text = "bob@example.org, j"
                   tb.AppendText("a")
                   Assert.True(m.lbFilter.Visible)
                   If row = "BCC" Then Raise(m.lbFilter, "Click", EventArgs.Empty) Else Raise(tb, "KeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
                   Assert.Equal("bob@example.org, Jack Smith <jack@example.com>", tb.Text)
                   Assert.False(m.lbFilter.Visible)
                   ' A comma right after the typed word ends the word too.
                   tb.Text = "ja,bob@example.org"
                   tb.SelectionStart = 2
                   Raise(tb, "TextChanged", EventArgs.Empty)
                   Raise(tb, "KeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
                   Assert.Equal("Jack Smith <jack@example.com>,bob@example.org", tb.Text)

                   c("bHelp*").PerformClick()
                   Assert.Contains(SelfService.GetLangText("rec_format"), Shown.Last)
                   ' A double-click enlarges the box to 115 high, the next one brings it back to 23.
                   Dim heights As New List(Of Integer)
                   For i = 1 To 2
                       Raise(tb, "DoubleClick", EventArgs.Empty)
                       heights.Add(tb.Height)
                   Next
                   Assert.Equal({115, 23}, heights)
               Next
           End Sub)
    End Sub

    <Fact>
    Public Sub AttachmentsAreAddedDroppedDeletedClearedAndOpened()
        Dim m As Main = Start()
        Dim a As String = Path.Combine(DataDir, "a.txt"), folder As String = Path.Combine(DataDir, "folder")
        File.WriteAllText(a, "a")
        Directory.CreateDirectory(folder)
        Dim opened As String = Path.Combine(DataDir, "opened.log")
        Environment.SetEnvironmentVariable("STUBS_OPENED", opened)
        Ui(Sub()
               CloseWhen = Function(f) Fill(f, a)
               m.bFiles.PerformClick()
               Raise(m.tlvAtts, "DragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {folder}), 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
               Assert.Equal({a, folder}, m.tlvAtts.Items.Cast(Of ListViewItem).Select(Function(i) i.Tag.ToString))
               m.tlvAtts.Items(0).Selected = True
               m.bRun.PerformClick()
               WaitFor(Function() File.Exists(opened))
               Assert.Contains("explorer " & a, File.ReadAllText(opened))
               m.bDel.PerformClick()
               Assert.Equal({folder}, m.tlvAtts.Items.Cast(Of ListViewItem).Select(Function(i) i.Tag.ToString))
               m.bCls.PerformClick()
               Assert.Equal(0, m.tlvAtts.Items.Count)
           End Sub)
    End Sub

    <Fact>
    Public Sub ScheduleEntriesAreAddedDeletedClearedAndQueueJobsLeaveQueueTxt()
        Dim m As Main = Start("|Letter|2030-01-01 08:00|Y" & vbCrLf & "|Letter|2030-01-02 08:00|Y" & vbCrLf & "|Letter|2030-01-03 08:00|N" & vbCrLf)
        Ui(Sub()
               Click(m.tsbNew)
               Drive(Sub(f)
                         If TypeOf f IsNot Schedule Then Return
                         CType(f, Schedule).rbDaily.Checked = True
                         CType(f, Schedule).bAdd.PerformClick()
                         CType(f, Schedule).rbHourly.Checked = True
                         CType(f, Schedule).bAdd.PerformClick()
                         ' A weekly entry is listed as "Tuesday 10:00" and kept as "2 10:00": the
                         ' same one again is refused.
                         CType(f, Schedule).rbWeekly.Checked = True
                         CType(f, Schedule).bAdd.PerformClick()
                         CType(f, Schedule).bAdd.PerformClick()
                         f.Close()
                     End Sub)
               m.bAddS.PerformClick()
               Assert.Equal({SelfService.GetLangText("daily2"), SelfService.GetLangText("hourly2"), SelfService.GetLangText("weekly2")}, m.tlvSche.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
               Assert.Contains(SelfService.GetLangText("item_exist"), String.Join("|", Shown))
               m.tlvSche.Items(0).Selected = True
               m.bDelS.PerformClick()
               Assert.Equal(2, m.tlvSche.Items.Count)
               m.bClsS.PerformClick()
               Assert.Equal(0, m.tlvSche.Items.Count)
           End Sub)
        WaitFor(Function() m.tlvQueue.Items.Count = 2)
        Dim queue As String = Path.Combine(DataDir, "queue.txt")
        Ui(Sub()
               m.tlvQueue.Items(0).Selected = True
               m.bDelQ.PerformClick()
               Assert.Equal({"|Letter|2030-01-02 08:00|Y", "|Letter|2030-01-03 08:00|N"}, File.ReadAllLines(queue))
               m.bClsQ.PerformClick()
               Assert.Equal({"|Letter|2030-01-03 08:00|N"}, File.ReadAllLines(queue))
               Assert.Equal(0, m.tlvQueue.Items.Count)
           End Sub)
    End Sub

    <Fact>
    Public Sub BodyToolbarPaletteAndHeaderOptionsWork()
        Dim m As Main = Start()
        Ui(Sub()
               m.rbRich.Checked = True
               m.tcR.SelectedIndex = 0
               Assert.True(m.tcR.Visible AndAlso Not m.tbBody.Visible)
               ' Each colour button opens the palette for its kind; a swatch of either kind, or
               ' More..., or a click elsewhere closes it.
               For Each c As Control In {m.lReC, m.lRe, m.lMore, m.pBody}
                   m.bFore.PerformClick()
                   Assert.True(m.pColor.Visible)
                   Assert.Equal("F", m.pColor.Tag)
                   CloseWhen = Function(f) TypeOf f IsNot Main
                   Raise(c, "Click", EventArgs.Empty)
                   Assert.False(m.pColor.Visible)
               Next
               m.bBack.PerformClick()
               Assert.Equal("B", m.pColor.Tag)
               Raise(m.tbSource, "GotFocus", EventArgs.Empty)
               Assert.False(m.pColor.Visible)
               m.bBackground.PerformClick()
               Assert.True(m.cms.Visible)
               m.cms.Close()
               Assert.NotEmpty(m.cbFontName.Items)

               ' The commands run on the design view (which has no document on Mono) and mark
               ' the message changed, as the header options do.
               For Each c As Control In {m.bBold, m.bItalic, m.bUnderline, m.bLeft, m.bCenter, m.bRight, m.bNum, m.bSymbol, m.bInc, m.bDec, m.bLink, m.bRLink, m.bImg, m.bLine,
                                         m.cbFontName, m.cbFontSize, m.rbHigh, m.rbLow, m.cbRRR, m.cbOBO, m.rbCustom, m.tbSubject}
                   Declarer.templateChanged = False
                   If TypeOf c Is Button Then
                       CType(c, Button).PerformClick()
                   ElseIf TypeOf c Is ComboBox Then
                       CType(c, ComboBox).SelectedIndex = 1
                   ElseIf TypeOf c Is RadioButton Then
                       CType(c, RadioButton).Checked = True
                   ElseIf TypeOf c Is CheckBox Then
                       Raise(c, "Click", EventArgs.Empty)
                   Else
                       c.Text = "Hello"
                   End If
                   Assert.True(Declarer.templateChanged, c.Name)
               Next
               Assert.True(m.dtpD.Enabled AndAlso m.dtpT.Enabled)
           End Sub)
    End Sub

    <Fact>
    Public Sub TheTrayIconBringsTheHiddenWindowBackWithItsQueueListRead()
        Dim m As Main = Start()
        Ui(Sub() m.Hide())
        ' The queue list's reading ends at its next round, 16 s on, while the window is hidden.
        Threading.Thread.Sleep(17000)
        File.WriteAllText(Path.Combine(DataDir, "queue.txt"), "|Letter|2030-01-01 08:00|Y" & vbCrLf)
        Ui(Sub()
               Raise(m.ni, "Click", EventArgs.Empty)
               Assert.True(m.Visible)
           End Sub)
        WaitFor(Function() m.tlvQueue.Items.Count = 1, 10)
        Assert.Equal(1, m.tlvQueue.Items.Count)
    End Sub
End Class
