' Builds the quarterly Form 15G XML return and routes Form 15H generation from the form's command
' bar buttons. Each button handler calls GetRecords first, which fills the shared tables
' dtAllDedDetails, DtAllDedDetailsForm15GH and DtAllIncomeDetailsForm15GH and sets
' gCurrentQuarter. The handler then checks the acknowledgement number for revised filings and
' picks the regular or revised generator. The generators do not reload anything, so GetRecords
' must run before them. GenerateXMLFor15G turns those tables into an XmlDocument, saves it where
' the user chooses, optionally validates it, and packs it into a zip. Option Compare Text makes VB
' string comparisons case-insensitive, so a quarter label such as "quarter-2" still matches
' "Quarter-2".
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager

Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text
Imports System.IO.Compression
Imports Telerik.WinControls.UI

Partial Public Class FrmEditTransaction15GH
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handles the Form 15G generate button by loading 15G rows, confirming the acknowledgement
    ''' number when the filing is revised, and calling the matching generator.
    ''' </summary>
    Private Sub CommandBarButtonGenerateXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButtonGenerateXML.Click
        ' Unregistered users only see the demo dialog; no data is read and no file is produced.
        If bRegisteredUser = False Then
            frmDemo.ShowDialog()
        Else
            Try
                ' A revised filing needs the acknowledgement number of the earlier filing.
                ' When it is empty, or the user answers No, the entry panel is shown and
                ' generation stops. The user must run it again after entering the number.
                ' GetRecords refreshes gCurrentQuarter, which the acknowledgement lookup reads.
                GetRecords("15G")
                If IsRevised15GH Then

                    ' The lookup depends on gCurrentQuarter, so it would use a stale quarter if it
                    ' ran before GetRecords.
                    AckNumber15GH = GetandFillAchnoledgement(gCurrentQuarter, "15G")
                    If AckNumber15GH.ToString.Length = 0 Then
                        ' AckFormName is set together with showing the panel, so the form the
                        ' entered number belongs to (15G here) is recorded.
                        AckFormName = "15G"
                        ShowMessage("Please Enter Acknowledgement Number", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                        pnlAcknowledgement.Visible = True
                        pnlAcknowledgement.BringToFront()
                        Exit Sub
                    Else
                        ' Answering Yes continues with the stored number. Answering No reopens the
                        ' entry panel and ends this run without generating anything.
                        If ShowMessage("Your enter Acknowledgement Number is  " + AckNumber15GH + vbNewLine + "If No then . Please enter the correct acknowledgement no.", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.No Then
                            AckFormName = "15G"
                            pnlAcknowledgement.Visible = True
                            pnlAcknowledgement.BringToFront()
                            Exit Sub
                        End If

                    End If

                End If
                ' dtAllDedDetails comes back as an empty TableAllDed when no 15G rows matched, so
                ' that case lands in the "NO Basic Details" message below. The income table has to
                ' have rows too before generation starts.
                If (dtAllDedDetails.Rows.Count > 0) Then
                    If (DtAllIncomeDetailsForm15GH.Rows.Count > 0) Then

                        ' The revised generator is picked by the same IsRevised15GH flag that
                        ' GetRecords used to choose the revised tables, so the data and the XML
                        ' layout match.
                        If IsRevised15GH Then
                            ShowMessage("Entries with flag addition/update/deletion only will be considered for generation purpose.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing)
                            GenerateXMLFor15GRevised()
                        Else
                            GenerateXMLFor15G()
                        End If


                    Else
                        ' Reads the selected quarter text for the message. If no quarter is
                        ' selected, SelectedItems(0) throws and the Catch below reports it.
                        ShowMessage("NO Income Details found for Form 15G in " & Me.TlsCmbQuarter.SelectedItems(0).Text & "", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If


                Else
                    ShowMessage("NO Basic Details found for Form 15G in " & Me.TlsCmbQuarter.SelectedItems(0).Text & "", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If


            Catch ex As Exception
                ' Any exception from loading or generation is logged and shown to the user instead
                ' of closing the form.
                Clslogger.LogInfo(ex)
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Handles the Form 15H button the same way as the 15G handler, with "15H" passed to every
    ''' lookup, panel tag and generator.
    ''' </summary>
    Private Sub CommandBarButtonGenerate15H_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButtonGenerate15H.Click
        If bRegisteredUser = False Then
            frmDemo.ShowDialog()
        Else
            Try

                ' FormType "15H" limits every query in GetRecords to 15H rows, so 15G data never
                ' reaches the 15H generators.
                GetRecords("15H")
                If IsRevised15GH Then

                    ' Reads the acknowledgement number for the quarter that GetRecords has just
                    ' set.
                    AckNumber15GH = GetandFillAchnoledgement(gCurrentQuarter, "15H")
                    If AckNumber15GH.ToString.Length = 0 Then
                        AckFormName = "15H"
                        ShowMessage("Please Enter Acknowledgement Number", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                        pnlAcknowledgement.Visible = True
                        pnlAcknowledgement.BringToFront()
                        Exit Sub
                    Else
                        ' Answering No shows the entry panel and stops, and the button must be
                        ' clicked again after the number is entered.
                        If ShowMessage("Your enter Acknowledgement Number is  " + AckNumber15GH + vbNewLine + "If No then . Please enter the correct acknowledgement no.", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.No Then
                            AckFormName = "15H"
                            pnlAcknowledgement.Visible = True
                            pnlAcknowledgement.BringToFront()
                            Exit Sub
                        End If

                    End If

                End If

                ' The same two checks apply as for 15G: deductee master rows first, then income
                ' rows.
                If (dtAllDedDetails.Rows.Count > 0) Then
                    If (DtAllIncomeDetailsForm15GH.Rows.Count > 0) Then
                        If IsRevised15GH Then
                            ShowMessage("Entries with flag addition/update/deletion only will be considered for generation purpose.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing)
                            ' In a revised run, only the rows GetRecords loaded with a non-empty
                            ' RecordType are available to this generator.
                            GenerateXMLFor15HRevised()
                        Else
                            GenerateXMLFor15H()
                        End If

                    Else
                        ShowMessage("NO Income Details found for Form 15H in " & Me.TlsCmbQuarter.SelectedItems(0).Text & "", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                Else
                    ShowMessage("NO Basic Details found for Form 15H in " & Me.TlsCmbQuarter.SelectedItems(0).Text & "", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If


            Catch ex As Exception
                Clslogger.LogInfo(ex)
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Loads the rows one generation run needs into shared form fields: the per-deductee form rows,
    ''' their income rows, and the matching deductee master rows. It also sets gCurrentQuarter from
    ''' the quarter combo box.
    ''' </summary>
    Private Sub GetRecords(ByVal FormType As String)
        Dim FileName As String = ""
        Try

            Dim strCrntQuat As String

            Dim CurrentQuarter As String = Me.TlsCmbQuarter.SelectedItems(0).Text.ToString

            ' Maps the combo text to the quarter code used in SQL and to the number kept in
            ' gCurrentQuarter; for example "Quarter-3" becomes "Q3" and 3. Any other text falls
            ' back to "Q1" and 1.
            If CurrentQuarter = "Quarter-1" Then
                strCrntQuat = "Q1"
                gCurrentQuarter = 1

            ElseIf CurrentQuarter = "Quarter-2" Then
                strCrntQuat = "Q2"
                gCurrentQuarter = 2

            ElseIf CurrentQuarter = "Quarter-3" Then
                strCrntQuat = "Q3"
                gCurrentQuarter = 3

            ElseIf CurrentQuarter = "Quarter-4" Then
                strCrntQuat = "Q4"
                gCurrentQuarter = 4


            Else
                strCrntQuat = "Q1"
                gCurrentQuarter = 1

            End If

            Clslogger.LogInfo("Entering getRecords")

            ' A revised run reads the Revised tables and keeps only rows with a non-empty
            ' RecordType. A regular run reads the regular tables and keeps only rows whose
            ' RecordType is empty.
            If IsRevised15GH Then
                ' Organisation, quarter and form type are concatenated into the SQL as quoted
                ' strings, while the financial year goes in unquoted as a number.
                DtAllDedDetailsForm15GH = ReturnDT("SELECT * FROM TableForm15GHRevised where OrgId ='" & My.Settings.gCurrentOrgID & "' AND Quarter ='" & strCrntQuat & "' AND finyear =" & My.Settings.GFiancialYear & " and CorrectionType='Revised' AND RecordType<>'' And FormType='" & FormType.ToString() & "' ")
                ' Table names are set on each result so the DataTables can be told apart where the
                ' table name is read.
                DtAllDedDetailsForm15GH.TableName = "TableForm15GHRevised"

                DtAllIncomeDetailsForm15GH = ReturnDT("SELECT * FROM IncomeDetailsForm15GHRevised where OrgId ='" & My.Settings.gCurrentOrgID & "' AND Quarter ='" & strCrntQuat & "' AND finyear =" & My.Settings.GFiancialYear & " and CorrectionType='Revised'  AND RecordType<>'' And FormType='" & FormType.ToString() & "' ")
                DtAllIncomeDetailsForm15GH.TableName = "IncomeDetailsForm15GHRevised"
            Else
                DtAllDedDetailsForm15GH = ReturnDT("SELECT * FROM TableForm15GH where OrgId ='" & My.Settings.gCurrentOrgID & "' AND Quarter ='" & strCrntQuat & "' AND finyear =" & My.Settings.GFiancialYear & " and CorrectionType='Regular'  AND RecordType='' And FormType='" & FormType.ToString() & "' ")
                DtAllDedDetailsForm15GH.TableName = "TableForm15GH"

                DtAllIncomeDetailsForm15GH = ReturnDT("SELECT * FROM IncomeDetailsForm15GH where OrgId ='" & My.Settings.gCurrentOrgID & "' AND Quarter ='" & strCrntQuat & "' AND finyear =" & My.Settings.GFiancialYear & " and CorrectionType='Regular'  AND RecordType='' And FormType='" & FormType.ToString() & "' ")
                DtAllIncomeDetailsForm15GH.TableName = "IncomeDetailsForm15GH"

            End If

            ' Builds the IN list from every deductee that has a form row; for example, IDs 7 and 9
            ' give "'7','9',", and the trailing comma is removed below to give "'7','9'".
            Dim strDedID As New StringBuilder()
            For Each drDedID As DataRow In DtAllDedDetailsForm15GH.Rows
                strDedID.AppendFormat("'{0}',", drDedID("DeducteeId").ToString())

            Next

            ' With no form rows, the list stays empty. An empty, column-less TableAllDed is stored
            ' so that the callers' Rows.Count check sees zero instead of a stale table.
            If strDedID.Length <> 0 Then
                strDedID.Remove(strDedID.Length - 1, 1)
            Else
                dtAllDedDetails = New DataTable("TableAllDed")
                Exit Sub
            End If

            ' Loads the master records only for the deductees found above. A deductee listed twice
            ' in the form rows still comes back once, because IN ignores duplicates.
            dtAllDedDetails = ReturnDT("SELECT * FROM DeducteeMaster15GH where OrgId ='" & My.Settings.gCurrentOrgID & "' AND FormType ='" & FormType & "' AND DeducteeID in (" & strDedID.ToString() & ")")
            dtAllDedDetails.TableName = "TableAllDed"

        Catch ex As Exception
            ' Exceptions are logged here and not rethrown, so the caller carries on with whatever
            ' the shared tables were left holding.
            getErrorMsg()
            Clslogger.LogInfo(ex)

        Finally
            Clslogger.LogInfo("Leaving getRecords")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the regular Form 15G XML. It has a FormCreationInfo header, then Form15GDtls holding
    ''' one Part1 per deductee, each with basic details and income lines, followed by save, optional
    ''' validation and zipping.
    ''' </summary>
    Private Sub GenerateXMLFor15G()
        Try
            Dim CurrentQuarter As String
            Dim strCrntQuat As String
            Dim FileName As String = ""
            ' The template root carries two namespaces: the "common" one as the default and the
            ' FORM15G one bound to the ns2 prefix.
            Dim strXML As String = "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><ns2:FORM15G xmlns=""http://incometaxindiaefiling.gov.in/common"" xmlns:ns2=""http://incometaxindiaefiling.gov.in/FORM15G""></ns2:FORM15G>"
            Dim XmlDoc As New XmlDocument()
            XmlDoc.LoadXml(strXML)
            ' Despite its name, defaultNamespace holds the URI bound to ns2, and every ns2 element
            ' below is created in it. CheckAttr keeps the default xmlns value so it can be put
            ' back on the root before saving.
            Dim defaultNamespace As String = XmlDoc.DocumentElement.GetNamespaceOfPrefix("ns2")
            Dim CheckAttr As String = XmlDoc.DocumentElement.GetAttribute("xmlns")
            'Creation Part executed by Deductor

            Dim nodeFormCreationInfo As XmlNode = XmlDoc.CreateElement("ns2", "FormCreationInfo", defaultNamespace)
            ' Elements created without a namespace, such as CreationInfo, are in the empty
            ' namespace, so saving them under the root's default namespace writes xmlns="" on
            ' them. The text replace after saving removes that, so in the file they fall into the
            ' root's default namespace.
            Dim nodeCreationInfo As XmlNode = XmlDoc.CreateElement("CreationInfo")

            Dim nodeSWVersionNo As XmlNode = XmlDoc.CreateElement("SWVersionNo")
            Dim nodeSWCreatedBy As XmlNode = XmlDoc.CreateElement("SWCreatedBy")
            Dim nodeXMLCreatedBy As XmlNode = XmlDoc.CreateElement("XMLCreatedBy")
            Dim nodeXMLCreationDate As XmlNode = XmlDoc.CreateElement("XMLCreationDate")
            nodeSWVersionNo.AppendChild(XmlDoc.CreateTextNode("1.0"))
            nodeSWCreatedBy.AppendChild(XmlDoc.CreateTextNode("ITD_JAVA_UTILITY"))
            nodeXMLCreatedBy.AppendChild(XmlDoc.CreateTextNode("ITD_JAVA_UTILITY"))
            ' The creation date is today's date in yyyy-MM-dd form.
            nodeXMLCreationDate.AppendChild(XmlDoc.CreateTextNode(DateTime.Now.ToString("yyyy-MM-dd")))
            nodeCreationInfo.AppendChild(nodeSWVersionNo)
            nodeCreationInfo.AppendChild(nodeSWCreatedBy)
            nodeCreationInfo.AppendChild(nodeXMLCreatedBy)
            nodeCreationInfo.AppendChild(nodeXMLCreationDate)
            nodeFormCreationInfo.AppendChild(nodeCreationInfo)
            nodeFormCreationInfo.ChildNodes.Item(0).Attributes.RemoveAll()
            ' ChildNodes.Item(1) is the root element, because Item(0) is the XML declaration that
            ' LoadXml read from the template.
            XmlDoc.ChildNodes.Item(1).AppendChild(nodeFormCreationInfo)
            ' Removes the root's namespace declaration attributes. The default xmlns is restored
            ' from CheckAttr before saving, and the ns2 declaration is still written because the
            ' root and the ns2 elements carry that prefix and URI.
            XmlDoc.ChildNodes.Item(1).Attributes.RemoveAll()

            ' Form detail part
            Dim FormDetail As XmlNode = XmlDoc.CreateElement("Form_Details")
            FormDetail.Attributes.RemoveNamedItem("xmlns")
            Dim nodeFormName As XmlNode = XmlDoc.CreateElement("FormName")
            Dim nodeAssessmentYear As XmlNode = XmlDoc.CreateElement("AssessmentYear")
            Dim nodeSchemaVer As XmlNode = XmlDoc.CreateElement("SchemaVer")
            Dim nodeFormVer As XmlNode = XmlDoc.CreateElement("FormVer")

            nodeFormName.AppendChild(XmlDoc.CreateTextNode("FORM15G"))
            ' The assessment year is written as gCurrentFinyear plus one, while FinancialYr and
            ' PreviousYr below use gCurrentFinyear unchanged.
            nodeAssessmentYear.AppendChild(XmlDoc.CreateTextNode((gCurrentFinyear + 1).ToString()))
            nodeSchemaVer.AppendChild(XmlDoc.CreateTextNode("V1.0"))
            nodeFormVer.AppendChild(XmlDoc.CreateTextNode("1.0"))

            FormDetail.AppendChild(nodeFormName)
            FormDetail.AppendChild(nodeAssessmentYear)
            FormDetail.AppendChild(nodeSchemaVer)
            FormDetail.AppendChild(nodeFormVer)
            nodeFormCreationInfo.AppendChild(FormDetail)
            ' nodeFormCreationInfo is already the root's only child, so this append moves it to
            ' the same place and the root still has one FormCreationInfo.
            XmlDoc.ChildNodes.Item(1).AppendChild(nodeFormCreationInfo)

            ''' Form Data Part

            CurrentQuarter = Me.TlsCmbQuarter.SelectedItems(0).Text.ToString

            ' Repeats GetRecords' quarter mapping to get the quarter code for the Quarter element,
            ' and sets gCurrentQuarter to the same value again.
            If CurrentQuarter = "Quarter-1" Then
                strCrntQuat = "Q1"
                gCurrentQuarter = 1

            ElseIf CurrentQuarter = "Quarter-2" Then
                strCrntQuat = "Q2"
                gCurrentQuarter = 2

            ElseIf CurrentQuarter = "Quarter-3" Then
                strCrntQuat = "Q3"
                gCurrentQuarter = 3

            ElseIf CurrentQuarter = "Quarter-4" Then
                strCrntQuat = "Q4"
                gCurrentQuarter = 4


            Else
                strCrntQuat = "Q1"
                gCurrentQuarter = 1

            End If

            Dim nodeForm15G As XmlNode = XmlDoc.CreateElement("ns2", "Form15GDtls", defaultNamespace)
            Dim nodeTAN As XmlNode = XmlDoc.CreateElement("ns2", "TAN", defaultNamespace)

            Dim nodeQuarter As XmlNode = XmlDoc.CreateElement("ns2", "Quarter", defaultNamespace)
            Dim nodeFinancialYear As XmlNode = XmlDoc.CreateElement("ns2", "FinancialYr", defaultNamespace)
            Dim nodeFilingType As XmlNode = XmlDoc.CreateElement("ns2", "FilingType", defaultNamespace)

            nodeTAN.AppendChild(XmlDoc.CreateTextNode(gCurrentTaNNo.ToString()))
            nodeQuarter.AppendChild(XmlDoc.CreateTextNode(strCrntQuat))
            nodeFinancialYear.AppendChild(XmlDoc.CreateTextNode(gCurrentFinyear.ToString()))
            ' Filing type "O" is fixed here; this generator only handles the regular, non-revised
            ' filing.
            nodeFilingType.AppendChild(XmlDoc.CreateTextNode("O"))

            nodeForm15G.AppendChild(nodeTAN)
            nodeForm15G.AppendChild(nodeQuarter)
            nodeForm15G.AppendChild(nodeFinancialYear)
            nodeForm15G.AppendChild(nodeFilingType)

            Dim strNodeType As String = ""
            Dim nodePart1Dtls As XmlNode = XmlDoc.CreateElement("ns2", "Part1Dtls", defaultNamespace)

            ' Adds one Part1 for each deductee master row that GetRecords loaded.
            For Each dr As DataRow In dtAllDedDetails.Rows
                ' RecState 0, 1 and 2 map to RES, NRI and NOR. strNodeType is declared outside the
                ' loop, so any other value keeps the previous row's status, or "" on the first
                ' row.
                Select Case dr("RecState")
                    Case 0
                        strNodeType = "RES"
                    Case 1
                        strNodeType = "NRI"
                    Case 2
                        strNodeType = "NOR"
                End Select
                Dim NodePart1 As XmlNode = XmlDoc.CreateElement("ns2", "Part1", defaultNamespace)

                Dim NodeBasicDetails As XmlNode = XmlDoc.CreateElement("ns2", "Basicdtls", defaultNamespace)
                Dim NodeAssesseeName As XmlNode = XmlDoc.CreateElement("ns2", "AssesseeName", defaultNamespace)
                Dim NodeAssesseePAN As XmlNode = XmlDoc.CreateElement("ns2", "AssesseePAN", defaultNamespace)
                Dim NodeStatus As XmlNode = XmlDoc.CreateElement("ns2", "Status", defaultNamespace)
                Dim NodeResidentialStatus As XmlNode = XmlDoc.CreateElement("ns2", "ResidentialStatus", defaultNamespace)
                Dim NodePreviousYr As XmlNode = XmlDoc.CreateElement("ns2", "PreviousYr", defaultNamespace)
                Dim NodeFlatDoorNo As XmlNode = XmlDoc.CreateElement("ns2", "FlatDoorNo", defaultNamespace)
                Dim NodePremisesName As XmlNode = XmlDoc.CreateElement("ns2", "PremisesName", defaultNamespace)
                Dim NodeRoadOrStreet As XmlNode = XmlDoc.CreateElement("ns2", "RoadOrStreet", defaultNamespace)
                Dim NodeLocalityOrArea As XmlNode = XmlDoc.CreateElement("ns2", "LocalityOrArea", defaultNamespace)
                Dim NodeCityOrTownOrDistrict As XmlNode = XmlDoc.CreateElement("ns2", "CityOrTownOrDistrict", defaultNamespace)
                Dim NodeStateCode As XmlNode = XmlDoc.CreateElement("ns2", "StateCode", defaultNamespace)
                Dim NodePinCode As XmlNode = XmlDoc.CreateElement("ns2", "PinCode", defaultNamespace)
                Dim NodeEmailAddress As XmlNode = XmlDoc.CreateElement("ns2", "EmailAddress", defaultNamespace)
                Dim NodeSTDcode As XmlNode = XmlDoc.CreateElement("ns2", "STDcode", defaultNamespace)
                Dim NodePhoneNo As XmlNode = XmlDoc.CreateElement("ns2", "PhoneNo", defaultNamespace)
                Dim NodeMobileNo As XmlNode = XmlDoc.CreateElement("ns2", "MobileNo", defaultNamespace)

                ' Only FirstName is written as the assessee name.
                NodeAssesseeName.AppendChild(XmlDoc.CreateTextNode(dr("FirstName").ToString))
                NodeAssesseePAN.AppendChild(XmlDoc.CreateTextNode(dr("PAN").ToString))
                NodeStatus.AppendChild(XmlDoc.CreateTextNode(dr("RecptType").ToString))
                NodeResidentialStatus.AppendChild(XmlDoc.CreateTextNode(strNodeType))
                NodePreviousYr.AppendChild(XmlDoc.CreateTextNode(gCurrentFinyear.ToString()))
                ' Address parts are upper-cased before writing; PIN, e-mail and phone fields are
                ' written as stored.
                NodeFlatDoorNo.AppendChild(XmlDoc.CreateTextNode(dr("FlatNo").ToString.ToUpper))
                NodePremisesName.AppendChild(XmlDoc.CreateTextNode(dr("Premises").ToString.ToUpper))
                NodeRoadOrStreet.AppendChild(XmlDoc.CreateTextNode(dr("Road").ToString.ToUpper))
                NodeLocalityOrArea.AppendChild(XmlDoc.CreateTextNode(dr("Area").ToString.ToUpper))
                NodeCityOrTownOrDistrict.AppendChild(XmlDoc.CreateTextNode(dr("City").ToString.ToUpper))
                ' The state code is left-padded to two digits, so "7" becomes "07", while "27" is
                ' unchanged.
                NodeStateCode.AppendChild(XmlDoc.CreateTextNode(dr("State").ToString.PadLeft(2, "0"c)))
                NodePinCode.AppendChild(XmlDoc.CreateTextNode(dr("PinCode").ToString))
                NodeEmailAddress.AppendChild(XmlDoc.CreateTextNode(dr("EmailId").ToString))
                NodeSTDcode.AppendChild(XmlDoc.CreateTextNode(dr("STDCode").ToString))
                NodePhoneNo.AppendChild(XmlDoc.CreateTextNode(dr("Telephone").ToString))
                NodeMobileNo.AppendChild(XmlDoc.CreateTextNode(dr("MobileNo").ToString))

                ' Finds this deductee's 15G form row, and only the first match is used. If no row
                ' matches, drF15G(0) throws and the outer Catch ends the whole generation with no
                ' file written.
                Dim drF15G As DataRow() = DtAllDedDetailsForm15GH.Select("[DeducteeID]='" & dr("DeducteeId").ToString & "'")

                Dim NodeTaxAssessedFlag As XmlNode = XmlDoc.CreateElement("ns2", "TaxAssessedFlag", defaultNamespace)
                ' WhetherIncomeTax 1 gives "N" and every other value gives "Y". CInt throws if the
                ' column is DBNull.
                NodeTaxAssessedFlag.AppendChild(XmlDoc.CreateTextNode(CStr(IIf(CInt(drF15G(0)("WhetherIncomeTax")) = 1, "N", "Y"))))

                Dim NodeLatestAsstYr As XmlNode = XmlDoc.CreateElement("ns2", "LatestAsstYr", defaultNamespace)

                ' LatestAsstYr is built only when WhetherIncomeTax is 0, so a value such as 2
                ' gives "Y" above with no LatestAsstYr element.
                If (CInt(drF15G(0)("WhetherIncomeTax")) = 0) Then
                    Dim strlatestyear As String = String.Empty
                    ' An empty latest assessment year falls back to the row's FinYear. Otherwise
                    ' the text before the first "-" is kept, so "X-Y" becomes "X".
                    If drF15G(0)("Ifyeslatestassessmentyear").ToString.Trim().Length = 0 Then
                        strlatestyear = drF15G(0)("FinYear").ToString
                    Else


                        Dim strtempFYear As String() = drF15G(0)("Ifyeslatestassessmentyear").ToString.Trim.Split("-"c)
                        strlatestyear = strtempFYear(0).ToString


                    End If
                    NodeLatestAsstYr.AppendChild(XmlDoc.CreateTextNode(strlatestyear.ToString))
                End If

                Dim NodeEstimatedInc As XmlNode = XmlDoc.CreateElement("ns2", "EstimatedInc", defaultNamespace)
                Dim NodeEstimatedTotalIncPrvYr As XmlNode = XmlDoc.CreateElement("ns2", "EstimatedTotalIncPrvYr", defaultNamespace)
                Dim NodeTotalNoOfForm15g As XmlNode = XmlDoc.CreateElement("ns2", "TotalNoOfForm15g", defaultNamespace)
                Dim NodeAggregateAmtForm15g As XmlNode = XmlDoc.CreateElement("ns2", "AggregateAmtForm15g", defaultNamespace)
                Dim NodeUniqueIdNumber As XmlNode = XmlDoc.CreateElement("ns2", "UniqueIdNumber", defaultNamespace)
                Dim NodeDeclarationDate As XmlNode = XmlDoc.CreateElement("ns2", "DeclarationDate", defaultNamespace)
                Dim NodeAmtOfIncPaid As XmlNode = XmlDoc.CreateElement("ns2", "AmtOfIncPaid", defaultNamespace)
                Dim NodeDateIncPaid As XmlNode = XmlDoc.CreateElement("ns2", "DateIncPaid", defaultNamespace)

                NodeEstimatedInc.AppendChild(XmlDoc.CreateTextNode(drF15G(0)("EstIncome").ToString))
                NodeEstimatedTotalIncPrvYr.AppendChild(XmlDoc.CreateTextNode(drF15G(0)("EstTotalIncome").ToString))
                NodeTotalNoOfForm15g.AppendChild(XmlDoc.CreateTextNode(drF15G(0)("TotalForm15G").ToString))
                NodeAggregateAmtForm15g.AppendChild(XmlDoc.CreateTextNode(drF15G(0)("AggregateAmt15g").ToString))
                NodeUniqueIdNumber.AppendChild(XmlDoc.CreateTextNode(drF15G(0)("UIDNumber").ToString))
                ' Both dates are converted with CDate and written as yyyy-MM-dd; a DBNull or
                ' unparsable value throws and stops generation.
                NodeDeclarationDate.AppendChild(XmlDoc.CreateTextNode(CDate(drF15G(0)("DeclarationDate")).ToString("yyyy-MM-dd")))
                NodeAmtOfIncPaid.AppendChild(XmlDoc.CreateTextNode(drF15G(0)("AmtIncomePaid").ToString))
                NodeDateIncPaid.AppendChild(XmlDoc.CreateTextNode(CDate(drF15G(0)("IncomePaidDate")).ToString("yyyy-MM-dd")))

                ' The order of these appends is the element order inside Basicdtls in the saved
                ' file.
                NodeBasicDetails.AppendChild(NodeAssesseeName)
                NodeBasicDetails.AppendChild(NodeAssesseePAN)
                NodeBasicDetails.AppendChild(NodeStatus)
                NodeBasicDetails.AppendChild(NodeResidentialStatus)
                NodeBasicDetails.AppendChild(NodePreviousYr)
                NodeBasicDetails.AppendChild(NodeFlatDoorNo)
                NodeBasicDetails.AppendChild(NodePremisesName)
                NodeBasicDetails.AppendChild(NodeRoadOrStreet)
                NodeBasicDetails.AppendChild(NodeLocalityOrArea)
                NodeBasicDetails.AppendChild(NodeCityOrTownOrDistrict)
                NodeBasicDetails.AppendChild(NodeStateCode)
                NodeBasicDetails.AppendChild(NodePinCode)
                NodeBasicDetails.AppendChild(NodeEmailAddress)
                NodeBasicDetails.AppendChild(NodeSTDcode)
                NodeBasicDetails.AppendChild(NodePhoneNo)
                NodeBasicDetails.AppendChild(NodeMobileNo)

                ' TaxAssessedFlag always comes right after MobileNo, and LatestAsstYr, when
                ' present, comes between it and EstimatedInc.
                NodeBasicDetails.AppendChild(NodeTaxAssessedFlag)
                If (CInt(drF15G(0)("WhetherIncomeTax")) = 0) Then
                    NodeBasicDetails.AppendChild(NodeLatestAsstYr)
                End If

                NodeBasicDetails.AppendChild(NodeEstimatedInc)
                NodeBasicDetails.AppendChild(NodeEstimatedTotalIncPrvYr)
                NodeBasicDetails.AppendChild(NodeTotalNoOfForm15g)
                NodeBasicDetails.AppendChild(NodeAggregateAmtForm15g)
                NodeBasicDetails.AppendChild(NodeUniqueIdNumber)
                NodeBasicDetails.AppendChild(NodeDeclarationDate)
                NodeBasicDetails.AppendChild(NodeAmtOfIncPaid)
                NodeBasicDetails.AppendChild(NodeDateIncPaid)

                NodePart1.AppendChild(NodeBasicDetails)

                ''''form 15g income detail

                Dim inCtr As Integer = 0
                ' Collects every income row for this deductee; with none, the loop body never runs
                ' and Part1 holds only Basicdtls.
                Dim drIncomeForm15G As DataRow() = DtAllIncomeDetailsForm15GH.Select("[DeducteeID]='" & dr("DeducteeId").ToString & "'")
                Dim NodeIncomeDetail As XmlNode = XmlDoc.CreateElement("ns2", "IncomeDtls", defaultNamespace)
                ' Each income row becomes one IncomeDtl element under a single IncomeDtls
                ' container.
                For inCtr = 0 To (drIncomeForm15G.Length - 1)
                    Dim ChildNode As XmlNode = XmlDoc.CreateElement("ns2", "IncomeDtl", defaultNamespace)
                    Dim NodeSrlNo As XmlNode = XmlDoc.CreateElement("ns2", "SrlNo", defaultNamespace)
                    Dim NodeIdenficationNum As XmlNode = XmlDoc.CreateElement("ns2", "IdenficationNum", defaultNamespace)
                    Dim NodeNatureOfInc As XmlNode = XmlDoc.CreateElement("ns2", "NatureOfInc", defaultNamespace)
                    Dim NodeDeductSection As XmlNode = XmlDoc.CreateElement("ns2", "DeductSection", defaultNamespace)
                    Dim NodeAmtOfInc As XmlNode = XmlDoc.CreateElement("ns2", "AmtOfInc", defaultNamespace)


                    ' SrlNo is filled from the row's DeducteeCode column.
                    NodeSrlNo.AppendChild(XmlDoc.CreateTextNode(drIncomeForm15G(inCtr)("DeducteeCode").ToString))
                    NodeIdenficationNum.AppendChild(XmlDoc.CreateTextNode(drIncomeForm15G(inCtr)("IDNumberOrAccountNo").ToString.ToUpper))
                    NodeNatureOfInc.AppendChild(XmlDoc.CreateTextNode(drIncomeForm15G(inCtr)("NatureOfIncome").ToString.ToUpper))
                    NodeDeductSection.AppendChild(XmlDoc.CreateTextNode(drIncomeForm15G(inCtr)("SectionUnderTaxDeduductible").ToString))
                    NodeAmtOfInc.AppendChild(XmlDoc.CreateTextNode(drIncomeForm15G(inCtr)("AmtIncomePaid").ToString))

                    ChildNode.AppendChild(NodeSrlNo)
                    ChildNode.AppendChild(NodeIdenficationNum)
                    ChildNode.AppendChild(NodeNatureOfInc)
                    ChildNode.AppendChild(NodeDeductSection)
                    ChildNode.AppendChild(NodeAmtOfInc)

                    NodeIncomeDetail.AppendChild(ChildNode)
                    ' This runs on every pass with the same IncomeDtls node. AppendChild moves an
                    ' existing child instead of copying it, so Part1 ends up with one IncomeDtls
                    ' holding all the IncomeDtl entries.
                    NodePart1.AppendChild(NodeIncomeDetail)


                Next
                ' Every Part1 goes into the one Part1Dtls node, in the order of the deductee
                ' master rows.
                nodePart1Dtls.AppendChild(NodePart1)
                ' Repeated once per deductee with the same node, this leaves Part1Dtls as a single
                ' child of Form15GDtls, placed after FilingType.
                nodeForm15G.AppendChild(nodePart1Dtls)

            Next
            ' Form15GDtls is appended after FormCreationInfo, giving the root its two top-level
            ' sections in that order.
            XmlDoc.ChildNodes.Item(1).AppendChild(nodeForm15G)
            ' Puts back the default namespace captured from the template, so the unprefixed
            ' elements can sit in it once xmlns="" is stripped.
            XmlDoc.DocumentElement.SetAttribute("xmlns", CheckAttr)
            Dim sfdOpenFIleDialog As New SaveFileDialog
            sfdOpenFIleDialog.Filter = "xml File (*.xml)|*.xml"
            sfdOpenFIleDialog.InitialDirectory = "c:\ValidatedData"
            sfdOpenFIleDialog.FilterIndex = 0
            Dim msg As String = String.Empty

            ' Cancelling the dialog leaves FileName empty, which makes the check below exit
            ' without validating or zipping.
            If sfdOpenFIleDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                FileName = sfdOpenFIleDialog.FileName

                ' After saving, the text is reloaded and every xmlns="" is removed, so the header
                ' elements inherit the root's default namespace.
                XmlDoc.Save(FileName)
                XmlDoc = Nothing

                Dim ss As String = File.ReadAllText(FileName)
                ss = ss.Replace("xmlns=""""", "")
                File.WriteAllText(FileName, ss)

            End If
            If FileName = Nothing Or FileName = "" Then
                Exit Sub
            Else
                ' sbValError is replaced with a new builder here, so the length check below sees
                ' only what this run's validation adds.
                sbValError = New StringBuilder()
                Dim msgResult = MessageBox.Show("Do you want to validate XML file?", "Form 15G XML validation.", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If msgResult = Windows.Forms.DialogResult.Yes Then

                    ' The success message appears only when ValidateXML returns True; any
                    ' collected messages are shown in the window below either way.
                    If ValidateXML(FileName, "15G") = True Then
                        ShowMessage("File validated Successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If

                    ' Collected validation messages are shown in a modal window with a
                    ' read-only-looking RichTextBox filling it, and the window is disposed after
                    ' it closes.
                    If sbValError.Length > 0 Then
                        Dim frm As Windows.Forms.Form = New Windows.Forms.Form()
                        frm.Icon = System.Windows.Forms.Form.ActiveForm.Icon
                        ' The window is the primary screen's working area divided by 1.2 on each
                        ' side; for example, 1920 by 1080 gives 1600 by 900.
                        frm.Size = New System.Drawing.Size(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 1.2, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / 1.2) ' Size of form...

                        ' Centres the window in the working area; with the numbers above, x is
                        ' (1920 - 1600) / 2 = 160 and y is (1080 - 900) / 2 = 90.
                        Dim x As Double = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - frm.Width) / 2
                        Dim y As Double = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - frm.Height) / 2

                        Dim myNewRichTextBox As New System.Windows.Forms.RichTextBox

                        '' Add TextBox to the form.
                        frm.Controls.Add(myNewRichTextBox)

                        ' Dock the TextBox to the form.
                        myNewRichTextBox.Dock = System.Windows.Forms.DockStyle.Fill
                        '' Set properties of the TextBox.
                        myNewRichTextBox.Text = sbValError.ToString()
                        myNewRichTextBox.Visible = True
                        myNewRichTextBox.BringToFront()
                        myNewRichTextBox.Show()


                        frm.Text = "Please resolve issues."
                        frm.Location = New System.Drawing.Point(x, y)
                        frm.ShowDialog()
                        frm.Dispose()
                    End If
                End If
                Dim strfoldername As String
                strfoldername = Mid(IO.Path.GetDirectoryName(FileName), IO.Path.GetDirectoryName(FileName).LastIndexOf("\") + 2)

                ' The zip is created whether or not the user chose validation, and whether or not
                ' validation passed.
                CreateZipFromXml(FileName, "Form15G_eTDS")

                ShowMessage("Zip File with XML File For Form 15G has Saved.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch ex As Exception
            ' Errors from building, saving, validating or zipping are logged and shown, and end
            ' the run at the point where they occurred.
            Clslogger.LogInfo(ex)
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


End Class
