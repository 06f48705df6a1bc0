' Stand-in for the COM object Scripting.FileSystemObject, which cannot be had here.
' It answers for the drive (mount point) that holds a path, from that drive's own properties.
Imports System.IO
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject
    Public Function GetDriveName(ByVal path As String) As String
        Dim full As String = IO.Path.GetFullPath(path)
        Dim best As String = IO.Path.GetPathRoot(full)
        For Each d As DriveInfo In DriveInfo.GetDrives()
            Dim root As String = d.RootDirectory.FullName
            If full.StartsWith(root, StringComparison.Ordinal) AndAlso root.Length > best.Length Then best = root
        Next
        Return best
    End Function

    Public Function GetDrive(ByVal driveName As String) As Drive
        Return New Drive(New DriveInfo(driveName))
    End Function
End Class

Public Class Drive
    Private ReadOnly m_Info As DriveInfo

    Public Sub New(ByVal info As DriveInfo)
        m_Info = info
    End Sub

    Public ReadOnly Property IsReady As Boolean
        Get
            Return m_Info.IsReady
        End Get
    End Property

    ' A 32-bit FNV-1a hash of the drive's name, file system and size.
    Public ReadOnly Property SerialNumber As Integer
        Get
            Dim hash As UInteger = 2166136261UI
            For Each c As Char In m_Info.Name & "|" & m_Info.DriveFormat & "|" & m_Info.TotalSize
                hash = CUInt(((hash Xor AscW(c)) * 16777619UL) And &HFFFFFFFFUL)
            Next
            Return BitConverter.ToInt32(BitConverter.GetBytes(hash), 0)
        End Get
    End Property
End Class
