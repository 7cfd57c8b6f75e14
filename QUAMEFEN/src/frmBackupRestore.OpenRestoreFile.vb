' Restores organizations from a chosen backup ZIP, and a toolbar button also starts OrgBackup.
' OpenRestore records the chosen path in ResFilePath and passes the file to ExtractPasswordZip. It
' then reads an XML file from a folder named after the ZIP into the shared rDs DataSet and widens
' each table to the columns of the local table of the same name. Finally it sets ResFinYear and
' lists each organization in the grid it is given.
Option Compare Text

Imports System.IO
Imports System.Data.OleDb
Imports System.Management
Imports System.ServiceProcess
Imports DataAccessLayer.ClsDLDataManager
Imports MergePdfs
Imports System.Security.Cryptography
Imports System.Net.Http

Partial Public Class frmBackupRestore
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' OrgBackup
    ''' </summary>
    Private Sub CommandBarButton5_Click(sender As Object, e As EventArgs) Handles CommandBarButton5.Click
        Call OrgBackup()
    End Sub
    ''' <summary>
    ''' Returns True only when the grid has been filled. Every earlier exit returns False, and the
    ''' failure paths after extraction also delete the extraction folder.
    ''' </summary>
    Private Function OpenRestore(ByVal DgvRes As Telerik.WinControls.UI.RadGridView) As Boolean
        Dim OpDlg As New OpenFileDialog
        OpenRestore = False
        OpDlg.Filter = "ZIP Files (*.zip*)|*.zip"
        ' Cleared before the dialog opens, so cancelling leaves ResFilePath empty.
        ResFilePath = ""

        If OpDlg.ShowDialog() <> DialogResult.OK Then
            Exit Function
        End If

        Dim fpath As String

        fpath = OpDlg.FileName
        ResFilePath = fpath
        ' ChangeExtension with Nothing strips the extension, so "C:\b\Org1.zip" gives the folder
        ' "C:\b\Org1".
        If Directory.Exists(Path.ChangeExtension(fpath, Nothing)) = False Then
            Directory.CreateDirectory(Path.ChangeExtension(fpath, Nothing))
        End If
        Try
            Try
                ExtractPasswordZip(fpath)
            Catch ex As Exception
                Clslogger.LogInfo(ex.StackTrace)
                Try

                Catch ex1 As Exception
                    Clslogger.LogInfo(ex1.StackTrace)
                    ShowMessage("We are unable to register some files. So kindly run this application as an administrator.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Exit Function
                End Try
                ExtractPasswordZip(fpath)
            End Try
        Catch ex As Exception
            ShowMessage("Invalid File !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' Removes the folder and all its contents, so a rejected file leaves nothing behind.
            System.IO.Directory.Delete(System.IO.Path.ChangeExtension(fpath, Nothing), True)
            Exit Function
        End Try

        rDs = New DataSet
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        Try
            ' For "C:\b\Org1.zip" this reads "C:\b\Org1\Org1.xml", the XML file named after the
            ' ZIP without its extension.
            rDs.ReadXml(System.IO.Path.ChangeExtension(fpath, Nothing) & "\" & Replace(System.IO.Path.GetFileName(fpath), System.IO.Path.GetExtension(System.IO.Path.GetFileName(fpath)), "") & ".xml")

        Catch ex As Exception
            ShowMessage("Invalid File !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            System.IO.Directory.Delete(System.IO.Path.ChangeExtension(fpath, Nothing), True)
            Exit Function
        End Try

        Dim NotEligibleForImport = False

        ' Each Add sits in its own empty Catch. If the table already has the column, or the table
        ' is absent, the exception is swallowed and the next column is still tried.
        Try
            rDs.Tables("EmployeesalaryDetails").Columns.Add(New DataColumn("regime115BAC", GetType(Boolean)))
        Catch ex As Exception

        End Try
        Try
            rDs.Tables("DeducteeTransactions2013").Columns.Add(New DataColumn("IsNotFiledThreePreceeding", GetType(Boolean)))
        Catch ex As Exception

        End Try
        Try
            rDs.Tables("DeducteeTransactions2013").Columns.Add(New DataColumn("AmtPaidExeedTwentyLakh", GetType(Boolean)))
        Catch ex As Exception

        End Try
        Try
            rDs.Tables("DeducteeTransactions2013").Columns.Add(New DataColumn("SurCheck4", GetType(Boolean)))
        Catch ex As Exception

        End Try
        Try
            rDs.Tables("DeducteeTransactions2013").Columns.Add(New DataColumn("SurCheck5", GetType(Boolean)))
        Catch ex As Exception

        End Try
        Try
            rDs.Tables("DeducteeTransactions2013").Columns.Add(New DataColumn("AmtPaidExeedOneCrore", GetType(Boolean)))
        Catch ex As Exception

        End Try
        Try
            rDs.Tables("DeducteeTransactions2013").Columns.Add(New DataColumn("IsTDSliable27EQ", GetType(Boolean)))
        Catch ex As Exception

        End Try
        Try
            rDs.Tables("DeducteeTransactions2013").Columns.Add(New DataColumn("TaxCollectible206C", GetType(Boolean)))
        Catch ex As Exception

        End Try
        Try
            rDs.Tables("DeducteeTransactions2013").Columns.Add(New DataColumn("TaxDeductible206C", GetType(Boolean)))
        Catch ex As Exception

        End Try
        Try
            rDs.Tables("DeducteeTransactions2013").Columns.Add(New DataColumn("NonFiler206AB_CCA", GetType(Boolean)))
        Catch ex As Exception

        End Try

        For Each dtLocal As DataTable In rDs.Tables
            If dtLocal.TableName.ToString.ToUpper = "eTdsLiveUpdate".ToUpper Then
                Continue For
            End If
            ' Doubling "]" escapes the table name inside the bracketed identifier. TOP 1 is enough
            ' because only the column schema is used.
            Dim sc As String = "Select TOP 1 * From [" & dtLocal.TableName.ToString.Replace("]", "]]") & "]"
            Dim dtLocalTable = getTable(sc, True, False)

            ' Adds every column the local table has and the backup lacks, keeping the local data
            ' type. Columns that exist only in the backup are left alone.
            For Each colLocal As DataColumn In dtLocalTable.Columns
                If dtLocal.Columns.Contains(colLocal.ColumnName) = False Then
                    dtLocal.Columns.Add(colLocal.ColumnName, colLocal.DataType)
                End If
            Next
            If NotEligibleForImport Then
                Exit For
            End If
        Next

        If NotEligibleForImport Then
            ShowMessage("You are using the older version of the organization. So it is not possible to restore the organization.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            System.IO.Directory.Delete(System.IO.Path.ChangeExtension(fpath, Nothing), True)
            Exit Function
        End If
        Try
            ' Takes the second field of the first row. A missing table or an empty table falls
            ' back to 0.
            ResFinYear = rDs.Tables("etdsLiveUpdate").Rows(0).Item(1).ToString
        Catch ex As Exception
            ResFinYear = 0
        End Try
        DgvRes.Rows.Clear()
        ' Cell 0 gets the organization's second field and cell 3 its first field. Cells 1 and 2
        ' come from the first OrgTDSDetail row whose first field matches; with no match they stay
        ' empty.
        For Each dr As DataRow In rDs.Tables("OrganizationMaster").Rows
            DgvRes.RowCount += 1
            DgvRes.Rows(DgvRes.RowCount - 1).Cells(0).Value = dr.Item(1).ToString
            DgvRes.Rows(DgvRes.RowCount - 1).Cells(3).Value = dr.Item(0).ToString
            For Each dr1 As DataRow In rDs.Tables("OrgTDSDetail").Rows
                If dr1.Item(0).ToString = dr.Item(0).ToString Then
                    DgvRes.Rows(DgvRes.RowCount - 1).Cells(1).Value = dr1.Item(1).ToString
                    DgvRes.Rows(DgvRes.RowCount - 1).Cells(2).Value = dr1.Item(2).ToString
                    Exit For
                End If
            Next
        Next
        OpenRestore = True
    End Function
End Class
