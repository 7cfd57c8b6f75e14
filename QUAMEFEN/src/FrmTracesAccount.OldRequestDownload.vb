' Gathers the financial year, form, quarter and request type from the combo boxes, pulls challan
' and deductee details from the database, and passes them with the typed login to a child dialog
' picked by the request. The request path loads the quarter's challans and ranks them by how many
' distinct amount/PAN pairs each carries. It then copies the top challan and up to three of its
' pairs into FrmTracesNew. The download path stores the selections in application settings before
' opening FrmTracesNewSelenium. Credentials are kept per organisation in TrcDetails.Xml in the
' startup folder, and tOrgID must be set first because every query and XML lookup keys on it.
Option Compare Text
Option Explicit On
Imports System.IO
Imports System.Xml
Imports DataAccessLayer

Partial Public Class FrmTracesAccount
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Set by the caller before the form is used: tOrgID filters every query and names the XML
    ''' entry, TanNo goes to each child dialog, and iFinYear is overwritten from CmbFinYear when a
    ''' request starts.
    ''' </summary>
    Public PrnNo As String = ""
    Public UserID As String = ""
    Public Pwd As String = ""
    Public TanNo As String = ""
    Public iFinYear As String = ""
    Public tOrgID As String = ""
    Public FinYearList As String = ""

    ''' <summary>
    ''' A TracesActivity folder under the startup folder, with TracesAutomation.exe and port.txt
    ''' inside it.
    ''' </summary>
    Private ReadOnly TracesAutomationFolder As String = Path.Combine(Application.StartupPath, "TracesActivity")
    Private ReadOnly TracesAutomationExe As String = Path.Combine(TracesAutomationFolder, "TracesAutomation.exe")
    Private ReadOnly TracesPortFile As String = Path.Combine(TracesAutomationFolder, "port.txt")


    Public Sub New()
        InitializeComponent()
        ' The current extended style is read and OR-ed with WS_EX_COMPOSITED before being written
        ' back, so existing bits are kept and Windows paints the form and its children
        ' double-buffered, reducing flicker.
        Dim dwExStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        dwExStyle = dwExStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, dwExStyle)
    End Sub
    ''' <summary>
    ''' SelectedIndex 0 to 5 or 10 opens FrmTracesNew primed with challan and PAN data, 6 opens
    ''' FrmCert, 7 opens FrmChallan, 8 or 9 open FrmTracesNew with only login and period, and any
    ''' other index does nothing.
    ''' </summary>
    Private Sub BtnReqOld_Click(sender As Object, e As EventArgs)
