' Turns the form's deductee tables into a Form 15G XML file. Each row of dtAllDedDetails is joined
' by DeducteeID to its declaration row in DtAllDedDetailsForm15GH and its income rows in
' DtAllIncomeDetailsForm15GH. The three tables, the quarter selection, AckNumber15GH and the TAN
' and financial-year globals must be set before the call, because the method only reads them.
' Unprefixed elements are built with no namespace and only join the root's default namespace after
' the saved text is rewritten. Option Compare Text makes every string Select Case and = comparison
' below case-insensitive, so "quarter-1" or "addition" still match.
Option Compare Text

Imports QUAMEFEN.BL
Imports QUAMEFEN.clsHelp
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.Localization
Imports System.Xml
Imports System.IO
Imports System.Threading.Thread
Imports System.Management
Imports System.Windows.Forms

Partial Public Class FrmEditTransaction15GH
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Builds the Form 15G declaration file for the selected quarter, one Part1 per row of
    ''' dtAllDedDetails, then saves it, offers validation and zips it. An exception at any step ends
    ''' the method with an error message. If it happens before the save, no file is written.
    ''' </summary>
    Private Sub GenerateXMLFor15GRevised()
        ' Every step, including the dialogs, validation and zipping, runs inside this Try, so the
        ' first exception skips all later steps and the catch shows only the exception's message.
        Try
            ' Stays empty unless the save dialog is confirmed, and that emptiness is what stops
            ' validation and zipping later.
            Dim sPathName As String = ""

            ' The root declares the common namespace as default and the FORM15G namespace under
            ' ns2. Both URIs are read back from it below rather than typed twice.
            Dim StrXmlOpening As String = "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" _
            & "<ns2:FORM15G xmlns=""http://incometaxindiaefiling.gov.in/common"" xmlns:ns2=""http://incometaxindiaefiling.gov.in/FORM15G"">" & "</ns2:FORM15G>"

            Dim xdc As XmlDocument = New XmlDocument()
            xdc.LoadXml(StrXmlOpening)

            ' sNameSpace is the FORM15G URI used for every ns2 element. sNameSpaceSelf keeps the
            ' default URI so it can be put back after the root's attributes are cleared.
            Dim sNameSpace As String = xdc.DocumentElement.GetNamespaceOfPrefix("ns2")
            Dim sNameSpaceSelf As String = xdc.DocumentElement.GetAttribute("xmlns")

            Dim xDcNameSpace As XmlNode = xdc.CreateElement("ns2", "FormCreationInfo", sNameSpace)

            ' Created with no namespace, so when saved under the root's default namespace it is
            ' written with xmlns="". The text replacement after saving strips that, leaving this
            ' element and the other unprefixed ones in the common namespace.
            Dim xDcCInfo As XmlNode = xdc.CreateElement("CreationInfo")

            Dim xDcSWVerNo As XmlNode = xdc.CreateElement("SWVersionNo")
            Dim xDcSWCreatedBy As XmlNode = xdc.CreateElement("SWCreatedBy")
            Dim xDcXMLCreatedBy As XmlNode = xdc.CreateElement("XMLCreatedBy")
            Dim xDcXMLCreationDt As XmlNode = xdc.CreateElement("XMLCreationDate")

            xDcSWVerNo.AppendChild(xdc.CreateTextNode("1.0"))
            xDcSWCreatedBy.AppendChild(xdc.CreateTextNode("ITD_JAVA_UTILITY"))
            xDcXMLCreatedBy.AppendChild(xdc.CreateTextNode("ITD_JAVA_UTILITY"))
            ' Only the local date is written, in year-month-day form.
            xDcXMLCreationDt.AppendChild(xdc.CreateTextNode(DateTime.Now.ToString("yyyy-MM-dd")))

            xDcCInfo.AppendChild(xDcSWVerNo)
            xDcCInfo.AppendChild(xDcSWCreatedBy)
            xDcCInfo.AppendChild(xDcXMLCreatedBy)
            xDcCInfo.AppendChild(xDcXMLCreationDt)


            xDcNameSpace.AppendChild(xDcCInfo)
            xDcNameSpace.ChildNodes.Item(0).Attributes.RemoveAll()
            ' ChildNodes index 0 is the XML declaration, so index 1 is the FORM15G root element.
            xdc.ChildNodes.Item(1).AppendChild(xDcNameSpace)
            ' Clears both namespace declarations from the root. The default one is set back just
            ' before saving, and the ns2 prefix is declared by the serializer from the elements'
            ' own prefix and URI.
            xdc.ChildNodes.Item(1).Attributes.RemoveAll()

            Dim xDcFormDetails As XmlNode = xdc.CreateElement("Form_Details")
            xDcFormDetails.Attributes.RemoveNamedItem("xmlns")

            Dim xDcFormName As XmlNode = xdc.CreateElement("FormName")
            Dim xDcAssesYr As XmlNode = xdc.CreateElement("AssessmentYear")
            Dim xDcSchVer As XmlNode = xdc.CreateElement("SchemaVer")
            Dim xDcFormVer As XmlNode = xdc.CreateElement("FormVer")

            xDcFormName.AppendChild(xdc.CreateTextNode("FORM15G"))
            ' The assessment year is one more than gCurrentFinyear, so 2023 becomes 2024, while
            ' FinancialYr and PreviousYr below use the unchanged value.
            xDcAssesYr.AppendChild(xdc.CreateTextNode((gCurrentFinyear + 1).ToString()))
            xDcSchVer.AppendChild(xdc.CreateTextNode("V1.0"))
            xDcFormVer.AppendChild(xdc.CreateTextNode("1.0"))

            xDcFormDetails.AppendChild(xDcFormName)
            xDcFormDetails.AppendChild(xDcAssesYr)
            xDcFormDetails.AppendChild(xDcSchVer)
            xDcFormDetails.AppendChild(xDcFormVer)

            ' Form_Details goes inside FormCreationInfo after CreationInfo, not directly under the
            ' root.
            xDcNameSpace.AppendChild(xDcFormDetails)
            ' FormCreationInfo is already under the root. AppendChild on a node already in the
            ' tree moves it to the end instead of adding a copy, and nothing else is under the
            ' root yet, so it keeps its single place.
            xdc.ChildNodes.Item(1).AppendChild(xDcNameSpace)

            ' Throws if no quarter is selected, which ends generation with an error message.
            Dim sQtrCode As String = TlsCmbQuarter.SelectedItems(0).Text.ToString()
            Dim sQtr As String
            ' Maps the combo text to the code written in Quarter. Any unrecognised text falls to
            ' Q1, so "Quarter 3" without the hyphen would be written as Q1.
            Select Case sQtrCode
                Case "Quarter-1"
                    sQtr = "Q1"
                Case "Quarter-2"
                    sQtr = "Q2"
                Case "Quarter-3"
                    sQtr = "Q3"
                Case "Quarter-4"
                    sQtr = "Q4"
                Case Else
                    sQtr = "Q1"
            End Select

            Dim xDcFormDet15G As XmlNode = xdc.CreateElement("ns2", "Form15GDtls", sNameSpace)
            Dim xClTAN As XmlNode = xdc.CreateElement("ns2", "TAN", sNameSpace)
            Dim xDcQuarter As XmlNode = xdc.CreateElement("ns2", "Quarter", sNameSpace)
            Dim xDcFinYr As XmlNode = xdc.CreateElement("ns2", "FinancialYr", sNameSpace)
            Dim xDcFilType As XmlNode = xdc.CreateElement("ns2", "FilingType", sNameSpace)
            Dim xDcAckNum As XmlNode = xdc.CreateElement("ns2", "AcknowledgeNumber", sNameSpace)

            xClTAN.AppendChild(xdc.CreateTextNode(gCurrentTaNNo.ToString()))
            xDcQuarter.AppendChild(xdc.CreateTextNode(sQtr))
            xDcFinYr.AppendChild(xdc.CreateTextNode(gCurrentFinyear.ToString()))
            ' The filing type is the fixed code "C", and the acknowledgement number is taken from
            ' AckNumber15GH as it stands.
            xDcFilType.AppendChild(xdc.CreateTextNode("C"))
            xDcAckNum.AppendChild(xdc.CreateTextNode(AckNumber15GH.ToString()))

            xDcFormDet15G.AppendChild(xClTAN)
            xDcFormDet15G.AppendChild(xDcQuarter)
            xDcFormDet15G.AppendChild(xDcFinYr)
            xDcFormDet15G.AppendChild(xDcFilType)

            xDcFormDet15G.AppendChild(xDcAckNum)

            'Part1 Starts
            Dim sRecState As String = ""
            ' A single Part1Dtls is shared by all deductees. Each pass moves the same node to the
            ' end of Form15GDtls, so the output has one Part1Dtls holding one Part1 per row, and
            ' none at all if dtAllDedDetails is empty.
            Dim xDcPart1 As XmlNode = xdc.CreateElement("ns2", "Part1Dtls", sNameSpace)
            For Each rowDed As DataRow In dtAllDedDetails.Rows
                ' 0, 1 and 2 map to RES, NRI and NOR. Any other value matches no case, so
                ' sRecState keeps the previous row's value, or stays empty for the first row.
                Select Case (rowDed("RecState"))
                    Case 0
                        sRecState = "RES"
                    Case 1
                        sRecState = "NRI"
                    Case 2
                        sRecState = "NOR"

                End Select

                Dim xDcPart As XmlNode = xdc.CreateElement("ns2", "Part1", sNameSpace)
                Dim xDcBasicDtls As XmlNode = xdc.CreateElement("ns2", "Basicdtls", sNameSpace)

                Dim xDcAssName As XmlNode = xdc.CreateElement("ns2", "AssesseeName", sNameSpace)
                xDcAssName.AppendChild(xdc.CreateTextNode(rowDed("FirstName").ToString()))
                Dim xDcAssPAN As XmlNode = xdc.CreateElement("ns2", "AssesseePAN", sNameSpace)
                xDcAssPAN.AppendChild(xdc.CreateTextNode(rowDed("PAN").ToString()))
                Dim xDcstatus As XmlNode = xdc.CreateElement("ns2", "Status", sNameSpace)
                xDcstatus.AppendChild(xdc.CreateTextNode(rowDed("RecptType").ToString()))
                Dim xDcResState As XmlNode = xdc.CreateElement("ns2", "ResidentialStatus", sNameSpace)
                xDcResState.AppendChild(xdc.CreateTextNode(sRecState))
                Dim xDcPrevYr As XmlNode = xdc.CreateElement("ns2", "PreviousYr", sNameSpace)
                xDcPrevYr.AppendChild(xdc.CreateTextNode(gCurrentFinyear.ToString()))
                Dim xDcFlatNum As XmlNode = xdc.CreateElement("ns2", "FlatDoorNo", sNameSpace)
                xDcFlatNum.AppendChild(xdc.CreateTextNode(rowDed("FlatNo").ToString().ToUpper()))
                Dim xDcPremiseName As XmlNode = xdc.CreateElement("ns2", "PremisesName", sNameSpace)
                xDcPremiseName.AppendChild(xdc.CreateTextNode(rowDed("Premises").ToString().ToUpper()))
                Dim xDcStreetName As XmlNode = xdc.CreateElement("ns2", "RoadOrStreet", sNameSpace)
                xDcStreetName.AppendChild(xdc.CreateTextNode(rowDed("Road").ToString().ToUpper()))
                Dim xDcArea As XmlNode = xdc.CreateElement("ns2", "LocalityOrArea", sNameSpace)
                xDcArea.AppendChild(xdc.CreateTextNode(rowDed("Area").ToString().ToUpper()))
                Dim xDcCity As XmlNode = xdc.CreateElement("ns2", "CityOrTownOrDistrict", sNameSpace)
                xDcCity.AppendChild(xdc.CreateTextNode(rowDed("City").ToString().ToUpper()))
                Dim xDcState As XmlNode = xdc.CreateElement("ns2", "StateCode", sNameSpace)
                ' State codes are left-padded to two digits, so 7 becomes 07; values two or more
                ' characters long are unchanged.
                xDcState.AppendChild(xdc.CreateTextNode(rowDed("State").ToString().PadLeft(2, "0"c)))
                Dim xDcPin As XmlNode = xdc.CreateElement("ns2", "PinCode", sNameSpace)
                xDcPin.AppendChild(xdc.CreateTextNode(rowDed("PinCode").ToString()))
                Dim xDcEmailaddr As XmlNode = xdc.CreateElement("ns2", "EmailAddress", sNameSpace)
                xDcEmailaddr.AppendChild(xdc.CreateTextNode(rowDed("EmailId").ToString()))
                Dim xDcSTD As XmlNode = xdc.CreateElement("ns2", "STDcode", sNameSpace)
                xDcSTD.AppendChild(xdc.CreateTextNode(rowDed("STDCode").ToString()))
                Dim xDcPhone As XmlNode = xdc.CreateElement("ns2", "PhoneNo", sNameSpace)
                xDcPhone.AppendChild(xdc.CreateTextNode(rowDed("Telephone").ToString()))
                Dim xDcMobile As XmlNode = xdc.CreateElement("ns2", "MobileNo", sNameSpace)
                xDcMobile.AppendChild(xdc.CreateTextNode(rowDed("MobileNo").ToString()))

                ' Only the first matching declaration row is used. A deductee with no match makes
                ' rowsDed(0) throw, which ends generation before any file is saved.
                Dim rowsDed() As DataRow = DtAllDedDetailsForm15GH.Select("[DeducteeID]='" & rowDed("DeducteeId").ToString() & "'")

                Dim xDcITaxFlag As XmlNode = xdc.CreateElement("ns2", "TaxAssessedFlag", sNameSpace)
                ' A value of 1 writes N and every other value writes Y. Only a value of 0 also
                ' adds LatestAsstYr, so a value of 2 gives Y with no latest year.
                Dim ITAxflag As String = CStr(IIf(CInt(rowsDed(0)("WhetherIncomeTax")) = 1, "N", "Y"))
                xDcITaxFlag.AppendChild(xdc.CreateTextNode(ITAxflag))
                Dim xDcLstAsstYr As XmlNode = xdc.CreateElement("ns2", "LatestAsstYr", sNameSpace)
                If CInt(rowsDed(0)("WhetherIncomeTax")) = 0 Then

                    Dim AsstYr As String = String.Empty
                    ' When no latest assessment year is recorded, the row's FinYear is written
                    ' instead.
                    If rowsDed(0)("Ifyeslatestassessmentyear").ToString().Trim().Length = 0 Then

                        AsstYr = rowsDed(0)("FinYear").ToString()
                    Else
                        ' Keeps the text before the first hyphen, so "2022-23" gives 2022; text
                        ' without a hyphen is written whole.
                        Dim split As String() = rowsDed(0)("Ifyeslatestassessmentyear").ToString().Trim().Split("-"c)
                        AsstYr = split(0).ToString()
                    End If

                    xDcLstAsstYr.AppendChild(xdc.CreateTextNode(AsstYr.ToString()))
                End If


                Dim xDcEsttIncome As XmlNode = xdc.CreateElement("ns2", "EstimatedInc", sNameSpace)
                xDcEsttIncome.AppendChild(xdc.CreateTextNode(rowsDed(0)("EstIncome").ToString()))
                Dim xDcEsttIncomePrv As XmlNode = xdc.CreateElement("ns2", "EstimatedTotalIncPrvYr", sNameSpace)
                xDcEsttIncomePrv.AppendChild(xdc.CreateTextNode(rowsDed(0)("EstTotalIncome").ToString()))
                Dim xDcTotForm15G As XmlNode = xdc.CreateElement("ns2", "TotalNoOfForm15g", sNameSpace)
                xDcTotForm15G.AppendChild(xdc.CreateTextNode(rowsDed(0)("TotalForm15G").ToString()))
                Dim xDcAggrAmt As XmlNode = xdc.CreateElement("ns2", "AggregateAmtForm15g", sNameSpace)
                xDcAggrAmt.AppendChild(xdc.CreateTextNode(rowsDed(0)("AggregateAmt15g").ToString()))
                Dim xDcUID As XmlNode = xdc.CreateElement("ns2", "UniqueIdNumber", sNameSpace)
                xDcUID.AppendChild(xdc.CreateTextNode(rowsDed(0)("UIDNumber").ToString()))
                Dim xDcDedDate As XmlNode = xdc.CreateElement("ns2", "DeclarationDate", sNameSpace)
                ' CDate fails on a null or unparseable value, which aborts the whole file. Both
                ' dates are written as yyyy-MM-dd.
                xDcDedDate.AppendChild(xdc.CreateTextNode(CDate(rowsDed(0)("DeclarationDate")).ToString("yyyy-MM-dd")))
                Dim xDcAmtIncPaid As XmlNode = xdc.CreateElement("ns2", "AmtOfIncPaid", sNameSpace)
                xDcAmtIncPaid.AppendChild(xdc.CreateTextNode(rowsDed(0)("AmtIncomePaid").ToString()))
                Dim xDcIncDate As XmlNode = xdc.CreateElement("ns2", "DateIncPaid", sNameSpace)
                xDcIncDate.AppendChild(xdc.CreateTextNode(CDate(rowsDed(0)("IncomePaidDate")).ToString("yyyy-MM-dd")))

                Dim sRecType As String = String.Empty

                ' Deletion, Addition and Update become D, A and U. Any other text leaves
                ' RecordType present but empty.
                Select Case rowsDed(0)("RecordType").ToString()
                    Case "Deletion"
                        sRecType = "D"
                    Case "Addition"
                        sRecType = "A"
                    Case "Update"
                        sRecType = "U"
                    Case Else
                        sRecType = ""
                End Select
                Dim xDcRecType As XmlNode = xdc.CreateElement("ns2", "RecordType", sNameSpace)
                xDcRecType.AppendChild(xdc.CreateTextNode(sRecType.ToString()))


                ' The order of these appends is the element order in the saved file. LatestAsstYr
                ' goes between TaxAssessedFlag and EstimatedInc only under the same 0 test used
                ' when it was filled.
                xDcBasicDtls.AppendChild(xDcAssName)
                xDcBasicDtls.AppendChild(xDcAssPAN)
                xDcBasicDtls.AppendChild(xDcstatus)
                xDcBasicDtls.AppendChild(xDcResState)
                xDcBasicDtls.AppendChild(xDcPrevYr)
                xDcBasicDtls.AppendChild(xDcFlatNum)
                xDcBasicDtls.AppendChild(xDcPremiseName)
                xDcBasicDtls.AppendChild(xDcStreetName)
                xDcBasicDtls.AppendChild(xDcArea)
                xDcBasicDtls.AppendChild(xDcCity)
                xDcBasicDtls.AppendChild(xDcState)
                xDcBasicDtls.AppendChild(xDcPin)
                xDcBasicDtls.AppendChild(xDcEmailaddr)
                xDcBasicDtls.AppendChild(xDcSTD)
                xDcBasicDtls.AppendChild(xDcPhone)
                xDcBasicDtls.AppendChild(xDcMobile)

                xDcBasicDtls.AppendChild(xDcITaxFlag)

                If CInt(rowsDed(0)("WhetherIncomeTax")) = 0 Then

                    xDcBasicDtls.AppendChild(xDcLstAsstYr)
                End If

                xDcBasicDtls.AppendChild(xDcEsttIncome)
                xDcBasicDtls.AppendChild(xDcEsttIncomePrv)
                xDcBasicDtls.AppendChild(xDcTotForm15G)
                xDcBasicDtls.AppendChild(xDcAggrAmt)
                xDcBasicDtls.AppendChild(xDcUID)
                xDcBasicDtls.AppendChild(xDcDedDate)
                xDcBasicDtls.AppendChild(xDcAmtIncPaid)
                xDcBasicDtls.AppendChild(xDcIncDate)
                xDcBasicDtls.AppendChild(xDcRecType)

                xDcPart.AppendChild(xDcBasicDtls)

                Dim cntInc As Integer = 0
                ' Income rows are matched by the same DeducteeID, and each match becomes one
                ' IncomeDtl inside a single IncomeDtls created for this deductee.
                Dim rowsInc() As DataRow = DtAllIncomeDetailsForm15GH.Select("[DeducteeID]='" & rowDed("DeducteeId").ToString() & "'")

                Dim xDcIncomeDtls As XmlNode = xdc.CreateElement("ns2", "IncomeDtls", sNameSpace)

                For cntInc = 0 To rowsInc.Length - 1
                    Dim xDcIncomeDtl As XmlNode = xdc.CreateElement("ns2", "IncomeDtl", sNameSpace)

                    Dim xDcSrNo As XmlNode = xdc.CreateElement("ns2", "SrlNo", sNameSpace)
                    ' SrlNo takes the DeducteeCode column of the income row, not a running
                    ' counter.
                    xDcSrNo.AppendChild(xdc.CreateTextNode(rowsInc(cntInc)("DeducteeCode").ToString()))
                    Dim xDcIDNum As XmlNode = xdc.CreateElement("ns2", "IdenficationNum", sNameSpace)
                    xDcIDNum.AppendChild(xdc.CreateTextNode(rowsInc(cntInc)("IDNumberOrAccountNo").ToString().ToUpper()))

                    Dim xDcTDSInc As XmlNode = xdc.CreateElement("ns2", "NatureOfInc", sNameSpace)
                    xDcTDSInc.AppendChild(xdc.CreateTextNode(rowsInc(cntInc)("NatureOfIncome").ToString().ToUpper()))

                    Dim xDcDedSec As XmlNode = xdc.CreateElement("ns2", "DeductSection", sNameSpace)
                    xDcDedSec.AppendChild(xdc.CreateTextNode(rowsInc(cntInc)("SectionUnderTaxDeduductible").ToString()))

                    Dim xDcIncAmt As XmlNode = xdc.CreateElement("ns2", "AmtOfInc", sNameSpace)

                    xDcIncAmt.AppendChild(xdc.CreateTextNode(rowsInc(cntInc)("AmtIncomePaid").ToString()))


                    xDcIncomeDtl.AppendChild(xDcSrNo)
                    xDcIncomeDtl.AppendChild(xDcIDNum)
                    xDcIncomeDtl.AppendChild(xDcTDSInc)
                    xDcIncomeDtl.AppendChild(xDcDedSec)
                    xDcIncomeDtl.AppendChild(xDcIncAmt)
                    xDcIncomeDtls.AppendChild(xDcIncomeDtl)

                    ' Runs on every pass but moves the same IncomeDtls node, so Part1 ends with
                    ' one IncomeDtls after Basicdtls. A deductee with no income rows gets no
                    ' IncomeDtls element.
                    xDcPart.AppendChild(xDcIncomeDtls)

                Next
                xDcPart1.AppendChild(xDcPart)
                xDcFormDet15G.AppendChild(xDcPart1)

            Next
            'Part1 Ends

            xdc.ChildNodes.Item(1).AppendChild(xDcFormDet15G)

            ' Restores the default namespace cleared from the root. With it in place, the
            ' unprefixed children are saved with xmlns="", which the text pass below removes so
            ' they fall under this default.
            xdc.DocumentElement.SetAttribute("xmlns", sNameSpaceSelf)

            ' Cancelling the dialog leaves sPathName empty, so the method ends without a message
            ' and without writing anything.
            Dim SaveFileDialog1 = New SaveFileDialog()

            SaveFileDialog1.Filter = "xml File (*.xml)|*.xml"
            SaveFileDialog1.InitialDirectory = "c:\ValidatedData"
            SaveFileDialog1.FilterIndex = 0
            Dim fileName = ""
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                sPathName = SaveFileDialog1.FileName
                ' The document is saved first and then reread as text, because removing every
                ' literal xmlns="" is done on the file's text rather than in the DOM.
                xdc.Save(sPathName)
                xdc = Nothing
                Dim fileContent As String = System.IO.File.ReadAllText(sPathName)
                fileContent = fileContent.Replace("xmlns=""""", "")
                System.IO.File.WriteAllText(sPathName, fileContent)
            End If

            ' In VB, = Nothing is also true for an empty string, so both tests catch the cancelled
            ' dialog.
            If sPathName = Nothing Or sPathName = "" Then
                Exit Sub
            End If

            ' A new builder discards text left from any earlier run, so only messages added during
            ' this call's validation are shown below.
            sbValError = New Text.StringBuilder
            Dim objValidate As Object = MessageBox.Show("Do you want to validate XML file?", "Form 15G XML validation.", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If objValidate = DialogResult.Yes Then
                ' The success message and the collected text are checked separately, so both can
                ' appear. Answering No skips validation, but the zip is still made.
                If ValidateXML(sPathName, "15G") = True Then
                    ShowMessage("File validated Successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
                If sbValError.Length > 0 Then
                    ShowMessage(sbValError.ToString(), MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If

            ' Mid is 1-based while LastIndexOf is 0-based, so +2 starts just after the last
            ' backslash and yields the folder name; for C:\ValidatedData\Q1\a.xml it gives Q1.
            Dim sXMLFileName As String = Mid(Path.GetDirectoryName(sPathName), Path.GetDirectoryName(sPathName).LastIndexOf("\") + 2)
            ' Zipping runs whether validation was skipped, passed or reported errors. The
            ' confirmation follows only if CreateZipFromXml returns without throwing.
            CreateZipFromXml(sPathName, "Form15G_eTDS")
            ShowMessage("Zip File with XML File For Form 15G has Saved.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

        Catch ex As Exception
            ' Any failure, from a missing quarter selection to zipping, ends here with only the
            ' exception text. A failure after the save leaves the saved XML on disk.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

End Class
