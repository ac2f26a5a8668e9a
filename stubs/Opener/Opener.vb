' Stand-in for the Windows programs the desktop program starts by name: explorer
' (SelfService.OpenRes: help, web, order and folder links), notepad.exe (LogViewer) and wab
' (Tools menu, through TFile.ExecFileFolder). stubs/bin/explorer, notepad.exe and wab run it as
' "Opener.exe <program> <arguments>". It opens nothing: it appends the line
' "<program> <arguments>" to the file named by STUBS_OPENED (default /tmp/stubs-opened.log).
Module Opener

    Function Main(ByVal args() As String) As Integer
        Dim logFile As String = Environment.GetEnvironmentVariable("STUBS_OPENED")
        If String.IsNullOrEmpty(logFile) Then logFile = "/tmp/stubs-opened.log"
        File.AppendAllText(logFile, String.Join(" ", args) & Environment.NewLine)
        Return 0
    End Function

End Module
