' Stand-in for IWshRuntimeLibrary, the Windows Script Host COM library: FileSystemObject.GetFolder
' and the folder's name, size and drive type.
Namespace IWshRuntimeLibrary
    ''' <summary>The values of the COM library's DriveTypeConst.</summary>
    Public Enum DriveTypeConst
        UnknownType = 0
        Removable = 1
        Fixed = 2
        Remote = 3
        CDRom = 4
        RamDisk = 5
    End Enum

    Public Class FileSystemObject
        Public Function GetFolder(ByVal folderPath As String) As Folder
            If Not IO.Directory.Exists(folderPath) Then Throw New IO.DirectoryNotFoundException(folderPath)
            Return New Folder(New IO.DirectoryInfo(folderPath))
        End Function
    End Class

    Public Class Folder
        Private ReadOnly _dir As IO.DirectoryInfo

        Friend Sub New(ByVal dir As IO.DirectoryInfo)
            _dir = dir
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _dir.Name
            End Get
        End Property

        ''' <summary>Bytes of all the files below the folder.</summary>
        Public ReadOnly Property Size As Long
            Get
                Return SizeOf(_dir)
            End Get
        End Property

        Public ReadOnly Property Drive As Drive
            Get
                Return New Drive(_dir.FullName)
            End Get
        End Property

        Private Shared Function SizeOf(ByVal d As IO.DirectoryInfo) As Long
            Dim total As Long = 0
            For Each f As IO.FileInfo In d.GetFiles()
                total += f.Length
            Next
            For Each s As IO.DirectoryInfo In d.GetDirectories()
                total += SizeOf(s)
            Next
            Return total
        End Function
    End Class

    Public Class Drive
        Private ReadOnly _path As String

        Friend Sub New(ByVal path As String)
            _path = path
        End Sub

        ''' <summary>The type of the drive (mount) that holds the path; Fixed when it cannot be told.</summary>
        Public ReadOnly Property DriveType As DriveTypeConst
            Get
                Dim best As IO.DriveInfo = Nothing, bestLen As Integer = -1
                Dim sep As Char = IO.Path.DirectorySeparatorChar
                For Each di As IO.DriveInfo In IO.DriveInfo.GetDrives()
                    Dim root As String = di.RootDirectory.FullName.TrimEnd("\"c, "/"c) & sep
                    If (_path.TrimEnd("\"c, "/"c) & sep).StartsWith(root, StringComparison.OrdinalIgnoreCase) AndAlso root.Length > bestLen Then
                        best = di
                        bestLen = root.Length
                    End If
                Next
                If best Is Nothing Then Return DriveTypeConst.Fixed
                Select Case best.DriveType
                    Case IO.DriveType.Removable : Return DriveTypeConst.Removable
                    Case IO.DriveType.Network : Return DriveTypeConst.Remote
                    Case IO.DriveType.CDRom : Return DriveTypeConst.CDRom
                    Case IO.DriveType.Ram : Return DriveTypeConst.RamDisk
                    Case IO.DriveType.Fixed : Return DriveTypeConst.Fixed
                    Case Else : Return DriveTypeConst.UnknownType
                End Select
            End Get
        End Property
    End Class
End Namespace
