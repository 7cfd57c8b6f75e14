' Copies a blank Excel template into a folder the user picks, or builds a table of organization
' details for a list of IDs and hands it to ExportToExcel at a path in the chosen folder. Both
' ExportFile overloads start with the same folder dialog and stop quietly when it yields an empty
' path, and any exception inside them is passed to getErrorMsg. GetScalerFromOld sets a file name
' on the data manager before it runs the query.
Option Compare Text
Option Explicit On

Imports System.Data.OleDb
Imports System
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing


Partial Module modCommon

#Region "Old DB Function"
    Friend Function GetScalerFromOld(ByRef STRQuery As String, ByVal path As String) As String
        ' The file name is set before GetScalerOld is called, and the order is kept as written.
        DataAccessLayer.ClsDLDataManager.setFilename(path)
        Dim ReturnScaler As String = ""
        ReturnScaler = DataAccessLayer.ClsDLDataManager.GetScalerOld(STRQuery)
        Return ReturnScaler
    End Function
#End Region

#Region "Export/Import Common Function"

    Public Function getFileName_PathFromUser() As String
        Dim Dlg As New FolderBrowserDialog()
        With Dlg
            .ShowNewFolderButton = True
            ' The dialog result is not checked, so callers treat an empty SelectedPath as the user
            ' making no choice.
            .ShowDialog()
            getFileName_PathFromUser = .SelectedPath
        End With
    End Function
    Public Sub ExportFile(ByVal sFileName As String, Optional ByVal FormCode As String = "")
        Try
            Dim sDestFolerName As String = getFileName_PathFromUser()
            If Len(sDestFolerName) > 0 Then
                ' For example, "C:\Out" with FormCode "F01" gives "C:\Out\F01", and an empty
                ' FormCode gives "C:\Out\". CreateDirectory does nothing if the folder already
                ' exists.
                sDestFolerName = sDestFolerName + "\" + FormCode
                System.IO.Directory.CreateDirectory(sDestFolerName)
                If IO.File.Exists(My.Application.Info.DirectoryPath + "\ValrelixeData\BlankExcel\" + sFileName) Then
                    If IO.File.Exists(sDestFolerName + "\" + sFileName) Then
                        Dim MSGYESNO As String
                        MSGYESNO = ShowMessage("File already exists at the selected folder. Do you want to overwrite the file ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                        ' Only a Yes answer overwrites the file; any other answer keeps the
                        ' existing file and returns before the success message.
                        If MSGYESNO = vbYes Then
                            IO.File.Copy(My.Application.Info.DirectoryPath + "\ValrelixeData\BlankExcel\" + sFileName, sDestFolerName + "\" + sFileName, True)
                        Else
                            Exit Sub
                        End If
                    Else
                        IO.File.Copy(My.Application.Info.DirectoryPath + "\ValrelixeData\BlankExcel\" + sFileName, sDestFolerName + "\" + sFileName, True)
                    End If
                    ShowMessage("File has been copied to " + sDestFolerName + "\" + sFileName, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                Else
                    ShowMessage("File not found " + sDestFolerName + "\" + sFileName, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    Public Sub ExportFile(ByVal sFileName As String, ByVal OrgID() As String, Optional ByVal EmpCheck As Int32 = 0)
        Try
            Dim sDestFolerName As String = getFileName_PathFromUser()
            If Len(sDestFolerName) > 0 Then
                FillOrginExcel(sFileName, OrgID, sDestFolerName, EmpCheck)
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    Public Sub FillOrginExcel(ByVal sFileName As String, ByVal OrgID() As String, ByVal sDestFolerName As String, Optional ByVal EmpCheck As Int32 = 0)
        Dim dtVALRELIX_Organization As New DataTable
        Dim dtVALRELIXOrg As New DataTable
        Dim dtVALRELIX_Employee As New DataTable
        ' Cloning an empty table gives a table with no columns, and each Merge adds the columns
        ' and rows of one organization's result. An empty OrgID array skips the loop and exports
        ' an empty table.
        dtVALRELIXOrg = dtVALRELIX_Organization.Clone

        For icount As Int16 = 0 To OrgID.Length - 1
            dtVALRELIX_Organization = DataAccessLayer.ClsDLOrganization.GetOrgDetails(OrgID(icount))
            dtVALRELIXOrg.Merge(dtVALRELIX_Organization)
        Next
        ' A folder that already ends in a backslash, such as "C:\", becomes "C:\Org.xlsx", while
        ' "C:\Out" becomes "C:\Out\Org.xlsx".
        If Mid(sDestFolerName, Len(sDestFolerName), 1) = "\" Then
            sDestFolerName += sFileName
        Else
            sDestFolerName = sDestFolerName + "\" + sFileName
        End If
        ExportToExcel(dtVALRELIXOrg, sDestFolerName, EmpCheck, "")
    End Sub
#End Region

End Module
