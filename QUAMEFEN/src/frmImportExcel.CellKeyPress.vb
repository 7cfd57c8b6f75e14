' Filters keystrokes typed into grid cells while importing, using the import type in sImpType and
' the name of the column currently being edited in dgv. A rejected key is swallowed by setting
' e.Handled to True. Any other key is left at its default and reaches the editor. Option Compare
' Text makes the string Select Case matches ignore letter case.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager
Imports GenerateSelectionQuary.GenerateQuery
Imports GenricClass.clsCommon
Imports GenricClass.clsBLCommanFunctions
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports Telerik.WinControls.UI

Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

#Region "Methods"
    ''' <summary>
    ''' Only DEDUCTEE, OTHERS and TRANSACTION imports are filtered, and only for the columns listed
    ''' below. Any other import type or column accepts every key.
    ''' </summary>
    Private Sub txtBoxSalarydetails_KeyPress(sender As Object, e As KeyPressEventArgs)
        Try
            Select Case sImpType
                Case "DEDUCTEE", "OTHERS"
                    Dim txt As Telerik.WinControls.UI.RadTextBoxEditorElement
                    txt = CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)
                    ' The column is looked up from the grid's current cell, so this assumes a cell
                    ' is being edited. If there is none, the Catch below swallows the key.
                    Dim ColName As String = UCase(dgv.Columns(dgv.CurrentCell.ColumnIndex).Name)
                    Select Case ColName
                        Case "PINCODE"
                            Select Case Asc(e.KeyChar)
                                Case 48 To 57, 8 'Allow pin no's 0-9, and backspace
                                    e.Handled = False
                                Case Else
                                    e.Handled = True 'dont allow 
                            End Select
                        Case "NAME", "FLATNO", "PREMISES", "ROAD", "AREA", "CITY", "FATHERNAME", "DESIGNATION"
                            Select Case Asc(e.KeyChar)
                                ' Beyond letters and digits, the ranges also admit space (32), '.'
                                ' (46) and the codes 38 to 41, which are & ' ( ).
                                Case 48 To 57, 65 To 90, 97 To 122, 8, 32, 46, 38 To 41 'Allow A-Z, a-z, backspace and 0-9 ,
                                    e.Handled = False
                                Case Else
                                    e.Handled = True 'dont allow 
                            End Select
                        Case "EMAILID"
                            Select Case Asc(e.KeyChar)
                                ' 64 To 90 covers '@' plus A-Z. 95 To 122 covers '_', '`' and a-z.
                                Case 48 To 57, 64 To 90, 95 To 122, 8, 32, 46, 38 To 41 'Allow A-Z, a-z, @, _, backspace and 0-9 ,
                                    e.Handled = False
                                Case Else
                                    e.Handled = True 'dont allow 
                            End Select
                    End Select
                Case "TRANSACTION"
                    Dim txt As Telerik.WinControls.UI.RadTextBoxEditorElement
                    txt = CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)
                    Dim ColName As String = UCase(dgv.Columns(dgv.CurrentCell.ColumnIndex).Name)
                    Select Case ColName
                        Case "PAYMENTAMOUNT", "TDSAMTUSER", "SURCHARGEAMTUSER", "ECAMTUSER", "SHECAMTUSER", "TOTALAMTUSER", "TOTALTAXDEDUCTEDORCOLLECTED"
                            ' Amount columns accept digits, backspace and a dot. For example,
                            ' typing '.' into "12.5" is rejected because the editor text already
                            ' holds a dot.
                            If (Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 46 Then
                                If Asc(e.KeyChar) = 46 AndAlso (txt.Text).Contains(".") Then
                                    e.Handled = True
                                End If
                            Else
                                e.Handled = True 'dont allow 
                            End If
                        Case "DEDUCTEENAME"
                            Select Case Asc(e.KeyChar)
                                Case 48 To 57, 65 To 90, 97 To 122, 8, 32, 46, 38 To 41 'Allow A-Z, a-z, backspace and 0-9 ,
                                    e.Handled = False
                                Case Else
                                    e.Handled = True 'dont allow 
                            End Select
                    End Select
            End Select


        Catch ex As Exception
            e.Handled = True
            getErrorMsg()
        End Try
    End Sub
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' GovtORGtype becomes True when OrgType is A or S for the current organisation. It is never
    ''' set back to False here.
    ''' </summary>
    Private Sub ValidateBSRCode()
        Dim strQ1 As String
        Dim orgType As String
        strQ1 = "Select OrgType from OrganizationMaster where OrgID='" & My.Settings.gCurrentOrgID.ToString.Replace("'", "''") & "'"
        orgType = GetScalarValue(strQ1)
        If orgType.Trim.ToUpper = "A" Or orgType.Trim.ToUpper = "S" Then
            GovtORGtype = True
        End If
    End Sub
#End Region

End Class
