' Imports a caret-delimited consolidated return file into this form and shows its contents in
' grids. The method first checks the file: the first SD record must have at least 39 fields, the
' FH header line sets iOldFvu, and the BH batch line sets TanNo, PrnNo and OrgLen, the financial
' year and a year value taken from its acknowledgement field. When that year value is 2026 or
' more, only the organization row is shown and the method returns. Otherwise
' FVUImportObj.GetFVUinDataset builds dsShowData, and its tables are bound to the organization,
' challan, deductee and salary grids using revised, 2013-onward or older table sets. Option
' Compare Text makes the plain = string tests here case-insensitive, so a header field of "c" is
' treated like "C".
Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls.UI

Partial Public Class FrmFVUImport
    Inherits RadForm

    ''' <summary>
    ''' Entry point for importing one file, where str is its full path. Timer1, the progress bars,
    ''' BtnClose and Button1 are switched on and off along the way, and BtnClose is re-enabled on
    ''' every exit except the busy-organization exit and the two exits where the user declines the
    ''' follow-up prompt.
    ''' </summary>
    Public Sub BtnFileBrowseImportProcess(ByVal str As String)
        ' Declared outside the Try so the Catch block can close the reader if an exception occurs
        ' after it was opened.
        Dim i As System.IO.StreamReader = Nothing
        Try

            Dim vDeli As String

            ' A missing path stops the import before any read. The progress bar is reset here
            ' because nothing else has touched it yet.
            If System.IO.File.Exists(str) = False Then
                Call ShowMessage("Please enter any valid File", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                BtnClose.Enabled = True
                pbr.Value = 0
                Exit Sub
            End If

            ' Every record in the file is split on this caret delimiter, both in the LINQ query
            ' and in the header and batch lines read below.
            vDeli = "^"

            ' The query is lazy: it drops empty lines, splits each remaining line on the caret and
            ' keeps only lines whose second field is SD, for example "5^SD^..." gives ArryStr(1) =
            ' "SD". A non-empty line with no caret splits into one field, so ArryStr(1) throws and
            ' control goes to the Catch block.
            Dim lines = From line In System.IO.File.ReadLines(str)
                        Where Not String.IsNullOrEmpty(line)
                        Let ArryStr = line.Split(vDeli)
                        Where ArryStr(1).Equals("SD", StringComparison.CurrentCultureIgnoreCase)
                        Select ArryStr

            ' ToArray runs the query over the whole file. Each element is the field array of one
            ' SD record, kept in file order.
            Dim ArrTOKEN()() As String = lines.ToArray()

            ' Only the first SD record's field count is checked. A file with no SD records skips
            ' this check and the import carries on.
            If ArrTOKEN.Length > 0 Then
                ' Fewer than 39 fields, for example a 35-field SD line, ends the import with a
                ' message asking for a newer consolidated file.
                If ArrTOKEN(0).Length < 39 Then
                    Call ShowMessage("Unable to Import. Please download the latest consolidated file from TRACES website.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    BtnClose.Enabled = True
                    Exit Sub
                End If
            End If
            Dim stringHolder As String
            ' A second, separate read from the start of the file. Only its first two lines (file
            ' header and batch header) are consumed through this reader.
            i = New System.IO.StreamReader(str)
            Dim myFSO
            myFSO = CreateObject("Scripting.FileSystemObject")

            ' Late-bound COM call on the Scripting runtime object. Mode 1 opens the file for
            ' reading only, and the object is closed right after ReadAll.
            Dim oFile = myFSO.OpenTextFile(str, 1)
            oFile.ReadAll()
            oFile.Close()
            Dim DedFile As String = ""
            Dim OrgFinyear As String = ""
            ' The first physical line is taken as the file header whether or not it is blank.
            stringHolder = i.ReadLine
            Dim ArryHeader() As String = stringHolder.Split("^")

            ' IndexOf must be above 0, so "FH" has to appear after the first character, as in a
            ' line starting "1^FH^". A line that begins with FH at position 0 is treated as having
            ' no file header.
            If stringHolder.IndexOf("FH") > 0 Then
                Try
                    ' Keeps the last four characters of the fifth header field, for example
                    ' "ABCD2024" gives "2024". A missing field or one shorter than four characters
                    ' throws, the exception is ignored, and DedFile stays empty.
                    DedFile = ArryHeader(4).Substring(ArryHeader(4).Length - 4)
                Catch ex As Exception
                End Try
                ' Up to 17 header fields counts as an older file layout, and the user may continue
                ' or stop. Answering No closes the reader and leaves the form ready to close.
                If ArryHeader.Length <= 17 Then
                    If ShowMessage("It seems consolidate file is old version " & vbCrLf & "You may get (Consolidated file not valid) error in case of revised return" & vbCrLf & vbCrLf & "Do you want to continue with import ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then
                        i.Close()
                        BtnClose.Enabled = True
                        Exit Sub
                    End If
                ElseIf ArryHeader.Length > 17 Then
                    ' With more than 17 fields, a fourth field of "C" (or "c", given Option
                    ' Compare Text) raises an exception. The outer Catch reports it, so nothing
                    ' further is read.
                    If ArryHeader(3) = "C" Then
                        Throw New Exception("File not Valid")
                    End If
                End If
                ' iOldFvu is True only for exactly 16 header fields. A 17-field header still
                ' triggers the old-version prompt but leaves iOldFvu False.
                If ArryHeader.Length = 16 Then
                    iOldFvu = True
                Else
                    iOldFvu = False
                End If


            End If

            ' Reset first so OrgLen stays 0 when the second line is not a batch header.
            OrgLen = 0
            ' The second line is read as the batch header. In a one-line file ReadLine returns
            ' Nothing, Split then throws, and the Catch block handles it.
            stringHolder = i.ReadLine
            Dim ArrOrg() As String = stringHolder.Split("^")
            ' Same position rule as the FH test: "BH" must appear after the first character of the
            ' line.
            If stringHolder.IndexOf("BH") > 0 Then

                OrgLen = ArrOrg.Length
                ' The TAN is the thirteenth field (index 12) of the batch line.
                TanNo = ArrOrg(12).ToString
                ' PrnNo takes field index 8 when it has non-blank text. Otherwise it falls back to
                ' field index 7.
                If Len(ArrOrg(8).ToString.Trim) = 0 Then
                    PrnNo = ArrOrg(7).ToString
                Else
                    PrnNo = ArrOrg(8).ToString
                End If

                ' Field index 17 is kept as the organization's financial year for the
                ' 2026-and-later display row.
                OrgFinyear = ArrOrg(17) ' finyear
                ' The acknowledgement field is divided numerically by 100 and rounded with CInt,
                ' then stored back as text, for example "202512" / 100 = 2025.12, which gives
                ' "2025". This overwrites any value taken from the file header.
                DedFile = CInt(ArrOrg(16) / 100) ' ack_num
            End If
            ' Normal-path close of the reader. The Catch block closes it again if an exception
            ' happens before this point.
            i.Close()

            If ExpThrExcel = True Then

            End If

            ' Called with the file path and True before the import-file check below.
            RETURNACKNOWLEDGEMENTNO(str, True)

            If ExpThrExcel = True Then

            End If

            ' When CheckImportsFileExits returns False the import stops with only BtnClose
            ' re-enabled. No DataSet is built.
            If Not CheckImportsFileExits() Then
                BtnClose.Enabled = True
                Exit Sub
            End If

            ' DedFile is text here and is converted to a number for the comparison. For example
            ' "2026" takes this branch, while "2025" continues to the full import.
            If DedFile >= 2026 Then
                ' On this branch the grid gets one row from the batch header: field index 18,
                ' DedFile, OrgFinyear and TanNo. This order differs from the later row, which
                ' holds name, year, quarter and TAN.
                DGVOrganization.Rows.Clear()
                DGVOrganization.Rows.Add(ArrOrg(18).ToString, DedFile, OrgFinyear, TanNo)
                BtnClose.Enabled = True
                Button1.Enabled = True
                ' DoEvents lets the form repaint the grid and button states before the method
                ' returns.
                Application.DoEvents()
                Exit Sub
            End If

            ' Timer1 runs while GetFVUinDataset works. It is turned off again on the
            ' failed-DataSet, busy-organization, normal-completion and exception paths.
            Timer1.Enabled = True

            ' Progress is reported to Dialog2's bar when that dialog is open, otherwise to this
            ' form's pbr. Dialog2's import panel is shown only while the DataSet is being built.
            If Dialog2.Visible = True Then
                Dialog2.Label1.Text = "Importing conso data"
                Dialog2.pnlImportFVU.Visible = True
                dsShowData = FVUImportObj.GetFVUinDataset(str, My.Settings.gCurrentUserID, Dialog2.prsbr)
                Dialog2.pnlImportFVU.Visible = False
            Else
                dsShowData = FVUImportObj.GetFVUinDataset(str, My.Settings.gCurrentUserID, pbr)
            End If
            ' A Nothing result from GetFVUinDataset is the failure signal here, so no grids are
            ' bound.
            If dsShowData Is Nothing Then
                BtnClose.Enabled = True
                Timer1.Enabled = False
                Exit Sub
            End If
            ' Button1 is enabled as soon as a DataSet exists, before the busy-organization check
            ' and the grid binding.
            Button1.Enabled = True
            BtnClose.Enabled = True
            Dim strOrgid As String = ""
            ' The organization is looked up by the TAN read from the imported data. Each single
            ' quote is doubled for the SQL literal, so O'R becomes O''R.
            strOrgid = ClsDLDataManager.GetScalarValue("Select Orgid From OrgTDSDetails Where TAN = '" & FVUImportObj.tan.ToString.Replace("'", "''") & "'")
            ' The busy check runs only when an Orgid was found. An unknown TAN goes straight to
            ' binding the grids.
            If strOrgid.Trim.Length > 0 Then
                ' If ChkOpenUser reports other users on this organization, the form closes without
                ' binding the grids. Timer1 is stopped before the close.
                If ChkOpenUser(strOrgid, strUser, "", "", "") = True Then
                    Call ShowMessage("Some users are already working on this organization. So you are unable to import.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Timer1.Enabled = False
                    Me.Close()
                    Exit Sub
                End If
            End If
            DGVOrganization.Rows.Clear()
            ' This row is filled from FVUImportObj after parsing: organization name, financial
            ' year, quarter and TAN.
            DGVOrganization.Rows.Add(FVUImportObj.Orgname.ToString, FVUImportObj.FileFinYear.ToString, FVUImportObj.FileQuarter.ToString, FVUImportObj.tan.ToString)

            ' The salary page is inserted only for form 24Q in quarter Q4, at tab index 2.
            ' IsOrgExistRevised chooses between the revised salary table and the regular one.
            If FVUImportObj.formcode = "24Q" And FVUImportObj.FileQuarter = "Q4" Then
                If ClsDLImportFvu.IsOrgExistRevised Then
                    RadPageView1.Pages.Insert(2, PageSal)
                    DGVSalary.DataSource = dsShowData.Tables("EmployeeSalaryDetailsRevised")
                Else
                    RadPageView1.Pages.Insert(2, PageSal)
                    DGVSalary.DataSource = dsShowData.Tables("EmployeeSalaryDetails")
                End If
            End If
            ' IsOrgExistRevised selects the revised table set, and FileFinYear chooses between the
            ' 2013 and older sets below. Each branch binds the challan grid first and then the
            ' deductee grid.
            If ClsDLImportFvu.IsOrgExistRevised Then
                DGVChallan.DataSource = dsShowData.Tables("HeadEntryTaxDepositRevised")
                'although, we can Avoid this code by set fieldname of dataset table same as design but in incometax schema like Section has '-' so fieldname also changed according to their design, due to that autoGeneratecolumn property of bindingsource does not work
                DGVChallan.Columns(1).FieldName = "SectionCode"
                ' The columns are mapped by position, so the designer's challan grid must keep
                ' columns 1 through 11 in this order. Column 0 keeps its designer field name.
                DGVChallan.Columns(2).FieldName = "IncomeTax"
                DGVChallan.Columns(3).FieldName = "Surcharge"
                DGVChallan.Columns(4).FieldName = "EducationCess"
                DGVChallan.Columns(5).FieldName = "SHEC"
                DGVChallan.Columns(6).FieldName = "Interest"
                DGVChallan.Columns(7).FieldName = "Others"
                DGVChallan.Columns(8).FieldName = "ChequeNo"
                DGVChallan.Columns(9).FieldName = "BSRCode"
                DGVChallan.Columns(10).FieldName = "DateDeposit"
                DGVChallan.Columns(11).FieldName = "ChallanNo"
                ' Every column lookup below is by name. The bound revised table must contain each
                ' of these names.
                DataGridView3.DataSource = dsShowData.Tables("DeducteeTransactionsRevised")

                ' Only the two long amount headers get fixed widths. The following lines hide key,
                ' audit, flag, original-rate and original-amount columns so only deductee
                ' transaction values stay visible.
                DataGridView3.Columns("TotalTaxDeductedorCollected").Width = 155
                DataGridView3.Columns("TotalValueofPurchase").Width = 130
                DataGridView3.Columns("Challanid").IsVisible = False
                DataGridView3.Columns("Transactionid").IsVisible = False
                DataGridView3.Columns("DeducteeId").IsVisible = False
                DataGridView3.Columns("Orgid").IsVisible = False
                DataGridView3.Columns("FlagRevised").IsVisible = False
                DataGridView3.Columns("FlagType").IsVisible = False
                DataGridView3.Columns("CreatedBy").IsVisible = False
                DataGridView3.Columns("Createdon").IsVisible = False
                DataGridView3.Columns("LastUpdatedBy").IsVisible = False
                DataGridView3.Columns("LastUpdatedOn").IsVisible = False
                DataGridView3.Columns("ReportStatus").IsVisible = False
                DataGridView3.Columns("Reliefreturn").IsVisible = False
                DataGridView3.Columns("RecState").IsVisible = False
                DataGridView3.Columns("RecordType").IsVisible = False
                DataGridView3.Columns("posted").IsVisible = False
                DataGridView3.Columns("DatePosted").IsVisible = False
                DataGridView3.Columns("Option1").IsVisible = False
                DataGridView3.Columns("SurchargeCheck").IsVisible = False
                DataGridView3.Columns("TDSRateOriginal").IsVisible = False
                DataGridView3.Columns("SurchargeRateOriginal").IsVisible = False
                DataGridView3.Columns("ECRateOriginal").IsVisible = False
                DataGridView3.Columns("SHECRateOriginal").IsVisible = False
                DataGridView3.Columns("TDSAmtOriginal").IsVisible = False
                DataGridView3.Columns("SurchargeAmtOriginal").IsVisible = False
                DataGridView3.Columns("ECAmtOriginal").IsVisible = False
                DataGridView3.Columns("SHECAmtOriginal").IsVisible = False
                DataGridView3.Columns("TotalAmtOriginal").IsVisible = False
                DataGridView3.Columns("Interest").IsVisible = False
                DataGridView3.Columns("PaymentDesc").IsVisible = False
                DataGridView3.Columns("ExpenseCapitalOutgo").IsVisible = False
                DataGridView3.Columns("AmtTaxDeductedPresRate").IsVisible = False
                DataGridView3.Columns("AmtTaxDeductedLessPresRate").IsVisible = False

                ' These user and organization less-than-prescribed rate and amount columns are
                ' hidden in the revised and pre-2013 layouts. The 2013 layout does not hide them.
                DataGridView3.Columns("TDSRateUserLessPres").IsVisible = False
                DataGridView3.Columns("SurRateUserLessPres").IsVisible = False
                DataGridView3.Columns("EcessRateUserLessPres").IsVisible = False
                DataGridView3.Columns("SHECRateUserLessPres").IsVisible = False
                DataGridView3.Columns("TDSRateOrgLessPres").IsVisible = False
                DataGridView3.Columns("SurRateOrgLessPres").IsVisible = False
                DataGridView3.Columns("EcessRateOrgLessPres").IsVisible = False
                DataGridView3.Columns("SHECRateOrgLessPres").IsVisible = False
                DataGridView3.Columns("TDSAmtUserLessPres").IsVisible = False
                DataGridView3.Columns("SurAmtUserLessPres").IsVisible = False
                DataGridView3.Columns("EcessAmtUserLessPres").IsVisible = False
                DataGridView3.Columns("SHECAmtUserLessPres").IsVisible = False
                DataGridView3.Columns("TDSAmtOrgLessPres").IsVisible = False
                DataGridView3.Columns("SurAmtOrgLessPres").IsVisible = False
                DataGridView3.Columns("EcessAmtOrgLessPres").IsVisible = False
                DataGridView3.Columns("SHECAmtOrgLessPres").IsVisible = False
                ' The date columns are cast to the grid's date-time column type. "{0:d}" and "d"
                ' give the current culture's short date, for example 31/03/2024 or 3/31/2024. If a
                ' cast fails here, control goes to the outer Catch block.
                Dim gridDateTimeColumn = CType(DataGridView3.Columns("DatePosted"), GridViewDateTimeColumn)

                gridDateTimeColumn.Format = DateTimePickerFormat.Custom
                gridDateTimeColumn.FormatString = "{0:d}"
                gridDateTimeColumn.CustomFormat = "d"

                gridDateTimeColumn = CType(DataGridView3.Columns("DateTaxDeducted"), GridViewDateTimeColumn)
                gridDateTimeColumn.Format = DateTimePickerFormat.Custom
                gridDateTimeColumn.FormatString = "{0:d}"
                gridDateTimeColumn.CustomFormat = "d"

                gridDateTimeColumn = CType(DataGridView3.Columns("DateAmountPaid"), GridViewDateTimeColumn)

                gridDateTimeColumn.Format = DateTimePickerFormat.Custom

                gridDateTimeColumn.FormatString = "{0:d}"
                gridDateTimeColumn.CustomFormat = "d"

                ' DD_Fvu_returnver is hidden here and in the pre-2013 branch, while Bulkupdflag is
                ' hidden only in the 2013 and pre-2013 branches.
                DataGridView3.Columns("Annuxre").IsVisible = False
                DataGridView3.Columns("DDQtr").IsVisible = False
                DataGridView3.Columns("DD_Status_Indicator").IsVisible = False
                DataGridView3.Columns("RecordFlag").IsVisible = False
                DataGridView3.Columns("DTAmtflag").IsVisible = False
                DataGridView3.Columns("PanUpdateFlag").IsVisible = False
                DataGridView3.Columns("TorgRate").IsVisible = False
                DataGridView3.Columns("DDTypeT").IsVisible = False
                DataGridView3.Columns("DDNameT").IsVisible = False
                DataGridView3.Columns("PanCountUpdate").IsVisible = False
                DataGridView3.Columns("SurCheck2").IsVisible = False
                DataGridView3.Columns("SurCheck3").IsVisible = False

                DataGridView3.Columns("DD_Fvu_Lineno").IsVisible = False
                DataGridView3.Columns("DD_Fvu_Ch_Sequenceno").IsVisible = False
                DataGridView3.Columns("DD_Fvu_DD_Sequenceno").IsVisible = False
                DataGridView3.Columns("DD_Fvu_returnver").IsVisible = False

            Else
                ' Files for financial year 2013 or later use the 2013 tables. Their challan grid
                ' maps two extra columns, BookEntry and FeeDep, at positions 12 and 13.
                If FVUImportObj.FileFinYear >= 2013 Then
                    DGVChallan.DataSource = dsShowData.Tables("HeadEntryTaxDeposit2013")
                    DGVChallan.Columns(1).FieldName = "SectionCode"
                    DGVChallan.Columns(2).FieldName = "IncomeTax"
                    DGVChallan.Columns(3).FieldName = "Surcharge"
                    DGVChallan.Columns(4).FieldName = "EducationCess"
                    DGVChallan.Columns(5).FieldName = "SHEC"
                    DGVChallan.Columns(6).FieldName = "Interest"
                    DGVChallan.Columns(7).FieldName = "Others"
                    DGVChallan.Columns(8).FieldName = "ChequeNo"
                    DGVChallan.Columns(9).FieldName = "BSRCode"
                    DGVChallan.Columns(10).FieldName = "DateDeposit"
                    DGVChallan.Columns(11).FieldName = "ChallanNo"
                    DGVChallan.Columns(12).FieldName = "BookEntry"
                    DGVChallan.Columns(13).FieldName = "FeeDep"
                    ' Positions 1 and 8, which are SectionCode and ChequeNo, are hidden for the
                    ' 2013 layout only.
                    DGVChallan.Columns(1).IsVisible = False
                    DGVChallan.Columns(8).IsVisible = False

                    ' Unlike the other two branches, the date-column casts for this table sit in
                    ' their own Try block.
                    DataGridView3.DataSource = dsShowData.Tables("DeducteeTransactions2013")

                    DataGridView3.Columns("TotalTaxDeductedorCollected").Width = 155
                    DataGridView3.Columns("TotalValueofPurchase").Width = 130
                    DataGridView3.Columns("Challanid").IsVisible = False
                    DataGridView3.Columns("Transactionid").IsVisible = False
                    DataGridView3.Columns("DeducteeId").IsVisible = False
                    DataGridView3.Columns("Orgid").IsVisible = False
                    DataGridView3.Columns("FlagRevised").IsVisible = False
                    DataGridView3.Columns("FlagType").IsVisible = False
                    DataGridView3.Columns("CreatedBy").IsVisible = False
                    DataGridView3.Columns("Createdon").IsVisible = False
                    DataGridView3.Columns("LastUpdatedBy").IsVisible = False
                    DataGridView3.Columns("LastUpdatedOn").IsVisible = False
                    DataGridView3.Columns("ReportStatus").IsVisible = False
                    DataGridView3.Columns("Reliefreturn").IsVisible = False
                    DataGridView3.Columns("RecState").IsVisible = False
                    DataGridView3.Columns("RecordType").IsVisible = False
                    DataGridView3.Columns("posted").IsVisible = False
                    DataGridView3.Columns("DatePosted").IsVisible = False
                    DataGridView3.Columns("Option1").IsVisible = False
                    DataGridView3.Columns("SurchargeCheck").IsVisible = False
                    DataGridView3.Columns("TDSRateOriginal").IsVisible = False
                    DataGridView3.Columns("SurchargeRateOriginal").IsVisible = False
                    DataGridView3.Columns("ECRateOriginal").IsVisible = False
                    DataGridView3.Columns("SHECRateOriginal").IsVisible = False
                    DataGridView3.Columns("TDSAmtOriginal").IsVisible = False
                    DataGridView3.Columns("SurchargeAmtOriginal").IsVisible = False
                    DataGridView3.Columns("ECAmtOriginal").IsVisible = False
                    DataGridView3.Columns("SHECAmtOriginal").IsVisible = False
                    DataGridView3.Columns("TotalAmtOriginal").IsVisible = False
                    DataGridView3.Columns("Interest").IsVisible = False
                    DataGridView3.Columns("PaymentDesc").IsVisible = False
                    DataGridView3.Columns("ExpenseCapitalOutgo").IsVisible = False
                    DataGridView3.Columns("AmtTaxDeductedPresRate").IsVisible = False
                    DataGridView3.Columns("AmtTaxDeductedLessPresRate").IsVisible = False
                    DataGridView3.Columns("Annuxre").IsVisible = False
                    DataGridView3.Columns("DDQtr").IsVisible = False
                    DataGridView3.Columns("DD_Status_Indicator").IsVisible = False
                    DataGridView3.Columns("RecordFlag").IsVisible = False
                    DataGridView3.Columns("DTAmtflag").IsVisible = False
                    DataGridView3.Columns("PanUpdateFlag").IsVisible = False
                    DataGridView3.Columns("TorgRate").IsVisible = False
                    DataGridView3.Columns("DDTypeT").IsVisible = False
                    DataGridView3.Columns("DDNameT").IsVisible = False
                    DataGridView3.Columns("PanCountUpdate").IsVisible = False
                    DataGridView3.Columns("SurCheck2").IsVisible = False
                    DataGridView3.Columns("SurCheck3").IsVisible = False

                    DataGridView3.Columns("DD_Fvu_Lineno").IsVisible = False
                    DataGridView3.Columns("DD_Fvu_Ch_Sequenceno").IsVisible = False
                    DataGridView3.Columns("DD_Fvu_DD_Sequenceno").IsVisible = False
                    DataGridView3.Columns("Bulkupdflag").IsVisible = False
                    ' A failed cast here is ignored, so the remaining date columns keep the grid's
                    ' default format and the import continues.
                    Try
                        Dim gridDateTimeColumns = CType(DataGridView3.Columns("DatePosted"), GridViewDateTimeColumn)
                        gridDateTimeColumns.Format = DateTimePickerFormat.Custom
                        gridDateTimeColumns.FormatString = "{0:d}"
                        gridDateTimeColumns.CustomFormat = "d"

                        gridDateTimeColumns = CType(DataGridView3.Columns("DateTaxDeducted"), GridViewDateTimeColumn)
                        gridDateTimeColumns.Format = DateTimePickerFormat.Custom
                        gridDateTimeColumns.FormatString = "{0:d}"
                        gridDateTimeColumns.CustomFormat = "d"

                        gridDateTimeColumns = CType(DataGridView3.Columns("DateAmountPaid"), GridViewDateTimeColumn)
                        gridDateTimeColumns.Format = DateTimePickerFormat.Custom
                        gridDateTimeColumns.FormatString = "{0:d}"
                        gridDateTimeColumns.CustomFormat = "d"
                    Catch ex As Exception

                    End Try
                Else
                    ' Files before financial year 2013 use the base tables with eleven mapped
                    ' challan columns and no hidden challan columns.
                    DGVChallan.DataSource = dsShowData.Tables("HeadEntryTaxDeposit")
                    DGVChallan.Columns(1).FieldName = "SectionCode"
                    DGVChallan.Columns(2).FieldName = "IncomeTax"
                    DGVChallan.Columns(3).FieldName = "Surcharge"
                    DGVChallan.Columns(4).FieldName = "EducationCess"
                    DGVChallan.Columns(5).FieldName = "SHEC"
                    DGVChallan.Columns(6).FieldName = "Interest"
                    DGVChallan.Columns(7).FieldName = "Others"
                    DGVChallan.Columns(8).FieldName = "ChequeNo"
                    DGVChallan.Columns(9).FieldName = "BSRCode"
                    DGVChallan.Columns(10).FieldName = "DateDeposit"
                    DGVChallan.Columns(11).FieldName = "ChallanNo"

                    DataGridView3.DataSource = dsShowData.Tables("DeducteeTransactions")

                    DataGridView3.Columns("TotalTaxDeductedorCollected").Width = 155
                    DataGridView3.Columns("TotalValueofPurchase").Width = 130
                    DataGridView3.Columns("Challanid").IsVisible = False
                    DataGridView3.Columns("Transactionid").IsVisible = False
                    DataGridView3.Columns("DeducteeId").IsVisible = False
                    DataGridView3.Columns("Orgid").IsVisible = False
                    DataGridView3.Columns("FlagRevised").IsVisible = False
                    DataGridView3.Columns("FlagType").IsVisible = False
                    DataGridView3.Columns("CreatedBy").IsVisible = False
                    DataGridView3.Columns("Createdon").IsVisible = False
                    DataGridView3.Columns("LastUpdatedBy").IsVisible = False
                    DataGridView3.Columns("LastUpdatedOn").IsVisible = False
                    DataGridView3.Columns("ReportStatus").IsVisible = False
                    DataGridView3.Columns("Reliefreturn").IsVisible = False
                    DataGridView3.Columns("RecState").IsVisible = False
                    DataGridView3.Columns("RecordType").IsVisible = False
                    DataGridView3.Columns("posted").IsVisible = False
                    DataGridView3.Columns("DatePosted").IsVisible = False
                    DataGridView3.Columns("Option1").IsVisible = False
                    DataGridView3.Columns("SurchargeCheck").IsVisible = False
                    DataGridView3.Columns("TDSRateOriginal").IsVisible = False
                    DataGridView3.Columns("SurchargeRateOriginal").IsVisible = False
                    DataGridView3.Columns("ECRateOriginal").IsVisible = False
                    DataGridView3.Columns("SHECRateOriginal").IsVisible = False
                    DataGridView3.Columns("TDSAmtOriginal").IsVisible = False
                    DataGridView3.Columns("SurchargeAmtOriginal").IsVisible = False
                    DataGridView3.Columns("ECAmtOriginal").IsVisible = False
                    DataGridView3.Columns("SHECAmtOriginal").IsVisible = False
                    DataGridView3.Columns("TotalAmtOriginal").IsVisible = False
                    DataGridView3.Columns("Interest").IsVisible = False
                    DataGridView3.Columns("PaymentDesc").IsVisible = False
                    DataGridView3.Columns("ExpenseCapitalOutgo").IsVisible = False
                    DataGridView3.Columns("AmtTaxDeductedPresRate").IsVisible = False
                    DataGridView3.Columns("AmtTaxDeductedLessPresRate").IsVisible = False

                    DataGridView3.Columns("TDSRateUserLessPres").IsVisible = False
                    DataGridView3.Columns("SurRateUserLessPres").IsVisible = False
                    DataGridView3.Columns("EcessRateUserLessPres").IsVisible = False
                    DataGridView3.Columns("SHECRateUserLessPres").IsVisible = False
                    DataGridView3.Columns("TDSRateOrgLessPres").IsVisible = False
                    DataGridView3.Columns("SurRateOrgLessPres").IsVisible = False
                    DataGridView3.Columns("EcessRateOrgLessPres").IsVisible = False
                    DataGridView3.Columns("SHECRateOrgLessPres").IsVisible = False
                    DataGridView3.Columns("TDSAmtUserLessPres").IsVisible = False
                    DataGridView3.Columns("SurAmtUserLessPres").IsVisible = False
                    DataGridView3.Columns("EcessAmtUserLessPres").IsVisible = False
                    DataGridView3.Columns("SHECAmtUserLessPres").IsVisible = False
                    DataGridView3.Columns("TDSAmtOrgLessPres").IsVisible = False
                    DataGridView3.Columns("SurAmtOrgLessPres").IsVisible = False
                    DataGridView3.Columns("EcessAmtOrgLessPres").IsVisible = False
                    DataGridView3.Columns("SHECAmtOrgLessPres").IsVisible = False

                    Dim gridDateTimeColumn = CType(DataGridView3.Columns("DatePosted"), GridViewDateTimeColumn)
                    gridDateTimeColumn.Format = DateTimePickerFormat.Custom
                    gridDateTimeColumn.FormatString = "{0:d}"
                    gridDateTimeColumn.CustomFormat = "d"

                    gridDateTimeColumn = CType(DataGridView3.Columns("DateTaxDeducted"), GridViewDateTimeColumn)
                    gridDateTimeColumn.Format = DateTimePickerFormat.Custom
                    gridDateTimeColumn.FormatString = "{0:d}"
                    gridDateTimeColumn.CustomFormat = "d"

                    gridDateTimeColumn = CType(DataGridView3.Columns("DateAmountPaid"), GridViewDateTimeColumn)
                    gridDateTimeColumn.Format = DateTimePickerFormat.Custom
                    gridDateTimeColumn.FormatString = "{0:d}"
                    gridDateTimeColumn.CustomFormat = "d"

                    DataGridView3.Columns("Annuxre").IsVisible = False
                    DataGridView3.Columns("DDQtr").IsVisible = False
                    DataGridView3.Columns("DD_Status_Indicator").IsVisible = False
                    DataGridView3.Columns("RecordFlag").IsVisible = False
                    DataGridView3.Columns("DTAmtflag").IsVisible = False
                    DataGridView3.Columns("PanUpdateFlag").IsVisible = False
                    DataGridView3.Columns("TorgRate").IsVisible = False
                    DataGridView3.Columns("DDTypeT").IsVisible = False
                    DataGridView3.Columns("DDNameT").IsVisible = False
                    DataGridView3.Columns("PanCountUpdate").IsVisible = False
                    DataGridView3.Columns("SurCheck2").IsVisible = False
                    DataGridView3.Columns("SurCheck3").IsVisible = False

                    DataGridView3.Columns("DD_Fvu_Lineno").IsVisible = False
                    DataGridView3.Columns("DD_Fvu_Ch_Sequenceno").IsVisible = False
                    DataGridView3.Columns("DD_Fvu_DD_Sequenceno").IsVisible = False
                    DataGridView3.Columns("DD_Fvu_returnver").IsVisible = False
                    DataGridView3.Columns("Bulkupdflag").IsVisible = False
                End If
            End If

            ' Salary columns are hidden only when DGVSalary has columns, which happens when it has
            ' been bound to a salary table.
            If DGVSalary.ColumnCount > 0 Then
                DGVSalary.Columns("Orgid").IsVisible = False
                DGVSalary.Columns("Empid").IsVisible = False
                DGVSalary.Columns("Salaryid").IsVisible = False
                DGVSalary.Columns("Createdby").IsVisible = False
                DGVSalary.Columns("Createdon").IsVisible = False
                DGVSalary.Columns("LastUpdatedby").IsVisible = False
                DGVSalary.Columns("LastUpdatedon").IsVisible = False
                DGVSalary.Columns("FLD16EDIT").IsVisible = False
                DGVSalary.Columns("SalaryKey").IsVisible = False
                DGVSalary.Columns("RowNo").IsVisible = False
            End If


            ' Both outer branches show the same prompt when the file version is "2.126" or the
            ' organization type is O or C. Answering No closes and disposes this form.
            If FVUImportObj.IsOrgExist = False Then
                If FVUImportObj._FVU_Version = "2.126" Or FVUImportObj.Glborgtype = "O" Or FVUImportObj.Glborgtype = "C" Then
                    If ShowMessage("Data successfully Imported, However, Data Imported from old TDS file" & vbCrLf & "Kindly fill the neccessary details, Do you wish to continue", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then
                        Me.Close()
                        Me.Dispose()
                        Exit Sub
                    Else
                        ' This form is disabled before the organization-type dialog opens.
                        ' ShowDialog blocks, so Activate and BringToFront run only after the
                        ' dialog closes.
                        Me.Enabled = False
                        OrgTypeForImport.WindowState = FormWindowState.Normal
                        OrgTypeForImport.TopLevel = True
                        OrgTypeForImport.ShowInTaskbar = False
                        OrgTypeForImport.ExcImport = False
                        OrgTypeForImport.ShowDialog(Me)
                        OrgTypeForImport.Activate()
                        OrgTypeForImport.BringToFront()
                    End If
                End If
            Else
                If FVUImportObj._FVU_Version = "2.126" Or FVUImportObj.Glborgtype = "O" Or FVUImportObj.Glborgtype = "C" Then
                    If ShowMessage("Data successfully Imported, However, Data Imported from old TDS file" & vbCrLf & "Kindly fill the neccessary details, Do you wish to continue", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then
                        Me.Close()
                        Me.Dispose()
                        Exit Sub
                    Else

                        Me.Enabled = False
                        ' In the existing-organization branch, OrgTypeForImport is disposed before
                        ' its properties are set and it is shown.
                        OrgTypeForImport.Dispose()
                        OrgTypeForImport.WindowState = FormWindowState.Normal
                        OrgTypeForImport.TopLevel = True
                        OrgTypeForImport.ShowInTaskbar = False
                        OrgTypeForImport.ExcImport = False
                        OrgTypeForImport.ShowDialog(Me)
                        OrgTypeForImport.Activate()
                        OrgTypeForImport.BringToFront()
                    End If
                End If
            End If
            ' Normal completion resets the progress bar, re-enables closing, stops Timer1 and logs
            ' the end time.
            pbr.Value = 0
            BtnClose.Enabled = True

            Timer1.Enabled = False

            Clslogger.LogInfo("Browse End For Import " & Now)

        Catch ex As Exception
            ' Every exception in the body ends up here, including the "File not Valid" throw,
            ' short-field index errors and failed grid casts. The error is shown and logged before
            ' cleanup.
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
            ' The reader may already be closed after the batch header was read; closing a
            ' StreamReader a second time does no harm.
            If i IsNot Nothing Then i.Close()
            Timer1.Enabled = False
            BtnClose.Enabled = True

            ' Button1 is disabled on failure, whereas the success paths enable it.
            Button1.Enabled = False

        End Try

    End Sub
End Class
