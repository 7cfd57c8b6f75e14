' Removes, from each of four revised tables, the index that covers that table's key column. For
' each table in turn, the procedure reads index metadata from the data access layer and looks for
' a row whose column is the key column. It then issues DROP INDEX for that row's index name
' through the same layer. The tables are handled strictly in sequence and share one variable
' holding the found index name, which is cleared after each table. Option Compare Text makes the
' module's plain string comparisons case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass
Imports System.Security.Cryptography.X509Certificates
Imports DigitalSignature
Imports System.ServiceProcess.ServiceController
Partial Module modCommon

    ''' <summary>
    ''' Any exception, from any of the four tables, is logged and ends the procedure, so tables
    ''' after the failing one are left untouched.
    ''' </summary>
    Friend Sub SetPrimaryKeyinRevisedTable()
        Dim arr As New ArrayList
        Dim udtd As String = ""
        Dim udt As String = ""
        Try
            ' Metadata is requested with the lowercased table name, while the Select below filters
            ' TABLE_NAME by the mixed-case name; rows are only processed if that filter matches.
            Dim dt As DataTable = DataAccessLayer.ClsDLDataManager.GetDatabaseIndex("DeducteeMasterRevised".ToLower)
            ' The scan and drop run only when the metadata holds at least one row for this table;
            ' otherwise the name is just cleared.
            If dt.Select("TABLE_NAME='DeducteeMasterRevised' and (Index_Name<>'' or Index_Name is not Null) ").Length > 0 Then
                Dim i As Integer
                For i = 0 To dt.Rows.Count - 1
                    Dim j As Integer
                    ' The inner loop only confirms that a Column_Name column exists before reading
                    ' it, and values are compared upper-cased, so DeducteeId and DEDUCTEEID both
                    ' match.
                    For j = 0 To dt.Columns.Count - 1
                        If dt.Columns(j).ColumnName.ToString.ToUpper = "COLUMN_NAME" Then
                            If dt.Rows(i).Item("Column_Name").ToString.ToUpper = "DEDUCTEEID" Then
                                ' Later matches overwrite earlier ones, so if rows name DEDUCTEEID
                                ' under IX_A and then IX_B, only IX_B is dropped.
                                udtd = dt.Rows(i).Item("Index_Name").ToString
                            End If
                        End If
                    Next
                Next
                If udtd <> "" Then
                    ' Closing brackets in the name are doubled so it stays one bracketed
                    ' identifier, e.g. a]b becomes [a]]b].
                    DataAccessLayer.ClsDLDataManager.executequery("DROP INDEX [" & udtd.Replace("]", "]]") & "] ON DeducteeMasterRevised", True)
                End If
                ' Clearing the name matters because later blocks only assign it on a match;
                ' otherwise this index name would be sent in the next table's DROP statement.
                udtd = ""
            Else
                udtd = ""
            End If
            dt = Nothing

            ' Same steps as above, keyed on the ORGID column.
            dt = DataAccessLayer.ClsDLDataManager.GetDatabaseIndex("OrgTDSDetailRevised".ToLower)
            If dt.Select("TABLE_NAME='OrgTDSDetailRevised' and (Index_Name<>'' or Index_Name is not Null) ").Length > 0 Then
                Dim i As Integer
                For i = 0 To dt.Rows.Count - 1
                    Dim j As Integer
                    For j = 0 To dt.Columns.Count - 1
                        If dt.Columns(j).ColumnName.ToString.ToUpper = "COLUMN_NAME" Then
                            If dt.Rows(i).Item("Column_Name").ToString.ToUpper = "ORGID" Then
                                udtd = dt.Rows(i).Item("Index_Name").ToString
                            End If
                        End If
                    Next
                Next
                If udtd <> "" Then
                    DataAccessLayer.ClsDLDataManager.executequery("DROP INDEX [" & udtd.Replace("]", "]]") & "] ON OrgTDSDetailRevised", True)
                End If
                udtd = ""
            Else
                udtd = ""
            End If
            dt = Nothing


            ' Same steps, keyed on the PRID column.
            dt = DataAccessLayer.ClsDLDataManager.GetDatabaseIndex("OrgAuthorisedPersonsRevised".ToLower)
            If dt.Select("TABLE_NAME='OrgAuthorisedPersonsRevised' and (Index_Name<>'' or Index_Name is not Null) ").Length > 0 Then
                Dim i As Integer
                For i = 0 To dt.Rows.Count - 1
                    Dim j As Integer
                    For j = 0 To dt.Columns.Count - 1
                        If dt.Columns(j).ColumnName.ToString.ToUpper = "COLUMN_NAME" Then
                            If dt.Rows(i).Item("Column_Name").ToString.ToUpper = "PRID" Then
                                udtd = dt.Rows(i).Item("Index_Name").ToString
                            End If
                        End If
                    Next
                Next
                If udtd <> "" Then
                    DataAccessLayer.ClsDLDataManager.executequery("DROP INDEX [" & udtd.Replace("]", "]]") & "] ON OrgAuthorisedPersonsRevised", True)
                End If
                udtd = ""
            Else
                udtd = ""
            End If
            dt = Nothing

            ' Same steps, keyed on ORGID as for OrgTDSDetailRevised.
            dt = DataAccessLayer.ClsDLDataManager.GetDatabaseIndex("OrganizationMasterRevised".ToLower)
            If dt.Select("TABLE_NAME='OrganizationMasterRevised' and (Index_Name<>'' or Index_Name is not Null) ").Length > 0 Then
                Dim i As Integer
                For i = 0 To dt.Rows.Count - 1
                    Dim j As Integer
                    For j = 0 To dt.Columns.Count - 1
                        If dt.Columns(j).ColumnName.ToString.ToUpper = "COLUMN_NAME" Then
                            If dt.Rows(i).Item("Column_Name").ToString.ToUpper = "ORGID" Then
                                udtd = dt.Rows(i).Item("Index_Name").ToString
                            End If
                        End If
                    Next
                Next
                If udtd <> "" Then
                    DataAccessLayer.ClsDLDataManager.executequery("DROP INDEX [" & udtd.Replace("]", "]]") & "] ON OrganizationMasterRevised", True)
                End If
                udtd = ""
            Else
                udtd = ""
            End If
            dt = Nothing

        Catch ex As Exception
            ' Only the message is logged and the exception is not rethrown, so callers cannot tell
            ' which indexes, if any, were dropped.
            Clslogger.LogInfo(ex.Message)
        End Try
    End Sub
End Module
