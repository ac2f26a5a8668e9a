Imports NPOI.SS.UserModel

''' <summary>
''' Recipients files in .xls and .xlsx (read and written through CreateObject("Excel.Application")):
''' as the To file of a new message, in the select-recipients dialog, and saved from the To field.
''' </summary>
Public Class RecipientFileTests
    Implements IClassFixture(Of Closing)

    ''' <summary>
    ''' Both tables hold the same two addresses under a header row. OneColumn has no name column, so
    ''' the send test expects empty display names for it, while TwoColumns supplies "Jack Smith" and
    ''' "Anna Lee".
    ''' </summary>
    Private Shared ReadOnly OneColumn As String()() = {({"Email Address"}), ({"jack@example.com"}), ({"anna@example.com"})}
    Private Shared ReadOnly TwoColumns As String()() = {({"Name", "Email Address"}), ({"Jack Smith", "jack@example.com"}), ({"Anna Lee", "anna@example.com"})}

    ''' <summary>A workbook in DataDir with the rows in its first sheet, as Excel would save it.</summary>
    Private Shared Function Workbook(name As String, rows As String()()) As String
        ' The extension picks the format: a name ending in ".xls" gets the binary HSSF workbook
        ' and any other name gets XSSF. The CType gives both branches of If the common IWorkbook
        ' type.
        Dim book As IWorkbook = If(name.EndsWith(".xls"), New NPOI.HSSF.UserModel.HSSFWorkbook, CType(New NPOI.XSSF.UserModel.XSSFWorkbook, IWorkbook))
        Dim sheet As ISheet = book.CreateSheet("Sheet1")
        ' Array row r becomes sheet row r, so the header lands in row 0 and the address rows
        ' follow it in order.
        For r As Integer = 0 To rows.Length - 1
            Dim row As IRow = sheet.CreateRow(r)
            For c As Integer = 0 To rows(r).Length - 1
                row.CreateCell(c).SetCellValue(rows(r)(c))
            Next
        Next
        ' FileMode.Create overwrites an earlier file of the same name, so a reused name such as
        ' "two.xls" holds the current rows. The full path returned here is what the tests hand to
        ' the program.
        Dim file As String = Path.Combine(DataDir, name)
        Using s As New FileStream(file, FileMode.Create)
            book.Write(s)
        End Using
        Return file
    End Function

    ''' <summary>Answers Mono's file dialog as a user does: types the file name and presses Open or Save.</summary>
    Private Shared Function Choose(file As String) As Func(Of Form, Boolean)
        ' The predicate always returns False and only acts on the form it is given.
        Return Function(f)
                   ' If the examples form comes up first, its continue button is pressed so the
                   ' file dialog can follow.
                   If TypeOf f Is RecFileExamples Then CType(f, RecFileExamples).bContinue.PerformClick()
                   ' The form's private "owner" field, read by reflection, yields the FileDialog
                   ' behind it. Forms without that field, or whose owner is not a FileDialog, give
                   ' Nothing and are left alone.
                   Dim fd = TryCast(f.GetType.GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f), FileDialog)
                   If fd Is Nothing Then Return False
                   ' The helper reads private instance fields declared on FileDialog, so the combo
                   ' box and button belong to the dialog that owns this form.
                   Dim field = Function(n As String) GetType(FileDialog).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(fd)
                   CType(field("fileNameComboBox"), ComboBox).Text = file
                   CType(field("openSaveButton"), Button).PerformClick()
                   Return False
               End Function
    End Function

    ''' <summary>Starts the program with an account for the local server and opens a new message.</summary>
    Private Shared Function Start() As Main
        Reset()
        Dim m As Main = Nothing
        Ui(Sub()
               My.Settings.defSMTP = ""
               m = My.MyProject.Forms.Main
               m.Show()
               With My.MyProject.Forms.SMTPEditor
                   .Text = SelfService.GetLangText("add_smtp")
                   .tbServer.Text = "127.0.0.1"
                   .tbPort.Text = SmtpPort.ToString
                   .rbNone.Checked = True
                   .cbAuth.Checked = False
                   .tbEmail.Text = "me@example.com"
                   .tbDisp.Text = "Me"
               End With
               My.MyProject.Forms.Options.tlvSMTPs.Items.Clear()
               ' If SaveSMTP returns False, the assertion message carries everything in Shown,
               ' joined by "|".
               Assert.True(DataService.SaveSMTP(), String.Join("|", Shown))
           End Sub)
        WaitFor(Function() Declarer.doneJobs)
        ' New is clicked once here, so the loop in the first test reuses this one message window
        ' for every file.
        Ui(Sub() Click(m.tsbNew))
        Return m
    End Function

    ''' <summary>Sends the new message to the To file, as chosen with its button.</summary>
    Private Shared Sub SendToFile(m As Main, file As String)
        Ui(Sub()
               m.cbAcc.Text = "me@example.com"
               ' The file mode is chosen and the path is put straight into lRecFileTo, without
               ' going through a dialog.
               m.rbFile.Checked = True
               m.lRecFileTo.Text = file
               m.tbSubject.Text = "Hello"
               m.rbPlain.Checked = True
               m.tbBody.Text = "Hello"
               ' The predicate matches a NonOBOProg only once its bClose is enabled, and it is set
               ' before Send is clicked.
               CloseWhen = Function(f) TypeOf f Is NonOBOProg AndAlso CType(f, NonOBOProg).bClose.Enabled
               Click(m.tsbSend)
           End Sub)
    End Sub

    <Fact>
    Public Sub AToFileInXlsxOrXlsIsSentToEveryAddressWithItsName()
        Dim m As Main = Start()
        Dim sent As Integer = 0
        ' Names starting with "one" get the one-column table. Because sent accumulates across
        ' passes, each wait requires one more received message than the pass before.
        For Each name As String In {"one.xlsx", "two.xlsx", "one.xls", "two.xls"}
            SendToFile(m, Workbook(name, If(name.StartsWith("one"), OneColumn, TwoColumns)))
            sent += 1
            WaitFor(Function() Received.Count = sent)
            Dim mail = Received.Last
            Assert.Equal({"jack@example.com", "anna@example.com"}, mail.To.Mailboxes.Select(Function(a) a.Address))
            ' Addresses must come out in sheet row order, and a one-column file leaves both names
            ' empty.
            Assert.Equal(If(name.StartsWith("one"), {"", ""}, {"Jack Smith", "Anna Lee"}), mail.To.Mailboxes.Select(Function(a) a.Name))
        Next
    End Sub

    <Fact>
    Public Sub ABadAddressInALaterRowIsReportedWithTheFileAndNothingIsSent()
        Dim m As Main = Start()
        ' Append puts the bad row after both good rows. The expected message text is the file
        ' path, a colon, then the bad value.
        Dim file As String = Workbook("bad.xlsx", TwoColumns.Append({"Bad", "not-an-address"}).ToArray)
        SendToFile(m, file)
        Assert.Contains(file & ":not-an-address", String.Join("|", Shown))
        ' Received is checked right after SendToFile, with no wait.
        Assert.Empty(Received)
    End Sub

    <Fact>
    Public Sub TheSelectRecipientsDialogIsFilledFromAWorkbook()
        Start()
        Dim file As String = Workbook("two.xls", TwoColumns)
        Dim d As SelRecs = My.MyProject.Forms.SelRecs
        Ui(Sub() d.Show())
        Ui(Sub()
               ' Choose types the workbook path into the dialog that bOpen raises.
               CloseWhen = Choose(file)
               d.bOpen.PerformClick()
           End Sub)
        ' Entries read "Name <address>", with Anna before Jack even though the sheet lists Jack
        ' first.
        Assert.Equal({"Anna Lee <anna@example.com>", "Jack Smith <jack@example.com>"}, d.lb.Items.Cast(Of String))
        Ui(Sub() d.Close())
    End Sub

    <Fact>
    Public Sub SavedRecipientsReadBackWithTheirNames()
        Dim m As Main = Start()
        ' The path only names the file to save; Choose types it into the save dialog.
        Dim file As String = Path.Combine(DataDir, "saved.xlsx")
        Dim read As New TSSFL.Net.Mail.TMailAddressCollection
        Ui(Sub()
               m.rbRecs.Checked = True
               ' One recipient has a display name and the other is a bare address.
               m.tbTo.Text = "Jack Smith <jack@example.com>, anna@example.com"
               CloseWhen = Choose(file)
               DataService.SaveRecipients("To")
               ' An empty return string from ReadRecipientsFromFile is what the test treats as
               ' success.
               Assert.Equal("", SelfService.ReadRecipientsFromFile(file, False, read))
           End Sub)
        ' The bare address is expected to read back with "anna", the part before the @, as its
        ' display name.
        Assert.Equal({"Jack Smith|jack@example.com", "anna|anna@example.com"}, read.Cast(Of Net.Mail.MailAddress).Select(Function(a) a.DisplayName & "|" & a.Address))
    End Sub
End Class