' Reached again when FrmTracesNew.IsFormShownError is set after a dialog closes; the branch
' re-reads the combos, re-queries and builds a fresh dialog, repeating while the flag stays set.
RetryRequest:
        If CmbRequest.SelectedIndex < 6 Or CmbRequest.SelectedIndex = 10 Then
            Dim frmTrcAcc As New FrmTracesNew
            Dim dtView As DataView
            Dim dtChallanList As DataTable = Nothing
            Dim dtDist As DataTable
            Dim IsOK As Boolean = False
            iFinYear = CmbFinYear.Text
            Dim CountDistDD As Integer
            ' Year is the first four characters, so "2014-15" gives 2014 and the 2013 tables,
            ' while earlier years use the older tables; "Q3" loses its Q to give Ch_Qtr 3. If any
            ' challan has challan_status_indic 1, only those are listed, otherwise every challan
            ' of the quarter is.
            CountDistDD = Val(ClsDLDataManager.GetScalarValue("Select Count(ChallanID) From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & tOrgID & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & CmbForm.Text & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")) & " AND challan_status_indic = 1"))
            If CountDistDD > 0 Then
                dtChallanList = ClsDLDataManager.getTable("Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited  From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & tOrgID & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & CmbForm.Text & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")) & " AND challan_status_indic = 1", True, False)
            Else
                dtChallanList = ClsDLDataManager.getTable("Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited  From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & tOrgID & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & CmbForm.Text & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")), True, False)
            End If
            ' The new column sits at index 5, after the five selected columns, which is why later
            ' code reads it as Item(5).
            dtChallanList.Columns.Add("DistCountDD", Type.GetType("System.Int64"))
            For i = 0 To dtChallanList.Rows.Count - 1
                Dim DistCountDDRow As Integer = 0
                ' Counts distinct TotalTaxDeposited/PAN pairs among this challan's deductee
                ' transactions, with the PAN taken from DeducteeMaster; a challan with no
                ' transactions gets 0.
                DistCountDDRow = Val(ClsDLDataManager.GetScalarValue("Select Count(*) As Count_Ded_Dis From " &
                "(Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where " &
                "B.DeducteeId= A.DeducteeID " &
                "AND A.OrgID = '" & tOrgID & "' AND A.ChallanID = '" & dtChallanList.Rows(i)(0).ToString() & "') As T"))
                dtChallanList.Rows(i)(5) = DistCountDDRow
            Next
            dtChallanList.AcceptChanges()
            dtView = New DataView(dtChallanList)
            ' Puts the challan with the most pairs first; if sorting throws, the error is
            ' swallowed and the view keeps query order.
            Try
                dtView.Sort = "DistCountDD DESC"
            Catch ex As Exception

            End Try
            IsOK = False
            dtDist = Nothing
            ' Each visited challan's number, date, BSR code and amount overwrite the dialog's, but
            ' the first one with a count of 1 or more sets IsOK and ends the loop. If all counts
            ' are 0 the dialog keeps the last challan and no PAN slots. Example: counts 5, 2, 0
            ' stop at the first challan.
            Dim Iterator As Integer = 0
            For Each drv As DataRowView In dtView
                If dtView.Count > 0 Then
                    frmTrcAcc.ChallanNo = drv.Item(1).ToString
                    ' dd-MMM-yyyy turns 5 July 2014 into 05-Jul-2014 (month name from the current
                    ' culture); amounts get two decimals without grouping, so 12345.6 becomes
                    ' 12345.60.
                    frmTrcAcc.ChallanDate = Format(DateValue(drv.Item(3)), "dd-MMM-yyyy")
                    frmTrcAcc.BsrCode = drv.Item(2).ToString
                    frmTrcAcc.TdsAmt = FormatNumber(Val(drv.Item(4).ToString), 2, , , TriState.False)
                End If
                Iterator = 0
                ' Three or more pairs: the first three distinct rows fill Pan1 to Pan3 and Amt1 to
                ' Amt3, and a fourth row reaches Case Else and leaves the loop.
                If drv.Item(5) >= 3 Then
                    IsOK = True
                    dtDist = New DataTable
                    dtDist = ClsDLDataManager.getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where " &
                        "B.DeducteeId= A.DeducteeID " &
                        "AND A.OrgID = '" & tOrgID & "' AND ChallanID = '" & drv.Item(0).ToString() & "'", True, False)
                    If dtDist.Rows.Count > 0 Then
                        For Each dr As DataRow In dtDist.Rows
                            Select Case Iterator
                                Case 0
                                    Iterator += 1
                                    frmTrcAcc.Pan1 = dr.Item(1).ToString
                                    frmTrcAcc.Amt1 = FormatNumber(Val(dr.Item(0).ToString), 2, , , TriState.False)
                                Case 1
                                    Iterator += 1
                                    frmTrcAcc.Pan2 = dr.Item(1).ToString
                                    frmTrcAcc.Amt2 = FormatNumber(Val(dr.Item(0).ToString), 2, , , TriState.False)
                                Case 2
                                    Iterator += 1
                                    frmTrcAcc.Pan3 = dr.Item(1).ToString
                                    frmTrcAcc.Amt3 = FormatNumber(Val(dr.Item(0).ToString), 2, , , TriState.False)
                                Case Else
                                    Exit For
                            End Select
                        Next
                        dtDist = Nothing
                    End If
                ElseIf drv.Item(5) >= 2 Then
                    ' Two pairs fill slots 1 and 2 and send slot 3 as empty strings.
                    IsOK = True
                    dtDist = New DataTable
                    dtDist = ClsDLDataManager.getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where " &
                        "B.DeducteeId= A.DeducteeID " &
                        "AND A.OrgID = '" & tOrgID & "' AND ChallanID = '" & drv.Item(0).ToString() & "'", True, False)
                    If dtDist.Rows.Count > 0 Then
                        For Each dr As DataRow In dtDist.Rows
                            Select Case Iterator
                                Case 0
                                    Iterator += 1
                                    frmTrcAcc.Pan1 = dr.Item(1).ToString
                                    frmTrcAcc.Amt1 = FormatNumber(Val(dr.Item(0).ToString), 2, , , TriState.False)
                                Case 1
                                    Iterator += 1
                                    frmTrcAcc.Pan2 = dr.Item(1).ToString
                                    frmTrcAcc.Amt2 = FormatNumber(Val(dr.Item(0).ToString), 2, , , TriState.False)
                                    frmTrcAcc.Pan3 = ""
                                    frmTrcAcc.Amt3 = ""
                                Case Else
                                    Exit For
                            End Select
                        Next
                        dtDist = Nothing
                    End If
                ElseIf drv.Item(5) >= 1 Then
                    ' One pair fills slot 1 and empties slots 2 and 3; any further row exits the
                    ' loop.
                    IsOK = True
                    dtDist = New DataTable
                    dtDist = ClsDLDataManager.getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where " &
                        "B.DeducteeId= A.DeducteeID " &
                        "AND A.OrgID = '" & tOrgID & "' AND ChallanID = '" & drv.Item(0).ToString() & "'", True, False)
                    If dtDist.Rows.Count > 0 Then
                        For Each dr As DataRow In dtDist.Rows
                            If Iterator = 0 Then
                                Iterator += 1
                                frmTrcAcc.Pan1 = dr.Item(1).ToString
                                frmTrcAcc.Amt1 = FormatNumber(Val(dr.Item(0).ToString), 2, , , TriState.False)
                                frmTrcAcc.Pan2 = ""
                                frmTrcAcc.Amt2 = ""
                                frmTrcAcc.Pan3 = ""
                                frmTrcAcc.Amt3 = ""
                            Else
                                Exit For
                            End If
                        Next
                        dtDist = Nothing
                    End If
                End If
                If IsOK Then Exit For
            Next
            dtChallanList = Nothing
            frmTrcAcc.tOrgidP = tOrgID.ToString
            ' ReqType is one-based: index 3 gives 4.
            frmTrcAcc.ReqType = CmbRequest.SelectedIndex + 1
            frmTrcAcc.FinYear = CmbFinYear.Text
            frmTrcAcc.Qtr = CmbQtr.Text
            frmTrcAcc.FormType = CmbForm.Text
            frmTrcAcc.TanNo = TanNo
            frmTrcAcc.UserID = txtUid.Text
            frmTrcAcc.Pwd = txtPwd.Text
            frmTrcAcc.PrnNo = txtPRN.Text
            ' Modal; frmTrcAcc is disposed before the retry flag is read through the FrmTracesNew
            ' name rather than through the instance.
            frmTrcAcc.ShowDialog(Me)
            frmTrcAcc.Dispose()
            If FrmTracesNew.IsFormShownError Then
                GoTo RetryRequest
            End If
            Me.BringToFront()
            Me.Activate()
        ElseIf CmbRequest.SelectedIndex = 6 Then
            ' FrmCert and FrmChallan get organisation, period, form, TAN and login only; no
            ' challan data is gathered for them.
            Dim frmTrcAcc As New FrmCert
            frmTrcAcc.tOrgidP = tOrgID.ToString
            frmTrcAcc.FinYear = CmbFinYear.Text
            frmTrcAcc.FormType = CmbForm.Text
            frmTrcAcc.TanNo = TanNo
            frmTrcAcc.UserID = txtUid.Text
            frmTrcAcc.Pwd = txtPwd.Text
            frmTrcAcc.Qtr = CmbQtr.Text
            frmTrcAcc.ShowDialog(Me)
            Me.BringToFront()
            Me.Activate()
        ElseIf CmbRequest.SelectedIndex = 7 Then
            Dim frmTrcAcc As New FrmChallan
            frmTrcAcc.tOrgidP = tOrgID.ToString
            frmTrcAcc.FinYear = CmbFinYear.Text
            frmTrcAcc.FormType = CmbForm.Text
            frmTrcAcc.TanNo = TanNo
            frmTrcAcc.UserID = txtUid.Text
            frmTrcAcc.Pwd = txtPwd.Text
            frmTrcAcc.Qtr = CmbQtr.Text
            frmTrcAcc.ShowDialog(Me)
            Me.BringToFront()
            Me.Activate()
        ElseIf CmbRequest.SelectedIndex = 8 Or CmbRequest.SelectedIndex = 9 Then
            ' Indexes 8 and 9 skip challan ranking but still pass ReqType 9 or 10 and the PRN,
            ' with the same retry on the error flag.
            Dim frmTrcAcc As New FrmTracesNew
            iFinYear = CmbFinYear.Text
            frmTrcAcc.tOrgidP = tOrgID.ToString
            frmTrcAcc.ReqType = CmbRequest.SelectedIndex + 1
            frmTrcAcc.FinYear = CmbFinYear.Text
            frmTrcAcc.Qtr = CmbQtr.Text
            frmTrcAcc.FormType = CmbForm.Text
            frmTrcAcc.TanNo = TanNo
            frmTrcAcc.UserID = txtUid.Text
            frmTrcAcc.Pwd = txtPwd.Text
            frmTrcAcc.PrnNo = txtPRN.Text
            frmTrcAcc.ShowDialog(Me)
            If FrmTracesNew.IsFormShownError Then
                GoTo RetryRequest
            End If
            Me.BringToFront()
            Me.Activate()
        End If
    End Sub

    ''' <summary>
    ''' My.Settings.Save keeps the four selections across restarts before FrmTracesNewSelenium opens
    ''' in TracesDownload mode.
    ''' </summary>
    Private Sub BtnDwnld_Click(sender As Object, e As EventArgs) Handles BtnDwnld.Click
        My.Settings.TracesRequestFor = CmbRequest.Text
        My.Settings.TracesFinYear = CmbFinYear.Text
        My.Settings.TracesFormNo = CmbForm.Text
        My.Settings.TracesQtr = CmbQtr.Text
        My.Settings.Save()
        Dim FrmTDS As New FrmTracesNewSelenium
        FrmTDS.tOrgidP = tOrgID.ToString
        FrmTDS.FinYear = CmbFinYear.Text
        FrmTDS.FormType = CmbForm.Text
        FrmTDS.TanNo = TanNo
        FrmTDS.UserID = txtUid.Text
        FrmTDS.Pwd = txtPwd.Text
        FrmTDS.Qtr = CmbQtr.Text
        FrmTDS.ProcessFor = "TracesDownload"
        ' Requests containing "bulk" in any case are sent as "Form 16"; others pass their own
        ' combo text.
        If CmbRequest.Text.ToLower.Contains("bulk") = False Then
            FrmTDS.downloadparam = CmbRequest.Text
        ElseIf CmbRequest.Text.ToLower.Contains("bulk") = True Then
            FrmTDS.downloadparam = "Form 16"
        End If
        FrmTDS.ShowDialog(Me)
        Me.BringToFront()
        Me.Activate()
    End Sub

    Private Sub ChkRemember_CheckedChanged(sender As Object, e As EventArgs) Handles ChkRemember.ToggleStateChanged
        SaveData()
    End Sub

    ''' <summary>
    ''' Keeps one OrgID entry per organisation under a TrcAccount root, holding uID, Pwd and RemMe,
    ''' then calls UpdateTracesUserIdPwdToDB with the startup folder. Unchecking asks for
    ''' confirmation: Yes removes the entry and blanks the organisation's TRACES columns, while No
    ''' re-checks the box and falls through to rewrite the entry.
    ''' </summary>
    Private Sub SaveData()
        If Not ChkRemember.Checked Then
            If ShowMessage("This will clear your credentials. Do you want to continue?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                Dim srrXmlDocument As New XmlDocument
                If File.Exists(Application.StartupPath & "\TrcDetails.Xml") Then
                    srrXmlDocument.Load(Application.StartupPath & "\TrcDetails.Xml")
                    Dim nodeToRemove As XmlNode = Nothing
                    Dim SrcNode As XmlElement = srrXmlDocument.DocumentElement
                    Dim isNodeExcists As Boolean = False
                    ' Finds the first OrgID child whose ID attribute equals tOrgID; each OrgID
                    ' child must carry an ID attribute for this lookup.
                    For Each foundNode As XmlNode In SrcNode.ChildNodes
                        If foundNode.LocalName.ToString = "OrgID" Then
                            If foundNode.Attributes("ID").InnerText.ToString = tOrgID.ToString() Then
                                isNodeExcists = True
                                nodeToRemove = foundNode
                                Exit For
                            End If
                        End If
                    Next
                    If isNodeExcists Then
                        SrcNode.RemoveChild(nodeToRemove)
                        ' Detaching and re-attaching the root leaves the same tree; the file is
                        ' then deleted and written from memory.
                        srrXmlDocument.RemoveChild(SrcNode)
                        srrXmlDocument.AppendChild(SrcNode)
                        If System.IO.File.Exists(Application.StartupPath & "\TrcDetails.Xml") Then System.IO.File.Delete(Application.StartupPath & "\TrcDetails.Xml")
                        srrXmlDocument.Save(Application.StartupPath & "\TrcDetails.Xml")
                        ' The database is cleared only when a matching entry was removed; Yes with
                        ' no file or no entry just returns.
                        ClsDLDataManager.executequery("UPDATE OrganizationMaster SET TracesUserName='', TracesPassword='' WHERE OrgId='" & tOrgID.ToString() & "'", True)
                        ClsDLDataManager.UpdateTracesUserIdPwdToDB(Application.StartupPath)
                        Exit Sub
                    End If
                    srrXmlDocument = Nothing
                End If
                Exit Sub
            End If
            ' Restores the check mark so the code below rewrites the entry as if the box had
            ' stayed checked.
            ChkRemember.Checked = True
        End If

        Dim xmlDocument As New XmlDocument
        Dim xmlElement As XmlElement
        ' An existing file keeps other organisations' entries and drops only this one's; without a
        ' file a new TrcAccount root is made.
        If System.IO.File.Exists(Application.StartupPath & "\TrcDetails.Xml") Then
            xmlDocument.Load(Application.StartupPath & "\TrcDetails.Xml")
            xmlElement = xmlDocument.DocumentElement
            For Each FoundNode As XmlNode In xmlElement.ChildNodes
                Dim nm As String = FoundNode.LocalName.ToString
                If nm = "OrgID" Then
                    If FoundNode.Attributes("ID").InnerText.ToString = tOrgID.ToString() Then
                        ' The loop exits right after removing, so only the first match goes and
                        ' enumeration stops before the changed child list is walked further.
                        xmlElement.RemoveChild(FoundNode)
                        Exit For
                    End If
                End If
            Next
        Else
            xmlElement = xmlDocument.CreateElement("TrcAccount")
            xmlDocument.AppendChild(xmlElement)
        End If

        Dim OrgIdElement As XmlElement = xmlDocument.CreateElement("OrgID")
        OrgIdElement.SetAttribute("ID", tOrgID)

        Dim UserElement As XmlElement = xmlDocument.CreateElement("uID")
        UserElement.InnerText = txtUid.Text
        OrgIdElement.AppendChild(UserElement)

        Dim PwdElement As XmlElement = xmlDocument.CreateElement("Pwd")
        PwdElement.InnerText = txtPwd.Text
        OrgIdElement.AppendChild(PwdElement)

        Dim RememberMe As XmlElement = xmlDocument.CreateElement("RemMe")
        ' Every path reaching here has the box checked, originally or after the No answer, so
        ' RemMe is written as 1.
        RememberMe.InnerText = IIf(ChkRemember.Checked, "1", "0")
        OrgIdElement.AppendChild(RememberMe)

        xmlElement.AppendChild(OrgIdElement)
        If System.IO.File.Exists(Application.StartupPath & "\TrcDetails.Xml") Then System.IO.File.Delete(Application.StartupPath & "\TrcDetails.Xml")
        xmlDocument.Save(Application.StartupPath & "\TrcDetails.Xml")
        ' Runs only after the save, receiving the folder that holds the rewritten file.
        ClsDLDataManager.UpdateTracesUserIdPwdToDB(Application.StartupPath)
        xmlDocument = Nothing
    End Sub

    ''' <summary>
    ''' Re-saves on leaving either credential box only while remember is checked; with it unchecked,
    ''' edits are never written.
    ''' </summary>
    Private Sub txtUid_LostFocus(sender As Object, e As EventArgs) Handles txtUid.LostFocus
        If ChkRemember.Checked Then SaveData()
    End Sub

    Private Sub txtPwd_LostFocus(sender As Object, e As EventArgs) Handles txtPwd.LostFocus
        If ChkRemember.Checked Then SaveData()
    End Sub

    ''' <summary>
    ''' Option Compare Text makes these = tests ignore case. Dashboard, Bulk Pan Varification and
    ''' 197 Certificate Validation disable the download button, while Challan Status, Add Challan
    ''' and Default Notices Summary hide it. Bulk Pan Varification also locks the form and quarter
    ''' boxes, which any other choice re-enables.
    ''' </summary>
    Private Sub CmbRequest_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbRequest.SelectedIndexChanged
        BtnDwnld.Visible = True
        If CmbRequest.Text = "Dashboard" Or CmbRequest.Text = "Bulk Pan Varification" Or CmbRequest.Text = "197 Certificate Validation" Then
            BtnDwnld.Enabled = False
        Else
            BtnDwnld.Enabled = True
        End If
        If CmbRequest.Text = "Challan Status" Or CmbRequest.Text = "Add Challan" Or CmbRequest.Text = "Default Notices Summary" Then
            BtnDwnld.Visible = False
        Else
            BtnDwnld.Visible = True
        End If
        If CmbRequest.Text = "Bulk Pan Varification" Then
            Me.CmbForm.Enabled = False
            Me.CmbQtr.Enabled = False
        Else
            Me.CmbForm.Enabled = True
            Me.CmbQtr.Enabled = True
        End If
        ' Lets pending window messages run so the new enabled and visible states repaint at once.
        Application.DoEvents()
    End Sub
End Class
