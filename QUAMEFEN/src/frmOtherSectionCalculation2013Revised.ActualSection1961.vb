' Converts a section code between two spellings according to the global form code and, for 27Q,
' may also change the selection in the form's section combo box. Option Compare Text makes every
' string equality below case-insensitive.
Option Compare Text

Imports Telerik.WinControls.UI
Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Branches are tested top to bottom and the first match wins; a code that matches no branch is
    ''' returned unchanged.
    ''' </summary>
    Public Function GetActualSection1961(ByVal strCode As String) As String
        If strCode = "194LBC" And gCurrentFormCode = "26Q" Then
            strCode = "194LBC(1)"
        ElseIf strCode = "194LBC" And gCurrentFormCode = "27Q" Then
            strCode = "194LBC(2)"

        ElseIf strCode = "194IB" And gCurrentFormCode = "26Q" Then
            strCode = "194-IB"
        ElseIf strCode = "194I" And gCurrentFormCode = "26Q" Then
            strCode = "194-I"

        ElseIf strCode = "194IA" And gCurrentFormCode = "26Q" Then
            strCode = "194-IA"
        ElseIf strCode = "194IC" And gCurrentFormCode = "26Q" Then
            strCode = "194-IC"
        ElseIf strCode = "194Q" And gCurrentFormCode = "26Q" Then
            strCode = "194-Q"
        ElseIf strCode = "194O" And gCurrentFormCode = "26Q" Then
            strCode = "194-O"

        ElseIf strCode = "194-I" And gCurrentFormCode = "26Q" Then
            strCode = "194I"
        ElseIf strCode = "194-IA" And gCurrentFormCode = "26Q" Then
            strCode = "194IA"
        ElseIf strCode = "194-IB" And gCurrentFormCode = "26Q" Then
            strCode = "194IB"
        ElseIf strCode = "194-IC" And gCurrentFormCode = "26Q" Then
            strCode = "194IC"

        ElseIf strCode = "194-O" And gCurrentFormCode = "26Q" Then
            strCode = "194O"
        ElseIf strCode = "194LBA(1)" And gCurrentFormCode = "26Q" Then
            strCode = "194LBA(a)"
        ElseIf strCode = "194LBC(1)" And gCurrentFormCode = "26Q" Then
            strCode = "194LBC"
        ElseIf strCode = "194-Q" And gCurrentFormCode = "26Q" Then
            strCode = "194Q"

        ElseIf gCurrentFormCode = "24Q" Then
            strCode = "192"
        ElseIf gCurrentFormCode = "27Q" And cmbOtherSectionCode.Text = "192A" Then
            strCode = "194E"
            cmbOtherSectionCode.SelectedIndex = cmbOtherSectionCode.FindStringExact("194E")
        ElseIf gCurrentFormCode = "27Q" And strCode = "195(1)" Then
            strCode = "195"
        ElseIf gCurrentFormCode = "27Q" And strCode = "194LBA(2)" Then
            strCode = "194LBA(b)"
        ElseIf gCurrentFormCode = "27Q" And strCode = "194LBA(3)" Then
            strCode = "194LBA(c)"
        End If
        Return strCode
    End Function

End Class
