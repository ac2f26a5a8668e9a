' Holds the program-wide shared state as public module members, so any form or class reads and
' writes it directly with no owner or locking. Path fields start empty and are filled at run time;
' Splash sets startPath and loads xdL and xeL. Mail collections, the current message, license
' fields and flags share this one storage.
Imports Starksoft.Net
Imports System.Xml

Module Declarer
    Public writingQueue As Boolean
    Public startPath As String = String.Empty,
        dataFile As String = String.Empty,
        promptFile As String = String.Empty,
        tPath As String = String.Empty,
        logPath As String = String.Empty,
        queueFile As String = String.Empty,
        resendFile As String = String.Empty,
        zipPathAuto As String = String.Empty,
        zipPathManual As String = String.Empty
    Public Const UF As Integer = 6
    ''' <summary>
    ''' Created at module initialization, so it is never Nothing, though it starts with no content.
    ''' </summary>
    Public xd As New Xml.XmlDocument
    Public templateChanged As Boolean = False
    Public upgradeExit As Boolean = False
    Public doneJobs As Boolean = False
    Public lastTab As Integer = -1
    Public selProxy As String = String.Empty
    Public xdL As New Xml.XmlDocument
    Public prompts As String()
    ''' <summary>
    ''' Evaluated once when the module initializes: the fixed start year, a dash, then the current
    ''' year from Now.
    ''' </summary>
    Public copyright As String = "2004-" & Now.Year.ToString
    ''' <summary>
    ''' Each constant is a language's name written in that language, for display.
    ''' </summary>
    Public Const DE As String = "Deutsch",
                 ES As String = "Español",
                 EN As String = "English",
                 FR As String = "Français",
                 NL As String = "Nederlands",
                 PT_BR As String = "Português (Brasil)",
                 SL As String = "Slovenščina",
                 TR As String = "Türkçe",
                 BE As String = "Беларуская",
                 RU As String = "Русский",
                 SC As String = "简体中文",
                 TC As String = "繁體中文",
                 HI As String = "हिंदी",
                 JA As String = "日本語",
                 KO As String = "한국어"

    Public Const BS As Integer = 4, BS2 As Integer = 9
    Public licType As String = "F"
    Public licUser As String = String.Empty
    Public licCompany As String = String.Empty
    Public licEmail As String = String.Empty
    Public licExpire As String = String.Empty
    Public serverDate As String = String.Empty
    ''' <summary>
    ''' These are declared without New, so they stay Nothing until code assigns them.
    ''' </summary>
    Public macAll As TSSFL.Net.Mail.TMailAddressCollection
    Public macTo As TSSFL.Net.Mail.TMailAddressCollection
    Public macCC As TSSFL.Net.Mail.TMailAddressCollection
    Public macBCC As TSSFL.Net.Mail.TMailAddressCollection
    Public tmmMain As TSSFL.Net.Mail.TMailMessage
    Public checkingTemplate As Boolean
    ''' <summary>
    ''' Splash's constructor sets this to the LANG_TEXT root element of xdL.
    ''' </summary>
    Public xeL As XmlElement
    '_____________________________
    Public Const EFN As String = "Auto Mail Sender™ Standard Edition",
                 MAIN_VER As String = "18.4", BUILD_VER As String = "109"
    Public savedSpent As Integer, unsavedSpent As Integer


End Module
