Imports System.IO
Imports System.Threading

''' <summary>
''' The scheduler: every minute it turns the templates whose Schedule entry falls due, and the
''' retries in resendFile whose time has come, into lines of queueFile for Emailer.
''' </summary>
Module Searcher

    ''' <summary>
    ''' The scheduler thread. Each minute is searched once, in order, from the minute the thread
    ''' starts in: a minute that passed while the thread was busy is searched late, and none is
    ''' searched again when the clock goes back. It ends on OnStop's abort, which Mono lets On Error
    ''' Resume Next take.
    ''' </summary>
    Public Sub Start()
        On Error Resume Next
        Dim n As Date = NewNow()
        Dim last As Date = n.AddSeconds(-n.Second - 60)
        Do
            n = NewNow()
            Do While last < n.AddSeconds(-n.Second)
                last = last.AddMinutes(1)
                Search(last)
            Loop
            ' Wakes half a second after the next minute begins.
            Thread.Sleep(60500 - Now.Second * 1000 - Now.Millisecond)
        Loop Until (Thread.CurrentThread.ThreadState And ThreadState.AbortRequested) <> 0
    End Sub

    ''' <summary>
    ''' Queues "|template|yyyy-MM-dd HH:mm|Y" for each template with an entry due in this minute
    ''' and "|template|time|N" for each resendFile line whose time is this minute or earlier;
    ''' those lines leave resendFile. A line already in the queue is not added again.
    ''' </summary>
    Public Sub Search(ByVal minute As Date)
        On Error Resume Next
        Dim doc As New Xml.XmlDocument
        Dim sche As String
        Dim line As String
        Dim lines As New List(Of String)
        Dim rest As String = String.Empty
        Dim moved As Boolean = False
        Dim sw As StreamWriter

        For Each fi As FileInfo In New DirectoryInfo(tPath).GetFiles("*.amsse")
            sche = String.Empty
            doc.Load(fi.FullName)
            sche = doc("SE_TEMP")("Schedule").InnerText.Trim
            If sche.Length < 3 Then Continue For
            For Each entry As String In sche.Split("|")
                If Due(entry, minute) Then
                    line = "|" & fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length) & "|" & Format(minute, "yyyy-MM-dd HH:mm") & "|Y"
                    If Not lines.Contains(line) Then lines.Add(line)
                End If
            Next
        Next

        ' Emailer appends its retries with the platform's line end, so lines are split on vbLf.
        If File.Exists(resendFile) Then
            For Each s As String In File.ReadAllText(resendFile, Text.Encoding.UTF8).Split(vbLf)
                s = s.Trim
                If Not s.Contains("|") Then Continue For
                ' Times are "yyyy-MM-dd HH:mm", so text order is time order.
                If s.Split("|")(2) <= Format(minute, "yyyy-MM-dd HH:mm") Then
                    line = "|" & s.Split("|")(1) & "|" & s.Split("|")(2) & "|N"
                    If Not lines.Contains(line) Then lines.Add(line)
                    moved = True
                Else
                    rest &= s & vbCrLf
                End If
            Next
        End If

        Dim queued() As String = {}
        If File.Exists(queueFile) Then queued = File.ReadAllText(queueFile, Text.Encoding.UTF8).Replace(vbCr, "").Split(vbLf)
        Dim add As String = String.Empty
        For Each line In lines
            If Array.IndexOf(queued, line) < 0 Then add &= line & vbCrLf
        Next
        If add.Length > 0 Then
            writingQueue = True
            sw = New StreamWriter(queueFile, True, Text.Encoding.UTF8)
            sw.Write(add)
            sw.Close()
            writingQueue = False
        End If
        If moved Then
            sw = New StreamWriter(resendFile, False, Text.Encoding.UTF8)
            sw.Write(rest)
            sw.Close()
        End If
    End Sub

    ''' <summary>
    ''' Whether a Schedule entry as Schedule.vb writes it ("Daily 09:00", "Monthly Last 5 18:00",
    ''' "Hourly 15*26 1", ...) falls due in the minute t: at its time, or at one of its "*minutes
    ''' times" repeats after it.
    ''' </summary>
    Public Function Due(ByVal entry As String, ByVal t As Date) As Boolean
        Try
            Dim kind As String = entry.Trim.Split(" "c)(0)
            Dim plan As String = entry.Trim.Substring(kind.Length + 1)
            Dim every As Integer = 0, times As Integer = 0
            If plan.Contains("*") Then
                every = CInt(plan.Split("*"c)(1).Trim.Split(" "c)(0))
                times = CInt(plan.Split("*"c)(1).Trim.Split(" "c)(1))
                plan = plan.Split("*"c)(0).Trim
            End If
            For k As Integer = 0 To times
                If Falls(kind, plan, t.AddMinutes(-k * every)) Then Return True
            Next
        Catch
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Whether the minute t is one that the plan of this kind names. Weekdays run 0 (Sunday) to
    ''' 6; "Fifth" and "Last" weekdays, LastDay and day numbers take the month's own length.
    ''' </summary>
    Private Function Falls(ByVal kind As String, ByVal plan As String, ByVal t As Date) As Boolean
        Dim p() As String = plan.Split(" "c)
        Dim hm As String = Format(t, "HH:mm")
        Select Case kind
            Case "Yearly"
                Return plan = Format(t, "MM-dd HH:mm")
            Case "Monthly"
                If p(p.Length - 1) <> hm Then Return False
                If p.Length = 2 Then
                    If p(0) = "LastDay" Then Return t.Day = Date.DaysInMonth(t.Year, t.Month)
                    Return CInt(p(0)) = t.Day
                End If
                If CInt(p(1)) <> t.DayOfWeek Then Return False
                If p(0) = "Last" Then Return t.Day + 7 > Date.DaysInMonth(t.Year, t.Month)
                Return Array.IndexOf({"First", "Second", "Third", "Fourth", "Fifth"}, p(0)) = (t.Day - 1) \ 7
            Case "Weekly"
                Return CInt(p(0)) = t.DayOfWeek AndAlso p(1) = hm
            Case "Daily"
                Return plan = hm
            Case "Hourly"
                Return CInt(plan) = t.Minute
            Case "Specific"
                Return plan = Format(t, "yyyy-MM-dd HH:mm")
        End Select
        Return False
    End Function
End Module
