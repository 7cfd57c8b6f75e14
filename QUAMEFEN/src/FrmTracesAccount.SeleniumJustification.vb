' Collects the inputs for a justification report request and for fetching a token, and remembers
' the browser choice. JustificationReport picks the year-specific tables, ranks the quarter's
' challans by how many distinct amount and PAN pairs they carry, and copies the top challan and up
' to three pairs onto a FrmTracesNewSelenium before showing it modally. LinkLabel1_LinkClicked
' saves the combo selections to My.Settings and the globals, then runs frmCSIDownload. If that
' dialog returns a token, the token fills txtPRN and is upserted into PreviousTokenNo. Text
' comparison makes string checks here case-insensitive.
Option Compare Text

Partial Public Class FrmTracesAccount
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Builds every field the report form needs from the combos, the login boxes and the database,
    ''' then blocks until that form closes.
    ''' </summary>
    Private Sub JustificationReport()
        Dim oFrmT3 As FrmTracesNewSelenium = New FrmTracesNewSelenium
        Dim iTable As DataTable = Nothing, Skip As Boolean = False
        iFinYear = CmbFinYear.Text
        Dim DVIds As DataView
        Dim dtP As DataTable
        Dim ctr As Integer

        ' When the quarter has any challan with challan_status_indic = 1, only those are loaded;
        ' otherwise every challan for the org, year, form and quarter is loaded. A year text such
        ' as "2014-15" gives 2014, which selects the 2013 tables.
        If Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select Count(ChallanID) From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & Replace(tOrgID, "'", "''") & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & Replace(CmbForm.Text, "'", "''") & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")) & " AND challan_status_indic = 1")) > 0 Then
            iTable = DataAccessLayer.ClsDLDataManager.getTable("Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited  From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & Replace(tOrgID, "'", "''") & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & Replace(CmbForm.Text, "'", "''") & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")) & " AND challan_status_indic = 1", True, False)
        Else
            iTable = DataAccessLayer.ClsDLDataManager.getTable("Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited  From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & Replace(tOrgID, "'", "''") & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & Replace(CmbForm.Text, "'", "''") & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")), True, False)
        End If
        ' The five selected columns take indexes 0 to 4, so this new column is index 5, which the
        ' loops below read as Item(5).
        iTable.Columns.Add("DistCountDD", Type.GetType("System.Int64"))
        For i As Integer = 0 To iTable.Rows.Count - 1
            Dim DistDedCount As Integer = 0
            ' Runs one query per challan, counting the distinct amount and PAN pairs among its
            ' deductee transactions.
            DistDedCount = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select Count(*) As Count_Ded_Dis From (Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & Replace(tOrgID, "'", "''") & "' AND A.ChallanID = '" & iTable.Rows(i).Item(0).ToString & "') As T"))
            iTable.Rows(i).Item(5) = DistDedCount
        Next
        ' Commits the filled counts so the rows no longer show as modified.
        iTable.AcceptChanges()

        DVIds = New DataView(iTable)
        Try
            ' If setting the sort throws, the error is swallowed and the view keeps the query's
            ' row order.
            DVIds.Sort = "DistCountDD DESC"
        Catch ex As Exception
        End Try


        Skip = False
        dtP = Nothing
        ctr = 0
        ' Rows come in descending count order, so the first row with a count of 1 or more sets
        ' Skip and ends the loop. For example, challans with counts 1 and 4 give the second
        ' challan's details plus three pairs. If every count is 0, each row overwrites the challan
        ' fields, the last row's values remain, and no PAN fields are set.
        For Each dr As DataRowView In DVIds
            If DVIds.Count > 0 Then
                oFrmT3.ChallanNo = dr.Item(1).ToString()
                ' DateValue throws if the deposit date cannot be read as a date.
                oFrmT3.ChallanDate = Format(DateValue(dr.Item(3)), "dd-MMM-yyyy")
                oFrmT3.BsrCode = dr.Item(2).ToString()
                ' Two decimals with grouping turned off, so 12345.6 becomes "12345.60".
                oFrmT3.TdsAmt = FormatNumber(Val(dr.Item(4).ToString()), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
            End If
            ' Resets the slot counter for each challan, so its pairs always start in slot 1.
            ctr = 0
            ' Three or more pairs fill all three slots from the first three rows returned. Rows
            ' past the third hit Case Else and stop the inner loop.
            If dr.Item(5) >= 3 Then
                Skip = True
                dtP = New DataTable
                dtP = DataAccessLayer.ClsDLDataManager.getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & Replace(tOrgID, "'", "''") & "' AND ChallanID = '" & dr.Item(0).ToString & "'", True, False)
                If dtP.Rows.Count > 0 Then
                    For Each dP As DataRow In dtP.Rows
                        Select Case ctr
                            Case 0
                                ctr += 1
                                oFrmT3.Pan1 = dP.Item(1).ToString()
                                oFrmT3.Amt1 = FormatNumber(Val(dP.Item(0).ToString()), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            Case 1
                                ctr += 1
                                oFrmT3.Pan2 = dP.Item(1).ToString()
                                oFrmT3.Amt2 = FormatNumber(Val(dP.Item(0).ToString()), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            Case 2
                                ctr += 1
                                oFrmT3.Pan3 = dP.Item(1).ToString()
                                oFrmT3.Amt3 = FormatNumber(Val(dP.Item(0).ToString()), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            Case Else
                                Exit For
                        End Select
                    Next
                    dtP = Nothing
                End If
            ElseIf dr.Item(5) >= 2 Then
                Skip = True
                dtP = New DataTable
                dtP = DataAccessLayer.ClsDLDataManager.getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & Replace(tOrgID, "'", "''") & "' AND ChallanID = '" & dr.Item(0).ToString & "'", True, False)
                If dtP.Rows.Count > 0 Then
                    For Each dP As DataRow In dtP.Rows
                        Select Case ctr
                            Case 0
                                ctr += 1
                                oFrmT3.Pan1 = dP.Item(1).ToString()
                                oFrmT3.Amt1 = FormatNumber(Val(dP.Item(0).ToString()), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            Case 1
                                ctr += 1
                                oFrmT3.Pan2 = dP.Item(1).ToString()
                                oFrmT3.Amt2 = FormatNumber(Val(dP.Item(0).ToString()), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                oFrmT3.Pan3 = ""
                                oFrmT3.Amt3 = ""
                            Case Else
                                Exit For
                        End Select
                    Next
                    dtP = Nothing
                End If
            ElseIf dr.Item(5) >= 1 Then
                Skip = True
                dtP = New DataTable
                dtP = DataAccessLayer.ClsDLDataManager.getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & Replace(tOrgID, "'", "''") & "' AND ChallanID = '" & dr.Item(0).ToString & "'", True, False)
                If dtP.Rows.Count > 0 Then
                    For Each dP As DataRow In dtP.Rows
                        If ctr = 0 Then
                            ctr += 1
                            oFrmT3.Pan1 = dP.Item(1).ToString()
                            oFrmT3.Amt1 = FormatNumber(Val(dP.Item(0).ToString()), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            oFrmT3.Pan2 = ""
                            oFrmT3.Amt2 = ""
                            oFrmT3.Pan3 = ""
                            oFrmT3.Amt3 = ""
                        Else
                            Exit For
                        End If
                    Next
                    dtP = Nothing
                End If
            End If
            If Skip = True Then
                Exit For
            End If
        Next
        iTable = Nothing
        oFrmT3.tOrgidP = tOrgID.ToString
        ' Converts the zero-based combo index to a one-based request type, so the first entry
        ' gives 1.
        oFrmT3.ReqType = CmbRequest.SelectedIndex + 1
        oFrmT3.FinYear = CmbFinYear.Text
        oFrmT3.Qtr = CmbQtr.Text
        oFrmT3.FormType = CmbForm.Text
        oFrmT3.TanNo = TanNo
        oFrmT3.UserID = txtUid.Text
        oFrmT3.Pwd = txtPwd.Text
        oFrmT3.PrnNo = txtPRN.Text
        oFrmT3.ProcessFor = "Justification Report"

        ' Modal, so the code below runs only after the report form closes, returning focus to this
        ' form.
        oFrmT3.ShowDialog(Me)
        Me.BringToFront()
        Me.Activate()
    End Sub


    ''' <summary>
    ''' Order matters here. The selections and globals are stored before frmCSIDownload is created,
    ''' and the token is saved only after that dialog closes.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        My.Settings.TracesRequestFor = CmbRequest.Text
        My.Settings.TracesFinYear = CmbFinYear.Text
        My.Settings.TracesFormNo = CmbForm.Text
        My.Settings.TracesQtr = CmbQtr.Text
        My.Settings.Save()
        ' Deletes Error.txt and RRRNumber.txt from the startup folder so neither file from an
        ' earlier run remains. A failed delete is ignored.
        If System.IO.File.Exists(Application.StartupPath & "\Error.txt") Then
            Try
                System.IO.File.Delete(Application.StartupPath & "\Error.txt")
            Catch ex As Exception

            End Try
        End If
        If System.IO.File.Exists(Application.StartupPath & "\RRRNumber.txt") Then
            Try
                System.IO.File.Delete(Application.StartupPath & "\RRRNumber.txt")
            Catch ex As Exception

            End Try
        End If
        ' Convert.ToInt16 throws if the quarter or the first four characters of the year are not
        ' numeric. For example, "Q2" gives 2 and "2019-20" gives 2019.
        gCurrentQuarter = Convert.ToInt16(CmbQtr.Text.Replace("Q", ""))
        My.Settings.gCurrentOrgID = tOrgID
        My.Settings.Save()
        gCurrentFinyear = Convert.ToInt16(CmbFinYear.Text.Substring(0, 4))
        gCurrentFormCode = CmbForm.Text
        Dim oFrmCSIDownload As New frmCSIDownload(Me.Name, "gettoken", gCurrentQuarter, 0)
        oFrmCSIDownload.TopMost = True
        oFrmCSIDownload.IsSameTokenYear = True
        oFrmCSIDownload.ShowDialog(Me)
        ' A blank token after the dialog closes leaves txtPRN and the table unchanged.
        If oFrmCSIDownload.RRRNumber.Trim() <> "" Then
            txtPRN.Enabled = True
            txtPRN.Text = oFrmCSIDownload.RRRNumber.Trim()

            ' Keeps one row per org, form, year and quarter. The row is inserted with SelFlag 'Y'
            ' the first time and only has its TokenNo updated after that. The placeholders are {0}
            ' org, {1} token, {2} form, {3} year and {4} quarter digits.
            Dim sSQL As String = "IF NOT EXISTS(Select * from PreviousTokenNo WHERE Orgid='{0}' and FormCode='{2}' and Finyear='{3}'  and Quarter='Q{4}') " & _
           "BEGIN " & _
           "INSERT INTO PreviousTokenNo (OrgId, TokenNo, FormCode, SelFlag, Finyear, [Quarter]) " & _
           "VALUES('{0}', '{1}', '{2}', 'Y', '{3}', 'Q{4}') " & _
           "END " & _
           "ELSE " & _
           "BEGIN " & _
           "UPDATE PreviousTokenNo SET TokenNo='{1}' WHERE Orgid='{0}' and FormCode='{2}' and Finyear='{3}'  and Quarter='Q{4}' " & _
           "END"
            ' TrimStart removes the leading Q, and the template adds it back, so "Q3" is stored as
            ' 'Q3'.
            sSQL = String.Format(sSQL, Replace(tOrgID.ToString(), "'", "''"), Replace(oFrmCSIDownload.RRRNumber.Trim(), "'", "''"), Replace(CmbForm.Text, "'", "''"), gCurrentFinyear, Replace(CmbQtr.Text.TrimStart("Q"), "'", "''"))
            DataAccessLayer.ClsDLDataManager.executequery(sSQL, True)
        End If
    End Sub

    ''' <summary>
    ''' Handles both radio buttons. Switching fires this handler for the button being unchecked and
    ''' for the one being checked, and whichever is checked decides the saved RequestType. If
    ''' neither is checked, the setting is saved unchanged.
    ''' </summary>
    Private Sub radEdge_CheckedChanged(sender As Object, e As EventArgs) Handles rdChrome.CheckedChanged, radEdge.CheckedChanged
        If sender.Name <> "" Then
            If radEdge.Checked Then
                My.Settings.RequestType = "Edge"
            ElseIf rdChrome.Checked Then
                My.Settings.RequestType = "Chrome"
            End If
            My.Settings.Save()
        End If
    End Sub

End Class
