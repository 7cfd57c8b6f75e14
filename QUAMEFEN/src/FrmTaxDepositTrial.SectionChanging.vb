' Enforces date rules on the tax deposit form and passes challan data to two dialogs. Before the
' section combo changes, the chosen section is checked against gCurrentFinyear, the form code and
' the month text in cmbTaxDepositMonthValue, and the change is cancelled when the section does not
' yet apply. The late-fee calculator receives the due dates and tax total, and its possibly edited
' dates are read back through FromCalcDate for the next opening. The attachments dialog opens only
' for a challan already saved in HeadEntryTaxDeposit. Option Compare Text makes string comparisons
' with = and Select Case ignore case.
Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls

Partial Public Class FrmTaxDepositTrial
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Runs before the selection moves, and setting e.Cancel keeps the previous item. Some refusals
    ''' show no message, so the combo simply stays where it was.
    ''' </summary>
    Private Sub CboSection_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles CboSection.SelectedIndexChanging
        ' While LoadType is True, every selection change passes unchecked.
        If LoadType = True Then
            Exit Sub
        End If
        ' Matches on the item's Value, while the later checks match the leading characters of its
        ' Text; for finyear 2014, an item valued 2AA is refused with a message.
        Select Case CboSection.Items(e.Position).Value.ToString
            Case "LBB", "4BA3", "2AA"
                If gCurrentFinyear < 2015 Then
                    ShowMessage(" Section " & CboSection.Items(e.Position).Text & " effective from 01-Jun-2015  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
        End Select

        ' Only 26Q and 27Q have further rules, so any other form code allows every section that
        ' passed the first check.
        Select Case formcode.Trim.ToUpper
            Case "26Q".ToUpper
                Select Case gCurrentFinyear
                    Case Is >= 2012
                        ' For 26Q, 194LAA is refused silently in every financial year, because
                        ' both the 2012-and-later branch and the Case Else branch cancel it.
                        If Mid(CboSection.Items(e.Position).Text, 1, 6).Trim.ToUpper = "194LAA".ToUpper Then
                            e.Cancel = True
                        End If
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                ' From 2013 on, 194IA is refused only while the month reads April
                                ' or May 2013; in 2012 it is refused outright.
                                If Mid(CboSection.Items(e.Position).Text, 1, 5).Trim.ToUpper = "194IA".ToUpper Then
                                    If cmbTaxDepositMonthValue.Text.Trim.ToUpper = "APRIL 2013" Or cmbTaxDepositMonthValue.Text.Trim.ToUpper = "MAY 2013" Then
                                        ShowMessage("Section 194IA is applicable from 01-June-2013", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                        e.Cancel = True
                                    End If
                                End If
                            Case Else
                                If Mid(CboSection.Items(e.Position).Text, 1, 5).Trim.ToUpper = "194IA".ToUpper Then
                                    e.Cancel = True
                                End If
                        End Select
                    Case Else
                        If Mid(CboSection.Items(e.Position).Text, 1, 6).Trim.ToUpper = "194LAA".ToUpper Then
                            e.Cancel = True
                        End If
                End Select
                ' 194DA and 194LBA(1) are refused for 26Q for months before October 2014.
                If Mid(CboSection.Items(e.Position).Text, 1, 5).Trim.ToUpper = "194DA".ToUpper AndAlso IsBeforeOct2014() Then
                    ShowMessage("Section " & Mid(CboSection.Items(e.Position).Text, 1, 5).Trim.ToUpper & " is applicable from 01-Oct-2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                End If
                ' Nine characters are compared so that 194LBA(1) is told apart from 194LBA(2),
                ' which is handled under 27Q.
                If Mid(CboSection.Items(e.Position).Text, 1, 9).Trim.ToUpper = "194LBA(1)".ToUpper AndAlso IsBeforeOct2014() Then
                    ShowMessage("Section " & Mid(CboSection.Items(e.Position).Text, 1, 9).Trim.ToUpper & " is applicable from 01-Oct-2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                End If

            ' For 27Q, 194LD follows the same pattern as 194IA under 26Q, and years before 2012
            ' have no 194LD rule.
            Case "27Q".ToUpper
                Select Case gCurrentFinyear
                    Case Is >= 2012
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                If Mid(CboSection.Items(e.Position).Text, 1, 5).Trim.ToUpper = "194LD".ToUpper Then
                                    If cmbTaxDepositMonthValue.Text.Trim.ToUpper = "APRIL 2013" Or cmbTaxDepositMonthValue.Text.Trim.ToUpper = "MAY 2013" Then
                                        ShowMessage("Section 194LD is applicable from 01-June-2013", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                        e.Cancel = True
                                    End If
                                End If
                            Case Else
                                If Mid(CboSection.Items(e.Position).Text, 1, 5).Trim.ToUpper = "194LD".ToUpper Then
                                    e.Cancel = True
                                End If
                        End Select
                End Select
                If Mid(CboSection.Items(e.Position).Text, 1, 9).Trim.ToUpper = "194LBA(2)".ToUpper AndAlso IsBeforeOct2014() Then
                    ShowMessage("Section " & Mid(CboSection.Items(e.Position).Text, 1, 9).Trim.ToUpper & " is applicable from 01-Oct-2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                End If
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Opens the calculator modally with this form's due dates and tax total. An empty due date is
    ''' not sent, so the calculator's own field is left as it was.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        FrmIntCalLateFee24.sfrmObj = "FrmTaxDepositTrial"
        If duedtOfPymt <> "" Then
            FrmIntCalLateFee24.dtduedtOfPymt = Format(CDate(duedtOfPymt), "dd/MM/yyyy")
        End If
        If duedtOfDedu <> "" Then
            FrmIntCalLateFee24.dtduedtOfDedu = Format(CDate(duedtOfDedu), "dd/MM/yyyy")
        End If
        ' Val reads the leading number of each box and gives 0 for empty text, so 1000, 30 and an
        ' empty box give "1030".
        FrmIntCalLateFee24.txtTaxAmt.Text = CStr(Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text) + Val(txtDtSurcharge.Text))
        FrmIntCalLateFee24.ShowDialog(Me)
        ' The dates are read back so that changes made in the calculator apply the next time it
        ' opens. The dd/MM/yyyy text is turned into the current culture's form for CDate.
        duedtOfPymt = FromCalcDate(FrmIntCalLateFee24.dtduedtOfPymt)
        duedtOfDedu = FromCalcDate(FrmIntCalLateFee24.dtduedtOfDedu)
    End Sub

    ''' <summary>
    ''' Turns the calculator's dd/MM/yyyy text back into the current culture's date text, so
    ''' "05/07/2014" becomes 5 July 2014 in local form. Text that does not fit the pattern,
    ''' including an empty string, is returned unchanged, so the empty checks in Button5_Click still
    ''' skip it.
    ''' </summary>
    Private Function FromCalcDate(ByVal sDate As String) As String
        Dim dt As Date
        If Date.TryParseExact(sDate, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt) Then
            Return CStr(dt)
        End If
        Return sDate
    End Function

    ''' <summary>
    ''' Returns True for any year before 2014 and False for any year after. In 2014 only the listed
    ''' April to September texts count, so "OCT 2014" gives False, and so does "AUGUST 2014" because
    ''' only "AUG 2014" is listed.
    ''' </summary>
    Private Function IsBeforeOct2014() As Boolean
        If gCurrentFinyear < 2014 Then Return True
        If gCurrentFinyear > 2014 Then Return False
        Select Case cmbTaxDepositMonthValue.Text.Trim.ToUpper
            Case "APRIL 2014", "MAY 2014", "JUNE 2014", "JULY 2014", "AUG 2014", "SEP 2014"
                Return True
        End Select
        Return False
    End Function

    Private Sub CommandBarButton1_Click(sender As Object, e As EventArgs) Handles CommandBarButton1.Click
        ' The dialog opens only when HeadEntryTaxDeposit already has a row for this challan ID,
        ' which is quoted with its single quotes doubled.
        If Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select Count(*) from HeadEntryTaxDeposit where Challanid = '" & Replace(CStr(challanobject.ChallanID), "'", "''") & "'")) = 0 Then
            ShowMessage("Please save the challan first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' A new dialog is made on each click and disposed once it closes, so none of its state
            ' carries over to the next opening.
            Dim FrmAttch As New FrmAttachFiles
            FrmAttch.TranType = 2
            FrmAttch.OrgID = challanobject.Orgid
            FrmAttch.TranID = challanobject.ChallanID
            FrmAttch.iQtr = challanobject.Ch_Qtr
            FrmAttch.iFrmCode = challanobject.FormCode
            FrmAttch.ShowDialog(Me)
            FrmAttch.Dispose()
        End If
    End Sub
End Class
