' Opens spreadsheet data in a spreadsheet program through late-bound COM automation, and reports
' which spreadsheet program is installed. Each export routine first calls CheckExcelVersion, which
' starts and quits its own Excel instance. It then starts a second instance, opens FilePath and
' sets date formats on fixed columns. ExportExcelFile then hands the window to the user, while
' ExportExcelFile_DataBank saves to fPath and quits. The shared detection functions look up a
' ProgID in the registry and fall back to creating the COM object, and objCreateObject tries WPS
' before Excel.
Imports DocumentFormat.OpenXml.Office2010.Excel
Imports Microsoft.Win32

Imports System.Runtime.InteropServices


Public Class ExcelClass

    'Common Method to check excel is installed on system or not
    Private Function CheckExcelVersion() As Int32

        ' Declared outside the Try so the Catch can still reach it.
        Dim oExcel As Object = Nothing

        Try

            'Excel version is detected at Run Time so including the Excel into the Reference is not required
            oExcel = CreateObject("Excel.Application")
            Dim iVersion As Int32
            ' The late-bound Version property is converted to Int32 on assignment.
            iVersion = oExcel.version
            ' The instance exists only to read the version, so it is quit before its reference is
            ' released.
            oExcel.Quit()

            'Release Excel object created above
            releaseObject(oExcel)
            oExcel = Nothing

            'returns version of Excel on System
            Return iVersion

        Catch ex As Exception
            oExcel = Nothing
            ' Nothing returned from an Int32 function becomes 0, so any failure to start Excel or
            ' read its version makes the callers' < 8 test show the not-installed message.
            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Opens FilePath in a new Excel instance and leaves it open and visible for the user, so the
    ''' success path releases references without calling Quit.
    ''' </summary>
    Public Sub ExportExcelFile(ByVal fPath As String, ByVal FilePath As String)
        'Version 8 = Microsoft Office 97/Office 97 for Macintosh and Microsoft Excel 97
        If CheckExcelVersion() < 8 Then

            MsgBox("Either the excel is not installed on your machine or you are using older version. So this feature will work after installing the setup of this application.", MsgBoxStyle.Information, "Excel File")
            Exit Sub

        End If
        Dim excel As Object = Nothing
        Dim wbook As Object = Nothing
        Try
            excel = CreateObject("Excel.Application")
            ' Prompts stay off while the file loads and are switched back on before the user takes
            ' over.
            excel.DisplayAlerts = False
            wbook = excel.Workbooks.OpenXML(Filename:=FilePath, LoadOption:=2)


            ' Formats apply to whole columns D and E, and the date format set afterwards is the
            ' one left in effect.
            excel.Columns("D:D").NumberFormat = "@"
            excel.Columns("E:E").NumberFormat = "@"

            excel.Columns("D:D").NumberFormat = "dd/mm/yyyy"
            excel.Columns("E:E").NumberFormat = "dd/mm/yyyy"
            excel.Visible = True
            excel.DisplayAlerts = True
            releaseObject(wbook)
            releaseObject(excel)

        Catch ex As Exception
            getErrorMsg()
            ' An instance already shown to the user is left running, and only a hidden one is
            ' quit.
            If excel IsNot Nothing AndAlso Not excel.Visible Then excel.Quit()
            releaseObject(wbook)
            releaseObject(excel)
        End Try

    End Sub
    Private Sub getErrorMsg()

        ' Called from inside a Catch, Err holds the exception just caught, so its description
        ' leads the message.
        MsgBox(Err.Description & vbNewLine & "Sorry for inconvenience caused." & vbNewLine & "Please contact our Customer care center at support@publisher.example or HelpLine +00-00-00000000", MsgBoxStyle.ApplicationModal, "Excel File")


    End Sub
    ''' <summary>
    ''' GC.Collect in the Finally runs on every call, even when ReleaseComObject throws, and any
    ''' such exception is swallowed.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)

        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try

    End Sub
    ''' <summary>
    ''' Only EmpCheck = 1 applies the J and K date formats, and any other value saves the data
    ''' unformatted.
    ''' </summary>
    Public Sub ExportExcelFile_DataBank(ByVal fPath As String, ByVal FilePath As String, ByVal EmpCheck As Integer)

        'Version 8 = Microsoft Office 97/Office 97 for Macintosh and Microsoft Excel 97
        If CheckExcelVersion() < 8 Then

            MsgBox("Either the excel is not installed on your machine or you are using older version. So this feature will work after installing the setup of this application.", MsgBoxStyle.Information, "Excel File")
            Exit Sub

        End If
        Dim excel As Object = Nothing
        Dim wbook As Object = Nothing
        Try
            excel = CreateObject("Excel.Application")
            excel.DisplayAlerts = False
            wbook = excel.Workbooks.OpenXML(Filename:=FilePath, LoadOption:=2)

            If (EmpCheck = 1) Then
                excel.Columns("J:J").NumberFormat = "@"
                excel.Columns("K:K").NumberFormat = "@"
                excel.Columns("J:J").NumberFormat = "dd/MMM/yyyy"
                excel.Columns("K:K").NumberFormat = "dd/MMM/yyyy"
            End If
            excel.Visible = False

            ' Removing an existing file first means SaveAs writes to a path that is free.
            If System.IO.File.Exists(fPath) Then
                System.IO.File.Delete(fPath)
            End If

            ' This check starts and quits one more Excel instance, and its result picks the
            ' FileFormat code passed to SaveAs.
            If CheckExcelVersion() >= 12 Then
                'Version 12 = Microsoft Office 2007 and Microsoft Excel 2007 and above
                excel.ActiveWorkbook.SaveAs(FileName:=fPath, FileFormat:=56, CreateBackup:=False)
            Else
                excel.ActiveWorkbook.SaveAs(FileName:=fPath, FileFormat:=-4143, CreateBackup:=False)
            End If
            excel.ActiveWorkbook.Close()
            excel.Quit()
            releaseObject(wbook)
            releaseObject(excel)

        Catch ex As Exception

            getErrorMsg()
            ' On failure the workbook is closed without saving before the instance is quit.
            If wbook IsNot Nothing Then wbook.Close(False)
            If excel IsNot Nothing Then excel.Quit()
            releaseObject(wbook)
            releaseObject(excel)
        End Try
    End Sub

    Public Shared Function objCreateObject() As Object
        ' WPS is tried first, so when both programs are present the WPS object is returned, and
        ' Nothing when neither is found.
        If IsWPSInstalled() Then
            Return CreateObject("KWPS.Application")
        ElseIf IsExcelInstalled() Then
            Return CreateObject("Excel.Application")
        End If
        Return Nothing

    End Function
    Public Shared Function IsExcelInstalled() As Boolean

        Try
            ' A missing ProgID key does not mean the program is absent; the COM fallback decides,
            ' and a registry exception gives False.
            Dim excelKey As RegistryKey = Registry.ClassesRoot.OpenSubKey("Excel.Application")
            If excelKey Is Nothing Then
                Return IsExcelInstalledViaCOM()
            End If
            excelKey.Close()
            Return (excelKey IsNot Nothing)
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Error checking Excel installation: " & ex.Message)
            Return False
        End Try
    End Function

    ' Check if WPS Office is installed
    Public Shared Function IsWPSInstalled() As Boolean


        Try
            Dim wpsKey As RegistryKey = Registry.ClassesRoot.OpenSubKey("ET.Xls.6")
            If wpsKey Is Nothing Then
                Return IsWPSInstalledViaCOM()
            End If
            wpsKey.Close()
            Return (wpsKey IsNot Nothing)
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Error checking WPS installation: " & ex.Message)
            Return False
        End Try
    End Function


    Public Shared Function IsExcelInstalledViaCOM() As Boolean
        Try
            Dim worksheet = CreateObject("Excel.Application")
            worksheet.Quit()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    Public Shared Function IsWPSInstalledViaCOM() As Boolean
        Try
            ' Creating the object proves the ProgID is registered, and Quit ends the instance
            ' started by the probe.
            Dim WorksheetType = CreateObject("ET.Xls.6")
            WorksheetType.Quit()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
