' Fills the organization form's text boxes, check boxes, combo boxes and four grids from the
' already-loaded objOrg record, then removes grid rows that came out blank. GetRecords copies the
' single-value fields first, grows each grid to the record's row count, and writes cell values by
' fixed column index. It then runs delete loops that restart after every removal, and ends by
' calling removeExtrarows for a second pass over the bank and authorised grids. Option Compare
' Text makes the string comparisons here, such as the "True" checks, case-insensitive.
Option Compare Text

Imports DataAccessLayer
Imports GenricClass


Partial Public Class frmOrganizationInfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Loads objOrg into the controls. Any exception in the outer block stops loading at that
    ''' point, shows getErrorMsg and is logged, so controls set before the failure keep their new
    ''' values.
    ''' </summary>
    Private Sub GetRecords()
        Try
            ' An empty organization name skips everything, leaving every control and grid as it
            ' was.
            If (objOrg.Oname <> "") Then
                txtOrgName.Text = objOrg.Oname
                cmbOrgType.SelectedIndex = OrgTyprIndexNum()
                ' The password goes into both the password and confirm boxes, so the two agree
                ' right after loading.
                txtPassWord.Text = objOrg.OPassword.ToString
                txtConfirm.Text = objOrg.OPassword.ToString
                txtFlatNo.Text = objOrg.OFlatNo
                txtPremises.Text = objOrg.OPremises
                txtPostOffice.Text = objOrg.OPostOffice
                txtArea.Text = objOrg.OArea
                txtCity.Text = objOrg.OCity
                ' If the state name lookup throws, for example because OStateID does not convert
                ' with CInt, the state combo falls back to its first entry.
                Try
                    cmbState.Text = GlobalRevisedFunction.GetStateName(CInt(objOrg.OStateID))

                Catch ex As Exception
                    cmbState.SelectedIndex = 0
                End Try
                ' A failure reading the country name is swallowed and leaves the box unchanged.
                Try
                    txtCountryName.Text = objOrg.OCountryName
                Catch ex As Exception
                End Try
                txtPinCode.Text = objOrg.OPinCode
                txtEmailID.Text = objOrg.OEmailId
                txtPAN.Text = objOrg.OPan

                txtTAN.Text = objOrg.OTan
                TxtStdCode.Text = objOrg.Ostdcode
                TxtPhNo.Text = objOrg.OPhno
                txtFax.Text = objOrg.OFax
                txtAsses_Rang.Text = objOrg.OTdsCircle
                txtAODesig.Text = objOrg.O_AODesignation
                txtAssesOfficer.Text = objOrg.OAssOfficer
                txtGstinNo.Text = Convert.ToString(objOrg.OGstinNo)
                ' The If operator evaluates only the chosen branch, so a DBNull flag becomes False
                ' and is never read as a Boolean.
                chkroundoffsal.Checked = If(Not IsDBNull(objOrg.ORoundOffSal), objOrg.ORoundOffSal, False)
                chkroundoffanx.Checked = If(Not IsDBNull(objOrg.ORoundOffAnx), objOrg.ORoundOffAnx, False)
                ' IIf evaluates both arguments, but only the chosen one is assigned; a DBNull
                ' status selects index 0.
                cmbStatus.SelectedIndex = IIf(IsDBNull(objOrg.OrgStatus), 0, objOrg.OrgStatus)

                ' Under Option Compare Text, "true" and "TRUE" also tick the box; any other text,
                ' including empty, clears it.
                If Convert.ToString(objOrg.OChangedAddLastReturn) = "True" Then chkAddressChanged.Checked = True Else chkAddressChanged.Checked = False
                If Convert.ToString(objOrg.OChangedPerson) = "True" Then chkChangeAddPerson.Checked = True Else chkChangeAddPerson.Checked = False

                CmbMinistry.SelectedValue = Convert.ToString(objOrg.MinistryName)
                ' When the stored ministry matches no combo value, SelectedIndex is negative, so
                ' the first entry is selected instead.
                If CmbMinistry.SelectedIndex < 0 Then CmbMinistry.SelectedIndex = 0
                txtMinistryNameOthr.Text = Convert.ToString(objOrg.OMinistryNameOther)
                txtPaoCode.Text = Convert.ToString(objOrg.OPAOCode)
                txtDDOCode.Text = Convert.ToString(objOrg.ODDOCode)
                ' A stored PAO registration of "0" is shown as an empty box.
                txtPAORegNum.Text = CStr(IIf(Convert.ToString(objOrg.OPAORegistration) = "0", "", Convert.ToString(objOrg.OPAORegistration)))
                txtDDORegNum.Text = Convert.ToString(objOrg.ODDORegistration)
                ' The CIT address fields are filled only for financial years after 2009; otherwise
                ' they keep whatever they held before.
                If gCurrentFinyear > 2009 Then
                    txtCITAdd.Text = Convert.ToString(objOrg.OCITAddress)
                    txtCITCity.Text = Convert.ToString(objOrg.OCITCity)
                    txtCITPinCode.Text = Convert.ToString(objOrg.OCITPinCode)
                End If
                txtTanReg.Text = Convert.ToString(objOrg.OTanReg)
                txtAltStdcode.Text = Convert.ToString(objOrg.OAltstdcode)
                txtAltPhno.Text = Convert.ToString(objOrg.OAltPhno)
                txtAltEmailid.Text = Convert.ToString(objOrg.OAltEmailId)
                txtAINCODE.Text = Convert.ToString(objOrg.OAINCode)
                cmbGroup.SelectedValue = Convert.ToString(objOrg.OGroupName)

                Dim lBankRecord As Integer
                lBankRecord = objOrg.BankRows

                Dim i As Integer
                Dim I1 As Integer

                ' The grid is only grown, one row at a time, until it has BankRows rows; a grid
                ' that already has more rows keeps the extra ones. Those extras are handled by the
                ' blank-row pruning below.
                If lBankRecord > 0 Then
                    If dgvBankDetails.RowCount < lBankRecord Then
                        Do Until dgvBankDetails.RowCount = lBankRecord
                            dgvBankDetails.RowCount += 1
                        Loop
                    End If

                    For i = 0 To objOrg.BankRows - 1
                        ' DBNull account and BSR values become 0, while DBNull name, branch and
                        ' address become "". Cell 7 is reset to "False" for every loaded row.
                        dgvBankDetails.Rows(i).Cells(2).Value = IIf(IsDBNull(objOrg.AccountNo(i)), 0, objOrg.AccountNo(i))
                        dgvBankDetails.Rows(i).Cells(3).Value = IIf(IsDBNull(objOrg.BSRCode(i)), 0, objOrg.BSRCode(i))
                        dgvBankDetails.Rows(i).Cells(4).Value = IIf(IsDBNull(objOrg.BankName(i)), "", objOrg.BankName(i))
                        dgvBankDetails.Rows(i).Cells(5).Value = IIf(IsDBNull(objOrg.BankBranch(i)), "", objOrg.BankBranch(i))
                        dgvBankDetails.Rows(i).Cells(6).Value = IIf(IsDBNull(objOrg.BankAddress(i)), "", objOrg.BankAddress(i))

                        dgvBankDetails.Rows(i).Cells(7).Value = "False"
                    Next i
                End If


' Deletes each bank row whose BSR cell (3) is Nothing or only whitespace. The For bound is fixed
' when the loop starts, so after each RemoveAt the loop restarts from the top. Example: 3 rows
' with index 0 blank gives a removal, then a fresh scan of the 2 remaining rows.
Re:             For I1 = 0 To dgvBankDetails.RowCount - 1
                    If dgvBankDetails.Rows(I1).Cells(3).Value Is Nothing OrElse dgvBankDetails.Rows(I1).Cells(3).Value.ToString.Trim().Length = 0 Then
                        dgvBankDetails.Rows.RemoveAt(I1)
                        GoTo Re
                    End If
                Next I1


                Dim lAuthoRecord As Integer

                lAuthoRecord = objOrg.AuthRows

                Dim I6 As Integer, i7 As Integer

                ' Grows dgvAuthorised to AuthRows rows and fills columns 2 to 22. DBNull values
                ' become "", except the state column.
                If lAuthoRecord > 0 Then
                    If dgvAuthorised.RowCount < lAuthoRecord Then
                        Do Until dgvAuthorised.RowCount = lAuthoRecord
                            dgvAuthorised.RowCount += 1
                        Loop
                    End If
                    For I6 = 0 To lAuthoRecord - 1
                        dgvAuthorised.Rows(I6).Cells(2).Value = IIf(IsDBNull(objOrg.NameSignatory(I6)), "", objOrg.NameSignatory(I6))
                        dgvAuthorised.Rows(I6).Cells(3).Value = IIf(IsDBNull(objOrg.ResponPerson(I6)), "", objOrg.ResponPerson(I6))
                        dgvAuthorised.Rows(I6).Cells(4).Value = IIf(IsDBNull(objOrg.PrPan(I6)), "", objOrg.PrPan(I6))
                        dgvAuthorised.Rows(I6).Cells(5).Value = IIf(IsDBNull(objOrg.PRDesignation(I6)), "", objOrg.PRDesignation(I6))
                        dgvAuthorised.Rows(I6).Cells(6).Value = IIf(IsDBNull(objOrg.PRFlatNo(I6)), "", objOrg.PRFlatNo(I6))
                        dgvAuthorised.Rows(I6).Cells(7).Value = IIf(IsDBNull(objOrg.PRPremises(I6)), "", objOrg.PRPremises(I6))
                        dgvAuthorised.Rows(I6).Cells(8).Value = IIf(IsDBNull(objOrg.PRRoad(I6)), "", objOrg.PRRoad(I6))
                        dgvAuthorised.Rows(I6).Cells(9).Value = IIf(IsDBNull(objOrg.PRArea(I6)), "", objOrg.PRArea(I6))
                        dgvAuthorised.Rows(I6).Cells(10).Value = IIf(IsDBNull(objOrg.PRCity(I6)), "", objOrg.PRCity(I6))

                        ' The state column shows the text from pickcode rows with pickcode 4 whose
                        ' SysCode equals the person's state id, fetched by a separate query for
                        ' each row.
                        dgvAuthorised.Rows(I6).Cells(11).Value = Convert.ToString(ClsDLDataManager.GetScalarValue("select text from pickcode where pickcode = 4 and SysCode = " & CInt(IIf(IsDBNull(objOrg.PRState(I6)), "", objOrg.PRState(I6)))))
                        dgvAuthorised.Rows(I6).Cells(12).Value = IIf(IsDBNull(objOrg.PRPin(I6)), "", objOrg.PRPin(I6))
                        dgvAuthorised.Rows(I6).Cells(13).Value = IIf(IsDBNull(objOrg.PRFatherName(I6)), "", objOrg.PRFatherName(I6))
                        dgvAuthorised.Rows(I6).Cells(14).Value = IIf(IsDBNull(objOrg.PRStdCOde(I6)), "", objOrg.PRStdCOde(I6))
                        dgvAuthorised.Rows(I6).Cells(15).Value = IIf(IsDBNull(objOrg.PRPhone(I6)), "", objOrg.PRPhone(I6))
                        dgvAuthorised.Rows(I6).Cells(16).Value = IIf(IsDBNull(objOrg.prmobileno(I6)), "", objOrg.prmobileno(I6))
                        dgvAuthorised.Rows(I6).Cells(17).Value = IIf(IsDBNull(objOrg.PREmail(I6)), "", objOrg.PREmail(I6))
                        dgvAuthorised.Rows(I6).Cells(18).Value = IIf(IsDBNull(objOrg.PRRemarks(I6)), "", objOrg.PRRemarks(I6))
                        dgvAuthorised.Rows(I6).Cells(19).Value = IIf(IsDBNull(objOrg.PRAltStdCOde(I6)), "", objOrg.PRAltStdCOde(I6))
                        dgvAuthorised.Rows(I6).Cells(20).Value = IIf(IsDBNull(objOrg.PRAltPhone(I6)), "", objOrg.PRAltPhone(I6))
                        dgvAuthorised.Rows(I6).Cells(21).Value = IIf(IsDBNull(objOrg.PRAltEmail(I6)), "", objOrg.PRAltEmail(I6))
                        ' A failure writing the country cell is ignored, and the row keeps
                        ' loading.
                        Try
                            dgvAuthorised.Rows(I6).Cells(22).Value = IIf(IsDBNull(objOrg.PRCountryName(I6)), "", objOrg.PRCountryName(I6))
                        Catch ex As Exception
                        End Try
                    Next I6
                End If
' Same restart-on-removal pruning as for the bank grid, but keyed on the signatory name in cell 2.
Re1:            For i7 = 0 To dgvAuthorised.RowCount - 1
                    If dgvAuthorised.Rows(i7).Cells(2).Value Is Nothing OrElse dgvAuthorised.Rows(i7).Cells(2).Value.ToString.Trim().Length = 0 Then
                        dgvAuthorised.Rows.RemoveAt(i7)
                        GoTo Re1
                    End If
                Next i7

                'dgvForm16 and 16A
                Dim sTrack As Integer
                Dim iCount16 As Integer
                Dim iCount16A As Integer


                sTrack = objOrg.SeriesRows
                ' Both series grids grow together, but only while dgvForm16 has fewer rows than
                ' SeriesRows. dgvForm16A must already have at least as many rows as dgvForm16, or
                ' the indexed writes below fail.
                If objOrg.SeriesRows > 0 Then
                    If dgvForm16.RowCount < sTrack Then
                        Do Until dgvForm16.RowCount = sTrack
                            dgvForm16.RowCount += 1
                            dgvForm16A.RowCount += 1
                        Loop
                    End If
                    For iCount16 = 0 To sTrack - 1
                        ' DBNull Form 16 values become 0, while DBNull Form 16A values become "".
                        ' This affects which rows the "" checks below remove.
                        dgvForm16.Rows(iCount16).Cells(0).Value = IIf(IsDBNull(objOrg.Series16(iCount16)), 0, objOrg.Series16(iCount16))
                        dgvForm16.Rows(iCount16).Cells(1).Value = IIf(IsDBNull(objOrg.Printed16(iCount16)), 0, objOrg.Printed16(iCount16))
                        dgvForm16A.Rows(iCount16).Cells(0).Value = IIf(IsDBNull(objOrg.Series16A(iCount16)), "", objOrg.Series16A(iCount16))
                        dgvForm16A.Rows(iCount16).Cells(1).Value = IIf(IsDBNull(objOrg.Printed16A(iCount16)), "", objOrg.Printed16A(iCount16))
                    Next
                    If iCount16 = sTrack - 1 Then
                        dgvForm16.Rows(iCount16).Cells(0).Value = ""
                        dgvForm16.Rows(iCount16).Cells(1).Value = ""
                        dgvForm16A.Rows(iCount16).Cells(0).Value = ""
                        dgvForm16A.Rows(iCount16).Cells(1).Value = ""
                    End If
                End If
' Removes rows whose first cell is, by reference (Is), the "" string, restarting the scan after
' each removal.
R16:            For iCount16 = 0 To dgvForm16.RowCount - 1
                    If dgvForm16.Rows(iCount16).Cells(0).Value Is "" Then
                        dgvForm16.Rows.RemoveAt(iCount16)
                        GoTo R16
                    End If
                Next iCount16

R16A:           For iCount16A = 0 To dgvForm16A.RowCount - 1
                    If dgvForm16A.Rows(iCount16A).Cells(0).Value Is "" Then
                        dgvForm16A.Rows.RemoveAt(iCount16A)
                        GoTo R16A
                    End If
                Next iCount16A
                ' A second pruning pass over the bank and authorised grids, using different key
                ' columns.
                removeExtrarows()
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes blank rows from dgvBankDetails (by cell 3) and dgvAuthorised (by cell 3, the
    ''' responsible-person column). The last row of each grid is never checked or removed.
    ''' </summary>
    Private Sub removeExtrarows()
        Dim ctr As Integer = 0

' Jumping back to xrep recomputes the last index after each removal. Example: 4 rows with index 1
' blank gives rowsTotal1 = 3, so index 1 is removed; the rescan then has 3 rows with rowsTotal1 =
' 2.
xrep:   Dim rowsTotal1 As Integer
        Dim rowsTotal As Integer
        rowsTotal1 = dgvBankDetails.Rows.Count - 1
        For ctr = 0 To dgvBankDetails.Rows.Count - 1
            If ctr = rowsTotal1 Then
                Exit For
            End If
            ' Len returns 0 for both Nothing and an empty string, so both count as blank.
            If Len(dgvBankDetails.Rows(ctr).Cells(3).Value) = 0 Then
                dgvBankDetails.Rows.RemoveAt(ctr)
                GoTo xrep
            End If
        Next ctr

xrep1:
        ' Same scheme for the authorised grid: the last index is recomputed on every restart, and
        ' the loop exits before reaching it.
        rowsTotal = dgvAuthorised.Rows.Count - 1
        For ctr = 0 To dgvAuthorised.Rows.Count - 1
            If ctr = rowsTotal Then
                Exit For
            End If
            If Len(dgvAuthorised.Rows(ctr).Cells(3).Value) = 0 Then
                dgvAuthorised.Rows.RemoveAt(ctr)
                GoTo xrep1
            End If
        Next ctr
    End Sub
End Class
