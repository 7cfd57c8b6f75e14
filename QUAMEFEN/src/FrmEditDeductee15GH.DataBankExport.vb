' Works out a target folder and file path from the user's chosen folder, fills a table from
' DeducteeMaster15GH with an OleDb query, and hands the table to ExportToExcel. Any exception is
' reported and logged.
Option Compare Text

''' <summary>
''' Export of the organisation's 15G or 15H declarants (DeducteeMaster15GH rows of FormType
''' sFormType) to sFileName in a folder the user picks, as ExportEmpFile_DataBank does for deductees.
''' </summary>
Partial Public Class FrmEditDeductee15GH
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Export15GHDeductee_DataBank(ByVal sFileName As String, ByVal sFormType As String, Optional ByVal formcode As String = "", Optional ByVal sFinyr As Integer = 0)
        Try
            Dim sDestFolerName As String = getFileName_PathFromUser()
            ' An empty folder choice ends the export before any folder is created.
            If Len(sDestFolerName) = 0 Then Exit Sub
            ' A UNC path keeps its leading double backslash, and doubled backslashes are collapsed
            ' in the rest. For example, "C:\Out\" with formcode "27Q" becomes "C:\Out\27Q".
            sDestFolerName = If(sDestFolerName.StartsWith("\\"), "\\" & (sDestFolerName.Substring(2) & "\" & formcode).Replace("\\", "\"), (sDestFolerName & "\" & formcode).Replace("\\", "\"))
            System.IO.Directory.CreateDirectory(sDestFolerName)
            Dim DtDetails As New DataTable("DeducteeMaster")
            ' OleDb binds the ? markers by position, so the parameters must be added in this
            ' order; their names play no part.
            Using con As New OleDb.OleDbConnection(DataAccessLayer.ClsDLDataManager.filepath), cmd As New OleDb.OleDbCommand("Select DeducteeCode, FirstName As [Name], FlatNo, Premises, Road, Area, City, State, PinCode, PAN, EmailID From DeducteeMaster15GH Where OrgId = ? And FormType = ? Order By DeducteeCode", con)
                cmd.Parameters.AddWithValue("@OrgId", My.Settings.gCurrentOrgID.ToString)
                cmd.Parameters.AddWithValue("@FormType", sFormType)
                Using da As New OleDb.OleDbDataAdapter(cmd)
                    da.Fill(DtDetails)
                End Using
            End Using
            ' No file is written when the organisation has no declarants of this form type.
            If DtDetails.Rows.Count > 0 Then ExportToExcel(DtDetails, If(sDestFolerName.StartsWith("\\"), "\\" & (sDestFolerName.Substring(2) & "\" & sFileName).Replace("\\", "\"), (sDestFolerName & "\" & sFileName).Replace("\\", "\")), 1, "")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
End Class
