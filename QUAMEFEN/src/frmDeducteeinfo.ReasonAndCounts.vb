' Validates the reason code typed in txtReason, sets the form's button states, refreshes the
' labels that count pending deductee and challan changes, and shows a challan's deposited amount,
' the amount already taken by its transactions, and what remains. Each method reads shared globals
' rather than parameters: gCurrentFinyear, gCurrentQuarter, gCurrentChallan,
' My.Settings.gCurrentOrgID and GlobalRevisedFunction.StrCmbFormCode. Because of Option Compare
' Text, every = and <> string comparison here ignores case, so an OrgType of "a" matches "A".
Option Compare Text

Imports System.Data.OleDb
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager


Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns True only after showing a message for a reason code that is not allowed for the
    ''' current financial year and form code. It returns False for a blank reason, for years not
    ''' covered by any Case (for example 2006), and for form codes not named in the year's branch.
    ''' For example, in 2014 with form 26Q, "n" fails the first list but passes the N check, so no
    ''' message is shown and the result is False.
    ''' </summary>
    Private Function CheckReason() As Boolean
        CheckReason = False

        If txtReason.Text.Trim() <> "" Then
            Select Case gCurrentFinyear
                Case 2007
                    ' 2007 and 2008 jump into the 2009 branch, so all three years share the same
                    ' A/B rules.
                    GoTo case2009
                Case 2008
                    GoTo case2009
                Case 2009
case2009:
                    ' For 2007 to 2009, every listed form code, 26Q included, accepts only A or B.
                    If GlobalRevisedFunction.StrCmbFormCode = "24Q" Or GlobalRevisedFunction.StrCmbFormCode = "27Q" Or GlobalRevisedFunction.StrCmbFormCode = "27EQ" Then
                        If txtReason.Text.Trim().ToUpper() = "A" Or txtReason.Text.Trim().ToUpper() = "B" Then
                        Else
                            ShowMessage("Please Enter the Reason (A,B)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Return True
                        End If
                    ElseIf GlobalRevisedFunction.StrCmbFormCode = "26Q" Then
                        If txtReason.Text.Trim().ToUpper() = "A" Or txtReason.Text.Trim().ToUpper() = "B" Then
                        Else
                            ShowMessage("Please Enter the Reason (A,B)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Return True
                        End If
                    End If
                ' For 2010, 26Q also accepts T, while 24Q, 27Q and 27EQ accept A, B or C.
                Case 2010
                    If GlobalRevisedFunction.StrCmbFormCode = "24Q" Or GlobalRevisedFunction.StrCmbFormCode = "27Q" Or GlobalRevisedFunction.StrCmbFormCode = "27EQ" Then
                        If txtReason.Text.Trim().ToUpper() = "A" Or txtReason.Text.Trim().ToUpper() = "B" Or txtReason.Text.Trim().ToUpper() = "C" Then
                        Else
                            ShowMessage("Please Enter the Reason (A,B,C)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Return True
                        End If
                    ElseIf GlobalRevisedFunction.StrCmbFormCode = "26Q" Then
                        If txtReason.Text.Trim().ToUpper() = "A" Or txtReason.Text.Trim().ToUpper() = "B" Or txtReason.Text.Trim().ToUpper() = "C" Or txtReason.Text.Trim().ToUpper() = "T" Then
                        Else
                            ShowMessage("Please Enter the Reason (A,B,C,T)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Return True
                        End If
                    End If
                ' Covers every year after 2010; the nested checks on gCurrentFinyear split these
                ' years further by form code.
                Case Is > 2010
                    If GlobalRevisedFunction.StrCmbFormCode = "24Q" Then
                        If txtReason.Text.Trim().ToUpper() = "A" Or txtReason.Text.Trim().ToUpper() = "B" Or txtReason.Text.Trim().ToUpper() = "C" Then
                        Else
                            ShowMessage("Please Enter the Reason (A,B,C)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Return True
                        End If
                    ElseIf GlobalRevisedFunction.StrCmbFormCode = "27Q" Then
                        ' From 2012, 27Q accepts A, B, C, G, M, O or S in the first test and N in
                        ' the nested test. Earlier years accept only A, B or C.
                        If gCurrentFinyear >= 2012 Then
                            If txtReason.Text.Trim().ToUpper() = "A" Or txtReason.Text.Trim().ToUpper() = "B" Or txtReason.Text.Trim().ToUpper() = "C" Or txtReason.Text.Trim().ToUpper() = "G" Or txtReason.Text.Trim().ToUpper() = "M" Or txtReason.Text.Trim().ToUpper() = "O" Or txtReason.Text.Trim().ToUpper() = "S" Then
                            Else
                                ' N is accepted here rather than in the list above, so the message
                                ' still names N among the allowed codes.
                                If txtReason.Text.Trim().ToUpper() <> "N" Then
                                    ShowMessage("Please Enter the Reason (A,B,C,G,M,N,O,S)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    Return True
                                End If
                            End If
                        Else
                            If txtReason.Text.Trim().ToUpper() = "A" Or txtReason.Text.Trim().ToUpper() = "B" Or txtReason.Text.Trim().ToUpper() = "C" Then
                            Else
                                ShowMessage("Please Enter the Reason (A,B,C)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                Return True
                            End If
                        End If

                    ElseIf GlobalRevisedFunction.StrCmbFormCode = "27EQ" Then
                        ' 27EQ accepts A through H from 2017 and only A or B in 2011 to 2016.
                        If gCurrentFinyear >= 2017 Then
                            If txtReason.Text.Trim().ToUpper() = "A" Or txtReason.Text.Trim().ToUpper() = "B" Or txtReason.Text.Trim().ToUpper() = "C" Or txtReason.Text.Trim().ToUpper() = "D" Or txtReason.Text.Trim().ToUpper() = "E" Or txtReason.Text.Trim().ToUpper() = "F" Or txtReason.Text.Trim().ToUpper() = "G" Or txtReason.Text.Trim().ToUpper() = "H" Then
                            Else
                                ShowMessage("Please Enter the Reason (A,B,C,D,E,F,G,H)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                Return True
                            End If
                        Else
                            If txtReason.Text.Trim().ToUpper() = "A" Or txtReason.Text.Trim().ToUpper() = "B" Then
                            Else
                                ShowMessage("Please Enter the Reason (A,B)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                Return True
                            End If
                        End If
                    ElseIf GlobalRevisedFunction.StrCmbFormCode = "26Q" Then
                        ' From 2013, 26Q accepts thirteen codes: A, B, C, D, E, M, O, R, S, T, Y
                        ' and Z from the list, plus N through the nested test.
                        If gCurrentFinyear >= 2013 Then
                            If txtReason.Text.Trim().ToUpper() = "A" Or txtReason.Text.Trim().ToUpper() = "B" Or txtReason.Text.Trim().ToUpper() = "C" Or txtReason.Text.Trim().ToUpper() = "D" Or txtReason.Text.Trim().ToUpper() = "E" Or txtReason.Text.Trim().ToUpper() = "M" Or txtReason.Text.Trim().ToUpper() = "O" Or txtReason.Text.Trim().ToUpper() = "R" Or txtReason.Text.Trim().ToUpper() = "S" Or txtReason.Text.Trim().ToUpper() = "T" Or txtReason.Text.Trim().ToUpper() = "Y" Or txtReason.Text.Trim().ToUpper() = "Z" Then
                            Else
                                If txtReason.Text.Trim().ToUpper() <> "N" Then
                                    ShowMessage("Please Enter the Reason (A,B,C,D,E,M,N,O,R,S,T,Y,Z)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    Return True
                                End If
                            End If
                        ElseIf gCurrentFinyear >= 2013 Then
                            If txtReason.Text.Trim().ToUpper() = "A" Or txtReason.Text.Trim().ToUpper() = "B" Or txtReason.Text.Trim().ToUpper() = "C" Or txtReason.Text.Trim().ToUpper() = "S" Or txtReason.Text.Trim().ToUpper() = "T" Or txtReason.Text.Trim().ToUpper() = "Y" Or txtReason.Text.Trim().ToUpper() = "Z" Then
                            Else
                                ShowMessage("Please Enter the Reason (A,B,C,S,T,Y,Z)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                Return True
                            End If
                        ElseIf gCurrentFinyear >= 2012 Then
                            If txtReason.Text.Trim().ToUpper() = "A" Or txtReason.Text.Trim().ToUpper() = "B" Or txtReason.Text.Trim().ToUpper() = "C" Or txtReason.Text.Trim().ToUpper() = "S" Or txtReason.Text.Trim().ToUpper() = "T" Or txtReason.Text.Trim().ToUpper() = "Y" Then
                            Else
                                ShowMessage("Please Enter the Reason (A,B,C,S,T,Y)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                Return True
                            End If
                        Else
                            ' 26Q in 2011, the only year left in this branch, accepts A, B, C, T
                            ' or Y.
                            If txtReason.Text.Trim().ToUpper() = "A" Or txtReason.Text.Trim().ToUpper() = "B" Or txtReason.Text.Trim().ToUpper() = "C" Or txtReason.Text.Trim().ToUpper() = "T" Or txtReason.Text.Trim().ToUpper() = "Y" Then
                            Else
                                ShowMessage("Please Enter the Reason (A,B,C,T,Y)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                Return True
                            End If
                        End If
                    End If
            End Select
        End If
    End Function
    ''' <summary>
    ''' Sets the buttons for browsing existing records. Save is disabled, and Delete and Add
    ''' Transaction are enabled.
    ''' </summary>
    Private Sub showbutton()
        ' Reads the organisation type from the row for the current organisation and quarter with
        ' RecordFlag 'O'.
        Dim OrgType As String = ClsDLDataManager.GetScalarValue("Select OrgType from OrganizationMasterRevised where Orgid='" & My.Settings.gCurrentOrgID & "' And Quarter =" & gCurrentQuarter & " And RecordFlag ='O'")

        btnSave.Enabled = False
        ' Add is enabled only for financial years up to 2012 when the organisation type is A or S.
        ' For example, 2013 with type A disables it.
        If gCurrentFinyear <= 2012 And (OrgType = "A" Or OrgType = "S") Then
            btnAdd.Enabled = True
        Else
            btnAdd.Enabled = False
        End If
        btnaddTransaction.Enabled = True

        btnDelete.Enabled = True


    End Sub
    ''' <summary>
    ''' Puts the form into view mode: Modify is shown, and Save is both hidden and disabled.
    ''' </summary>
    Private Sub hidButton()
        btnModify.Visible = True
        btnSave.Visible = False
        btnSave.Enabled = False


    End Sub
    ''' <summary>
    ''' Each label shows its plain caption when the count is zero, otherwise the caption with the
    ''' count in brackets. For example, an add count of 3 gives "Add Deductee (3)". The New Challan
    ''' label is emptied when its count is zero. IIf evaluates all its arguments, so each count
    ''' function is called twice per refresh.
    ''' </summary>
    Friend Sub sShowCountDeductee()
        Label27.Text = IIf(GlobalRevisedFunction.iTAddDeductee(gCurrentChallan) = 0, "Add Deductee ", "Add Deductee (" & GlobalRevisedFunction.iTAddDeductee(gCurrentChallan) & ")")
        Label26.Text = IIf(GlobalRevisedFunction.iTUpdateDeductee(gCurrentChallan) = 0, "Update Deductee ", "Update Deductee (" & GlobalRevisedFunction.iTUpdateDeductee(gCurrentChallan) & ")")
        Label25.Text = IIf(GlobalRevisedFunction.iTDeleteDeductee(gCurrentChallan) = 0, "Delete Deductee ", "Delete Deductee (" & GlobalRevisedFunction.iTDeleteDeductee(gCurrentChallan) & ")")
        Label20.Text = IIf(GlobalRevisedFunction.iTAddNewChallan() = 0, "", "New Challan (" & GlobalRevisedFunction.iTAddNewChallan() & ")")
    End Sub
    ''' <summary>
    ''' Fills TextBox6 with the tax recorded as deposited for the current challan and year, TextBox7
    ''' with the sum of its transactions' deposited tax, and TextBox9 with the remainder, never
    ''' below zero.
    ''' </summary>
    Friend Sub ShowChallanTransactionAmt()
        Dim ssql As String = ""
        Dim AmtTransDeposited As Double = 0.0
        Dim TaxDepositedHeadEntryAmt As Double = 0.0
        Dim Intresets As String = ""
        Ssql = ""
        Dim istring As String = ""
        Ssql = "Select TaxActuallyDeposited from HeadEntryTaxDepositRevised "
        Ssql += "where orgid='" + My.Settings.gCurrentOrgID + "' and Challanid='" + gCurrentChallan.ToString() + "' "
        Ssql += " and FinYear = " & gCurrentFinyear & " "
        ' An empty scalar result is replaced with "0" so that the implicit conversion to Double on
        ' the next line succeeds.
        Intresets = ClsDLDataManager.GetScalarValue(Ssql).ToString()
        If Intresets = "" Then Intresets = "0"
        TaxDepositedHeadEntryAmt = Intresets
        TextBox6.Text = Format(CDbl(TaxDepositedHeadEntryAmt), "#0.00")
        Ssql = ""
        AmtTransDeposited = 0.0
        istring = ""
        ' Transactions flagged 'D' are excluded from the sum, so they do not reduce the remaining
        ' balance.
        Ssql = "Select Sum(TotalTaxdeposited) from DeducteeTransactionsRevised "
        Ssql += "where orgid='" + My.Settings.gCurrentOrgID + "' and Challanid='" + gCurrentChallan.ToString() + "' "
        Ssql += " and FinYear = " & gCurrentFinyear & " and Recordflag<>'D' "
        istring = ClsDLDataManager.GetScalarValue(Ssql).ToString()
        If istring = "" Then istring = "0"
        AmtTransDeposited = istring
        TextBox7.Text = Format(CDbl(AmtTransDeposited), "#0.00")

        Ssql = ""
        istring = ""


        ' Fetches Interest plus others for the same challan and year, again defaulting an empty
        ' result to "0".
        Ssql = "Select (Interest+others) from HeadEntryTaxDepositRevised "
        Ssql += "where orgid='" + My.Settings.gCurrentOrgID + "' and Challanid='" + gCurrentChallan.ToString() + "' "
        Ssql += " and FinYear = " & gCurrentFinyear & " "
        istring = ClsDLDataManager.GetScalarValue(Ssql).ToString()
        If istring = "" Then istring = "0"


        Dim SurChdHeadEntryAmt As Double = istring
        ' Format returns a string, which is converted back to Double, so the value is rounded to
        ' two decimal places.
        SurChdHeadEntryAmt = Format(CDbl(SurChdHeadEntryAmt), "#0.00")

        Dim TotChlnAmt As Double = 0.0
        ' The remainder is the head entry's deposited tax minus the transactions' total, rounded
        ' the same way. For example, 1000 minus 750 gives 250.
        TotChlnAmt = Format(CDbl((TaxDepositedHeadEntryAmt) - AmtTransDeposited), "#0.00")

        ' When transactions exceed the deposit, for example 1000 minus 1200, the box shows 0.00
        ' instead of a negative amount.
        If TotChlnAmt < 0 Then
            TextBox9.Text = "0.00"
        Else
            ' The Double is converted to text with its default formatting, so 250 is shown as
            ' "250" rather than "250.00".
            TextBox9.Text = TotChlnAmt

        End If

    End Sub


End Class
