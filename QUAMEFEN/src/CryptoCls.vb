' Checks the application's licence and registration state through an external licence library, and
' offers helpers that read hardware and host identifiers through WMI and DNS.
' CheckApplication_ISRegiater runs the private check. That check configures the library with a
' key, a control file, trial settings and a module mask, exits the application on an invalid
' licence, and sets bRegisteredUser from the activation or trial status. DoRegistration shows the
' registration dialogs and sets the shared cancelflag when the user cancels.
' CheckApplication_ISRegiater copies that flag into cancelproc after each check.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Net
Imports System.Web
Imports System.Management
Imports System.Windows
Public Class CryptoCls
    Public cancelproc As Boolean = False
    ''' <summary>
    ''' Shared so that the shared DoRegistration can signal cancellation; nothing in this class
    ''' resets it, so once True it stays True.
    ''' </summary>
    Public Shared cancelflag As Boolean = False
    ''' <summary>Return values of the licence library's checks: 0 invalid, 1 licensed (see modCommon.crypto).</summary>
    Public Enum Status As Short
        LICENSE_INVALID = 0
        LICENSED = 1
    End Enum
    ''' <summary>
    ''' The library is given its globals, then trial settings, then the module mask, before any of
    ''' the three status checks run.
    ''' </summary>
    Private Sub crypto()
        Call CheckUserInfoTable()

        '   Set the Global Variables
        pkey = MasterCDKey
        cf = ControlFile
        Dim TrialDayWarning, TrialDays, DaysPerIncrement As Short
        Dim nReturn As Short
        Dim NoExpiration As Short = NoExpirationValue
        TrialDayWarning = 0
        TrialDays = CShort(modCommon.TrialDays)
        DaysPerIncrement = 1
        ' Cleared before the checks, so only a LICENSED activation result can set it to True.
        bRegisteredUser = False

        nReturn = SetGlobals(CShort(pkey), cf)
        nReturn = SetTrialSettings(CShort(TrialDayWarning), CShort(TrialDays), CShort(DaysPerIncrement), NoExpiration)

        nReturn = SetModuleMask(9)

        '   Run a check if the License is Good
        If LicenseCheck(NoExpiration) = Status.LICENSE_INVALID Then
            Application.Exit()
        End If
        If IsLicensed(NoExpiration) = Status.LICENSE_INVALID Then
            '   An invalid license has been found
            Application.Exit()
        End If

        ' A non-activated user with a positive day count stays in trial as unregistered; with no
        ' days left the method returns with the flag still False.
        If CheckActivationCode(NoExpiration) = Status.LICENSED Then
            bRegisteredUser = True
        Else
            '   Check Remaining Trial Days
            If GetDaysLeft() > 0 Then
                bRegisteredUser = False
            Else
                Exit Sub
            End If
        End If

    End Sub

    Public Function CheckApplication_ISRegiater() As Boolean
        Try
            crypto()
            cancelproc = cancelflag
        Catch ex As Exception
        End Try
        Return bRegisteredUser

    End Function

    ''Processor ID
    Public Shared Function GetProcessorId() As String

        ' The loop keeps the last processor's ID; with no instances the result stays empty.
        Dim strProcessorId As String = String.Empty

        Dim query As New SelectQuery("Win32_processor")
        Dim search As New ManagementObjectSearcher(query)
        Dim info As ManagementObject

        For Each info In search.Get()
            strProcessorId = info("processorId").ToString()
        Next
        Return strProcessorId
    End Function

    ''Mac ID
    Public Shared Function GetMACAddress() As String

        Dim MACAddress As String = String.Empty
        Try
            Dim mc As System.Management.ManagementClass = New System.Management.ManagementClass("Win32_NetworkAdapterConfiguration")
            Dim moc As System.Management.ManagementObjectCollection = mc.GetInstances()
            Try

                ' Only the first IP-enabled adapter is read, since the test is skipped once the
                ' string is non-empty; stripping colons turns "00:1A:2B:3C:4D:5E" into
                ' "001A2B3C4D5E".
                For Each mo As System.Management.ManagementObject In moc
                    If (MACAddress.Equals(String.Empty)) Then
                        If CBool(mo("IPEnabled")) Then
                            MACAddress = mo("MacAddress").ToString()
                        End If

                        mo.Dispose()
                    End If

                    MACAddress = MACAddress.Replace(":", String.Empty)

                Next
                Return MACAddress
            Catch xx As Exception
                ' Any WMI failure shows a notice and returns the fixed fallback value instead.
                ShowMessage("Resetting serial code", Windows.Forms.MessageBoxButtons.OK, modCommon.ApplicationName, Windows.Forms.MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                MACAddress = "012345678523"
                Return MACAddress
            End Try
        Catch ex As Exception
            ShowMessage("Resetting serial code", Windows.Forms.MessageBoxButtons.OK, modCommon.ApplicationName, Windows.Forms.MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            MACAddress = "012345678523"
            Return MACAddress
        End Try

    End Function

    ''Volume serial number
    Public Shared Function GetVolumeSerial(Optional ByVal strDriveLetter As String = "C") As String
        ' The letter is passed without a colon; "D" builds the path
        ' win32_logicaldisk.deviceid="D:".
        Dim disk As New ManagementObject(String.Format("win32_logicaldisk.deviceid=""{0}:""", strDriveLetter))
        ' Get loads the disk's properties, and an unknown drive throws to the caller.
        disk.Get()
        Return disk("VolumeSerialNumber").ToString()
    End Function

    ''Main board Id
    Public Shared Function GetMotherBoardID() As String

        Dim strMotherBoardID As String = String.Empty
        Dim query As New SelectQuery("Win32_BaseBoard")
        Dim search As New ManagementObjectSearcher(query)
        Dim info As ManagementObject

        ' As with the processor query, the last board instance's serial number wins.
        For Each info In search.Get()
            strMotherBoardID = info("SerialNumber").ToString()
        Next
        Return strMotherBoardID

    End Function

    ''  Dns.GetHostName()machine name
    Public Shared Function getmachine_name() As String
        ' Stays empty if the host name lookup throws.
        Dim strComputerName As String = ""
        Try
            strComputerName = Dns.GetHostName()
            Return strComputerName
        Catch ex As Exception
        Finally

        End Try
        Return strComputerName
    End Function

    Public Shared Sub DoRegistration()
' Accepting the key form jumps back here and shows the user form again, so the routine ends only
' when a dialog closes without OK, which sets cancelflag.
TryAgain:
        '   Display the Register frm
        CyleVan_FrmUserRegistration.ShowDialog()
        If CyleVan_FrmUserRegistration.DialogResult = Windows.Forms.DialogResult.OK Then
            '   Display the Register Key
            CyleVan_FrmKeyRegistration_A1.ShowDialog()
            If CyleVan_FrmKeyRegistration_A1.DialogResult = Windows.Forms.DialogResult.OK Then
                GoTo TryAgain
            Else
                '   Key entry cancelled
                cancelflag = True
            End If
        Else
            '   Registration Cancelled
            cancelflag = True
            Exit Sub
        End If
    End Sub

End Class
