' Supports an Excel import form. Grid cells are checked against a regular expression stored in
' each column's Tag, and row-header context menus are suppressed. CreateDataBankFromAnnexures
' turns imported rows into new DeducteeMaster records: it builds them in an in-memory table, skips
' any PAN and name pair already seen in the batch or stored for the current organisation, and
' saves the whole table with one SaveDT call at the end. Option Compare Text makes every = and <>
' string comparison in this file case-insensitive, which the PAN keywords, form codes, import
' types and PAN letter checks all rely on. Two shared helpers give a right-aligned cell style and
' a month-name lookup.
Option Compare Text

Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

    Dim StateData As GenricClass.State = New GenricClass.State()
    Dim RType As GenricClass.RecipientType = New GenricClass.RecipientType()
    Dim R15GHType As GenricClass.RecipientType15GH = New GenricClass.RecipientType15GH()
    Dim eMode As Boolean = False

    ''' <summary>
    ''' Columns opt in by putting a regex pattern in their Tag, and a column with no pattern has its
    ''' error cleared. A null or empty value leaves any previous ErrorText untouched, and any
    ''' exception is swallowed so editing never breaks.
    ''' </summary>
    Private Sub dgv_CellValidating(sender As Object, e As Telerik.WinControls.UI.CellValidatingEventArgs) Handles dgv.CellValidating
        Try
            Dim CheckFormat As String = CType(dgv.Columns(e.ColumnIndex).Tag, String)
            If CheckFormat <> "" Then
                If Not IsNothing(e.Value) Then
                    If Convert.ToString(e.Value) <> "" Then
                        ' For the PAN pattern the cell is upper-cased first, so "abcde1234f" is
                        ' stored as "ABCDE1234F". The regex still sees the original e.Value, which
                        ' is why the pattern accepts both letter cases.
                        If CheckFormat = "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$" Then
                            dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = UCase(Convert.ToString(e.Value))
                            ' These three keywords pass without matching the pattern. Under Option
                            ' Compare Text they pass in any letter case.
                            If e.Value = "PANNOTREQD" Or e.Value = "PANNOTAVBL" Or e.Value = "PANAPPLIED" Then
                                dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = ""
                            Else
                                If Not System.Text.RegularExpressions.Regex.IsMatch(Convert.ToString(e.Value), CheckFormat) Then
                                    dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please check the format of data."
                                Else
                                    dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = ""
                                End If
                            End If

                        Else
                            If Not System.Text.RegularExpressions.Regex.IsMatch(Convert.ToString(e.Value), CheckFormat) Then
                                dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please check the format of data."
                            Else
                                dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = ""
                            End If
                        End If

                    End If
                End If
            Else
                dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = ""
            End If

        Catch Ex As Exception

        End Try
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Adding WS_EX_COMPOSITED lets Windows paint the form and its child controls as one
        ' composited, double-buffered pass. Reading Me.Handle here forces the window handle to be
        ' created straight after InitializeComponent.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
    End Sub

    Private Sub txtTAN_TextChanged(sender As Object, e As EventArgs)
        Dim txt As Telerik.WinControls.UI.RadTextBoxEditorElement = CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)

        ' IsNumeric also accepts signs, decimals and exponents such as "1e5", so this does not
        ' limit the text to digits. Text that fails is cleared completely, not trimmed by the last
        ' keystroke.
        If Not IsNumeric(txt.Text) Then
            txt.Text = ""
        End If
    End Sub

    Private Sub dgv_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles dgv.ContextMenuOpening

        ' Only the row-header cell's menu is cancelled. Data cells keep their context menu.
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub dgv_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles dgv.DataError
        ' Grid data errors are silenced, so a bad value never raises an exception dialog.
        e.ThrowException = False
    End Sub
    Private Sub dgvErrorList_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles dgvErrorList.ContextMenuOpening

        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub RadTitleBar1_Click(sender As Object, e As EventArgs) Handles RadTitleBar1.Click

    End Sub
    ''' <summary>
    ''' Looks only at the 4th character (Mid is 1-based). P, A, B, J or T gives 0, C gives 2, H
    ''' gives 5, F gives 6, and G or L gives 14. Any other character, or a string shorter than 4
    ''' characters (Mid returns ""), falls through to 0. For example, "AAACX1234Z" has C as its 4th
    ''' character and gives 2. Lower-case letters map the same way because of Option Compare Text.
    ''' </summary>
    Function getReceiptTypeFromPAN(ByVal strPAN As String) As Int16
        If Not (Mid(strPAN, 4, 1) <> "P" AndAlso Mid(strPAN, 4, 1) <> "A" AndAlso Mid(strPAN, 4, 1) <> "B" AndAlso Mid(strPAN, 4, 1) <> "J") OrElse Mid(strPAN, 4, 1) = "T" Then
            Return 0
        ElseIf Mid(strPAN, 4, 1) = "C" Then
            Return 2
        ElseIf Mid(strPAN, 4, 1) = "H" Then
            Return 5
        ElseIf Mid(strPAN, 4, 1) = "F" Then
            Return 6
        ElseIf Mid(strPAN, 4, 1) = "G" OrElse Mid(strPAN, 4, 1) = "L" Then
            Return 14
        Else
            Return 0
        End If
    End Function

    Public Function CreateDataBankFromAnnexures(ByVal DT As DataTable) As Boolean
        Dim tbl As New DataTable
        ' WHERE 1=2 returns no rows, so tbl holds only the DeducteeMaster schema and collects the
        ' new rows.
        Dim SelectQuery As String = "SELECT * FROM DeducteeMaster WHERE 1=2"
        tbl = DataAccessLayer.ClsDLDataManager.getTable(SelectQuery, True)

        Dim isFormSixth As Boolean = False
        Dim CurrentDeducteeCode As Long = 0
        Dim DeducteeType As Int16 = 0, recipientType As Int16 = 0
        Dim LastDeducteeID As String = "", DeducteePAN As String = ""
        Dim sRecipientType As New GenricClass.RecipientType
        Dim strDeducteeIsResident As String = ""

        Try
            ' For an organisation with no deductees, MAX returns NULL, ToString gives "" and the
            ' conversion throws. The code then stays 0, so the first new deductee gets code 1.
            CurrentDeducteeCode = CType(DataAccessLayer.ClsDLDataManager.getTable("SELECT MAX(DeducteeCode) FROM DeducteeMaster WHERE OrgID='" & My.Settings.gCurrentOrgID & "'", True).Rows(0)(0).ToString(), Long)
        Catch ex As Exception

        End Try

        ' 24Q rows get DeducteeType 2, and every other form code gets 1.
        If gCurrentFormCode = "24Q" Then
            isFormSixth = True
            DeducteeType = 2
            recipientType = 0
        Else
            DeducteeType = 1
            recipientType = 2
        End If

        For i As Int16 = 0 To DT.Rows.Count - 1
            ' These snapshots let the Catch at the end undo a half-built row and its code, so one
            ' bad row neither leaves a partial record nor leaves a gap in the numbering.
            Dim rowsBefore As Integer = tbl.Rows.Count, codeBefore As Long = CurrentDeducteeCode
            Try
                ' Rows whose trimmed PAN is not exactly 10 characters are skipped silently.
                If DT.Rows(i)("PAN").ToString().Trim().Length() = 10 Then
                    Try
                        ' Stops a PAN and name pair that appears twice in the sheet from being
                        ' added twice in this batch. The name column depends on the import type.
                        Dim dr() As DataRow = tbl.Select("PAN='" + DT.Rows(i)("PAN").ToString().Replace("'", "''") + "' AND FirstName='" + DT.Rows(i)(If(sImpType = "FDUSERSDATA", "Name", "Deductee Name")).ToString().Replace("'", "''") + "'")
                        If dr.Count > 0 Then Continue For
                    Catch ex As Exception
                    End Try
                    DeducteePAN = ""
                    Try

                        If sImpType = "FDUSERSDATA" Then
                            DeducteePAN = DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT PAN FROM DeducteeMaster WHERE OrgID='" & My.Settings.gCurrentOrgID & "' AND PAN='" + DT.Rows(i)("PAN").ToString().Replace("'", "''") + "' AND FirstName='" + DT.Rows(i)("Name").ToString().Replace("'", "''") + "'")
                        Else
                            DeducteePAN = DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT PAN FROM DeducteeMaster WHERE OrgID='" & My.Settings.gCurrentOrgID & "' AND PAN='" + DT.Rows(i)("PAN").ToString().Replace("'", "''") + "' AND FirstName='" + DT.Rows(i)("Deductee Name").ToString().Replace("'", "''") + "'")
                        End If
                    Catch ex As Exception
                        DeducteePAN = ""
                    End Try

                    ' A new row is added only when no record with this PAN and first name exists
                    ' for the current organisation. A failed lookup counts as not found.
                    If DeducteePAN.Trim() = "" Then

                        DataAccessLayer.ModCommon.AddRowWithPrimaryKey(tbl, "DeducteeID")
                        ' Codes are numbered in sequence for every form. For 27Q and 27EQ from 2023
                        ' the sheet's "Deductee Code" column holds the recipient type, not a code.
                        CurrentDeducteeCode = CurrentDeducteeCode + 1



                        ' Each new row gets a fresh GUID. Only the last one is kept and passed to
                        ' SaveDT.
                        LastDeducteeID = Guid.NewGuid().ToString()
                        tbl.Rows(tbl.Rows.Count() - 1)("OrgID") = My.Settings.gCurrentOrgID
                        tbl.Rows(tbl.Rows.Count() - 1)("DeducteeID") = LastDeducteeID
                        tbl.Rows(tbl.Rows.Count() - 1)("DeducteeCode") = CurrentDeducteeCode

                        Try
                            tbl.Rows(tbl.Rows.Count() - 1)("FirstName") = DT.Rows(i)("Deductee Name").ToString()
                        Catch ex As Exception
                            ' When the sheet has no "Deductee Name" column, the indexer throws and
                            ' the trimmed PAN becomes the name.
                            tbl.Rows(tbl.Rows.Count() - 1)("FirstName") = DT.Rows(i)("PAN").ToString().Trim()
                        End Try

                        tbl.Rows(tbl.Rows.Count() - 1)("PAN") = DT.Rows(i)("PAN").ToString().Trim()
                        If (isFormSixth) Then
                            ' These day/month literals are parsed by CDate under the current
                            ' culture. If the parse fails, the outer Catch removes the row.
                            tbl.Rows(tbl.Rows.Count() - 1)("DateOfJoining") = CDate("01/04/" & DateTime.Now.Year()).ToString()
                            tbl.Rows(tbl.Rows.Count() - 1)("DateOfBirth") = CDate("02/04/1990").ToString()
                            tbl.Rows(tbl.Rows.Count() - 1)("RecptType") = getReceiptTypeFromPAN(DT.Rows(i)("PAN").ToString().Trim())
                            tbl.Rows(tbl.Rows.Count() - 1)("DeducteeType") = DeducteeType
                        Else
                            tbl.Rows(tbl.Rows.Count() - 1)("DateOfJoining") = CDate("01/04/" & DateTime.Now.Year()).ToString()
                            tbl.Rows(tbl.Rows.Count() - 1)("DateOfBirth") = CDate("01/01/1990").ToString()
                            tbl.Rows(tbl.Rows.Count() - 1)("RecptType") = getReceiptTypeFromPAN(DT.Rows(i)("PAN").ToString().Trim())
                            tbl.Rows(tbl.Rows.Count() - 1)("DeducteeType") = DeducteeType
                        End If

                        tbl.Rows(tbl.Rows.Count() - 1)("RecptType") = getReceiptTypeFromPAN(DT.Rows(i)("PAN").ToString().Trim())
                        tbl.Rows(tbl.Rows.Count() - 1)("DeducteeType") = DeducteeType
                        If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                            Try
                                ' If the sheet's value cannot be converted, the RecptType worked
                                ' out from the PAN is kept.
                                tbl.Rows(tbl.Rows.Count() - 1)("RecptType") = DataAccessLayer.General.GetRecipientCodeFromType(CStr(DT.Rows(i)("Deductee Code")))
                            Catch ex As Exception

                            End Try
                        End If
                        ' These are fixed defaults. The FDUSERSDATA branch below replaces gender,
                        ' state and PIN with values from the sheet.
                        tbl.Rows(tbl.Rows.Count() - 1)("Gender") = "0"
                        tbl.Rows(tbl.Rows.Count() - 1)("RecordFlag") = "O"
                        tbl.Rows(tbl.Rows.Count() - 1)("State") = "34"
                        tbl.Rows(tbl.Rows.Count() - 1)("PinCode") = "0"
                        tbl.Rows(tbl.Rows.Count() - 1)("RecState") = "1"
                        tbl.Rows(tbl.Rows.Count() - 1)("RetirementDate") = CDate("31/03/" & (DateTime.Now.Year() + 1)).ToString()
                        tbl.Rows(tbl.Rows.Count() - 1)("Designation") = "Not available"
                        tbl.Rows(tbl.Rows.Count() - 1)("CreatedBy") = My.Settings.gCurrentUserID.ToString()
                        tbl.Rows(tbl.Rows.Count() - 1)("CreatedOn") = Now().ToShortDateString
                        tbl.Rows(tbl.Rows.Count() - 1)("LastUpdatedBy") = My.Settings.gCurrentUserID.ToString()
                        tbl.Rows(tbl.Rows.Count() - 1)("LastUpdatedOn") = Now().ToShortDateString
                        tbl.Rows(tbl.Rows.Count() - 1)("PanValidFlag") = "False"
                        tbl.Rows(tbl.Rows.Count() - 1)("PanCountUpdate") = "0"
                        tbl.Rows(tbl.Rows.Count() - 1)("FlagPanVerify") = "0"

                        ' None of these columns is read inside its own Try, so one missing column
                        ' sends control to the outer Catch, which drops the row.
                        If sImpType = "FDUSERSDATA" Then
                            tbl.Rows(tbl.Rows.Count() - 1)("RecptType") = getReceipientIndex(DT.Rows(i)("Recipient Type"))
                            If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                                Try
                                    tbl.Rows(tbl.Rows.Count() - 1)("RecptType") = DataAccessLayer.General.GetRecipientCodeFromType(DataAccessLayer.General.RecipientTypeForConsoTxtImport(CInt(DT.Rows(i)("Deductee Code"))))
                                Catch ex As Exception

                                End Try
                            End If
                            tbl.Rows(tbl.Rows.Count() - 1)("FirstName") = DT.Rows(i)("Name").ToString()
                            tbl.Rows(tbl.Rows.Count() - 1)("DateOfBirth") = DT.Rows(i)("Date of Birth").ToString()
                            ' "female" in any case gives 1. Every other value, including blank,
                            ' gives 2.
                            tbl.Rows(tbl.Rows.Count() - 1)("Gender") = IIf(DT.Rows(i)("Gender").ToString().ToLower() = "female", 1, 2)
                            tbl.Rows(tbl.Rows.Count() - 1)("FlatNo") = DT.Rows(i)("Flat Door Block").ToString()
                            tbl.Rows(tbl.Rows.Count() - 1)("Premises") = DT.Rows(i)("Premises Name").ToString()
                            tbl.Rows(tbl.Rows.Count() - 1)("Road") = DT.Rows(i)("Road Street Lane").ToString()
                            tbl.Rows(tbl.Rows.Count() - 1)("Area") = DT.Rows(i)("Area Locality").ToString()
                            tbl.Rows(tbl.Rows.Count() - 1)("city") = DT.Rows(i)("Town City District").ToString()
                            tbl.Rows(tbl.Rows.Count() - 1)("State") = GlobalRevisedFunction.GetStateSyscode(DT.Rows(i)("State").ToString())
                            tbl.Rows(tbl.Rows.Count() - 1)("PinCode") = DT.Rows(i)("PIN").ToString()
                        End If

                        ' Every form counts as resident except 27Q, which is always non-resident,
                        ' and 27EQ, which is resident only when column F18 reads "Yes". If F18 is
                        ' missing, a 27EQ row stays resident.
                        strDeducteeIsResident = "Resident"
                        If gCurrentFormCode = "27Q" Then
                            strDeducteeIsResident = "non-resident"
                            tbl.Rows(tbl.Rows.Count() - 1)("PermanentEstablishment") = "N"
                            tbl.Rows(tbl.Rows.Count() - 1)("RecState") = "2"
                        ElseIf gCurrentFormCode = "27EQ" Then
                            Try
                                strDeducteeIsResident = IIf(DT.Rows(i)("F18").ToString() = "Yes", "Resident", "non-resident")
                            Catch ex As Exception

                            End Try
                            tbl.Rows(tbl.Rows.Count() - 1)("PermanentEstablishment") = "N"
                            tbl.Rows(tbl.Rows.Count() - 1)("RecState") = "2"
                        End If
                        ' The column is written "Y" exactly when the deductee was classed
                        ' "non-resident", and "N" otherwise.
                        tbl.Rows(tbl.Rows.Count() - 1)("IsDeducteeResident") = IIf(strDeducteeIsResident = "non-resident", "Y", "N")

                        Try
                            ' The employee code is optional, and a missing column is ignored.
                            tbl.Rows(tbl.Rows.Count() - 1)("EMPCODE") = DT.Rows(i)("EMP CODE").ToString()
                        Catch ex As Exception

                        End Try

                    End If
                End If

            Catch ex As Exception
                ' Only a row added in this iteration is removed, so rows from earlier iterations
                ' stay intact.
                If tbl.Rows.Count > rowsBefore Then
                    tbl.Rows.RemoveAt(tbl.Rows.Count - 1)
                    CurrentDeducteeCode = codeBefore
                End If
            End Try
        Next

        Try
            ' The whole batch table goes to SaveDT in one call. Any exception makes the function
            ' return False. Otherwise it returns True, even when no row was added.
            DataAccessLayer.ClsDLDataManager.SaveDT(tbl, "select * from DeducteeMaster where deducteeID = '" + LastDeducteeID + "'", LastDeducteeID)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Private Sub FrmImportExcel_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' CheckDeducteesPresent runs once the form is visible, and only for these three import
        ' types, matched case-insensitively.
        If sImpType = "TRANSACTION" Or sImpType = "ANNEXUREII" Or sImpType = "SALARY" Then
            CheckDeducteesPresent()
        End If
    End Sub

End Class

Class DefaultCellStyle
    ''' <summary>
    ''' One shared instance serves as the style for numeric cells, so changing it affects every grid
    ''' that uses it.
    ''' </summary>
    Friend Shared DataGridViewCellStyleNumber As New System.Windows.Forms.DataGridViewCellStyle With {
        .Alignment = DataGridViewContentAlignment.MiddleRight
        }
End Class

Class getMonthVal
    ''' <summary>
    ''' StringDictionary keys are case-insensitive, so "april" also finds "1". Months are numbered
    ''' from April, so "JANUARY" gives "10" and "MARCH" gives "12". Values are strings, and the
    ''' shared constructor fills the map once before first use.
    ''' </summary>
    Friend Shared monthColl As New System.Collections.Specialized.StringDictionary
    Shared Sub New()
        monthColl.Add("APRIL", "1")
        monthColl.Add("MAY", "2")
        monthColl.Add("JUNE", "3")
        monthColl.Add("JULY", "4")
        monthColl.Add("AUGUST", "5")
        monthColl.Add("SEPTEMBER", "6")
        monthColl.Add("OCTOBER", "7")
        monthColl.Add("NOVEMBER", "8")
        monthColl.Add("DECEMBER", "9")
        monthColl.Add("JANUARY", "10")
        monthColl.Add("FEBRUARY", "11")
        monthColl.Add("MARCH", "12")
    End Sub
End Class
