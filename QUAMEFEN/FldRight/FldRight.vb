' The program's FldRight library (FldRight.ClsFldRight, FldRight.ClsSystemInfo.SysInfoCls), written from its
' callers: folder rights over System.IO access control, and system information from System.Environment.
Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal

Namespace FldRight

    Public Class ClsFldRight

        ''' <summary>Gives Everyone (the well-known SID) full control of the folder, inherited by its files and folders.</summary>
        Public Shared Sub Add_EveryonePermision_Win7(ByVal sFolder As String)
            Dim ds As DirectorySecurity = Directory.GetAccessControl(sFolder)
            ds.AddAccessRule(New FileSystemAccessRule(New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing), FileSystemRights.FullControl,
                InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow))
            Directory.SetAccessControl(sFolder, ds)
        End Sub

        ''' <summary>As Add_EveryonePermision_Win7, and makes the folder's files writable (clears ReadOnly).</summary>
        Public Shared Sub SetEveryone_FullControl_Win7(ByVal sFolder As String, ByVal sUser As String, ByVal sPassword As String)
            Add_EveryonePermision_Win7(sFolder)
            For Each sFile As String In Directory.GetFiles(sFolder, "*", SearchOption.AllDirectories)
                File.SetAttributes(sFile, File.GetAttributes(sFile) And Not FileAttributes.ReadOnly)
            Next
        End Sub
    End Class

    Namespace ClsSystemInfo
        Public Class SysInfoCls
            Public ReadOnly Property ComputerName As String
                Get
                    Return Environment.MachineName
                End Get
            End Property
            Public ReadOnly Property OperatingSystemFullName As String
                Get
                    Return Environment.OSVersion.VersionString
                End Get
            End Property
        End Class
    End Namespace
End Namespace
