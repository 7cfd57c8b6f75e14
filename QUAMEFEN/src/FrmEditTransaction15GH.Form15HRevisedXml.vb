' Builds the revised Form 15H XML from the form's deductee tables, saves it where the user
' chooses, optionally checks it against a bundled XSD and then zips it; it also keeps per-quarter
' acknowledgement numbers in AcknowledgementMaster15GH. GenerateXMLFor15HRevised walks
' dtAllDedDetails and, for each deductee, finds its declaration row and income rows in
' DtAllDedDetailsForm15GH and DtAllIncomeDetailsForm15GH by DeducteeID. ValidateXML and
' ValidationHandlerList share the m_success flag, the sbValError buffer and PanNumber, so
' sbValError must exist before ValidateXML runs. The acknowledgement OK button validates the text
' boxes, deletes the stored row and inserts a fresh one. Option Compare Text makes every = and
' Select Case string comparison in this file case-insensitive.
Option Compare Text

Imports System.Xml
Imports System.IO
Imports System.Text
Imports System.Xml.Schema

Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip

Imports System.Data.OleDb


Partial Public Class FrmEditTransaction15GH
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Assembles the whole document in memory (FormCreationInfo with Form_Details, then Form15HDtls
    ''' with one Part1 per deductee), writes it only after the user picks a path, then offers
    ''' validation and always zips the saved file. Any exception, such as a missing lookup row or a
    ''' null date, goes to the Catch, so no file is written if building fails.
    ''' </summary>
    Private Sub GenerateXMLFor15HRevised()
        Try
            Dim strFileName As String = ""
            ' The root declares two namespaces: a default one for unprefixed elements and the ns2
            ' one. Elements created with Ns get the ns2 prefix.
            Const xmlstringForm15H As String = "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><ns2:FORM15H xmlns=""http://incometaxindiaefiling.gov.in/common"" xmlns:ns2=""http://incometaxindiaefiling.gov.in/FORM15H""></ns2:FORM15H>"

            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.LoadXml(xmlstringForm15H)
            ' Ns holds the URI bound to ns2 on the root, so every CreateElement("ns2", ..., Ns)
            ' below lands in that namespace.
            Dim Ns As String = xmlDoc.DocumentElement.GetNamespaceOfPrefix("ns2")
            Dim xmlnode As XmlNode = xmlDoc.CreateElement("ns2", "FormCreationInfo", Ns)

            ' These header elements are created with no namespace. On save the writer emits
            ' xmlns="" on them to cancel the root's default namespace, and that text is stripped
            ' after saving so they inherit the default namespace.
            Dim node1 As XmlNode = xmlDoc.CreateElement("CreationInfo")
            Dim Sode1child1 As XmlNode = xmlDoc.CreateElement("SWVersionNo")
            Dim Sode1child2 As XmlNode = xmlDoc.CreateElement("SWCreatedBy")
            Dim Sode1child3 As XmlNode = xmlDoc.CreateElement("XMLCreatedBy")
            Dim Sode1child4 As XmlNode = xmlDoc.CreateElement("XMLCreationDate")
            Sode1child1.AppendChild(xmlDoc.CreateTextNode("1.0"))
            Sode1child2.AppendChild(xmlDoc.CreateTextNode("ITD_JAVA_UTILITY"))
            Sode1child3.AppendChild(xmlDoc.CreateTextNode("ITD_JAVA_UTILITY"))
            ' Creation date is today's local date in ISO form, e.g. 2024-03-15.
            Sode1child4.AppendChild(xmlDoc.CreateTextNode(Date.Now.ToString("yyyy-MM-dd")))
            node1.AppendChild(Sode1child1)
            node1.AppendChild(Sode1child2)
            node1.AppendChild(Sode1child3)
            node1.AppendChild(Sode1child4)
            xmlnode.AppendChild(node1)
            ' ChildNodes.Item(0) is the XML declaration, so Item(1) is the root element.
            xmlDoc.ChildNodes.Item(1).AppendChild(xmlnode)

            Dim xmlnode1 As XmlNode = xmlDoc.CreateElement("Form_Details")
            Dim xmlnode1Child1 As XmlNode = xmlDoc.CreateElement("FormName")
            Dim xmlnode1Child2 As XmlNode = xmlDoc.CreateElement("AssessmentYear")
            Dim xmlnode1Child3 As XmlNode = xmlDoc.CreateElement("SchemaVer")
            Dim xmlnode1Child4 As XmlNode = xmlDoc.CreateElement("FormVer")
            xmlnode1Child1.AppendChild(xmlDoc.CreateTextNode("FORM15H"))
            ' Assessment year is one more than the current financial year, e.g. gCurrentFinyear
            ' 2023 gives 2024.
            xmlnode1Child2.AppendChild(xmlDoc.CreateTextNode((gCurrentFinyear + 1).ToString))
            xmlnode1Child3.AppendChild(xmlDoc.CreateTextNode("V1.0"))
            xmlnode1Child4.AppendChild(xmlDoc.CreateTextNode("1.0"))
            xmlnode1.AppendChild(xmlnode1Child1)
            xmlnode1.AppendChild(xmlnode1Child2)
            xmlnode1.AppendChild(xmlnode1Child3)
            xmlnode1.AppendChild(xmlnode1Child4)
            xmlnode.AppendChild(xmlnode1)
            ' The node is already a child of the root, and AppendChild on an attached node moves
            ' it, so the root still holds a single FormCreationInfo.
            xmlDoc.ChildNodes.Item(1).AppendChild(xmlnode)

            Dim Quarter As String
            ' SelectedItems(0) needs at least one selected item; with none, an exception ends the
            ' method in the Catch.
            Dim strQuarter As String = TlsCmbQuarter.SelectedItems(0).Text.ToString
            ' Because of Option Compare Text, "quarter-1" matches as well. Any unrecognised text
            ' falls back to Q1.
            If strQuarter = "Quarter-1" Then
                Quarter = "Q1"
            ElseIf strQuarter = "Quarter-2" Then
                Quarter = "Q2"
            ElseIf strQuarter = "Quarter-3" Then
                Quarter = "Q3"
            ElseIf strQuarter = "Quarter-4" Then
                Quarter = "Q4"
            Else
                Quarter = "Q1"
            End If

            Dim xmlnodeDutChal As XmlNode = xmlDoc.CreateElement("ns2", "Form15HDtls", Ns)
            Dim XmlNode_TAN As XmlNode = xmlDoc.CreateElement("ns2", "TAN", Ns)
            XmlNode_TAN.AppendChild(xmlDoc.CreateTextNode(gCurrentTaNNo.ToString()))
            Dim XmlNode_Quarter As XmlNode = xmlDoc.CreateElement("ns2", "Quarter", Ns)
            XmlNode_Quarter.AppendChild(xmlDoc.CreateTextNode(Quarter))
            Dim XmlNode_FinancialYr As XmlNode = xmlDoc.CreateElement("ns2", "FinancialYr", Ns)
            XmlNode_FinancialYr.AppendChild(xmlDoc.CreateTextNode(gCurrentFinyear.ToString()))
            Dim XmlNode_FilingType As XmlNode = xmlDoc.CreateElement("ns2", "FilingType", Ns)
            ' FilingType is always the fixed value "C".
            XmlNode_FilingType.AppendChild(xmlDoc.CreateTextNode("C"))
            Dim XmlNode_AcknowledgeNumber As XmlNode = xmlDoc.CreateElement("ns2", "AcknowledgeNumber", Ns)
            XmlNode_AcknowledgeNumber.AppendChild(xmlDoc.CreateTextNode(AckNumber15GH.ToString()))

            xmlnodeDutChal.AppendChild(XmlNode_TAN)
            xmlnodeDutChal.AppendChild(XmlNode_Quarter)
            xmlnodeDutChal.AppendChild(XmlNode_FinancialYr)
            xmlnodeDutChal.AppendChild(XmlNode_FilingType)
            xmlnodeDutChal.AppendChild(XmlNode_AcknowledgeNumber)

            Dim xmlnodeDutChalChild1 As XmlNode = xmlDoc.CreateElement("ns2", "Part1Dtls", Ns)

            ' One Part1 is built per row of dtAllDedDetails. If the table is empty, Part1Dtls is
            ' never attached and Form15HDtls holds only the header fields.
            For Each r As DataRow In dtAllDedDetails.Rows
                Dim xmlnodePart As XmlNode = xmlDoc.CreateElement("ns2", "Part1", Ns)
                Dim xmlnodeBasicdtlsForForm15H As XmlNode = xmlDoc.CreateElement("ns2", "Basicdtls", Ns)
                Dim xmlnodeBasicdtlsForForm15Child As XmlNode = xmlDoc.CreateElement("ns2", "AssesseeName", Ns)
                xmlnodeBasicdtlsForForm15Child.AppendChild(xmlDoc.CreateTextNode(r.Item("FirstName").ToString()))
                Dim xmlnodeBasicdtlsForForm15Child1 As XmlNode = xmlDoc.CreateElement("ns2", "AssesseePAN", Ns)
                xmlnodeBasicdtlsForForm15Child1.AppendChild(xmlDoc.CreateTextNode(r.Item("PAN").ToString()))
                Dim xmlnodeBasicdtlsForForm15Child2 As XmlNode = xmlDoc.CreateElement("ns2", "AssesseeDOB", Ns)
                ' CDate throws on DBNull or unparsable text, which aborts the whole export.
                xmlnodeBasicdtlsForForm15Child2.AppendChild(xmlDoc.CreateTextNode(CDate(r.Item("DateOfBirth")).ToString("yyyy-MM-dd")))
                Dim xmlnodeBasicdtlsForForm15Child3 As XmlNode = xmlDoc.CreateElement("ns2", "PreviousYr", Ns)
                xmlnodeBasicdtlsForForm15Child3.AppendChild(xmlDoc.CreateTextNode((gCurrentFinyear).ToString))
                Dim xmlnodeBasicdtlsForForm15Child4 As XmlNode = xmlDoc.CreateElement("ns2", "FlatDoorNo", Ns)
                xmlnodeBasicdtlsForForm15Child4.AppendChild(xmlDoc.CreateTextNode(r.Item("FlatNo").ToString().ToUpper()))
                Dim xmlnodeBasicdtlsForForm15Child5 As XmlNode = xmlDoc.CreateElement("ns2", "PremisesName", Ns)
                xmlnodeBasicdtlsForForm15Child5.AppendChild(xmlDoc.CreateTextNode(r.Item("Premises").ToString().ToUpper()))
                Dim xmlnodeBasicdtlsForForm15Child6 As XmlNode = xmlDoc.CreateElement("ns2", "RoadOrStreet", Ns)
                xmlnodeBasicdtlsForForm15Child6.AppendChild(xmlDoc.CreateTextNode(r.Item("Road").ToString().ToUpper()))
                Dim xmlnodeBasicdtlsForForm15Child7 As XmlNode = xmlDoc.CreateElement("ns2", "LocalityOrArea", Ns)
                xmlnodeBasicdtlsForForm15Child7.AppendChild(xmlDoc.CreateTextNode(r.Item("Area").ToString().ToUpper()))
                Dim xmlnodeBasicdtlsForForm15Child8 As XmlNode = xmlDoc.CreateElement("ns2", "CityOrTownOrDistrict", Ns)
                xmlnodeBasicdtlsForForm15Child8.AppendChild(xmlDoc.CreateTextNode(r.Item("City").ToString().ToUpper()))
                Dim xmlnodeBasicdtlsForForm15Child9 As XmlNode = xmlDoc.CreateElement("ns2", "StateCode", Ns)
                ' State codes are left-padded to two digits, e.g. "7" becomes "07". Values already
                ' two or more characters are unchanged.
                xmlnodeBasicdtlsForForm15Child9.AppendChild(xmlDoc.CreateTextNode(r.Item("State").ToString.PadLeft(2, "0"c)))
                Dim xmlnodeBasicdtlsForForm15Child10 As XmlNode = xmlDoc.CreateElement("ns2", "PinCode", Ns)
                xmlnodeBasicdtlsForForm15Child10.AppendChild(xmlDoc.CreateTextNode(r.Item("PinCode").ToString()))
                Dim xmlnodeBasicdtlsForForm15Child11 As XmlNode = xmlDoc.CreateElement("ns2", "EmailAddress", Ns)
                xmlnodeBasicdtlsForForm15Child11.AppendChild(xmlDoc.CreateTextNode(r.Item("EmailId").ToString()))
                Dim xmlnodeBasicdtlsForForm15Child12 As XmlNode = xmlDoc.CreateElement("ns2", "STDcode", Ns)
                xmlnodeBasicdtlsForForm15Child12.AppendChild(xmlDoc.CreateTextNode(r.Item("STDCode").ToString()))
                Dim xmlnodeBasicdtlsForForm15Child13 As XmlNode = xmlDoc.CreateElement("ns2", "PhoneNo", Ns)
                xmlnodeBasicdtlsForForm15Child13.AppendChild(xmlDoc.CreateTextNode(r.Item("Telephone").ToString()))
                Dim xmlnodeBasicdtlsForForm15Child14 As XmlNode = xmlDoc.CreateElement("ns2", "MobileNo", Ns)
                xmlnodeBasicdtlsForForm15Child14.AppendChild(xmlDoc.CreateTextNode(r.Item("MobileNo").ToString()))

                'newly added values
                Dim rows() As DataRow = DtAllDedDetailsForm15GH.Select("[DeducteeID]='" & r.Item("DeducteeId").ToString() & "'")
                Dim xmlnodeBasicdtlsForForm15Child15 As XmlNode = xmlDoc.CreateElement("ns2", "TaxAssessedFlag", Ns)
                ' Flag is "N" only when WhetherIncomeTax is 1; any other value gives "Y".
                xmlnodeBasicdtlsForForm15Child15.AppendChild(xmlDoc.CreateTextNode(IIf(CInt(rows(0).Item("WhetherIncomeTax")) = 1, "N", "Y")))
                Dim xmlnodeBasicdtlsForForm15Child16 As XmlNode = xmlDoc.CreateElement("ns2", "LatestAsstYr", Ns)
                ' LatestAsstYr is filled only when WhetherIncomeTax is 0 and, in the same case,
                ' attached further down; otherwise the element is built but never added.
                If CInt(rows(0).Item("WhetherIncomeTax")) = 0 Then
                    Dim latestassessmentyear As String = String.Empty
                    If rows(0).Item("Ifyeslatestassessmentyear").ToString().Trim().Length = 0 Then
                        latestassessmentyear = rows(0).Item("FinYear").ToString()
                    Else
                        ' Only the part before the dash is kept, e.g. "2022-23" gives "2022"; a
                        ' blank value falls back to the row's FinYear.
                        Dim fy() As String = rows(0).Item("Ifyeslatestassessmentyear").ToString().Trim().Split("-"c)
                        latestassessmentyear = fy(0).ToString()
                    End If

                    xmlnodeBasicdtlsForForm15Child16.AppendChild(xmlDoc.CreateTextNode(latestassessmentyear.ToString()))
                End If
                Dim xmlnodeBasicdtlsForForm15Child17 As XmlNode = xmlDoc.CreateElement("ns2", "EstimatedInc", Ns)
                xmlnodeBasicdtlsForForm15Child17.AppendChild(xmlDoc.CreateTextNode(rows(0).Item("EstIncome").ToString()))
                Dim xmlnodeBasicdtlsForForm15Child18 As XmlNode = xmlDoc.CreateElement("ns2", "EstimatedTotalIncPrvYr", Ns)
                xmlnodeBasicdtlsForForm15Child18.AppendChild(xmlDoc.CreateTextNode(rows(0).Item("EstTotalIncome").ToString()))
                Dim xmlnodeBasicdtlsForForm15Child19 As XmlNode = xmlDoc.CreateElement("ns2", "TotalNoOfForm15H", Ns)
                ' The 15H element reads the 15G-named columns TotalForm15G and AggregateAmt15g of
                ' the shared declaration table.
                xmlnodeBasicdtlsForForm15Child19.AppendChild(xmlDoc.CreateTextNode(rows(0).Item("TotalForm15G").ToString()))
                Dim xmlnodeBasicdtlsForForm15Child20 As XmlNode = xmlDoc.CreateElement("ns2", "AggregateAmtForm15H", Ns)
                xmlnodeBasicdtlsForForm15Child20.AppendChild(xmlDoc.CreateTextNode(rows(0).Item("AggregateAmt15g").ToString()))
                Dim xmlnodeBasicdtlsForForm15Child21 As XmlNode = xmlDoc.CreateElement("ns2", "UniqueIdNumber", Ns)
                xmlnodeBasicdtlsForForm15Child21.AppendChild(xmlDoc.CreateTextNode(rows(0).Item("UIDNumber").ToString()))
                Dim xmlnodeBasicdtlsForForm15Child22 As XmlNode = xmlDoc.CreateElement("ns2", "DeclarationDate", Ns)
                xmlnodeBasicdtlsForForm15Child22.AppendChild(xmlDoc.CreateTextNode(CDate(rows(0).Item("DeclarationDate")).ToString("yyyy-MM-dd")))
                Dim xmlnodeBasicdtlsForForm15Child23 As XmlNode = xmlDoc.CreateElement("ns2", "AmtOfIncPaid", Ns)
                xmlnodeBasicdtlsForForm15Child23.AppendChild(xmlDoc.CreateTextNode(rows(0).Item("AmtIncomePaid").ToString()))
                Dim xmlnodeBasicdtlsForForm15Child24 As XmlNode = xmlDoc.CreateElement("ns2", "DateIncPaid", Ns)
                xmlnodeBasicdtlsForForm15Child24.AppendChild(xmlDoc.CreateTextNode(CDate(rows(0).Item("IncomePaidDate")).ToString("yyyy-MM-dd")))

                'newly added values

                Dim recordTypeVal As String = String.Empty
                ' Maps the stored record type to a one-letter code, case-insensitively via Option
                ' Compare Text. Anything else, including blank, writes an empty RecordType
                ' element.
                Select Case rows(0).Item("RecordType").ToString()
                    Case "Deletion"
                        recordTypeVal = "D"
                    Case "Addition"
                        recordTypeVal = "A"
                    Case "Update"
                        recordTypeVal = "U"
                    Case Else

                        recordTypeVal = ""
                End Select

                Dim xmlnodeBasicdtlsForForm15Child25 As XmlNode = xmlDoc.CreateElement("ns2", "RecordType", Ns)
                xmlnodeBasicdtlsForForm15Child25.AppendChild(xmlDoc.CreateTextNode(recordTypeVal.ToString()))

                ' The append order here decides the element order written under Basicdtls.
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child1)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child2)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child3)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child4)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child5)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child6)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child7)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child8)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child9)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child10)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child11)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child12)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child13)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child14)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child15)
                If CInt(rows(0).Item("WhetherIncomeTax")) = 0 Then
                    xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child16) 'Latest Asst Year if Rows(0).Item("WhetherIncomeTax")=0
                End If

                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child17)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child18)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child19)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child20)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child21)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child22)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child23)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child24)
                xmlnodeBasicdtlsForForm15H.AppendChild(xmlnodeBasicdtlsForForm15Child25)

                xmlnodePart.AppendChild(xmlnodeBasicdtlsForForm15H)

                'For Form15GH Income details node  
                Dim xindex As Integer = 0
                ' Income rows are matched to the deductee by the same DeducteeID filter as the
                ' declaration row; there may be zero or many.
                Dim IncomeDetailsRows() As DataRow = DtAllIncomeDetailsForm15GH.Select("[DeducteeID]='" & r.Item("DeducteeId").ToString() & "'")
                ' One IncomeDtls container per deductee holds all its IncomeDtl entries. With no
                ' income rows it is never attached to Part1.
                Dim xmlnodeIncomeDetails As XmlNode = xmlDoc.CreateElement("ns2", "IncomeDtls", Ns)
                For xindex = 0 To IncomeDetailsRows.Length - 1

                    Dim xmlnodeIncomeDtl As XmlNode = xmlDoc.CreateElement("ns2", "IncomeDtl", Ns)
                    xmlnodeIncomeDetails.AppendChild(xmlnodeIncomeDtl)

                    Dim xmlnodeSrl As XmlNode = xmlDoc.CreateElement("ns2", "SrlNo", Ns)
                    ' SrlNo is taken from the DeducteeCode column of the income row.
                    xmlnodeSrl.AppendChild(xmlDoc.CreateTextNode(IncomeDetailsRows(xindex).Item("DeducteeCode").ToString()))
                    Dim xmlnodeIDNumber As XmlNode = xmlDoc.CreateElement("ns2", "IdenficationNum", Ns)
                    xmlnodeIDNumber.AppendChild(xmlDoc.CreateTextNode(IncomeDetailsRows(xindex).Item("IDNumberOrAccountNo").ToString().ToUpper()))
                    Dim xmlnodeNatureOfIncome As XmlNode = xmlDoc.CreateElement("ns2", "NatureOfInc", Ns)
                    xmlnodeNatureOfIncome.AppendChild(xmlDoc.CreateTextNode(IncomeDetailsRows(xindex).Item("NatureOfIncome").ToString().ToUpper()))
                    Dim xmlnodeDeductSection As XmlNode = xmlDoc.CreateElement("ns2", "DeductSection", Ns)
                    xmlnodeDeductSection.AppendChild(xmlDoc.CreateTextNode(IncomeDetailsRows(xindex).Item("SectionUnderTaxDeduductible").ToString()))
                    Dim xmlnodeDeductAmountOfIncome As XmlNode = xmlDoc.CreateElement("ns2", "AmtOfInc", Ns)
                    xmlnodeDeductAmountOfIncome.AppendChild(xmlDoc.CreateTextNode(IncomeDetailsRows(xindex).Item("AmtIncomePaid").ToString()))

                    xmlnodeIncomeDtl.AppendChild(xmlnodeSrl)
                    xmlnodeIncomeDtl.AppendChild(xmlnodeIDNumber)
                    xmlnodeIncomeDtl.AppendChild(xmlnodeNatureOfIncome)
                    xmlnodeIncomeDtl.AppendChild(xmlnodeDeductSection)
                    xmlnodeIncomeDtl.AppendChild(xmlnodeDeductAmountOfIncome)

                    ' Re-appending the same IncomeDtl only moves it to the end, where it already
                    ' is, so each income row yields one IncomeDtl.
                    xmlnodeIncomeDetails.AppendChild(xmlnodeIncomeDtl)

                    ' Repeated appends of the same container move it rather than copying it, so
                    ' Part1 ends with one IncomeDtls after Basicdtls.
                    xmlnodePart.AppendChild(xmlnodeIncomeDetails)
                Next

                xmlnodeDutChalChild1.AppendChild(xmlnodePart)
                ' Same move behaviour: Form15HDtls keeps a single Part1Dtls that collects every
                ' Part1.
                xmlnodeDutChal.AppendChild(xmlnodeDutChalChild1)
            Next

            ' Form15HDtls is added after FormCreationInfo, giving the root its two children in
            ' that order.
            xmlDoc.ChildNodes.Item(1).AppendChild(xmlnodeDutChal)

            Dim fileDialogOpen As New SaveFileDialog()
            fileDialogOpen.Filter = "xml File (*.xml)|*.xml"
            fileDialogOpen.InitialDirectory = "c:\ValidatedData"
            fileDialogOpen.FilterIndex = 0
            Dim FileType As String = ""
            ' Cancelling the dialog leaves strFileName empty, and the method exits below without
            ' validating or zipping.
            If fileDialogOpen.ShowDialog() = DialogResult.OK Then
                strFileName = fileDialogOpen.FileName
                ' Save writes the document with the UTF-8 declaration from the template string.
                xmlDoc.Save(strFileName)
                xmlDoc = Nothing

                Dim content As String = File.ReadAllText(strFileName)
                ' Removes the xmlns="" declarations the writer added to the unprefixed header
                ' elements, so they fall back to the root's default namespace in the file on disk.
                content = content.Replace("xmlns=""""", "")
                File.WriteAllText(strFileName, content)
            End If

            ' In Visual Basic, comparing a String to Nothing is the same as comparing it to "", so
            ' both tests cover the cancelled-dialog case.
            If strFileName = Nothing Or strFileName = "" Then
                Exit Sub
            Else
                Dim res As Object
                ' A fresh buffer means only this run's validation messages are shown;
                ' ValidationHandlerList writes into it.
                sbValError = New StringBuilder()
                res = MessageBox.Show("Do you want to validate XML file?", "Form 15H XML validation.", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                ' Answering No skips validation, but the zip is still created below.
                If (res = DialogResult.Yes) Then
                    ' A True result shows the success box. Collected errors, whether from the
                    ' schema handler or an exception, are shown afterwards in one message.
                    If ValidateXML(strFileName, "15H") = True Then
                        ShowMessage("File validated Successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                    If sbValError.Length > 0 Then
                        ShowMessage(sbValError.ToString(), MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                End If
                Dim strDsnType As String = Mid(Path.GetDirectoryName(strFileName), Path.GetDirectoryName(strFileName).LastIndexOf("\") + 2)

                ' The zip is made whether validation passed, failed or was skipped.
                CreateZipFromXml(strFileName, "Form15H_eTDS")
                ShowMessage("Zip File with XML File For Form 15H has Saved.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the four quarter acknowledgement numbers only when the text boxes pass validation and
    ''' an organisation is selected; otherwise it exits with the panel still open.
    ''' </summary>
    Private Sub butOk_Click(sender As System.Object, e As System.EventArgs) Handles butOk.Click
        Try
            If validateAcknowledgementNumber() = True Then
                If Len(My.Settings.gCurrentOrgID.ToString()) <= 0 Then
                    getMessageBox("No Organization Selected to add Ackhnowledgment Number")
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
            D_OrgCode = My.Settings.gCurrentOrgID.ToString()
            ' Delete-then-insert replaces any stored row for this organisation, form code and
            ' year, leaving one row per key. The year key is the first four characters of
            ' gCurrentFinyear, e.g. 2023 gives "2023".
            DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(CStr(gCurrentFinyear), 4))
            ' Both helpers log their own errors without rethrowing, so a failed delete does not
            ' stop the insert.
            AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), Strings.Left(CStr(gCurrentFinyear), 4), Trim(txtFirstQ.Text), Trim(txtSecondQ.Text), Trim(txtThirdQ.Text), Trim(txtFourthQ.Text))
            ' Pulls the panel back inside the form's width if it sits past the right edge, then
            ' hides it.
            If pnlAcknowledgement.Left > Me.Width - pnlAcknowledgement.Width Then
                pnlAcknowledgement.Left = Me.Width - pnlAcknowledgement.Width
            End If
            pnlAcknowledgement.Visible = False
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
            Exit Sub
        End Try
    End Sub

    Private Sub butCancel_Click(sender As System.Object, e As System.EventArgs) Handles butCancel.Click
        ' Hides the panel without saving anything typed into the text boxes.
        pnlAcknowledgement.Visible = False
    End Sub

    Sub DeleteAcknowledgmentNumber(ByVal orgID As String, ByVal FormCode As String, ByVal finyear As String)
        Try
            ' String values have single quotes doubled before being placed in quotes; finyear is
            ' inserted unquoted, so it must be numeric text.
            qs = "delete from AcknowledgementMaster15GH where orgid='" & Replace(orgID, "'", "''") & "' and Finyear=" & finyear & " and FormCode='" & Replace(FormCode, "'", "''") & "'"
            executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Exit Sub
        End Try
    End Sub
    Sub AddAcknowledgmentNumber(ByVal orgID As String, ByVal FormCode As String, ByVal finyear As String, ByVal Acknowledgement1 As String, ByVal Acknowledgement2 As String, ByVal Acknowledgement3 As String, ByVal Acknowledgement4 As String)
        Try
            ' Each saved row gets a new GUID as its first column.
            Dim gAcknowledgementMasterId As String = Guid.NewGuid().ToString()
            ' Positional insert: values go in table column order (id, organisation, year, form
            ' code, then the first to fourth quarter numbers).
            qs = "insert into AcknowledgementMaster15GH values ('" & gAcknowledgementMasterId & "','" & Replace(orgID, "'", "''") & "'," & finyear & ",'" & Replace(FormCode, "'", "''") & "','" & Replace(Acknowledgement1, "'", "''") & "','" & Replace(Acknowledgement2, "'", "''") & "','" & Replace(Acknowledgement3, "'", "''") & "','" & Replace(Acknowledgement4, "'", "''") & "')"
            executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns an open reader over the matching rows, or Nothing if building or running the query
    ''' throws; callers must check for Nothing.
    ''' </summary>
    Public Function getAcknowledgmentNumber(ByVal orgID As String, ByVal FormCode As String, ByVal finyear As String) As OleDbDataReader
        Dim dr As OleDbDataReader = Nothing
        Try
            qs = "select * from AcknowledgementMaster15GH where orgid='" & Replace(orgID, "'", "''") & "' and Finyear=" & finyear & " and FormCode='" & Replace(FormCode, "'", "''") & "'"
            dr = getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return dr
        End Try
        Return dr
    End Function

    Private Function validateAcknowledgementNumber() As Boolean
        Try
            ' Any year after 2009 passes at once, so the per-box checks below run only for 2009
            ' and earlier.
            If gCurrentFinyear > 2009 Then
                Return True
            End If

            ' A blank box is allowed; a box is rejected only when it holds non-blank, non-numeric
            ' text, and focus moves to it.
            If (Not IsNumeric(txtFirstQ.Text.Trim())) And Not txtFirstQ.Text.Trim() = "" Then
                getMessageBox("Invalid First Quarter Acknowledgement Number ")
                txtFirstQ.Focus()
                Return False
            End If

            If (Not IsNumeric(txtSecondQ.Text.Trim())) And Not txtSecondQ.Text.Trim() = "" Then
                getMessageBox("Invalid Second Quarter Acknowledgement Number ")
                txtSecondQ.Focus()
                Return False
            End If

            If (Not IsNumeric(txtThirdQ.Text.Trim())) And Not txtThirdQ.Text.Trim() = "" Then
                getMessageBox("Invalid Third Quarter Acknowledgement Number ")
                txtThirdQ.Focus()
                Return False
            End If

            If (gCurrentFinyear.ToString() = "2011".ToString() Or gCurrentFinyear.ToString() = "2012".ToString()) Then
                If (Not IsNumeric(txtFourthQ.Text.Trim())) And Not txtFourthQ.Text.Trim() = "" Then
                    getMessageBox("Invalid Fourth Quarter Acknowledgement Number ")
                    txtFourthQ.Focus()
                    Return False
                Else
                    Return True
                End If
            Else
                ' Besides blank and numeric values, the fourth box also accepts this exact
                ' sentence, compared case-insensitively under Option Compare Text.
                If (Not IsNumeric(txtFourthQ.Text.Trim())) And Not txtFourthQ.Text.Trim() = "" And Not txtFourthQ.Text.Trim() = "Not available as the last quarterly statement is yet to be furnished" Then
                    getMessageBox("Invalid Fourth Quarter Acknowledgement Number ")
                    txtFourthQ.Focus()
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the file through a schema-validating reader and returns False if any validation event
    ''' fires or any exception occurs, such as a missing file, malformed XML or a missing XSD.
    ''' Messages go to sbValError.
    ''' </summary>
    Public Function ValidateXML(ByVal XmlFilename As String, ByVal FormType As String) As Boolean
        ' m_success is shared with ValidationHandlerList, which clears it on each schema error
        ' raised during the Read loop.
        m_success = True 'Start with success
        Try
            Dim xmlReaderSettings As XmlReaderSettings = New XmlReaderSettings()
            Dim xmlSchemaSet As XmlSchemaSet = New XmlSchemaSet()
            ' "15G" picks Form15G.xsd; every other FormType, including "15H", uses Form15H.xsd.
            ' Both are loaded from the XML folder under the application's startup path.
            If FormType = "15G" Then
                xmlSchemaSet.Add(Nothing, Application.StartupPath & "\XML\Form15G.xsd")
            Else
                xmlSchemaSet.Add(Nothing, Application.StartupPath & "\XML\Form15H.xsd")
            End If

            xmlReaderSettings.Schemas = xmlSchemaSet
            xmlReaderSettings.ValidationType = ValidationType.Schema

            ' With a handler attached, schema errors are reported through it instead of being
            ' thrown, so the read loop carries on and collects all of them.
            AddHandler xmlReaderSettings.ValidationEventHandler, AddressOf Me.ValidationHandlerList

            ' create a reader 
            Dim isAstPan As Boolean = False
            Using xmlReader As XmlReader = XmlReader.Create(XmlFilename, xmlReaderSettings)
                'Read every node in the xml file
                While xmlReader.Read()
                    If isAstPan AndAlso xmlReader.NodeType = XmlNodeType.Text AndAlso xmlReader.Value.Trim() <> "" Then
                        isAstPan = False
                        PanNumber = xmlReader.Value
                    End If
                    If xmlReader.NodeType = XmlNodeType.Element AndAlso xmlReader.LocalName = "AssesseePAN" Then
                        isAstPan = True
                    End If
                End While
            End Using
        Catch ex As Exception
            m_success = False
            ' sbValError may be Nothing if ValidateXML is called before a buffer was created, so
            ' the message is appended only when one exists.
            If sbValError IsNot Nothing Then sbValError.AppendLine("Validation error : " + ex.Message)
        End Try
        Return m_success
    End Function

    ''' <summary>
    ''' Records one schema error together with the most recently read PAN and the reader's line
    ''' number, then a separator line. It assumes sbValError has already been created.
    ''' </summary>
    Private Sub ValidationHandlerList(sender As Object, args As ValidationEventArgs)
        ' sender is read late-bound to fetch LineNumber from the validating reader.
        Dim LineNumber As Int32 = Convert.ToInt32(sender.LineNumber)
        m_success = False
        sbValError.AppendLine("Validation error : " + args.Message + " for PAN : " + PanNumber + " and LineNumber : " & LineNumber)
        sbValError.AppendLine("---------------------------------------------------------------------------------------------------------------------------------------------")
    End Sub

    ''' <summary>
    ''' Deletes every .xml file under folderPath, including subfolders. There is no error handling
    ''' here, so a locked or missing file raises to the caller.
    ''' </summary>
    Sub DeleteXMLFiles(folderPath As String)
        For Each foundFile As String In My.Computer.FileSystem.GetFiles( _
        folderPath, FileIO.SearchOption.SearchAllSubDirectories, "*.xml")
            My.Computer.FileSystem.DeleteFile(foundFile)
        Next
    End Sub

    ''' <summary>
    ''' gCurrentQuarter is already updated when refreshGrid runs.
    ''' </summary>
    Private Sub TlsCmbQuarter_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles TlsCmbQuarter.SelectedIndexChanged
        SetCmbQtrvalueindex()
        refreshGrid()
    End Sub
    ''' <summary>
    ''' Maps combo positions 0 to 3 onto quarters 1 to 4. Any other index, such as -1 with no
    ''' selection, leaves gCurrentQuarter unchanged.
    ''' </summary>
    Private Sub SetCmbQtrvalueindex()
        If TlsCmbQuarter.SelectedIndex = 0 Then
            gCurrentQuarter = 1
        ElseIf TlsCmbQuarter.SelectedIndex = 1 Then
            gCurrentQuarter = 2
        ElseIf TlsCmbQuarter.SelectedIndex = 2 Then
            gCurrentQuarter = 3
        ElseIf TlsCmbQuarter.SelectedIndex = 3 Then
            gCurrentQuarter = 4
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the grid panel layout whenever Panel4 is shown or hidden.
    ''' </summary>
    Private Sub Panel4_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel4.VisibleChanged
        GridPanelSize()
    End Sub

End Class
