' Hosts a web browser and, each time a page finishes loading, fills that page's fields from the
' calling form named in formname. The caller sets formname, and action for the organisation path,
' before navigating. The deductee path reads a PAN from a result page; if none is found, it shows
' this form, opens the lookup page and switches formname so that the next load fills in the name
' and date of birth. The filing path relies on getFromMonthForCSI and getYearForCSI setting shared
' fields that the to-date selects then read. The challan path spans two loads linked by
' sPopServlet. Because of Option Compare Text, every "=" and Select Case string comparison in this
' file ignores case.
Option Compare Text
Imports System.Windows.Forms
Imports Telerik.WinControls

''' <summary>
''' Every fill in this form finds page elements by tag and position, then checks the element's name
''' before writing, so a page whose layout shifts leaves that field untouched.
''' </summary>
Public Class FrmBrowser

    Inherits Telerik.WinControls.UI.RadForm
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' GetWindowLong reads the current extended style so the OR keeps the existing bits and
        ' only adds WS_EX_COMPOSITED, which paints the window and its children double-buffered. It
        ' reads Me.Handle, so it must follow InitializeComponent.
        Dim cp As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        cp = cp Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, cp)

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Selects which branch of DocumentCompleted runs. The FrmDeducteeMaster branch rewrites it to
    ''' FrmDeducteeMaster_EnterData between two page loads.
    ''' </summary>
    Friend formname As String = ""
    ''' <summary>
    ''' Read only by the frmOrganizationInfo branch: "TAN" fills the TAN search page, and any other
    ''' value just sizes and titles the window.
    ''' </summary>
    Friend action As String = ""
    ''' <summary>
    ''' Holds the form action taken from the first challan page. As a field, it survives until the
    ''' next DocumentCompleted, where it builds the URL for the second page's Case.
    ''' </summary>
    Dim sPopServlet As String = ""

    ''' <summary>
    ''' The If blocks are separate rather than ElseIf, so they are tested in order on each load. A
    ''' branch that changes formname only affects later loads, because the blocks that were already
    ''' tested are not run again.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        If formname = "FrmDeducteeMaster_EnterData" Then
            Me.Text = "Pan Info"
            ' The name is split on single spaces. "A B C" fills first, middle and surname. "A C"
            ' fills first and surname, where the surname is sNames(1). A single word fills only
            ' the first name. "A B C D" fills first name A and surname B, because the middle name
            ' needs exactly three parts.
            Dim sNames() As String = FrmDeducteeMasterRevised.txtName.Text.Split(" ")
            If (WebBrowser1.Document.GetElementsByTagName("Input")(0).Name = "firstName") Then
                WebBrowser1.Document.GetElementsByTagName("Input")(0).SetAttribute("Value", sNames(0))
            End If
            If (WebBrowser1.Document.GetElementsByTagName("Input")(1).Name = "midName") Then
                If (sNames.Length = 3) Then
                    WebBrowser1.Document.GetElementsByTagName("Input")(1).SetAttribute("Value", sNames(1))
                End If
            End If
            ' Under Option Compare Text this comparison already ignores case, so it behaves like
            ' the name checks on the other inputs.
            If (UCase(WebBrowser1.Document.GetElementsByTagName("Input")(2).Name) = UCase("Surname")) Then
                If (sNames.Length = 3) Then
                    WebBrowser1.Document.GetElementsByTagName("Input")(2).SetAttribute("Value", sNames(2))
                ElseIf (sNames.Length > 1) Then
                    WebBrowser1.Document.GetElementsByTagName("Input")(2).SetAttribute("Value", sNames(1))
                End If
            End If
            If (WebBrowser1.Document.GetElementsByTagName("Input")(3).Name = "dob") Then
                ' The DateTimePicker value is turned into text in the current culture's format,
                ' and only its slashes become hyphens; a culture that uses dots or another order
                ' passes through unchanged.
                Dim sDob As String = FrmDeducteeMasterRevised.DTP_DOB.Value
                sDob = sDob.Replace("/", "-")
                WebBrowser1.Document.GetElementsByTagName("Input")(3).SetAttribute("Value", sDob)
            End If
        End If
        If formname = "FrmDeducteeMaster" Then
            ' Takes the inner text of the second child of the first child of the page's first
            ' TABLE, which must exist on this page.
            Dim refrence As String = WebBrowser1.Document.GetElementsByTagName("TABLE")(0).Children(0).Children(1).InnerText
            ' IndexOf is a .NET call, so Option Compare Text does not apply and the match on "PAN"
            ' is case-sensitive.
            If refrence.IndexOf("PAN") > -1 Then
                ' Drops the first six characters, so "PAN : X" yields "X"; the text after "PAN" is
                ' assumed to start at a fixed offset.
                refrence = refrence.Substring(6)
                FrmDeducteeMasterRevised.TextBoxPANNo.Text = refrence
                Me.Close()
            Else
                ' When no PAN is returned, the form is made visible and normal-sized so the user
                ' can use the lookup page that loads next.
                Me.WindowState = FormWindowState.Normal
                Me.Visible = True
                WebBrowser1.Navigate("")
                WebBrowser1.Navigate("https://incometaxindiaefiling.gov.in/knowpan/knowpan1.jsp")
                ' Setting formname after Navigate is enough, because the page completes later in
                ' another DocumentCompleted call, and that call then takes the EnterData branch.
                formname = "FrmDeducteeMaster_EnterData"
                ' Exit Sub stops the remaining blocks from running against the result page that is
                ' still loaded.
                Exit Sub
            End If
        End If
        If formname = "frmOrganizationInfo" Then
            Me.Height = 580
            Me.Width = 750
            Me.Top = 100
            ' StartPosition is honoured only when a form is first shown, so on an already visible
            ' window only the Top, Height and Width settings above move or resize it.
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.WindowState = FormWindowState.Normal
            If action = "TAN" Then
                Me.Text = "Tan Info"
                If (WebBrowser1.Document.GetElementsByTagName("select")(1).Name = "catddr") Then
                    ' The catddr select receives a value derived from the organisation type, not
                    ' from the state (see ReturnStateIndex).
                    WebBrowser1.Document.GetElementsByTagName("select")(1).SetAttribute("Value", ReturnStateIndex())
                End If
                If (WebBrowser1.Document.GetElementsByTagName("select")(2).Name = "statecd") Then
                    ' The state combo index is shifted by one to match the page's option values.
                    ' With nothing selected, the index is -1 and the value written is 0.
                    WebBrowser1.Document.GetElementsByTagName("select")(2).SetAttribute("Value", frmOrganizationInfo.cmbState.SelectedIndex + 1)
                End If
                ' Input(0) and Input(1) are treated as the two choices of the "search" group. A
                ' non-empty TAN checks the second choice, and an empty one checks the first.
                If (WebBrowser1.Document.GetElementsByTagName("Input")(0).Name = "search") Then
                    If Len(frmOrganizationInfo.txtTAN.Text) > 0 Then
                        WebBrowser1.Document.GetElementsByTagName("Input")(1).SetAttribute("CHECKED", "checked")
                    Else
                        WebBrowser1.Document.GetElementsByTagName("Input")(0).SetAttribute("CHECKED", "checked")
                    End If
                End If
                If (WebBrowser1.Document.GetElementsByTagName("Input")(2).Name = "txtvalue") Then
                    ' Mirrors the radio choice above: the search text is the TAN when one is
                    ' entered, otherwise the organisation name.
                    If Len(frmOrganizationInfo.txtTAN.Text) > 0 Then
                        WebBrowser1.Document.GetElementsByTagName("Input")(2).SetAttribute("Value", frmOrganizationInfo.txtTAN.Text)
                    Else
                        WebBrowser1.Document.GetElementsByTagName("Input")(2).SetAttribute("Value", frmOrganizationInfo.txtOrgName.Text)
                    End If
                End If
            Else
                Me.Height = 330
                Me.Text = "Pan Info"
            End If
        End If
        If formname = "Frmfiling" Then
            Me.Text = "Filing"
            Me.Height = 580
            If (WebBrowser1.Document.GetElementsByTagName("Input")(0).Name = "TAN_NO") Then
                ' Builds the TAN query for the current organisation and reads its single value.
                Dim strQuery As String = DataAccessLayer.ClsDLDataManager.ReturnQueryStr("TAN", My.Settings.gCurrentOrgID, "", "", "", "", False, "")
                Dim TAN As String = DataAccessLayer.ClsDLDataManager.GetScalarValue(strQuery)
                WebBrowser1.Document.GetElementsByTagName("Input")(0).SetAttribute("Value", TAN)
            End If
            If (WebBrowser1.Document.GetElementsByTagName("select")(0).Name = "TAN_FROM_DT_DD") Then
                WebBrowser1.Document.GetElementsByTagName("select")(0).SetAttribute("Value", "01")
            End If
            If (WebBrowser1.Document.GetElementsByTagName("select")(1).Name = "TAN_FROM_DT_MM") Then
                ' getFromMonthForCSI also sets GetTomonth and ToDateForCSI, and getYearForCSI sets
                ' GetToYear. The to-date selects below read those fields, so these two calls must
                ' stay before them. If a name check here fails, the to-date uses the previous or
                ' default values.
                WebBrowser1.Document.GetElementsByTagName("select")(1).SetAttribute("Value", getFromMonthForCSI())
            End If
            If (WebBrowser1.Document.GetElementsByTagName("select")(2).Name = "TAN_FROM_DT_YY") Then
                WebBrowser1.Document.GetElementsByTagName("select")(2).SetAttribute("Value", getYearForCSI())
            End If

            If (WebBrowser1.Document.GetElementsByTagName("select")(3).Name = "TAN_TO_DT_DD") Then
                ' Example: quarter index 2 with gCurrentFinyear 2019 gives a from date of
                ' 01-10-2019 and a to date of 31-12-2019.
                WebBrowser1.Document.GetElementsByTagName("select")(3).SetAttribute("Value", ToDateForCSI)
            End If
            If (WebBrowser1.Document.GetElementsByTagName("select")(4).Name = "TAN_TO_DT_MM") Then
                WebBrowser1.Document.GetElementsByTagName("select")(4).SetAttribute("Value", GetTomonth)
            End If
            If (WebBrowser1.Document.GetElementsByTagName("select")(5).Name = "TAN_TO_DT_YY") Then
                WebBrowser1.Document.GetElementsByTagName("select")(5).SetAttribute("Value", GetToYear)
            End If
        End If
        If formname = "TaxChallan" Then
            Me.Text = "e -Payment"
            Me.WindowState = FormWindowState.Maximized
            ' The URL match ignores case under Option Compare Text. The second Case is evaluated
            ' on each load, using the sPopServlet value current at that moment.
            Select Case e.Url.ToString
                Case "https://onlineservices.tin.egov-nsdl.com/etaxnew/tdsnontds.jsp"
                    Dim popServlet As HtmlElement = WebBrowser1.Document.GetElementById("selectform")

                    ' The form's action is stored before the link is clicked, so the page that the
                    ' click loads can be recognised by the second Case.
                    sPopServlet = popServlet.GetAttribute("action").ToString


                    For Each hrefLink As HtmlElement In WebBrowser1.Document.GetElementsByTagName("a")
                        ' Clicks the first link whose href contains "281" and stops there. That
                        ' click starts the navigation whose completion lands in the next Case.
                        If hrefLink.GetAttribute("href").Contains("281") Then
                            hrefLink.InvokeMember("click")
                            Exit For
                        End If
                    Next
                ' Before the first page has set sPopServlet, this Case matches the bare folder
                ' URL.
                Case "https://onlineservices.tin.egov-nsdl.com/etaxnew/" & sPopServlet.ToString
                    ' Company index 0 checks Input(23) and index 1 checks Input(24); any other
                    ' index leaves both unchecked.
                    If TaxChallan.txtcompanies.SelectedIndex = 0 Then
                        If (WebBrowser1.Document.GetElementsByTagName("Input")(23).Name = "MajorHead") Then
                            WebBrowser1.Document.GetElementsByTagName("Input")(23).SetAttribute("checked", "CHECKED")
                        End If
                    ElseIf TaxChallan.txtcompanies.SelectedIndex = 1 Then
                        If (WebBrowser1.Document.GetElementsByTagName("Input")(24).Name = "MajorHead") Then
                            WebBrowser1.Document.GetElementsByTagName("Input")(24).SetAttribute("checked", "CHECKED")
                        End If
                    End If
                    If (WebBrowser1.Document.GetElementsByTagName("Input")(29).Name = "TAN") Then
                        WebBrowser1.Document.GetElementsByTagName("Input")(29).SetAttribute("Value", TaxChallan.tan)
                    End If
                    If (WebBrowser1.Document.GetElementsByTagName("select")(0).Name = "NaturePayment") Then
                        ' The payment code is the three text boxes joined, for example "94" & "C"
                        ' & "" gives "94C". That code maps to the option label. An unknown code
                        ' gives "", which matches only an option whose trimmed text is empty.
                        Dim sEPaymentCode As String = ReturnNatureOfPayment(TaxChallan.TextBox181.Text & TaxChallan.TextBox179.Text & TaxChallan.TextBox180.Text)
                        With WebBrowser1.Document.GetElementsByTagName("select")(0)
                            For Each option_node As HtmlElement In .Children
                                ' Options are matched by visible text, trimmed and lower-cased,
                                ' and the first match is selected. If none match, the page's
                                ' default stays selected.
                                If option_node.InnerText.Trim.ToLower = sEPaymentCode.ToLower Then
                                    option_node.SetAttribute("selected", "true")
                                    Exit For
                                End If
                            Next
                        End With
                    End If

                    If (WebBrowser1.Document.GetElementsByTagName("select")(1).Name = "NetBankName_c") Then
                        With WebBrowser1.Document.GetElementsByTagName("select")(1)
                            For Each option_node As HtmlElement In .Children
                                If option_node.InnerText.Trim.ToLower = TaxChallan.TextBox185.Text.Trim.ToLower Then
                                    option_node.SetAttribute("selected", "true")
                                    Exit For
                                End If
                            Next
                        End With
                    End If
                    If (WebBrowser1.Document.GetElementsByTagName("select")(3).Name = "AssessYear") Then
                        ' From Assyear "2020-21", the first four characters give 2020. Adding one
                        ' gives 2021, whose last two digits give 21, so the label built is
                        ' "2020-21".
                        Dim AssYear As String = TaxChallan.Assyear.Substring(0, 4)
                        Dim dblAYear As Integer = CInt(AssYear) + 1
                        dblAYear = CStr(dblAYear).Substring(2)
                        AssYear = AssYear & "-" & dblAYear
                        With WebBrowser1.Document.GetElementsByTagName("select")(3)
                            For Each option_node As HtmlElement In .Children
                                If option_node.InnerText.Trim.ToLower = AssYear.Trim.ToLower Then
                                    option_node.SetAttribute("selected", "true")
                                    Exit For
                                End If
                            Next
                        End With

                    End If
                    If (WebBrowser1.Document.GetElementsByTagName("select")(4).Name = "Add_State") Then
                        With WebBrowser1.Document.GetElementsByTagName("select")(4)
                            For Each option_node As HtmlElement In .Children
                                ' Matches the state option by its visible text, the same way as
                                ' the bank above.
                                If option_node.InnerText.Trim.ToLower = TaxChallan.TextBox170.Text.Trim.ToLower Then
                                    option_node.SetAttribute("selected", "true")
                                    Exit For
                                End If
                            Next
                        End With
                    End If

                    ' Address lines, PIN, email and mobile go into Input(30) to Input(37) in
                    ' order, and each is written only when its name matches.
                    If (WebBrowser1.Document.GetElementsByTagName("Input")(30).Name = "Add_Line1") Then
                        WebBrowser1.Document.GetElementsByTagName("Input")(30).SetAttribute("Value", TaxChallan.flat)
                    End If
                    If (WebBrowser1.Document.GetElementsByTagName("Input")(31).Name = "Add_Line2") Then
                        WebBrowser1.Document.GetElementsByTagName("Input")(31).SetAttribute("Value", TaxChallan.premises)
                    End If
                    If (WebBrowser1.Document.GetElementsByTagName("Input")(32).Name = "Add_Line3") Then
                        WebBrowser1.Document.GetElementsByTagName("Input")(32).SetAttribute("Value", TaxChallan.PO)
                    End If
                    If (WebBrowser1.Document.GetElementsByTagName("Input")(33).Name = "Add_Line4") Then
                        WebBrowser1.Document.GetElementsByTagName("Input")(33).SetAttribute("Value", TaxChallan.area)
                    End If
                    If (WebBrowser1.Document.GetElementsByTagName("Input")(34).Name = "Add_Line5") Then
                        WebBrowser1.Document.GetElementsByTagName("Input")(34).SetAttribute("Value", TaxChallan.dist)
                    End If
                    If (WebBrowser1.Document.GetElementsByTagName("Input")(35).Name = "Add_PIN") Then
                        WebBrowser1.Document.GetElementsByTagName("Input")(35).SetAttribute("Value", TaxChallan.pin)
                    End If

                    If (WebBrowser1.Document.GetElementsByTagName("Input")(36).Name = "Add_EMAIL") Then
                        WebBrowser1.Document.GetElementsByTagName("Input")(36).SetAttribute("Value", TaxChallan.Email)
                    End If

                    If (WebBrowser1.Document.GetElementsByTagName("Input")(37).Name = "Add_MOBILE") Then
                        WebBrowser1.Document.GetElementsByTagName("Input")(37).SetAttribute("Value", TaxChallan.mobile)
                    End If
                    ' rb1 checks Input(25) and rb2 checks Input(26). With neither radio checked,
                    ' no MinorHead option is set.
                    If TaxChallan.rb1.Checked = True Then
                        If (WebBrowser1.Document.GetElementsByTagName("Input")(25).Name = "MinorHead") Then
                            WebBrowser1.Document.GetElementsByTagName("Input")(25).SetAttribute("checked", "CHECKED")
                        End If
                    ElseIf TaxChallan.rb2.Checked Then
                        If (WebBrowser1.Document.GetElementsByTagName("Input")(26).Name = "MinorHead") Then
                            WebBrowser1.Document.GetElementsByTagName("Input")(26).SetAttribute("checked", "CHECKED")
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Maps a payment code to the exact option text used by the NaturePayment select. Under Option
    ''' Compare Text, "94c" matches "94C". Any code not listed returns "".
    ''' </summary>
    Private Function ReturnNatureOfPayment(ByVal code As String) As String
        Dim Return_Value As String = ""
        Select Case code
            Case "193"
                Return_Value = "193 - Interest on Securities"
            Case "194"
                Return_Value = "194 - Dividend"
            Case "195"
                Return_Value = "195 - Other sums payable to a non-resident"
            Case "4BB"
                Return_Value = "4BB - Winning from Horse race"
            Case "4EE"
                Return_Value = "4EE - Payments in respect of Deposits under National Saving Schemes"
            Case "6CA"
                Return_Value = "6CA - Alcoholic liquor for human consumption"
            Case "6CB"
                Return_Value = "6CB - Timber obtained under forest lease"
            Case "6CC"
                Return_Value = "6CC - Timber obtained other than forest lease"
            Case "6CD"
                Return_Value = "6CD - Any other forest produce not being timber or tendu leaves"
            Case "6CE"
                Return_Value = "6CE - Scrap"
            Case "6CF"
                Return_Value = "6CF - Parking Lot"
            Case "6CG"
                Return_Value = "6CG - Toll Plaza"
            Case "6CH"
                Return_Value = "6CH - Mining and Quarrying"
            Case "6CI"
                Return_Value = "6CI - Tendu Leaves"
            Case "92A"
                Return_Value = "92A - Payment to Govt. Employees other than Union Govt. employees"
            Case "92B"
                Return_Value = "92B - Payment of Employees other than Govt. Employees"
            Case "94P"
                Return_Value = "94P - Payment to Specified Senior Citizen"
            Case "94A"
                Return_Value = "94A - Interest other than Interest on Securities"
            Case "94B"
                Return_Value = "94B - Winning from lotteries and crossword puzzles"
            Case "94C"
                Return_Value = "94C - Payment of contractors and sub-contractors"
            Case "94D"
                Return_Value = "94D - Insurence commission"
            Case "94E"
                Return_Value = "94E - Payments to non-resident Sportsmen/Sport Associations"
            Case "94F"
                Return_Value = "94F - Payments on account of Re-purchase of Units by Mutual Funds of UTI"
            Case "94G"
                Return_Value = "94G - Commission,prize etc. on sale of Lottery tickets"
            Case "94H"
                Return_Value = "94H - Commission or Brokerage"
            Case "94I"
                Return_Value = "94I - Rent"
            Case "94J"
                Return_Value = "94J - Fees for Professional or Technical Services"
            Case "94K"
                Return_Value = "94K - Income Payable to a resident assesse in respect of units of a specified Mutual Fund or of the Units of the UTI"
            Case "94L"
                Return_Value = "94L - Payment of Compensation on Acquisition of Certain Immovable property"
            Case "96A"
                Return_Value = "96A - Income in respect of Units of non-residents"
            Case "96B"
                Return_Value = "96B - Payments in respect of Units to an Offshore Fund"
            Case "96C"
                Return_Value = "96C - Income from foreign currency Bonds or Shares of Indian company payable to a non-resident"
            Case "96D"
                Return_Value = "96D - Income of Foreign Institutional investors from securities"
        End Select
        Return Return_Value
    End Function

    ''' <summary>
    ''' Maps the organisation type index to the value written into the catddr select. For example,
    ''' index 8 gives 3, and indices 10, 11, 12 and 15 give 7. An index outside 0 to 15, including
    ''' -1 when nothing is selected, returns the Integer default 0.
    ''' </summary>
    Private Function ReturnStateIndex() As Integer
        Dim Return_Value As Integer
        Select Case frmOrganizationInfo.cmbOrgType.SelectedIndex
            Case 0
                Return_Value = 1
            Case 1
                Return_Value = 1
            Case 2
                Return_Value = 2
            Case 3
                Return_Value = 2
            Case 4
                Return_Value = 1
            Case 5
                Return_Value = 1
            Case 6
                Return_Value = 1
            Case 7
                Return_Value = 1
            Case 8
                Return_Value = 3
            Case 9
                Return_Value = 4
            Case 10
                Return_Value = 7
            Case 11
                Return_Value = 7
            Case 12
                Return_Value = 7
            Case 13
                Return_Value = 6
            Case 14
                Return_Value = 5
            Case 15
                Return_Value = 7
        End Select
        Return Return_Value
    End Function
    ''' <summary>
    ''' These three fields are shared between the date helpers and the to-date fill in
    ''' DocumentCompleted. The first two start at the first quarter's end values. GetToYear stays 0
    ''' until getYearForCSI runs with a year of 2008 or later.
    ''' </summary>
    Dim ToDateForCSI As Integer = 30
    Dim GetTomonth As String = "06"
    Dim GetToYear As Integer

    ''' <summary>
    ''' Returns the quarter's starting month and sets that quarter's ending month and last day as a
    ''' side effect. An index outside 0 to 3 returns "" and leaves the previous end values in place.
    ''' </summary>
    Private Function getFromMonthForCSI() As String
        Dim Return_Value As String = ""
        If Frmfiling.ToolStripComboBoxQuarter.SelectedIndex = 0 Then
            Return_Value = "04"
            GetTomonth = "06"
            ToDateForCSI = 30
        ElseIf Frmfiling.ToolStripComboBoxQuarter.SelectedIndex = 1 Then
            Return_Value = "07"
            GetTomonth = "09"
            ToDateForCSI = 30
        ElseIf Frmfiling.ToolStripComboBoxQuarter.SelectedIndex = 2 Then
            Return_Value = "10"
            GetTomonth = "12"
            ToDateForCSI = 31
        ElseIf Frmfiling.ToolStripComboBoxQuarter.SelectedIndex = 3 Then
            ToDateForCSI = 31
            GetTomonth = "03"
            Return_Value = "01"
        End If
        Return Return_Value
    End Function

    ''' <summary>
    ''' Returns the year for the from date and sets GetToYear to match. A financial year before 2008
    ''' returns 0 and leaves GetToYear unchanged.
    ''' </summary>
    Private Function getYearForCSI() As Integer
        Dim Return_Value As Integer
        Dim gCurrentFinyear As Integer = modCommon.gCurrentFinyear
        If gCurrentFinyear < 2008 Then
            Return_Value = 0
        Else
            Return_Value = modCommon.gCurrentFinyear
            GetToYear = Return_Value
            ' Only the fourth quarter (index 3) crosses a year boundary. With gCurrentFinyear 2019
            ' and index 3, the from year and the to year are both 2020, with months 01 and 03
            ' and day 31.
            If Frmfiling.ToolStripComboBoxQuarter.SelectedIndex = 3 Then
                Return_Value = Return_Value + 1
                GetToYear = Return_Value
            End If
        End If
        Return Return_Value
    End Function

    Private Sub FrmBrowser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The browser is disposed before the form itself. TaxChallan.isFormShown is then reset
        ' whichever formname path this form was opened for.
        WebBrowser1.Dispose()
        Me.Dispose()
        TaxChallan.isFormShown = False
    End Sub
End Class
