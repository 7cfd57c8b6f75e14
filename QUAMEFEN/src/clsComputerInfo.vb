' Reads hardware and host identifiers through WMI queries and DNS, each returned as a string by an
' independent shared function with no shared state, so the functions can be called in any order.
' The MAC lookup keeps the first IP-enabled adapter's address, while the processor and baseboard
' lookups keep the last instance enumerated.
Imports System.Management
Public Class clsComputerInfo

    Public Shared Function GetProcessorId() As String
        Dim pId As String = String.Empty
        Dim mClass As New SelectQuery("Win32_processor")
        Dim searchProcId As New ManagementObjectSearcher(mClass)
        ' With several processors, each pass overwrites pId, so the last one is returned; with
        ' none, the empty string comes back.
        For Each queryObj As ManagementObject In searchProcId.Get
            pId = queryObj("processorId").ToString
        Next
        Return pId
    End Function


    Public Shared Function GetMACAddress() As String
        Dim _PhysicalAddress As String = String.Empty
        Try
            Dim mc As ManagementClass
            mc = New ManagementClass("Win32_NetworkAdapterConfiguration")
            Dim moc As ManagementObjectCollection
            moc = mc.GetInstances()
            Try
                For Each queryObj As ManagementObject In moc
                    ' Once an address is found, later adapters are skipped, so the first
                    ' IP-enabled adapter is the one returned.
                    If _PhysicalAddress.Equals(String.Empty) Then
                        If CBool(queryObj("IPEnabled")) Then
                            _PhysicalAddress = queryObj("MacAddress").ToString
                        End If
                        queryObj.Dispose()
                    End If

                    ' Colons are stripped from the address, so 00:1A:2B:3C:4D:5E becomes
                    ' 001A2B3C4D5E.
                    _PhysicalAddress = _PhysicalAddress.Replace(":", String.Empty)
                Next
                Return _PhysicalAddress

            Catch ex As Exception
                ShowMessage("Resetting serial code", MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                _PhysicalAddress = "012345678523"
                Return _PhysicalAddress
            End Try
        Catch ex As Exception
            ShowMessage("Resetting serial code", MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            _PhysicalAddress = "012345678523"
            Return _PhysicalAddress
        End Try
    End Function

    Public Shared Function GetVolumeSerial(Optional ByVal strDriveLetter As String = "C") As String

        ' For the default "C", the object path is win32_logicaldisk.deviceid="C:", and Get() loads
        ' the instance before its property is read.
        Dim disk As ManagementObject = New ManagementObject(String.Format("win32_logicaldisk.deviceid=""{0}:""", strDriveLetter))
        disk.Get()
        Return disk("VolumeSerialNumber").ToString()
    End Function

    Public Shared Function GetMotherBoardID() As String
        Dim mbInfo As String = String.Empty
        Dim mc As New SelectQuery("Win32_BaseBoard")
        Dim search As New ManagementObjectSearcher(mc)
        For Each obj As ManagementObject In search.Get
            mbInfo = obj("SerialNumber").ToString
        Next
        Return mbInfo
    End Function

    Public Shared Function getmachine_name() As String
        Dim nomchpostm As String = ""

        Dim host As String = ""
        ' Any DNS failure is swallowed, which leaves the empty string as the result.
        Try
            host = System.Net.Dns.GetHostName()
            nomchpostm = host
        Catch ex As Exception
        Finally
        End Try

        Return nomchpostm
    End Function

End Class
