' Reads named fields from OLE DB or SQL Server readers as strings, and turns a recipient type
' number into a filing code that depends on the class-level financialyearFilling and
' formCodeFilling values.
Imports GenricClass
Imports GenricClass.DBClass
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI

Partial Public Class ClsDLFilling

    Public Function getValue(ByVal dtrdeductee As OleDbDataReader, ByVal fieldName As String) As String
        Try
            Return dtrdeductee(fieldName).ToString
        Catch ex As Exception
            ' Any read failure, such as a field missing from the reader, returns "0" instead of
            ' throwing.
            Return "0"
        End Try

    End Function

    Public Function getSqlValue(ByVal dtrdeductee As SqlDataReader, ByVal fieldName As String) As String
        Try
            Return dtrdeductee(fieldName).ToString
        Catch ex As Exception
            Return "0"
        End Try

    End Function

    Public Function getrecpttype(ByVal rtype As Integer, Optional PAN As String = "") As String
        ' Only forms 27Q or 27EQ, from 2023, with a PAN use General.RecipientTypeCode.
        If financialyearFilling >= 2023 And PAN <> "" And (formCodeFilling = "27Q" Or formCodeFilling = "27EQ") Then
            Return CInt(General.RecipientTypeCode(rtype))
        Else
            Select Case rtype
                ' For example, rtype 9 gives "1", and rtype 5 gives "2".
                Case 2, 9
                    Return "1"
                Case Else
                    Return "2"
            End Select

        End If
    End Function

End Class
