' Produces the Form 15H XML return for a deductor from the transaction-editing form. The single
' routine builds an XmlDocument in memory from header globals and three data tables.
' dtAllDedDetails drives the loop, while DtAllDedDetailsForm15GH and DtAllIncomeDetailsForm15GH
' are looked up by DeducteeID for the declaration and income figures. Only after the whole tree is
' built does it ask for a save path, rewrite the saved text, optionally run ValidateXML and show
' the collected errors, and then hand the file to CreateZipFromXml. Option Compare Text makes the
' string comparisons here, including the quarter Select Case, ignore case.
Option Compare Text

Imports Telerik
Imports System.Xml
Imports GenerateXMlData
Imports System.IO
Imports System.IO.Compression
Imports System.Text

Partial Public Class FrmEditTransaction15GH
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Builds the Form 15H return for the selected quarter, with one Part1 per row of
    ''' dtAllDedDetails. It saves the file where the user picks, can validate it, then zips it. Any
    ''' exception ends the method with an error message, so a failure at any row leaves no file and no zip.
    ''' </summary>
    Private Sub GenerateXMLFor15H()
        Try
            Dim fname = ""
            Dim strFileName As String
            Dim strPRoot As String
            ' The root puts unprefixed names in the common namespace and ns2-prefixed names in the
            ' FORM15H namespace. Elements created below with no namespace argument therefore
            ' serialize with xmlns="" until the text rewrite after saving.
            strPRoot = "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><ns2:FORM15H xmlns=""http://incometaxindiaefiling.gov.in/common"" xmlns:ns2=""http://incometaxindiaefiling.gov.in/FORM15H""></ns2:FORM15H>"

            Dim doc As New XmlDocument
            doc.LoadXml(strPRoot)
            ' Resolving the URI from the loaded root keeps every ns2 element in the same namespace
            ' as the root, without repeating the literal.
            Dim ns2 = doc.DocumentElement.GetNamespaceOfPrefix("ns2")

            Dim FormCreationInfoXmlNode As XmlNode = doc.CreateElement("ns2", "FormCreationInfo", ns2)
            Dim CreationInfoXmlNode As XmlNode = doc.CreateElement("CreationInfo")
            Dim SWVersionNoXmlNode As XmlNode = doc.CreateElement("SWVersionNo")
            Dim SWCreatedByXmlNode As XmlNode = doc.CreateElement("SWCreatedBy")
            Dim XMLCreatedByXmlNode As XmlNode = doc.CreateElement("XMLCreatedBy")
            Dim XMLCreationDateXmlNode As XmlNode = doc.CreateElement("XMLCreationDate")

            SWVersionNoXmlNode.AppendChild(doc.CreateTextNode("1.0"))
            SWCreatedByXmlNode.AppendChild(doc.CreateTextNode("ITD_JAVA_UTILITY"))
            XMLCreatedByXmlNode.AppendChild(doc.CreateTextNode("ITD_JAVA_UTILITY"))
            XMLCreationDateXmlNode.AppendChild(doc.CreateTextNode(Date.Now.ToString("yyyy-MM-dd")))

            CreationInfoXmlNode.AppendChild(SWVersionNoXmlNode)
            CreationInfoXmlNode.AppendChild(SWCreatedByXmlNode)
            CreationInfoXmlNode.AppendChild(XMLCreatedByXmlNode)
            CreationInfoXmlNode.AppendChild(XMLCreationDateXmlNode)
            FormCreationInfoXmlNode.AppendChild(CreationInfoXmlNode)
            ' ChildNodes.Item(0) is the XML declaration, so Item(1) is the FORM15H root element.
            doc.ChildNodes.Item(1).AppendChild(FormCreationInfoXmlNode)

            Dim Form_Details As XmlNode = doc.CreateElement("Form_Details")
            Dim FormName_Details As XmlNode = doc.CreateElement("FormName")
            Dim AssessmentYear_Details As XmlNode = doc.CreateElement("AssessmentYear")
            Dim SchemaVer_Details As XmlNode = doc.CreateElement("SchemaVer")
            Dim FormVer_Details As XmlNode = doc.CreateElement("FormVer")
            FormName_Details.AppendChild(doc.CreateTextNode("FORM15H"))
            ' The assessment year is one past the financial year: if gCurrentFinyear holds 2023,
            ' AssessmentYear gets 2024.
            AssessmentYear_Details.AppendChild(doc.CreateTextNode((gCurrentFinyear + 1).ToString))
            SchemaVer_Details.AppendChild(doc.CreateTextNode("V1.0"))
            FormVer_Details.AppendChild(doc.CreateTextNode("1.0"))
            Form_Details.AppendChild(FormName_Details)
            Form_Details.AppendChild(AssessmentYear_Details)
            Form_Details.AppendChild(SchemaVer_Details)
            Form_Details.AppendChild(FormVer_Details)
            FormCreationInfoXmlNode.AppendChild(Form_Details)
            ' FormCreationInfo is already the root's only child, so appending it again moves it in
            ' place rather than adding a second copy.
            doc.ChildNodes.Item(1).AppendChild(FormCreationInfoXmlNode)

            ' SelectedItems(0) throws when no quarter is selected, which ends in the catch below.
            ' Any unrecognised text falls back to Q1. The global gCurrentQuarter is set here as a
            ' side effect.
            Select Case TlsCmbQuarter.SelectedItems(0).Text.ToString
                Case "Quarter-1"
                    strFileName = "Q1"
                    gCurrentQuarter = 1

                Case "Quarter-2"
                    strFileName = "Q2"
                    gCurrentQuarter = 2
                Case "Quarter-3"
                    strFileName = "Q3"
                    gCurrentQuarter = 3
                Case "Quarter-4"
                    strFileName = "Q4"
                    gCurrentQuarter = 4
                Case Else
                    strFileName = "Q1"
                    gCurrentQuarter = 1
            End Select

            ' Form15HDtls carries the filing header: TAN, quarter code, financial year and filing
            ' type "O", in that order.
            Dim FORM15_Dtls As XmlNode = doc.CreateElement("ns2", "Form15HDtls", ns2)
            Dim FormNode_TAN = doc.CreateElement("ns2", "TAN", ns2)
            FormNode_TAN.AppendChild(doc.CreateTextNode(gCurrentTaNNo.ToString()))
            Dim FormNode_PRQuarter = doc.CreateElement("ns2", "Quarter", ns2)
            FormNode_PRQuarter.AppendChild(doc.CreateTextNode(strFileName))
            Dim FormNode_FinancialYr = doc.CreateElement("ns2", "FinancialYr", ns2)
            FormNode_FinancialYr.AppendChild(doc.CreateTextNode(gCurrentFinyear.ToString))
            Dim FormNode_FilingType = doc.CreateElement("ns2", "FilingType", ns2)
            FormNode_FilingType.AppendChild(doc.CreateTextNode("O"))
            FORM15_Dtls.AppendChild(FormNode_TAN)
            FORM15_Dtls.AppendChild(FormNode_PRQuarter)
            FORM15_Dtls.AppendChild(FormNode_FinancialYr)
            FORM15_Dtls.AppendChild(FormNode_FilingType)

            ' A single Part1Dtls is shared by all deductees. It is attached to Form15HDtls inside
            ' the loop, so with no rows in dtAllDedDetails it is never attached at all.
            Dim prt1dtl As XmlNode = doc.CreateElement("ns2", "Part1Dtls", ns2)
            For Each RowDedDtls As DataRow In dtAllDedDetails.Rows
                Dim prt1 As XmlNode = doc.CreateElement("ns2", "Part1", ns2)
                Dim basisDtl As XmlNode = doc.CreateElement("ns2", "Basicdtls", ns2)
                Dim AssesseeName As XmlNode = doc.CreateElement("ns2", "AssesseeName", ns2)
                AssesseeName.AppendChild(doc.CreateTextNode(RowDedDtls("FirstName").ToString))
                Dim AssesseePAN As XmlNode = doc.CreateElement("ns2", "AssesseePAN", ns2)
                AssesseePAN.AppendChild(doc.CreateTextNode(RowDedDtls("PAN").ToString))
                Dim AssesseeDOB As XmlNode = doc.CreateElement("ns2", "AssesseeDOB", ns2)
                ' CDate throws on a null or unparseable DateOfBirth, and that aborts the whole
                ' generation before anything is saved.
                AssesseeDOB.AppendChild(doc.CreateTextNode(CDate(RowDedDtls("DateOfBirth")).ToString("yyyy-MM-dd")))
                Dim PreviousYr As XmlNode = doc.CreateElement("ns2", "PreviousYr", ns2)
                PreviousYr.AppendChild(doc.CreateTextNode((gCurrentFinyear.ToString)))
                Dim FlatDoorNo As XmlNode = doc.CreateElement("ns2", "FlatDoorNo", ns2)
                FlatDoorNo.AppendChild(doc.CreateTextNode(RowDedDtls("FlatNo").ToString.ToUpper))
                Dim PremisesName As XmlNode = doc.CreateElement("ns2", "PremisesName", ns2)
                PremisesName.AppendChild(doc.CreateTextNode(RowDedDtls("Premises").ToString.ToUpper))
                Dim RoadOrStreet As XmlNode = doc.CreateElement("ns2", "RoadOrStreet", ns2)
                RoadOrStreet.AppendChild(doc.CreateTextNode(RowDedDtls("Road").ToString.ToUpper))
                Dim LocalityOrArea As XmlNode = doc.CreateElement("ns2", "LocalityOrArea", ns2)
                LocalityOrArea.AppendChild(doc.CreateTextNode(RowDedDtls("Area").ToString.ToUpper))
                Dim CityOrTownOrDistrict As XmlNode = doc.CreateElement("ns2", "CityOrTownOrDistrict", ns2)
                CityOrTownOrDistrict.AppendChild(doc.CreateTextNode(RowDedDtls("City").ToString.ToUpper))
                Dim StateCode As XmlNode = doc.CreateElement("ns2", "StateCode", ns2)
                ' The state value is left-padded to two digits, so "7" becomes "07" while "27" is
                ' unchanged.
                StateCode.AppendChild(doc.CreateTextNode(RowDedDtls("State").ToString.PadLeft(2, "0"c)))
                Dim PinCode As XmlNode = doc.CreateElement("ns2", "PinCode", ns2)
                PinCode.AppendChild(doc.CreateTextNode(RowDedDtls("PinCode").ToString))

                Dim EmailAddress As XmlNode = doc.CreateElement("ns2", "EmailAddress", ns2)
                EmailAddress.AppendChild(doc.CreateTextNode(RowDedDtls("EmailId").ToString()))
                Dim STDcode As XmlNode = doc.CreateElement("ns2", "STDcode", ns2)
                STDcode.AppendChild(doc.CreateTextNode(RowDedDtls("STDCode").ToString))
                Dim PhoneNo As XmlNode = doc.CreateElement("ns2", "PhoneNo", ns2)
                PhoneNo.AppendChild(doc.CreateTextNode(RowDedDtls("Telephone").ToString))
                Dim MobileNo As XmlNode = doc.CreateElement("ns2", "MobileNo", ns2)
                MobileNo.AppendChild(doc.CreateTextNode(RowDedDtls("MobileNo").ToString))
                ' Only the first matching declaration row is used. If a deductee has no row in
                ' DtAllDedDetailsForm15GH, the (0) index throws and the catch reports it.
                Dim rowsFilterWhetherIncomeTax As DataRow() = DtAllDedDetailsForm15GH.Select("[DeducteeID]='" & RowDedDtls("DeducteeId").ToString & "'")
                Dim TaxAssessedFlag As XmlNode = doc.CreateElement("ns2", "TaxAssessedFlag", ns2)
                ' WhetherIncomeTax 1 gives "N" and every other value gives "Y". So a value of 2
                ' yields "Y" but, because of the = 0 test below, no LatestAsstYr.
                TaxAssessedFlag.AppendChild(doc.CreateTextNode(IIf(CInt(rowsFilterWhetherIncomeTax(0)("WhetherIncomeTax")) = 1, "N", "Y")))


                Dim LatestAsstYr As XmlNode = doc.CreateElement("ns2", "LatestAsstYr", ns2)
                If CInt(rowsFilterWhetherIncomeTax(0)("WhetherIncomeTax")) = 0 Then
                    Dim strFinYr As String = String.Empty
                    ' A blank latest-assessment-year falls back to the row's FinYear. Otherwise
                    ' only the text before the first hyphen is kept, so "2022-23" becomes "2022".
                    If rowsFilterWhetherIncomeTax(0)("Ifyeslatestassessmentyear").ToString().Trim().Length = 0 Then
                        strFinYr = rowsFilterWhetherIncomeTax(0)("FinYear").ToString()
                    Else
                        Dim OnlyYear = rowsFilterWhetherIncomeTax(0)("Ifyeslatestassessmentyear").ToString().Trim().Split(CChar("-"))
                        strFinYr = OnlyYear(0).ToString()
                    End If
                    LatestAsstYr.AppendChild(doc.CreateTextNode(strFinYr.ToString()))
                End If

                Dim EstimatedInc As XmlNode = doc.CreateElement("ns2", "EstimatedInc", ns2)
                EstimatedInc.AppendChild(doc.CreateTextNode(rowsFilterWhetherIncomeTax(0)("EstIncome").ToString))
                Dim EstimatedTotalIncPrvYr As XmlNode = doc.CreateElement("ns2", "EstimatedTotalIncPrvYr", ns2)
                EstimatedTotalIncPrvYr.AppendChild(doc.CreateTextNode(rowsFilterWhetherIncomeTax(0)("EstTotalIncome").ToString))
                Dim TotalNoOfForm15H As XmlNode = doc.CreateElement("ns2", "TotalNoOfForm15H", ns2)
                ' The count and aggregate for the 15H elements are read from the columns
                ' TotalForm15G and AggregateAmt15g.
                TotalNoOfForm15H.AppendChild(doc.CreateTextNode(rowsFilterWhetherIncomeTax(0)("TotalForm15G").ToString))
                Dim AggregateAmtForm15H As XmlNode = doc.CreateElement("ns2", "AggregateAmtForm15H", ns2)
                AggregateAmtForm15H.AppendChild(doc.CreateTextNode(rowsFilterWhetherIncomeTax(0)("AggregateAmt15g").ToString))
                Dim UniqueIdNumber As XmlNode = doc.CreateElement("ns2", "UniqueIdNumber", ns2)
                UniqueIdNumber.AppendChild(doc.CreateTextNode(rowsFilterWhetherIncomeTax(0)("UIDNumber").ToString))
                Dim DeclarationDate As XmlNode = doc.CreateElement("ns2", "DeclarationDate", ns2)
                DeclarationDate.AppendChild(doc.CreateTextNode(CDate(rowsFilterWhetherIncomeTax(0)("DeclarationDate")).ToString("yyyy-MM-dd")))
                Dim AmtOfIncPaid As XmlNode = doc.CreateElement("ns2", "AmtOfIncPaid", ns2)
                AmtOfIncPaid.AppendChild(doc.CreateTextNode(rowsFilterWhetherIncomeTax(0)("AmtIncomePaid").ToString))
                Dim DateIncPaid As XmlNode = doc.CreateElement("ns2", "DateIncPaid", ns2)
                DateIncPaid.AppendChild(doc.CreateTextNode(CDate(rowsFilterWhetherIncomeTax(0)("IncomePaidDate")).ToString("yyyy-MM-dd")))

                ' Children are appended in a fixed sequence, and LatestAsstYr is slotted between
                ' TaxAssessedFlag and EstimatedInc only when it was filled above. Reordering these
                ' lines changes the element order in the output.
                basisDtl.AppendChild(AssesseeName)
                basisDtl.AppendChild(AssesseePAN)
                basisDtl.AppendChild(AssesseeDOB)
                basisDtl.AppendChild(PreviousYr)
                basisDtl.AppendChild(FlatDoorNo)
                basisDtl.AppendChild(PremisesName)
                basisDtl.AppendChild(RoadOrStreet)
                basisDtl.AppendChild(LocalityOrArea)
                basisDtl.AppendChild(CityOrTownOrDistrict)
                basisDtl.AppendChild(StateCode)
                basisDtl.AppendChild(PinCode)
                basisDtl.AppendChild(EmailAddress)
                basisDtl.AppendChild(STDcode)
                basisDtl.AppendChild(PhoneNo)
                basisDtl.AppendChild(MobileNo)
                basisDtl.AppendChild(TaxAssessedFlag)
                If CInt(rowsFilterWhetherIncomeTax(0)("WhetherIncomeTax")) = 0 Then
                    basisDtl.AppendChild(LatestAsstYr)
                End If
                basisDtl.AppendChild(EstimatedInc)
                basisDtl.AppendChild(EstimatedTotalIncPrvYr)
                basisDtl.AppendChild(TotalNoOfForm15H)
                basisDtl.AppendChild(AggregateAmtForm15H)
                basisDtl.AppendChild(UniqueIdNumber)
                basisDtl.AppendChild(DeclarationDate)
                basisDtl.AppendChild(AmtOfIncPaid)
                basisDtl.AppendChild(DateIncPaid)
                prt1.AppendChild(basisDtl)

                Dim currRow As Integer = 0
                ' Every income row for the deductee is emitted, in the order Select returns them.
                ' With none, Part1 holds only Basicdtls because IncomeDtls is attached inside the
                ' inner loop.
                Dim rowsPopulateNatureIncome As DataRow() = DtAllIncomeDetailsForm15GH.Select("[DeducteeID]='" & RowDedDtls("DeducteeId").ToString & "'")

                Dim NtureIncome As XmlNode = doc.CreateElement("ns2", "IncomeDtls", ns2)
                For currRow = 0 To rowsPopulateNatureIncome.Length - 1

                    Dim NtureIncomedu As XmlNode = doc.CreateElement("ns2", "IncomeDtl", ns2)
                    NtureIncome.AppendChild(NtureIncomedu)

                    Dim SrlNo2 As XmlNode = doc.CreateElement("ns2", "SrlNo", ns2)
                    ' The serial number is taken from the row's DeducteeCode, not from the loop
                    ' counter.
                    SrlNo2.AppendChild(doc.CreateTextNode(rowsPopulateNatureIncome(currRow)("DeducteeCode").ToString))

                    Dim IdenficationNum As XmlNode = doc.CreateElement("ns2", "IdenficationNum", ns2)
                    IdenficationNum.AppendChild(doc.CreateTextNode(rowsPopulateNatureIncome(currRow)("IDNumberOrAccountNo").ToString.ToUpper))

                    Dim NatureOfInc As XmlNode = doc.CreateElement("ns2", "NatureOfInc", ns2)
                    NatureOfInc.AppendChild(doc.CreateTextNode(rowsPopulateNatureIncome(currRow)("NatureOfIncome").ToString.ToUpper))

                    Dim DeductSection As XmlNode = doc.CreateElement("ns2", "DeductSection", ns2)
                    DeductSection.AppendChild(doc.CreateTextNode(rowsPopulateNatureIncome(currRow)("SectionUnderTaxDeduductible").ToString))

                    Dim AmtOfInc As XmlNode = doc.CreateElement("ns2", "AmtOfInc", ns2)
                    AmtOfInc.AppendChild(doc.CreateTextNode(rowsPopulateNatureIncome(currRow)("AmtIncomePaid").ToString))

                    NtureIncomedu.AppendChild(SrlNo2)
                    NtureIncomedu.AppendChild(IdenficationNum)
                    NtureIncomedu.AppendChild(NatureOfInc)
                    NtureIncomedu.AppendChild(DeductSection)
                    NtureIncomedu.AppendChild(AmtOfInc)
                    NtureIncome.AppendChild(NtureIncomedu)
                    ' Re-appending the same IncomeDtls node on each pass keeps a single IncomeDtls
                    ' under the Part1.
                    prt1.AppendChild(NtureIncome)
                Next
                prt1dtl.AppendChild(prt1)
                ' Like IncomeDtls above, re-appending the shared Part1Dtls keeps one node that
                ' collects every Part1.
                FORM15_Dtls.AppendChild(prt1dtl)
            Next
            ' The header and all Part1 entries become part of the document only at this point,
            ' after every row has been processed without error.
            doc.ChildNodes.Item(1).AppendChild(FORM15_Dtls)

            Dim fpath As String
            fpath = ""
            Dim SD As New SaveFileDialog
            SD.Filter = "xml File (*.xml)|*.xml"
            SD.InitialDirectory = "c:\ValidatedData"
            SD.FilterIndex = 0
            fname = ""
            ' Cancelling the dialog leaves fpath empty, and the check after this block then exits
            ' without validating or zipping.
            If SD.ShowDialog() = DialogResult.OK Then
                fpath = SD.FileName
                doc.Save(fpath)
                doc = Nothing
                ' The saved file's full text is read back, not a folder path. Stripping every
                ' xmlns="" lets the unprefixed elements inherit the root's default common
                ' namespace when the file is read again.
                Dim FolderPath As String = File.ReadAllText(fpath)
                FolderPath = FolderPath.Replace("xmlns=""""", "")
                File.WriteAllText(fpath, FolderPath)
            End If

            If fpath = Nothing Or fpath = "" Then Exit Sub
            ' A fresh builder is assigned before validation, so the length check below reflects
            ' only what accumulates during this run.
            sbValError = New StringBuilder
            Dim dr = MessageBox.Show("Do you want to validate XML file?", "Form 15H XML validation.", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dr = DialogResult.Yes Then
                ' The success message depends on ValidateXML's return value. The error window
                ' depends separately on sbValError having content, so both checks are made.
                If ValidateXML(fpath, "15H") Then
                    ShowMessage("File validated Successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If

                If sbValError.Length > 0 Then
                    ''-----for resolve issues
                    Dim frmval As New Form()
                    frmval.Icon = Form.ActiveForm.Icon
                    ' The window is sized to 1/1.2 of the working area. For a 1920x1040 area that
                    ' is 1600 by 866.67, which the Size conversion rounds to 867.
                    frmval.Size = New Size(Screen.PrimaryScreen.WorkingArea.Width / 1.2, Screen.PrimaryScreen.WorkingArea.Height / 1.2)
                    ' The centring offsets for that example are (1920-1600)/2 = 160 and
                    ' (1040-867)/2 = 86.5, and 86.5 rounds to 86 when the Point is built.
                    Dim leftPos = (Screen.PrimaryScreen.WorkingArea.Width - frmval.Width) / 2
                    Dim topPos = (Screen.PrimaryScreen.WorkingArea.Height - frmval.Height) / 2
                    Dim rtb As New RichTextBox
                    frmval.Controls.Add(rtb)
                    rtb.Dock = DockStyle.Fill
                    rtb.Text = sbValError.ToString()
                    rtb.Visible = True
                    rtb.BringToFront()
                    rtb.Show()
                    frmval.Text = "Please resolve issues."
                    frmval.Location = New Point(leftPos, topPos)
                    ' The validation errors are shown modally, and the form is disposed once the
                    ' user closes it.
                    frmval.ShowDialog()
                    frmval.Dispose()
                End If
            End If
            ' The zip is produced whether validation was declined, passed or reported errors. Only
            ' a cancelled save skips it.
            CreateZipFromXml(fpath, "Form15H_eTDS")
            ShowMessage("Zip File with XML File For Form 15H has Saved.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ' Any exception from lookups, date conversion, dialogs, file I/O, validation or
            ' zipping ends up here as a single error message.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
End Class
