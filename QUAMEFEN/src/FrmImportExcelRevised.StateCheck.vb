' Checks whether a state name exists among the pickcode 4 entries by counting matching Text rows.
Imports System
Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports ExcelLib.ClsExcel
Imports ExcelLib
Imports System.Data.SqlClient
Imports System.Web
Imports Newtonsoft.Json
Imports Telerik.WinControls.UI.Export
Imports System.Drawing
Imports System.Windows.Forms
Imports Telerik.WinControls.Themes

Partial Public Class FrmImportExcelRevised
    Inherits Telerik.WinControls.UI.RadForm


#Region "Functions"


#Region "Check State"



    Private Function CheckState(ByVal state As String) As Boolean
        ' Single quotes are doubled so the state stays inside the SQL literal, e.g. O'Neil becomes
        ' O''Neil; Val and CInt turn the returned count into an Integer.
        Dim c As Integer = CInt(Val(ClsDLDataManager.GetScalarValue("Select count(Text) from pickcode where pickcode = 4 and Text='" & Replace(state, "'", "''") & "'")))
        ' Any count of one or more, duplicate rows included, returns True.
        If (c > 0) Then
            Return True
        Else
            Return False
        End If
    End Function


#End Region

#End Region
End Class
