' Looks up a section code in the NewSections2025 table for the current form, returning either its
' Nature or its combined "Sec2025-Sl No" label. Both lookups run only when gCurrentFinyear is 2026
' or later, and otherwise return an empty string; the last two functions return their input
' unchanged.
Option Compare Text

Imports System.Data.OleDb
Imports System.Math
Imports DataAccessLayer.ClsDLDataManager
Imports TelerikData.ClsTelerikData
Imports GenricClass.ClsGenric


Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    Public Function GetNewYearSectionCodesNature(ByVal strCode As String) As String
        Dim str As String = ""
        If gCurrentFinyear >= 2026 Then
            ' With no combo selection, rows match on code and form alone; otherwise the combined
            ' label must also equal the selected text.
            If CmbSelectedText.Trim = "" Then
                ' Single quotes are doubled so each value stays inside its SQL literal.
                str = GetScalarValue("SELECT Nature FROM NewSections2025 WHERE SecCode='" & Replace(strCode, "'", "''") & "' AND Form='" & Replace(gCurrentFormCode, "'", "''") & "'")
            Else
                str = GetScalarValue("SELECT Nature FROM NewSections2025 WHERE SecCode='" & Replace(strCode, "'", "''") & "' AND Sec2025 + '-' + [Sl No]='" & Replace(CmbSelectedText, "'", "''") & "' AND Form='" & Replace(gCurrentFormCode, "'", "''") & "'")
            End If

        End If

        Return str
    End Function

    Public Function GetNewYearSectionCodes2026(ByVal strCode As String) As String
        Dim str As String = ""
        If gCurrentFinyear >= 2026 Then
            ' This is the same concatenation that the Nature lookup compares against
            ' CmbSelectedText.
            str = GetScalarValue("SELECT Sec2025 + '-' + [Sl No] FROM NewSections2025 WHERE SecCode='" & Replace(strCode, "'", "''") & "' AND Form='" & Replace(gCurrentFormCode, "'", "''") & "'")
        End If

        Return str
    End Function

    Public Function GetActualSection2025(ByVal strCode As String) As String
        Dim str As String = strCode
        Return str
    End Function
    Public Function GetActualSection1961(ByVal strCode As String) As String
        Dim str As String = strCode
        Return str
    End Function
End Class
