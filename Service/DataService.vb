Imports System.Xml
Imports System.IO

' The data file and log queries of the desktop program's DataService.vb that the service uses;
' errors go to the service log.
Module DataService

    ' 02 SMTP
    '  Query
    Public Function QuerySMTP(email As String) As XmlNode
        ' Any failure in the query is logged, and the function then returns Nothing, which callers
        ' such as TestSMTP treat as an unknown account.
        Try
            ' Finds the first child of SMTPs whose email attribute equals the argument exactly,
            ' with case counting; it returns Nothing when none matches.
            Return xd.SelectSingleNode("/SE_DATA/SMTPs/*[@email = """ & email & """]")
        Catch ex As Exception
            WriteLog(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile)
        End Try
    End Function

    ' 03 Proxy
    '  Query
    Public Function QueryProxy(server As String, port As String, user As String) As XmlNode
        Try
            ' All three attributes must match: the same server, port and user that make up
            ' SelectProxy's tab-separated key.
            Return xd.SelectSingleNode("/SE_DATA/Proxies/*[@server = """ & server & """][@port = """ & port & """][@user = """ & user & """]")
        Catch ex As Exception
            WriteLog(GetLangText("inter_err") & ex.Message & vbCrLf & GetLangText("check_data") & dataFile)
        End Try
    End Function

    ' Log
    '  Write: one element per job in logs\yyyyMM\dd.xml
    Public Sub Log(ByRef dic As Dictionary(Of String, String))
        ' The month folder is appended straight onto logPath, so logPath must already end with a
        ' path separator.
        Dim lPath As String = logPath & Format(Now, "yyyyMM") & "\"
        Dim lFile As String = lPath & "\" & Format(Now, "dd") & ".xml"
        If Not Directory.Exists(lPath) Then Directory.CreateDirectory(lPath)

        Try
            Dim logDoc As New XmlDocument
            Dim xe As XmlNode
            If FileIO.FileSystem.FileExists(lFile) Then
                logDoc.Load(lFile)
                ' The new element's number is one more than the number in the last child's name,
                ' so L7 gives L8. A last child whose name is not "L" plus a number throws, and the
                ' Catch logs it.
                Dim element As String = "L" & CInt(logDoc("SE_LOG").LastChild.Name.Substring(1)) + 1
                xe = logDoc("SE_LOG").AppendChild(logDoc.CreateElement(element))
            Else
                ' A new file already contains an empty L1, so the first job of the day fills it
                ' instead of appending.
                logDoc.LoadXml("<?xml version=""1.0"" encoding=""utf-8""?><SE_LOG><L1></L1></SE_LOG>")
                xe = logDoc("SE_LOG")("L1")
            End If
            ' Every key below must be in dic. A missing key throws before Save, so that job is not
            ' recorded.
            xe.AppendChild(logDoc.CreateElement("Template")).InnerText = dic("Template")
            xe.AppendChild(logDoc.CreateElement("OBO")).InnerText = dic("OBO")
            xe.AppendChild(logDoc.CreateElement("Method")).InnerText = dic("Method")
            xe.AppendChild(logDoc.CreateElement("Plan")).InnerText = dic("Plan")
            xe.AppendChild(logDoc.CreateElement("Begin")).InnerText = dic("Begin")
            xe.AppendChild(logDoc.CreateElement("End")).InnerText = dic("End")
            xe.AppendChild(logDoc.CreateElement("Counts")).InnerText = dic("Counts")
            xe.AppendChild(logDoc.CreateElement("Successes")).InnerText = dic("Successes")
            xe.AppendChild(logDoc.CreateElement("Failures")).InnerText = dic("Failures")
            xe.AppendChild(logDoc.CreateElement("Cancels")).InnerText = dic("Cancels")
            xe.AppendChild(logDoc.CreateElement("Receivers")).InnerText = dic("Receivers")
            logDoc.Save(lFile)
        Catch ex As Exception
            WriteLog(GetLangText("fail_log") & vbCrLf & GetLangText("inter_err") & ex.Message)
        End Try
    End Sub
End Module
