Imports System.Collections.Concurrent
Imports System.Net.Sockets
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the desktop program's code as the program does: every form on one UI thread, the program
''' folder's path.ini pointing at a fresh data folder, and the language file loaded. tests/run
''' starts the local servers the program talks to: aiosmtpd on SmtpPort, which keeps each
''' message in the maildir AMSSE_MAILDIR, and the web stand-in. Message boxes are answered No (or closed) and their texts kept in Shown.
''' </summary>
Module Harness
    Public ReadOnly Bin As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)
    Public ReadOnly Root As String = FindRoot()
    Public ReadOnly SmtpPort As Integer = CInt(If(Environment.GetEnvironmentVariable("AMSSE_SMTP_PORT"), "2526"))
    Public MailDir As String
    Public DataDir As String
    ''' <summary>The texts of the message boxes shown since the last Reset.</summary>
    Public Shown As New List(Of String)
    ''' <summary>The button that answers a message box: "No" unless a test asks for another.</summary>
    Public Reply As String = "No"
    ''' <summary>Dialogs that the UI thread closes as soon as they allow it.</summary>
    Public CloseWhen As Func(Of Form, Boolean) = Function(f) False

    Private ReadOnly _work As New BlockingCollection(Of Action)
    Private _started As Boolean

    Private Function FindRoot() As String
        Dim d As New DirectoryInfo(Bin)
        Do Until Directory.Exists(Path.Combine(d.FullName, "stubs"))
            d = d.Parent
        Loop
        Return d.FullName
    End Function

    ''' <summary>Runs the action on the UI thread and hands back its exception.</summary>
    Public Sub Ui(action As Action)
        Start()
        Dim err As Exception = Nothing
        Dim done As New ManualResetEventSlim
        _work.Add(Sub()
                      Try
                          action()
                      Catch ex As Exception
                          err = ex
                      End Try
                      done.Set()
                  End Sub)
        If Not done.Wait(TimeSpan.FromSeconds(90)) Then Throw New TimeoutException("The UI thread is still busy: " & String.Join("|", Shown))
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    Private Sub Start()
        SyncLock _work
            If _started Then Return
            _started = True
            DataDir = Path.Combine(Path.GetTempPath(), "amsse-tests-" & Process.GetCurrentProcess.Id)
            MailDir = Environment.GetEnvironmentVariable("AMSSE_MAILDIR")
            Directory.CreateDirectory(DataDir)
            ' The program folder is the test's own, which holds the program's files as installed;
            ' path.ini names the data folder, and lang.ini the language, as Splash reads it.
            Declarer.startPath = Bin
            File.WriteAllText(Path.Combine(Declarer.startPath, "path.ini"), "[Path]" & vbLf & "data=" & DataDir & vbLf)
            My.Settings.lang = "en"
            Declarer.xdL.Load(Declarer.startPath & "\langs\en.xml")
            Declarer.xeL = Declarer.xdL("LANG_TEXT")
            Dim t As New Thread(AddressOf [Loop])
            t.IsBackground = True
            t.SetApartmentState(ApartmentState.STA)
            t.Start()
        End SyncLock
    End Sub

    Public Function Listening(port As Integer) As Boolean
        Try
            Using c As New TcpClient("127.0.0.1", port)
                Return True
            End Using
        Catch
            Return False
        End Try
    End Function

    Private Sub [Loop]()
        Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, AddressOf Answer
        t.Start()
        Do
            Dim a As Action = Nothing
            If _work.TryTake(a, 20) Then a()
            Application.DoEvents()
        Loop
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.GetType.Name = "MessageBoxForm" Then
                Shown.Add(String.Join(" ", From fi In f.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                           Where fi.FieldType Is GetType(String) Select CStr(fi.GetValue(f))))
                Dim no As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Reply)
                If no IsNot Nothing Then no.PerformClick() Else f.Close()
            ElseIf CloseWhen(f) Then
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives the program a fresh data folder with one SMTP account for the local server, and
    ''' empties the maildir and the message list.
    ''' </summary>
    Public Sub Reset()
        Ui(Sub()
               Shown.Clear()
               CloseWhen = Function(f) False
               If Directory.Exists(DataDir) Then Directory.Delete(DataDir, True)
               Directory.CreateDirectory(DataDir)
               For Each f In Directory.GetFiles(Path.Combine(MailDir, "new"))
                   File.Delete(f)
               Next
               My.MyProject.Forms.Main = Nothing
               Declarer.doneJobs = False
               Declarer.serverDate = ""
               Declarer.savedSpent = 0
               Declarer.unsavedSpent = 0
           End Sub)
    End Sub

    ''' <summary>Clicks a toolbar item as the mouse does: its tool strip raises ItemClicked.</summary>
    Public Sub Click(item As ToolStripItem)
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(item.Owner, {New ToolStripItemClickedEventArgs(item)})
    End Sub

    ''' <summary>The messages aiosmtpd has received, oldest first.</summary>
    Public Function Received() As List(Of MimeKit.MimeMessage)
        Dim dir As String = Path.Combine(MailDir, "new")
        If Not Directory.Exists(dir) Then Return New List(Of MimeKit.MimeMessage)
        Return (From f In New DirectoryInfo(dir).GetFiles Order By f.LastWriteTimeUtc
                Select MimeKit.MimeMessage.Load(f.FullName)).ToList
    End Function

    ''' <summary>Waits on the UI thread, letting its dialogs run, until the condition holds.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 30)
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until condition() OrElse Now > limit
            Thread.Sleep(100)
        Loop
    End Sub
End Module

''' <summary>
''' Closes the main window after a class's tests, so that its queue thread ends and the runner
''' can exit.
''' </summary>
Public Class Closing
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui(Sub() My.MyProject.Forms.Main = Nothing)
    End Sub
End Class
