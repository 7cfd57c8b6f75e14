' Holds the application-wide state shared by every form: the current organisation, financial year,
' quarter and transaction, status flags, machine and licence values, tax-portal and support
' addresses, and HTTP header strings. It also declares the Windows API entry points used for
' memory trimming, ODBC data-source setup and connection checks. Two helpers act on this shared
' state. closeOtherForm closes the MDI children recorded in SCurrentFormList. fillRaddataGridView
' binds a Telerik grid to organisation or deductee data for gCurrentFinyear. Option Compare Text
' makes every "=" and "<>" string test in the module case-insensitive, including form-name
' matching and flag checks.
Option Compare Text
Imports System.Xml
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices.Marshal
Imports System.Management
Imports System.Web
Imports System.Net.Mail
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Telerik.WinControls.UI
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports Newtonsoft.Json
Imports Telerik.WinControls
Imports System.Net
Imports System.Web.Script.Serialization
Imports MergePdfs

Partial Module modCommon
    Public comparisonfileflag As Boolean
    Public sRFinyear As Integer
    Public QuarterARR As Integer 'added for TANreport
    Public RegularAckNo As String 'added for checking if organisation has 1 regular ack no and 1 correction ack no
    Public PreviousAckNo As String  'added for checking if organisation has 1 regular ack no and 1 correction ack no
    Public ChallanSection As String 'added for checking 1 challan in 1 quarter

    Private adap As OleDbDataAdapter
    Private cmd As OleDbCommand
    Public gCurrentFormCode As String
    Public gCurrentQuarter As Integer
    Public NewTransaction As Boolean          'used for New or save edit of each form
    Public Gapplicationpath As String
    Public contextmenuobj As ContextMenu
    Public Glpath As String
    Public whetherChallan As Boolean

    'License Module
    Public bRegisteredUser As Boolean
    Public pkey As String
    Public cf As String
    ''' <summary>
    ''' These role codes are declared without an As clause, so they take the Integer type of their
    ''' literals: 0, 1 and 2.
    ''' </summary>
    Public Const u_Admin = 0
    Public Const u_DEO = 1
    Public Const u_Report = 2
    Public wordsval As Boolean
    Public Result1 As String 'declared for manipulation of amount
    Friend SelectedThemeName As String  'Telerik Colour Scheme
    Public Machinemacaddress As String
    Public getvolumemeserial_id As String
    Public getmotherboard_id As String
    Public getprocessor_id As String
    Public getmachinname As String
    ''' <summary>
    ''' These fields start at Date.MinValue until something assigns them.
    ''' </summary>
    Public actdate, deactdate, sys_date As Date
    Public commonArray() As String
    Friend BSRID As String
    Public UserAuthLevel As Integer
    Public sDGempi() As String
    Public SSelectAll As String
    Friend sAssmentyearWorksheet As Integer
    Public EMPList As List(Of String)
    Public finYearFormatted As String 'For account maintenance
    Public IsRevised15GH As Boolean
    Public IsZaltarelBankUser As Boolean
    ''' <summary>
    ''' Const strings are substituted at compile time, so any other assembly that uses them must be
    ''' rebuilt after a value changes.
    ''' </summary>
    Public Const ProductPurchageUrl As String = "https://www.publisher.example/bookstore/tax-compliance-cd/e-tds-returns-single-user-f.y.-2020-21.aspx"
    Public Const eMailSupportValrelixlinkUrl As String = "support@publisher.example"
    Public Const FeedBacklinkUrl As String = "https://www.publisher.example/feedback.aspx"
    Public Const SupportValrelixlinkurl As String = "https://support.publisher.example"
    Public Const DownloadServicePacklinkUrl As String = "https://www.publisher.example/downloads/software-updates"
    Public Const TinFacilitationCenterlinkUrl As String = "https://www.protean-tinpan.com/tin-pan-center.html"
    Public Const QuarterlyStatementStatuslinkUrl As String = "https://onlineservices.tin.egov-nsdl.com/TIN/JSP/tds/linktoUnAuthorizedInput.jsp"
    Public Const ChallanStatusInquirylinkUrl As String = "https://eportal.incometax.gov.in/iec/foservices/#/download-csi-file/tan-user-details"
    Public Const PanVerificationlinkUrl As String = "https://eportal.incometax.gov.in/iec/foservices/#/pre-login/verifyYourPAN"
    Public Const ETutoriallinkUrl As String = "https://contents.tdscpc.gov.in/en/e-tutorial-deductor.html"
    Public Const ETutorialTanRegistrationlinkUrl As String = "https://contents.tdscpc.gov.in/en/deductor-registration-login-etutorial.html"
    Public Const TanRegistrationlinkUrl As String = "https://www.tdscpc.gov.in/app/dedregs1.xhtml?type=deductor"
    Public Const RevisedReturnFaqlinkUrl As String = "https://www.tin-nsdl.com/faqs/e-tds/faq-etdrevised.html"
    Public Const PanAOCodeslinkUrl As String = "https://tin.tin.nsdl.com/pan/servlet/AOSearch"
    Public Const TanAOCodeslinkUrl As String = "https://tin.tin.nsdl.com/tan/servlet/TanAOSearch"
    Public Const BankBranchBSRlinkUrl As String = "https://www.rbi.org.in/Scripts/bs_viewcontent.aspx?Id=2009"
    Public Const ListOfTinFcslinkUrl As String = "https://www.protean-tinpan.com/tin-pan-center.html"
    Public Const JurisdictionOfAOCodelinkUrl As String = "https://eportal.incometax.gov.in/iec/foservices/#/pre-login/verifyYourPAN"
    Public Const StdPinCodelinkUrl As String = "https://stdcodes.bharatiyamobile.com/"
    Public Const MicrIfscCodelinkUrl As String = "https://bankifsccode.com/"
    Public Const DownloadCsilinkUrl As String = "https://eportal.incometax.gov.in/iec/foservices/#/download-csi-file/tan-user-details"
    Public Const Request16linkUrl As String = "https://www.tdscpc.gov.in/app/ded/download16.xhtml"
    Public Const Request16AlinkUrl As String = "https://www.tdscpc.gov.in/app/ded/download16a.xhtml"
    Public Const DownloadPdfGeneratorlinkUrl As String = "https://www.tdscpc.gov.in/en/pdf-generator.html"
    Public Const ViewTdsTcsCreditlinkUrl As String = "https://www.tdscpc.gov.in/app/ded/tdstcscredit.xhtml"
    Public Const KnowYourPANDetailslinkUrl As String = "https://eportal.incometax.gov.in/iec/foservices/#/pre-login/knowYourAO"
    Public Const TaxCalculatorlinkUrl As String = "https://www.publisher.example/tools/income-tax-calculator-2025"
    Public Const PreprationOfTanApplicationlinkUrl As String = "https://tin.tin.nsdl.com/tan/form49B.html"
    Public Const DownloadServicePacklink As String = "https://www.publisher.example/downloads/software-updates"
    Public Const AboutUslink As String = "https://www.publisher.example/aboutus"
    Public Const GetChallanStatuslink As String = "https://tin.tin.nsdl.com/oltas/servlet/QueryTaxpayer"
    ''' <summary>
    ''' This path and UserManualPdf start with a backslash, so they can be appended straight to a
    ''' folder path that has no trailing separator, such as Application.StartupPath.
    ''' </summary>
    Public Const TaxRatePdf As String = "\TDSManual\Taxrates.pdf"
    Public Const UserManualPdf As String = "\TDSManual\eTDS Manual Feb16 [PG 52] Final.pdf"
    Public Const ContactusTdsCpcGovInlink As String = "contactus@tdscpc.gov.in"
    Public Const ReturnTypeRegular As String = "Regular"
    Public Const ReturnTypeCorrection As String = "Correction"
    Public Const DSCUtility As String = "DSC_UTILITY.zip"
    Public Const ReportExemptDeduction As String = "Exemptions (2f) and Deductions (10k) detail Report"
    Public Const UploadFilelinkUrl As String = "https://portal.incometaxindiaefiling.gov.in/e-Filing/UserLogin/LoginHome.html?lang=eng"
    Public Const SkipAddressUpdate As String = "https://portal.incometaxindiaefiling.gov.in/e-Filing/Services/SkipAddressUpdate.html"
    Public Const ForcedLoginUrl As String = "https://portal.incometaxindiaefiling.gov.in/e-Filing/UserLogin/ForcedLogin.html"
    ''' <summary>
    ''' The value ends in "?ID=", so the identifier has to be concatenated after it to form a
    ''' complete address.
    ''' </summary>
    Public Const GetForcedLoginIDUrl As String = "https://portal.incometaxindiaefiling.gov.in/e-Filing/UserLogin/ForcedLoginHome.html?ID="
    Public Const IncomeTaxIndiaUrl As String = "https://portal.incometaxindiaefiling.gov.in"
    Public Const ForcedLoginHome As String = "https://www.incometaxindiaefiling.gov.in/e-Filing/UserLogin/ForcedLoginHome.html"
    Public Const TDSParamValidateUrl As String = "https://portal.incometaxindiaefiling.gov.in/e-Filing/Services/UploadTdsParamValidate.html"
    Public Const TDSUploadUrl As String = "https://portal.incometaxindiaefiling.gov.in/e-Filing/Services/UploadTdsReturn.html"
    ''' <summary>
    ''' This path and RequestTdsHome are host-relative. They need a scheme and host, such as
    ''' IncomeTaxIndiaUrl, put in front of them.
    ''' </summary>
    Public Const RequestAccountHome As String = "/e-Filing/MyAccount/MyAccountHome.html"
    Public Const RequestTdsHome As String = "/e-Filing/Services/UploadTdsLink.html"
    ''' <summary>
    ''' This message and the next are declared without As, so they are typed String from their
    ''' literals.
    ''' </summary>
    Public Const EfillingTDSInvalidQuater = "Only one Original can be submitted per quarter"
    Public Const EfillingTDSInvalidFY = "The window for filing this statement is not yet open. Please recheck the quarter selected"
    Public Const CaptchaImageExtension As String = ".png"
    Public Const CaptchaAudioExtension As String = ".wav"
    ''' <summary>
    ''' Some of these header constants are bare values, namely the Accept, user-agent and
    ''' content-type strings. Others are whole "Name: value" lines. HttpWebRequest lets Accept,
    ''' UserAgent and ContentType be set only through their properties, while the full lines suit
    ''' WebHeaderCollection.Add(String).
    ''' </summary>
    Public Const RequestAccept As String = "text/html,application/xhtml+xml,application/xml;q=0.9,image/webp,image/apng,*/*;q=0.8"
    Public Const RequestAcceptLanguage As String = "Accept-Language: en-US,en;q=0.9,hi;q=0.8"
    Public Const IncomeTaxIndiaHost As String = "portal.incometaxindiaefiling.gov.in"
    Public Const RequestCacheControlForcedLogin As String = "Cache-Control: no-cache"
    Public Const RequestUpgradeInsecure As String = "Upgrade-Insecure-Requests:1"
    Public Const RequestUserAgent As String = "Mozilla/5.0 (Windows NT 6.3; Win64; x64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/67.0.3396.87 Safari/537.36"
    Public Const RequestContentType As String = "application/x-www-form-urlencoded"
    Public Const RequestPragmanocache As String = "Pragma: no-cache"
    Public Const RequestCacheControl As String = "Cache-Control: max-age=0"
    Public Const RequestOriginIT As String = "Origin: https://portal.incometaxindiaefiling.gov.in"
    ''' <summary>
    ''' The trailing slash lets endpoint names be appended directly.
    ''' </summary>
    Public Const ApisUrl As String = "https://liveapi.publisher.example/offlineproductsbackend/api/v1/offlineProducts/"


    ''' <summary>
    ''' A module-level Dim is Private, so this value is visible only inside modCommon.
    ''' </summary>
    Dim GetToYear As Integer
    Friend fromDD, FromMonth, FromYear, ToDD, ToMonth, ToYear As String
    Public dTxRate As Double = 0
    Public dSurRate As Double = 0
    Public dECessRate As Double = 0
    Public dShecRate As Double = 0
    Public sOFilingDate As String = ""
    Public sPFilingDate As String = ""
    Public OrgTanrrr As String = ""
    Public ORIGNALrrr As String = ""
    Public PREVIOUSrrr As String = ""
    Public SFormCode As String = ""
    ''' <summary>
    ''' In this Win32 call, passing -1 for both sizes asks Windows to trim the process working set.
    ''' </summary>
    Public Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal hProcess As IntPtr, ByVal dwMinimumWorkingSetSize As Int32, ByVal dwMaximumWorkingSetSize As Int32) As Int32
    ''' <summary>
    ''' Auto lets marshalling choose the ANSI or Unicode form of the ODBC installer call.
    ''' lpszAttributes is a list of key=value pairs separated by null characters and ended by a
    ''' double null.
    ''' </summary>
    Public Declare Auto Function SQLConfigDataSource Lib "ODBCCP32.DLL" (ByVal hwndParent As Integer, ByVal fRequest As Integer, ByVal lpszDriver As String, ByVal lpszAttributes As String) As Long
    ''' <summary>
    ''' This Win32 call returns True when the machine reports an internet connection, and it writes
    ''' connection flags into Description.
    ''' </summary>
    <DllImport("wininet.dll", EntryPoint:="InternetGetConnectedState")>
    Private Function InternetGetConnectedState(ByRef Description As Integer, ByVal ReservedValue As Integer) As Boolean
    End Function
    ''' <summary>
    ''' This is the fRequest code that tells SQLConfigDataSource to add a system DSN rather than a
    ''' user DSN.
    ''' </summary>
    Private Const ODBC_ADD_SYS_DSN As Short = 4
    ''' <summary>
    ''' Zero passed as hwndParent makes SQLConfigDataSource work without showing a dialog.
    ''' </summary>
    Private Const vbAPINull As Int32 = 0
    Public IsDeducteeResident As String = ""
    Public s15GHFormType As String = ""
    ''' <summary>
    ''' The colon joins two declarations on one line, so No_ofUser is a separate Integer field.
    ''' </summary>
    Public strUser, strClient, sharedFile, sClientForm As String : Public No_ofUser As Integer
    ''' <summary>
    ''' The default of 1 equals Is_Server, not Is_Client.
    ''' </summary>
    Public iUserClient As Integer = 1 ' default User
    Public Const Is_Server As Integer = 1
    Public Const Is_Client As Integer = 2
    ''' <summary>
    ''' One DataTable instance is created when the module initialises and is shared by every member
    ''' of the module.
    ''' </summary>
    Dim dt As New DataTable
    Public OImp15ghFileType As String = ""
    Public GrpCode As String = ""
    ''' <summary>
    ''' All three are Doubles, so they start at 0.
    ''' </summary>
    Public max_DDno, max_CHno, max_SHno As Double
    Public Log_Server As String = ""
    'To check whether db is empty/new data is existing in db/Changes are entered in db
    Public Orgflag As String = "Z"
    ''' <summary>
    ''' Like Orgflag, each flag starts as "Z". Under Option Compare Text, a test against "Z" also
    ''' matches a lowercase "z".
    ''' </summary>
    Public OrgBatchflag As String = "Z"
    Public Challanflag As String = "Z"
    Public Deducteeflag As String = "Z"
    Public PANflag As String = "Z"
    Public SalaryFlag As String = "Z"
    Public CancelFlag As String = "Z"
    Public AdditionOfChallan As String = "Z"
    Public flagRevised As Boolean = False
    Public gCurrentChallan As String = ""
    Public gCurrentTransaction As String = ""
    Public exitFromEntryTaxreort As Boolean = False 'Required for returning to Main Menu from Entry Page
    Public Challanflag_C3 As Boolean = False
    Public ChallanEdit As Boolean = False 'to fix bug of deducteetab correction status
    Public WebDsMessage As New DataSet
    Public KeyBlockedDsUser As New DataSet
    Private GetTomonth As String = ""
    Dim ToDateForCSI As String = ""
    Dim rectificationDone As Boolean = False
    ''' <summary>
    ''' fillRaddataGridView passes this year to every organisation and deductee lookup, so it must
    ''' be set before a grid is filled.
    ''' </summary>
    Public gCurrentFinyear As Integer = 2021

    ''' <summary>
    ''' The connection object is created unopened, and connstr starts empty, so a connection string
    ''' has to be supplied before Open.
    ''' </summary>
    Public conn As New OleDbConnection  'net connection var
    Public connSql As String = ""
    Public connstr As String = ""

    Public LtestLiveUpdateNo As String = ""

    ''' <summary>
    ''' This value and TrialDays are Short, which limits them to the range -32768 to 32767.
    ''' </summary>
    Public NoExpirationValue As Short = 25591
    Public MasterCDKey As String = "MASTER_CD_KEY"
    Public ControlFile As String = "ANN1"
    Public TrialDays As Short = 25591
    Public sProdName As String = "Valrelix's e-TDS Returns"
    Public Gmdi_visible As Boolean = False
    ''' <summary>
    ''' In WinForms label or menu text, "&amp;&amp;" shows as a single ampersand, because one
    ''' "&amp;" marks a mnemonic there.
    ''' </summary>
    Public sCustomerCare As String = "Valrelix's Customer Care Ph: 91-011-55501234  && Email : support@publisher.example"
    ''' <summary>
    ''' The table is keyed by form name. closeOtherForm reads those keys and empties the table.
    ''' </summary>
    Public SCurrentFormList As New Collections.Hashtable
    Public GlobalFeedBackId As String = ""
    ''' <summary>
    ''' Both values are read from Application when the module is first accessed. StartupPath has no
    ''' trailing backslash, which is why "\Chat.html" begins with one.
    ''' </summary>
    Public ApplicationName As String = Application.ProductName
    Public SupportChatlinkUrl As String = Application.StartupPath.ToString() + "\Chat.html"
    ''' <summary>
    ''' Walks every key in SCurrentFormList. For each key that differs from sCallingForm, it closes
    ''' and disposes every MDI child of FrmTabMaster whose Name matches the key. For example, with
    ''' keys A and B and a caller of "a", only the child named B closes, because the comparison
    ''' ignores case. The whole list is then cleared, including the caller's own entry.
    ''' </summary>
    Public Sub closeOtherForm(ByVal sCallingForm As String)
        Dim Enum1 As IDictionaryEnumerator = SCurrentFormList.GetEnumerator

        While Enum1.MoveNext = True
            Dim tpgCaption As String
            ' The empty Then branch is what skips the calling form, so it is never closed.
            If Enum1.Key.ToString = sCallingForm Then
            Else
                tpgCaption = Enum1.Key.ToString
                For Each ChildForm As Form In FrmTabMaster.MdiChildren
                    If ChildForm.Name = tpgCaption Then
                        ChildForm.Close()
                        ChildForm.Dispose()
                    End If
                Next
            End If
        End While
        ' The clear happens after enumeration ends, because changing a Hashtable while its
        ' enumerator is in use raises InvalidOperationException on the next MoveNext.
        SCurrentFormList.Clear()
    End Sub
    Public clientCurrentCDKey As String = ""
    ''' <summary>
    ''' Has three modes. A non-empty strQuery binds its result directly, and WhereClause is ignored.
    ''' Otherwise, with ForDeductee False, organisations for gCurrentFinyear are rebuilt, optionally
    ''' filtered by WhereClause, with a "Traces Account" link column added. With ForDeductee True,
    ''' deductees for orgid are bound. The isLive local is passed to getTable without ever being set
    ''' first.
    ''' </summary>
    Friend Sub fillRaddataGridView(ByRef gridName As Telerik.WinControls.UI.RadGridView, Optional ByVal strQuery As String = "", Optional ByVal WhereClause As String = "", Optional ByVal ForDeductee As Boolean = False, Optional ByVal orgid As String = "")
        Dim isLive As Boolean
        Dim ShowAll As String

        If ForDeductee = False Then
            If strQuery <> "" Then
                gridName.DataSource = DataAccessLayer.ClsDLDataManager.getTable(strQuery, True, isLive)
            ElseIf strQuery = "" Then
                ' DataSource is cleared and Columns emptied before rebinding, so columns generated
                ' by an earlier binding do not pile up beside the new ones.
                If WhereClause = "" Then
                    gridName.DataSource = Nothing
                    gridName.Columns.Clear()
                    gridName.DataSource = DataAccessLayer.ClsDLOrganization.ReturnOrganization(gCurrentFinyear, "")
                    Dim hyperlinkColumn As New GridViewHyperlinkColumn
                    hyperlinkColumn.HeaderText = "Traces Account"
                    gridName.Columns.Add(hyperlinkColumn)
                    ' The widths scale with the grid. For a grid 1200 wide, column 0 gets 300,
                    ' columns 1 and 2 get 150, columns 3 and 4 get 120, and column 5 gets 150.
                    ' Indexing up to column 6 needs at least seven columns once the link column is
                    ' added, or an out-of-range error is raised.
                    gridName.Columns(0).Width = CInt(gridName.Width / 6 + 100) 'strName width
                    gridName.Columns(1).Width = CInt(gridName.Width / 6 - 50) 'Code     Width
                    gridName.Columns(2).Width = CInt(gridName.Width / 6 - 50) 'Branch   Width
                    gridName.Columns(3).Width = CInt(gridName.Width / 10) 'TanNo Width
                    gridName.Columns(4).Width = CInt(gridName.Width / 10) 'PanNo Width
                    gridName.Columns(5).Width = CInt(gridName.Width / 8) 'efiling Width
                    gridName.Columns(3).IsVisible = False
                    gridName.Columns(4).IsVisible = False
                    gridName.Columns(5).IsVisible = False
                    gridName.Columns(6).IsVisible = False
                    gridName.Columns(6).Width = CInt(gridName.Width / 10)

                    gridName.ReadOnly = True
                    ' Only the last column, the link column just added, gets the "Click Here"
                    ' text. With zero rows the loop does not run.
                    For i = 0 To gridName.RowCount - 1
                        gridName.Rows(i).Cells(gridName.ColumnCount - 1).Value = "Click Here"
                    Next
                ElseIf WhereClause <> "" Then
                    gridName.DataSource = Nothing
                    gridName.Columns.Clear()
                    gridName.DataSource = DataAccessLayer.ClsDLOrganization.ReturnOrganization(gCurrentFinyear, WhereClause)
                    Dim hyperlinkColumn As New GridViewHyperlinkColumn
                    hyperlinkColumn.HeaderText = "Traces Account"
                    gridName.Columns.Add(hyperlinkColumn)
                    gridName.Columns(0).Width = CInt(gridName.Width / 6 + 100) 'strName width
                    gridName.Columns(1).Width = CInt(gridName.Width / 6 - 50) 'Code     Width
                    gridName.Columns(2).Width = CInt(gridName.Width / 6 - 50) 'Branch   Width
                    ' This filtered branch repeats the unfiltered layout, except that column 3 is
                    ' sized at a sixth of the width instead of a tenth.
                    gridName.Columns(3).Width = CInt(gridName.Width / 6) 'TanNo Width
                    gridName.Columns(4).Width = CInt(gridName.Width / 10) 'PanNo Width
                    gridName.Columns(5).Width = CInt(gridName.Width / 8) 'efiling Width
                    gridName.Columns(3).IsVisible = False
                    gridName.Columns(4).IsVisible = False
                    gridName.Columns(5).IsVisible = False
                    gridName.Columns(6).IsVisible = False
                    gridName.Columns(6).Width = CInt(gridName.Width / 10)

                    gridName.ReadOnly = True
                    For i = 0 To gridName.RowCount - 1
                        gridName.Rows(i).Cells(gridName.ColumnCount - 1).Value = "Click Here"
                    Next
                End If
            End If
        ElseIf ForDeductee = True Then
            ' Single quotes in orgid are doubled so the value stays inside the quoted SQL literal.
            ' ShowAll is fetched in every deductee call, even when strQuery makes it irrelevant.
            ShowAll = DataAccessLayer.ClsDLDataManager.GetScalarValue("select ShowAll from DeducteeActive where Orgid='" + Replace(orgid, "'", "''") + "' and ActiveYear=" & gCurrentFinyear & "")
            If strQuery <> "" Then
                gridName.DataSource = DataAccessLayer.ClsDLDataManager.getTable(strQuery, True, isLive)
            ElseIf strQuery = "" Then
                If WhereClause = "" Then
                    ' With no filter and an empty orgid, the grid keeps whatever it showed before.
                    ' Unlike organisation mode, deductee mode never clears columns or adds a link
                    ' column.
                    If orgid <> "" Then
                        If ShowAll = "1" Then
                            gridName.DataSource = DataAccessLayer.ClsDLDeductee.ReturnDeductee(orgid, "", gCurrentFinyear)
                        Else
                            gridName.DataSource = DataAccessLayer.ClsDLDeductee.ReturnDeductee(orgid, "", gCurrentFinyear)
                        End If
                    End If
                ElseIf WhereClause <> "" Then
                    If ShowAll = "1" Then
                        gridName.DataSource = DataAccessLayer.ClsDLDeductee.ReturnDeductee(orgid, WhereClause, gCurrentFinyear)
                    Else
                        gridName.DataSource = DataAccessLayer.ClsDLDeductee.ReturnDeductee(orgid, WhereClause, gCurrentFinyear)
                    End If
                End If
            End If
        End If
    End Sub

    Public bPanCheck As Boolean = False
    Public bRptPartB As Boolean = False

    Friend AutoCSI As Boolean = False

    Friend HoldOrgID As String = ""           'For auto displaying of Data for Modifiable Change as Organizationwise
    Friend gCurrentOrgName As String = "" 'Current Org name used for viewing in Grid For Rpt form1(Quarterly) & Form I(Consolidated)
    Friend OrgOnParent As Boolean = True
    Public Blinklabel As Boolean = False
    Public SetAllQuarter As Boolean = False
    Public SectionSelectedONForm16A As String = ""
    Public AckNumber_1 As String = ""
    Public AckNumber_2 As String = ""
    Public AckNumber_3 As String = ""
    Public AckNumber_4 As String = ""
    Public RRRNumber As String = ""
    Friend gCurrentTaNNo As String = ""
    Friend AckNumber15GH As String = ""
    Friend Isauto As Boolean = False 'for canvasEDIT changes
    ''' <summary>
    ''' The version is stored as text, so comparisons against it are string comparisons.
    ''' </summary>
    Friend FillingVersion As String = "3.4"
    Public roundoffsalflag As Boolean = False
    Public roundoffanxflag As Boolean = False
    ''' <summary>
    ''' Because the field is typed Object, the 2700 is held as a boxed Integer, and arithmetic on it
    ''' resolves at run time.
    ''' </summary>
    Public CurrentBaseVersion As Object = 2700
    Public IsApplicationShutdown As Boolean = False

    Public sBranchidWorksheet As String = ""            'Worksheet Appln

    Friend sDGCancel As Boolean = False          'for conditional access of DSC generate and cancel during /at time of previous file generation

    Public dTaxRateCheck As Double = 0

    ''' <summary>
    ''' These jar names begin with a backslash so they can be joined directly to a folder path
    ''' without a trailing separator.
    ''' </summary>
    Public TracesForm16PdfConverterUtility As String = "\TRACES-PDF-CONVERTERV2.1L.jar"
    Public Traces27DPdfConverterUtility As String = "\TRACES-PDF-CONVERTER-27D-V1.4.jar"
    Public TracesPartBPdfConverterUtility As String = "\TRACES-PDF-Converter_Form16PartB.jar"
    ''' <summary>
    ''' One ToolTip instance is created at module start-up and can serve tips for many controls.
    ''' </summary>
    Public tl As New ToolTip()
End Module
