' Stand-in for TSSFL.Utility.TFile, the outside utility library's file helpers: INI reading, file
' icons for an ImageList, and opening a file or folder the Windows way.
Namespace TSSFL.Utility
    Public Module TFile
        Public Enum IconSize
            Small
            Large
        End Enum

        ''' <summary>The value of key in [section] of an INI file; empty when the file, section or key is missing.</summary>
        Public Function ReadIni(ByVal file As String, ByVal section As String, ByVal key As String) As String
            If Not IO.File.Exists(file) Then Return String.Empty
            Dim inSection As Boolean = False
            For Each line As String In IO.File.ReadAllLines(file)
                Dim t As String = line.Trim
                If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                    inSection = String.Equals(t.Substring(1, t.Length - 2).Trim, section, StringComparison.OrdinalIgnoreCase)
                ElseIf inSection AndAlso t.Contains("=") Then
                    If String.Equals(t.Substring(0, t.IndexOf("=")).Trim, key, StringComparison.OrdinalIgnoreCase) Then
                        Dim v As String = t.Substring(t.IndexOf("=") + 1).Trim
                        If v.Length > 1 AndAlso v.StartsWith("""") AndAlso v.EndsWith("""") Then v = v.Substring(1, v.Length - 2)
                        Return v
                    End If
                End If
            Next
            Return String.Empty
        End Function

        ''' <summary>The file's associated icon at the size asked; the system's application icon when there is none.</summary>
        Public Function GetFileIcon(ByVal path As String, ByVal size As IconSize, ByVal overlay As Boolean) As Icon
            Dim px As Integer = If(size = IconSize.Small, 16, 32)
            Try
                Dim ic As Icon = Icon.ExtractAssociatedIcon(path)
                If ic IsNot Nothing Then Return New Icon(ic, px, px)
            Catch
            End Try
            Return New Icon(SystemIcons.Application, px, px)
        End Function

        ''' <summary>
        ''' An existing file or folder is handed to the program "explorer" (found on PATH); any other
        ''' name, such as "wab", is started as a program.
        ''' </summary>
        Public Sub ExecFileFolder(ByVal path As String, Optional ByVal style As AppWinStyle = AppWinStyle.NormalFocus)
            Try
                Dim psi As ProcessStartInfo
                If IO.File.Exists(path) OrElse IO.Directory.Exists(path) Then
                    psi = New ProcessStartInfo("explorer", """" & path & """")
                Else
                    psi = New ProcessStartInfo(path)
                End If
                psi.UseShellExecute = False
                Select Case style
                    Case AppWinStyle.Hide
                        psi.WindowStyle = ProcessWindowStyle.Hidden
                    Case AppWinStyle.MinimizedFocus, AppWinStyle.MinimizedNoFocus
                        psi.WindowStyle = ProcessWindowStyle.Minimized
                    Case AppWinStyle.MaximizedFocus
                        psi.WindowStyle = ProcessWindowStyle.Maximized
                    Case Else
                        psi.WindowStyle = ProcessWindowStyle.Normal
                End Select
                Dim p As Process = Process.Start(psi)
                If p IsNot Nothing Then p.Dispose()
            Catch
            End Try
        End Sub
    End Module
End Namespace
