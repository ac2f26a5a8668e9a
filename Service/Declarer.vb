Imports System.Xml

' The service's shared state, as the desktop program's Declarer.vb holds it: paths set by
' Service.StartThread, the user settings it reads from the desktop program's settings file
' (starting at that program's setting defaults), the data file, the language text and the licence.
Module Declarer
    Public writingQueue As Boolean
    ''' <summary>
    ''' All paths start empty and are set when the service starts.
    ''' </summary>
    Public startPath As String = String.Empty,
        dataPath As String = String.Empty,
        tPath As String = String.Empty,
        resendFile As String = String.Empty,
        queueFile As String = String.Empty,
        dataFile As String = String.Empty,
        logPath As String = String.Empty,
        zipPathAuto As String = String.Empty,
        cfgPath As String = String.Empty
    Public key As String = String.Empty
    Public getCopy As Boolean = False
    Public copyEmail As String = String.Empty
    Public emptyFolder As Boolean = False
    Public defSMTP As String = String.Empty
    Public oboInterval As Integer = 0
    Public useProxy As Boolean = False
    Public maxThreads As Integer = 5
    Public failedTimes As Integer = 1
    Public failedInterval As Integer = 60
    Public defProxy As String = String.Empty
    Public expirationNotice As Boolean = False
    Public noticeAdvance As Integer = 6
    Public noticeEmail As String = String.Empty
    Public xd As New XmlDocument
    Public xeL As XmlElement
    Public licType As String = "F"
    Public licExpire As String = String.Empty
    Public serverDate As String = String.Empty
    Public savedSpent As Integer, unsavedSpent As Integer
    Public selProxy As String = String.Empty
End Module
