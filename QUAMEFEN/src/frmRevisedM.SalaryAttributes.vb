' Reads salary and pension row values from DTC4 and DTC4P as strings, by row index and column
' name; countSECTION16 uses the salary reader to count the fields in one row that hold positive
' numbers.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DataAccessLayer.CLsFldBlank
Imports QUAMEFEN.GlobalRevisedFunction
Imports TelerikData

Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm
#Region "ExcelUpload"

    ''' <summary>
    ''' Val reads a blank or non-numeric value as 0, so such a field is not counted. With Fld4b
    ''' "5000", Fld4c blank, fld337A "200" and a 2019 year, the result is 2.
    ''' </summary>
    Public Function countSECTION16(saldetind As Integer) As Integer
        Dim cont1 As Integer = 0
        Dim fld4b As Integer = 0
        Dim fld4c As Integer = 0
        Dim fld337A As Integer = 0
        If Val(getSalaryAttribute(saldetind, "Fld4b")) > 0 Then fld4b = 1
        If Val(getSalaryAttribute(saldetind, "Fld4c")) > 0 Then fld4c = 1
        ' fld337A counts only when gCurrentFinyear is 2018 or later.
        If gCurrentFinyear >= 2018 Then
            If Val(getSalaryAttribute(saldetind, "fld337A")) > 0 Then fld337A = 1
        End If
        cont1 = fld4b + fld4c + fld337A
        Return cont1
    End Function
    ''' <summary>
    ''' A DBNull cell comes back as an empty string.
    ''' </summary>
    Public Function getSalaryAttribute(ind As Integer, attribute As String) As String
        Return Convert.ToString(DTC4.Rows(ind).Item(attribute))
    End Function
    Public Function getPensionAttribute(ind As Integer, attribute As String) As String
        Return Convert.ToString(DTC4P.Rows(ind).Item(attribute))
    End Function
#End Region
End Class
