' Stand-in for the Scripting runtime's FileSystemObject drive list (scrrun, COM), used by the
' Apotek program's Info form. It hands on to System.IO.DriveInfo. On Linux, DriveLetter is the
' mount path, since there are no drive letters.
Imports System.IO

Namespace Scripting

    Public Enum DriveTypeEnum
        UnknownType = 0
        Removable = 1
        Fixed = 2
        Remote = 3
        CDRom = 4
        RamDisk = 5
    End Enum

    ' A class, not an interface, because Compact.vb imports it as a namespace-like container.
    Public Class FileSystemObject
        Public ReadOnly Property Drives As IEnumerable(Of Drive)
            Get
                Dim list As New List(Of Drive)
                For Each info In DriveInfo.GetDrives()
                    list.Add(New Drive(info))
                Next
                Return list
            End Get
        End Property
    End Class

    Public Class FileSystemObjectClass
        Inherits FileSystemObject
    End Class

    Public Class Drive
        Private ReadOnly Info As DriveInfo

        Public Sub New(ByVal info As DriveInfo)
            Me.Info = info
        End Sub

        Public ReadOnly Property DriveLetter As String
            Get
                If Info.Name.Length = 3 AndAlso Info.Name.EndsWith(":\") Then Return Info.Name.Substring(0, 1)
                Return Info.Name
            End Get
        End Property

        Public ReadOnly Property DriveType As DriveTypeEnum
            Get
                Select Case Info.DriveType
                    Case IO.DriveType.Removable : Return DriveTypeEnum.Removable
                    Case IO.DriveType.Fixed : Return DriveTypeEnum.Fixed
                    Case IO.DriveType.Network : Return DriveTypeEnum.Remote
                    Case IO.DriveType.CDRom : Return DriveTypeEnum.CDRom
                    Case IO.DriveType.Ram : Return DriveTypeEnum.RamDisk
                    Case Else : Return DriveTypeEnum.UnknownType
                End Select
            End Get
        End Property

        Public ReadOnly Property IsReady As Boolean
            Get
                Return Info.IsReady
            End Get
        End Property

        Public ReadOnly Property FileSystem As String
            Get
                Return Info.DriveFormat
            End Get
        End Property

        Public ReadOnly Property FreeSpace As Long
            Get
                Return Info.AvailableFreeSpace
            End Get
        End Property

        Public ReadOnly Property TotalSize As Long
            Get
                Return Info.TotalSize
            End Get
        End Property

        Public ReadOnly Property VolumeName As String
            Get
                Return Info.VolumeLabel
            End Get
        End Property

        ''' <summary>DriveInfo has no serial number; always 0.</summary>
        Public ReadOnly Property SerialNumber As Integer
            Get
                Return 0
            End Get
        End Property
    End Class

End Namespace
