Imports System.ServiceProcess
Imports System.Net
Imports System.Threading
Imports System.Xml
Imports System.IO
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports TSSFL.Utility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class Service
    Inherits System.ServiceProcess.ServiceBase

    Dim _searcherThread As Thread
    Dim _emailerThread As Thread
    Dim _spentUpdateThread As Thread
    Dim _syncDataThread As Thread
    Dim _startupThread As Thread

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub

    'UserService overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'The main entry point for the process
    <MTAThread()> _
    <System.Diagnostics.DebuggerNonUserCode()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase
        ' More than one NT Service may run within the same process. To add
        ' another service to this process, change the following line to
        ' create a second service object.
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New Service}
        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    'Required by the Service Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Service Designer
    'It can be modified using the Service Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ServiceName = "AMSSE Service"
    End Sub

    Protected Overrides Sub OnStart(ByVal args() As String)
        ' Add code here to start your service. This method should set things
        ' in motion so your service can do its work.
        On Error Resume Next
        ' Startup runs on its own thread so OnStart returns quickly to the service controller,
        ' because the settings search below can wait indefinitely.
        Me._startupThread = New Thread(AddressOf StartThread)
        Me._startupThread.Start()
    End Sub

    Private Sub StartThread()
        ' Because of On Error Resume Next, a missing settings node skips only that statement, and
        ' startup continues.
        On Error Resume Next

        startPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c) & "\"
        dataPath = TFile.ReadIni(startPath & "path.ini", "Path", "data")
        tPath = dataPath & "\templates\"
        resendFile = dataPath & "\resend.txt"
        queueFile = dataPath & "\queue.txt"
        dataFile = dataPath & "\amsse.xml"
        logPath = dataPath & "\logs\"
        zipPathAuto = dataPath & "\autoZIP\"

        If Not FileIO.FileSystem.FileExists(dataPath & "\service.log") Then WriteLog("")
        Do
            cfgPath = TFile.ReadIni(startPath & "path.ini", "Path", "settings")
            cfgPath &= "\ZaldaNor_Software_Limited\"
            If FileIO.FileSystem.DirectoryExists(cfgPath) Then
                For Each dir As DirectoryInfo In New DirectoryInfo(cfgPath).GetDirectories
                    If dir.Name.ToLower Like "auto_mail_sender_standard*" Then
                        For Each sdir As DirectoryInfo In dir.GetDirectories
                            If sdir.Name = "18.4.109.0" Then
                                For Each fl As FileInfo In sdir.GetFiles
                                    cfgPath = fl.FullName
                                    ' The first file in the matching version folder is taken as
                                    ' the settings file. GoTo leaves all three loops at once.
                                    GoTo PATHFOUND
                                Next
                            End If
                        Next
                    End If
                Next
            End If
            ' No settings file was found yet, or it could not be read. Check again every minute,
            ' with no limit, until the desktop application has written it.
SETTINGSWAIT:
            If (Thread.CurrentThread.ThreadState And ThreadState.AbortRequested) <> 0 Then Exit Sub ' OnStop's abort, which Mono lets On Error Resume Next take
            Thread.Sleep(60000)
        Loop
PATHFOUND:
        Dim doc As New XmlDocument
        Err.Clear()
        doc.Load(cfgPath)
        ' A settings file that is locked or malformed is not taken: it is read again a minute later.
        If Err.Number <> 0 Then GoTo SETTINGSWAIT

        Dim lang As String = doc.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""lang""]").Item("value").InnerText
        key = doc.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""key""]").Item("value").InnerText
        ' A flag is true only for the exact text "True". Any other text, including lowercase,
        ' reads as false.
        getCopy = doc.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""getCopy""]").Item("value").InnerText = "True"
        copyEmail = doc.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""copyEmail""]").Item("value").InnerText
        emptyFolder = doc.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""emptyFolder""]").Item("value").InnerText = "True"
        defSMTP = doc.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""defSMTP""]").Item("value").InnerText
        ' Numeric settings are converted implicitly from text. A non-numeric value raises an error
        ' that is skipped, and the previous value is kept.
        oboInterval = doc.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""oboInterval""]").Item("value").InnerText
        useProxy = doc.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""useProxy""]").Item("value").InnerText = "True"
        maxThreads = doc.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""maxThreads""]").Item("value").InnerText
        failedTimes = doc.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""failedTimes""]").Item("value").InnerText
        failedInterval = doc.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""failedInterval""]").Item("value").InnerText
        defProxy = doc.SelectSingleNode("/configuration/userSettings/My.MySettings/*[@name=""defProxy""]").Item("value").InnerText

        ' The settings document is reused for the language file, so every setting must be read
        ' before this load.
        doc.Load(startPath & "\langs\" & lang & ".xml")
        xeL = doc.Item("LANG_TEXT")

        If File.Exists(dataFile) Then
            xd.Load(dataFile)
        Else
            ' Without the mailing database, End stops the whole process, including every thread.
            WriteLog(GetLangText("database_lost") & vbNewLine & dataFile & vbNewLine & GetLangText("stop_execution"))
            End
        End If

        ' There are up to five tries, one minute apart. After that the error is only logged and
        ' startup carries on.
        For i = 1 To 5
            If CheckConnection() Then GoTo CONNECTED
            Thread.Sleep(60000)
        Next

        WriteLog(GetLangText("internet_err"))
CONNECTED:

        Dim lgID As String = "", UserName As String = "", Email As String = "", errDesc As String = ""
        General.VerifyKey(key, "AMSSE", lgID, UserName, Email, licType, licExpire, errDesc)

        Dim serverDateSource As New WebClient
        ' The server date and licence fields are filled before any worker thread starts. Where the
        ' server does not answer, serverDate stays empty until UpdateSpent fetches it, and Emailer
        ' sends nothing meanwhile.
        serverDate = serverDateSource.DownloadString(My.Settings.u_getdate)
        ' This month's count of sent jobs, which data.db keeps as "yyyyMM|count", holds from the
        ' first pass on; another month's count is left out.
        Dim thisMonth As String = Format(CDate(serverDate), "yyyyMM")
        Dim spent() As String = File.ReadAllText(dataPath & "\data.db").Split("|"c)
        If spent(0) = thisMonth Then savedSpent = CInt(spent(1))
        If (Thread.CurrentThread.ThreadState And ThreadState.AbortRequested) <> 0 Then Exit Sub ' OnStop's abort, which Mono lets On Error Resume Next take

        Me._searcherThread = New Thread(AddressOf Searcher.Start)
        Me._searcherThread.Start()
        Me._emailerThread = New Thread(AddressOf Emailer.Start)
        Me._emailerThread.Start()
        Me._spentUpdateThread = New Thread(AddressOf UpdateSpent)
        Me._spentUpdateThread.Start()
        Me._syncDataThread = New Thread(AddressOf SyncData)
        Me._syncDataThread.Start()
    End Sub

    Protected Overrides Sub OnStop()
        ' Add code here to perform any tear-down necessary to stop your service.
        On Error Resume Next
        ' The start-up thread and each worker are aborted in turn. A failure on one, such as a
        ' thread never created, is skipped so the rest are still aborted.
        Me._startupThread.Abort()
        Me._searcherThread.Abort()
        Me._emailerThread.Abort()
        Me._spentUpdateThread.Abort()
        Me._syncDataThread.Abort()
    End Sub

End Class
