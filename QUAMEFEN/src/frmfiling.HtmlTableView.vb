' Renders filing data as an HTML table, colours grid cells by their Tag and font, and turns link
' clicks in the browser control into edit screens. ConvertDatatableToHtmlTable drops rows with
' short IDs, hides the ID columns and writes anchors whose href carries the values of the key
' columns. WebBrowser1_Navigating cancels such navigations and splits a void(...) path into colon-
' and semicolon-separated fields. It then looks up a deductee, transaction or challan ID and opens
' the matching form inside FrmRegular.PnlMain. State passes between these steps through
' My.Settings and globals such as gCurrentTransaction, gCurrentChallan, gCurrentFinyear and
' gCurrentQuarter. With Option Compare Text, the = and <> string tests here ignore case.
Option Compare Text

Imports System.Web
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Security.Cryptography.X509Certificates
Imports Telerik.WinControls.UI
Imports DataAccessLayer

Partial Public Class Frmfiling
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Colours a grid cell from its Tag and font. Any of the four problem tags turns it light pink;
    ''' otherwise an underlined font turns it light green; any other cell keeps its colour. The cell
    ''' is found both through sender cast to GridCellElement and through e's indices. Any exception,
    ''' such as from a failed cast or a cell with no Tag, is swallowed and leaves the cell
    ''' unchanged.
    ''' </summary>
    Private Sub DGV_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DGV.CellFormatting
        Try
            ' Cells without an explicit font are skipped, so neither colour rule applies to them.
            If (DGV.Rows(DirectCast(sender, Telerik.WinControls.UI.GridCellElement).RowIndex).Cells(DirectCast(sender, Telerik.WinControls.UI.GridCellElement).ColumnIndex).Style.Font IsNot Nothing) Then

                ' With Option Compare Text and ToLower, a Tag of "InvalidPAN" or "INVALIDPAN"
                ' matches here.
                If DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag.ToString().ToLower() = "invalidpan" Or
                    DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag.ToString().ToLower() = "latedepositamount" Or
                    DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag.ToString().ToLower() = "latedeductionamount" Or
                    DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag.ToString().ToLower() = "unmatchedchallan" Then
                    e.CellElement.BackColor = Color.LightPink
                Else
                    ' Reached only when the Tag is none of the four. The style must be exactly
                    ' Underline, so underline combined with bold does not match.
                    If DGV.Rows(DirectCast(sender, Telerik.WinControls.UI.GridCellElement).RowIndex).Cells(DirectCast(sender, Telerik.WinControls.UI.GridCellElement).ColumnIndex).Style.Font.Style = FontStyle.Underline Then
                        e.CellElement.BackColor = Color.LightGreen
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Builds HTML table markup from the DataTable, hiding the ID columns and turning the link
    ''' column into anchors. The caller's table is changed, because rows with short IDs are removed
    ''' from it. On any error a message box is shown and the markup built so far is returned, which
    ''' may lack its closing tags.
    ''' </summary>
    Function ConvertDatatableToHtmlTable(ByVal dataGridView1 As DataTable, ByVal strLinkColumn As String, strHyperlinkIDCol As String) As String
        ' Walks backwards so that removing a row does not shift the index of rows still to be
        ' visited. A row is dropped when its strHyperlinkIDCol value has fewer than 12 characters:
        ' "12345" goes, "123456789012" stays, and DBNull reads as "" and goes. If
        ' strHyperlinkIDCol names no single column, e.g. "A:B", the lookup throws for each row and
        ' every row is kept.
        For i As Integer = dataGridView1.Rows.Count - 1 To 0 Step -1
            Try
                If (dataGridView1.Rows(i)(strHyperlinkIDCol).ToString().Length < 12) Then
                    dataGridView1.Rows(i).Delete()
                    ' AcceptChanges after Delete takes the row out of Rows instead of leaving it
                    ' marked Deleted, where reading its fields in the row loop below would throw.
                    dataGridView1.AcceptChanges()
                End If
            Catch ex As Exception

            End Try
        Next

        Dim tableBuilder As String = "" 'empty Table
        Try
            tableBuilder = "<table width='100%' cellpadding='5' cellspacing='0' style='border: 1px solid #ccc;font-size: 9pt;font-family:arial'>"
            tableBuilder += "<tr>"

            ' A column gets a header only if its name does not occur anywhere inside
            ' strHyperlinkIDCol, compared case-insensitively. With "ChallanID", both a "ChallanID"
            ' and an "ID" column are hidden.
            For Each column As DataColumn In dataGridView1.Columns
                If (Not strHyperlinkIDCol.ToLower().Trim().Contains(column.ColumnName.ToLower().Trim())) Then

                    tableBuilder += "<th style='background-color: #B8DBFD;border: 1px solid #ccc'>" + column.ColumnName & "</th>"
                End If
            Next
            tableBuilder += "</tr>"

            ' From here the ID string also names the link column, so the href carries that
            ' column's value too. Example: "A" and "B" become "A:B".
            strHyperlinkIDCol = strHyperlinkIDCol + ":" + strLinkColumn

            For Each row As DataRow In dataGridView1.Rows
                tableBuilder += "<tr>"
                For Each column As DataColumn In dataGridView1.Columns
                    ' DBNull becomes "" and then "&nbsp;", so no cell or anchor text is written
                    ' empty. Values are HTML-encoded into a local string; the caller's table is
                    ' not changed.
                    Dim cellText As String = ""
                    If Not IsDBNull(row(column)) Then
                        cellText = System.Net.WebUtility.HtmlEncode(row(column).ToString())
                    End If
                    If cellText.Trim() = "" Then
                        cellText = "&nbsp;"
                    End If
                    ' The link column is the part of strLinkColumn before any colon, matched
                    ' case-insensitively; its cell becomes an anchor rather than plain text.
                    If (column.ColumnName.ToLower().Trim() = strLinkColumn.Split(":")(0).ToLower().Trim()) Then

                        ' The anchor name is the full strLinkColumn, and the href starts with the
                        ' joined column names and a colon.
                        tableBuilder += "<td style='border: 1px solid #ccc'>" &
                            "<a name='" + strLinkColumn + "' href='" + strHyperlinkIDCol + ":"
                        If strHyperlinkIDCol.Contains(":") Then
                            ' Appends each named column's HTML-encoded value followed by ";".
                            ' Tracing "A:B" with A=123456789012 and B=Foo gives the href
                            ' "A:B:123456789012;Foo;". A name that is not a column throws and
                            ' lands in the catch below.
                            For Each k As String In strHyperlinkIDCol.Split(":")
                                tableBuilder = tableBuilder + System.Net.WebUtility.HtmlEncode(row(k).ToString()) + ";"
                            Next
                        Else
                            tableBuilder += System.Net.WebUtility.HtmlEncode(row(strHyperlinkIDCol).ToString())
                        End If

                        ' The visible anchor text is the encoded, &nbsp;-padded cellText, not the
                        ' raw value.
                        tableBuilder = tableBuilder + "'>" + cellText + "</a>" & "</td>"
                    Else
                        ' Uses the same substring rule as the header, but tests against the
                        ' extended string that now includes the link column.
                        If (Not strHyperlinkIDCol.ToLower().Trim().Contains(column.ColumnName.ToLower().Trim())) Then
                            tableBuilder += "<td style='border: 1px solid #ccc'>" & cellText & "</td>"
                        End If
                    End If
                Next
                tableBuilder += "</tr>"
            Next


            tableBuilder += "</table>"

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return tableBuilder
    End Function

    ''' <summary>
    ''' Removes each named column from dt in place and returns the same table. Each removal has its
    ''' own Try, so a name not in the table, or a column that cannot be removed, is skipped and the
    ''' remaining names are still processed. An empty array returns dt unchanged.
    ''' </summary>
    Public Function RemoveExtraColumns(ByVal dt As DataTable, ByVal ColumnsToRemove() As String) As DataTable
        Try
            For Each col As String In ColumnsToRemove
                Try
                    dt.Columns.Remove(col)
                    dt.AcceptChanges()
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Turns browser link clicks into edit screens. about:blank and file: URLs load normally, and
    ''' every other URL is cancelled. When the path holds "void(", the marker inside (DD, CD, DB or
    ''' BH) selects how the fields are read. A database lookup then yields strUrlParam as
    ''' "kind:value", which picks the form opened below.
    ''' </summary>
    Private Sub WebBrowser1_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        Try
            If (e.Url.AbsoluteUri <> "about:blank" And e.Url.AbsoluteUri.ToString.Contains("file:") = False) Then
                Dim strUrlParam As String = ""
                If (e.Url.AbsolutePath.Contains("void(")) Then
                    ' Strips "void(" and the surrounding parentheses. The markers are tested in
                    ' the order DD, CD, DB, BH, so a string containing more than one takes the
                    ' first. A string with fewer fields than are indexed throws and is caught at
                    ' the end.
                    Dim strid As String = e.Url.AbsolutePath.ToString().Replace("void(", "").Trim.TrimStart("(").TrimEnd(")").Trim()
                    If (strid.Contains("DD:")) Then
                        Dim strDeductee As String = strid.Split(":")(0)
                        Dim PAN As String = strid.Split(":")(1)
                        Dim SerialNo As String = strid.Split(":")(4)
                        Dim DeducteeName As String = strid.Split(":")(3)
                        Dim Amount As String = strid.Split(":")(2)
                        Dim Nameint As String = strid.Split(":")(5)

                        ' Each field keeps only the text after its first ';', so "x;ABCDE" becomes
                        ' "ABCDE". A field with no ';' is kept whole, because IndexOf returns -1
                        ' and Substring(0) is the full string.
                        strDeductee = strDeductee.Substring(strDeductee.IndexOf(";") + 1)
                        PAN = PAN.Substring(PAN.IndexOf(";") + 1)
                        SerialNo = SerialNo.Substring(SerialNo.IndexOf(";") + 1)
                        DeducteeName = DeducteeName.Substring(DeducteeName.IndexOf(";") + 1)
                        Amount = Amount.Substring(Amount.IndexOf(";") + 1)
                        Nameint = Nameint.Substring(Nameint.IndexOf(";") + 1)

                        ' Finds the deductee by organisation, PAN and a FirstName starting with
                        ' the sixth field. Trailing quotes are trimmed, and inner quotes are
                        ' doubled so each value stays inside its SQL string literal.
                        Dim strQ As String = "SELECT DeducteeID FROM DeducteeMaster WHERE OrgID='{0}' AND PAN='{1}' AND FirstName LIKE '{2}%'"
                        strQ = String.Format(strQ, My.Settings.gCurrentOrgID.ToString(), Replace(PAN, "'", "''"), Replace(Nameint.TrimEnd("'"), "'", "''"))
                        Dim strDeducteeID As String = ClsDLDataManager.GetScalarValue(strQ)
                        Dim ChallanID As String = ClsDLDataManager.GetScalarValue(String.Format("SELECT Challanid FROM HeadEntryTaxDeposit2013 WHERE FVu_ch_sequenceno='{0}'", Replace(SerialNo.TrimEnd("'"), "'", "''")))

                        ' Takes org, year, form code and quarter from the current globals rather
                        ' than from the link. The fourth field is compared with PaymentAmount and
                        ' the fifth with ChallanSerial, joined through ChallanTranSerial.
                        strQ = "SELECT DISTINCT A.TransactionId FROM DeducteeTransactions2013 A INNER JOIN ChallanTranSerial B ON A.Challanid=B.ChallanID " +
                                        "WHERE Orgid='{0}' AND Finyear='{1}' AND FormCode='{2}' AND DDqtr='{3}' AND PaymentAmount='{4}' AND DeducteeId='{5}' AND B.ChallanSerial='{6}'"
                        strQ = String.Format(strQ, My.Settings.gCurrentOrgID.ToString(), gCurrentFinyear, gCurrentFormCode, gCurrentQuarter, Replace(DeducteeName.TrimEnd("'"), "'", "''"), Replace(strDeducteeID, "'", "''"), Replace(SerialNo.TrimEnd("'"), "'", "''"))
                        Dim transactionID As String = ClsDLDataManager.GetScalarValue(strQ)
                        ' Packs the result as "transactionid:<transaction>;<deductee>;<serial>",
                        ' which the transactionid case splits on ';' again.
                        strUrlParam = "transactionid:" + transactionID + ";" + strDeducteeID + ";" + SerialNo.TrimEnd("'")
                    ElseIf (strid.Contains("CD:")) Then
                        '"void(CD:200213163755158:02:2015-04-09:680)"
                        Dim strChallanid As String = strid.Split(":")(0)
                        Dim Finyear As String = strid.Split(":")(1)
                        Dim Quarter As String = strid.Split(":")(3)
                        Dim ChallanDate As String = strid.Split(":")(2)
                        Dim CHSerial As String = strid.Split(":")(4)

                        strChallanid = strChallanid.Substring(strChallanid.IndexOf(";") + 1)
                        Finyear = Finyear.Substring(Finyear.IndexOf(";") + 1)
                        Quarter = Quarter.Substring(Quarter.IndexOf(";") + 1)
                        ChallanDate = ChallanDate.Substring(ChallanDate.IndexOf(";") + 1)
                        CHSerial = CHSerial.Substring(CHSerial.IndexOf(";") + 1)

                        ' Turns a run of eight digits into dashed form, so "09042015" becomes
                        ' "09-04-2015". Text without such a run, such as "2015-04-09", passes
                        ' through unchanged to ConvertDateForSQL.
                        ChallanDate = Regex.Replace(ChallanDate, "(?<1>\d{2})(?<2>\d{2})(?<3>\d{4})", "$1-$2-$3", RegexOptions.Compiled)
                        ChallanDate = ConvertDateForSQL(ChallanDate)

                        ' The challan is matched by the current org, year, form code and quarter
                        ' globals plus the deposit date.
                        Dim strQ As String = "SELECT Challanid FROM HeadEntryTaxDeposit2013 WHERE Orgid='{0}' AND FinYear='{1}' AND FormCode='{2}' AND CH_Qtr='{3}' AND DateDeposit='{4}'"
                        strQ = String.Format(strQ, My.Settings.gCurrentOrgID.ToString(), gCurrentFinyear, gCurrentFormCode, gCurrentQuarter, Replace(ChallanDate, "'", "''"))
                        Dim ChallanID As String = ClsDLDataManager.GetScalarValue(strQ)
                        strUrlParam = "challanid:" + ChallanID
                    ElseIf (strid.Contains("DB:")) Then
                        Dim Empty As String = strid.Split(":")(0)
                        Dim PAN As String = strid.Split(":")(1)
                        Dim DateDeduct As String = strid.Split(":")(2)
                        Dim ChallanNo As String = strid.Split(":")(3)
                        Dim FirstName As String = strid.Split(":")(4)

                        Empty = Empty.Substring(Empty.IndexOf(";") + 1)
                        PAN = PAN.Substring(PAN.IndexOf(";") + 1)
                        DateDeduct = DateDeduct.Substring(DateDeduct.IndexOf(";") + 1)
                        ChallanNo = ChallanNo.Substring(ChallanNo.IndexOf(";") + 1)
                        FirstName = FirstName.Substring(FirstName.IndexOf(";") + 1)

                        DateDeduct = Regex.Replace(DateDeduct, "(?<1>\d{2})(?<2>\d{2})(?<3>\d{4})", "$1-$2-$3", RegexOptions.Compiled)
                        DateDeduct = ConvertDateForSQL(DateDeduct)

                        ' Only the PAN field is used for this lookup, and the matched DeducteeID
                        ' is passed on as "deducteeid:<id>".
                        Dim strQ As String = "SELECT DeducteeID FROM DeducteeMaster WHERE OrgID='{0}' AND PAN='{1}'"
                        strQ = String.Format(strQ, My.Settings.gCurrentOrgID.ToString(), Replace(PAN, "'", "''"))
                        Dim strDeducteeID As String = ClsDLDataManager.GetScalarValue(strQ)
                        strUrlParam = "deducteeid:" + strDeducteeID
                    ElseIf (strid.Contains("BH:")) Then
                        ' Shows organisation details embedded in the main panel rather than as a
                        ' separate window, with FrmRegular as its parent.
                        Dim objOrgInfo As New frmOrganizationInfo()
                        objOrgInfo.TopLevel = False
                        objOrgInfo.FromReg = True
                        objOrgInfo.fReg = FrmRegular
                        objOrgInfo.Dock = DockStyle.Fill
                        FrmRegular.PnlMain.Controls.Add(objOrgInfo)
                        objOrgInfo.Show()
                        objOrgInfo.BringToFront()
                        ' This returns before the shared cancel below, so the BH link is
                        ' cancelled here.
                        e.Cancel = True
                        Return
                    End If
                End If

                ' Every remaining navigation is cancelled, so the browser keeps showing the table.
                ' URLs containing "http" stop here without opening anything.
                e.Cancel = True
                If (e.Url.ToString().ToLower().Contains("http") = False) Then
                    Try
                        ' ToList takes a snapshot, so closing forms, which removes them from
                        ' PnlMain, does not alter the sequence being looped over. Only the form
                        ' named "Frmfiling" stays open, and errors while closing are ignored.
                        For Each frm As Form In FrmRegular.PnlMain.Controls.OfType(Of Form)().ToList()
                            If frm.Name <> "Frmfiling" Then
                                frm.Close()
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ' If ChkOpenUser reports this org, year, quarter and form as already open by
                    ' another user, a message is shown and nothing is opened. The other panel
                    ' forms have been closed by then.
                    If (ChkOpenUser(My.Settings.gCurrentOrgID.ToString(), strUser, gCurrentFinyear, "Q" & gCurrentQuarter, gCurrentFormCode) = True) Then
                        ShowMessage("Already Open by another user", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Return
                    End If
                    ' Users at authority level 2 get no edit screen. An empty strUrlParam, as when
                    ' the path had no void(, splits to a single "" and falls to Case Else.
                    If (UserAuthLevel <> 2) Then
                        Dim arr() As String = strUrlParam.Split(":")
                        Select Case arr(0).ToString().ToLower()
                            Case "deducteeid"
                                ' Stores the text before the first ';' of the second field as the
                                ' deductee ID and saves My.Settings before FrmDeducteeMaster opens
                                ' modally. The form is disposed once it closes.
                                My.Settings.G_DeducteeID = arr(1).ToString().Trim().Split(";")(0).ToString()
                                My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString()
                                My.Settings.Save()
                                Dim frmDeducMaster As New FrmDeducteeMaster
                                frmDeducMaster.ShowDialog(Me)
                                frmDeducMaster.Dispose()
                            Case "transactionid"
                                ' The last field holds "transaction;deductee;serial". For
                                ' "transactionid:55;17;3", gCurrentTransaction is "55",
                                ' G_DeducteeID is "17" and the 2013 form gets ChallanSerial "3".
                                gCurrentTransaction = arr(arr.Length - 1).ToString().Trim().Split(";")(0).ToString()
                                My.Settings.G_DeducteeID = arr(arr.Length - 1).ToString().Trim().Split(";")(1).ToString()
                                My.Settings.Save()
                                ' Years from 2026 on use the 2026 calculation form, maximised and
                                ' with ChallanSerial fixed at "1". Earlier years use the 2013 form
                                ' with the serial taken from the link. Both are embedded in the
                                ' main panel with Save-and-next disabled and flagged as editing an
                                ' existing transaction.
                                If Not (gCurrentFinyear < 2026) Then
                                    Dim OtherSectionDeduction As New frmOtherSectionCalculation2026
                                    OtherSectionDeduction.TopLevel = False
                                    OtherSectionDeduction.ShowInTaskbar = False
                                    OtherSectionDeduction.WindowState = FormWindowState.Maximized
                                    OtherSectionDeduction.StartPosition = FormStartPosition.CenterScreen
                                    FrmRegular.PnlMain.Controls.Add(OtherSectionDeduction)
                                    OtherSectionDeduction.Dock = DockStyle.Fill
                                    If Len(gCurrentTransaction) > 0 Then
                                        FrmTransactionParameter.SetSectionCode(gCurrentTransaction, gCurrentFinyear)
                                    End If
                                    OtherSectionDeduction.ChallanSerial = "1"
                                    OtherSectionDeduction.tlsBtnSaveNext.Enabled = False
                                    OtherSectionDeduction.SectionFromEdit = True
                                    OtherSectionDeduction.Newtransation = False
                                    OtherSectionDeduction.Show()
                                    OtherSectionDeduction.BringToFront()
                                Else
                                    Dim OtherSectionDeduction As New frmOtherSectionCalculation2013
                                    OtherSectionDeduction.TopLevel = False
                                    OtherSectionDeduction.ShowInTaskbar = False
                                    FrmRegular.PnlMain.Controls.Add(OtherSectionDeduction)
                                    OtherSectionDeduction.Dock = DockStyle.Fill
                                    If Len(gCurrentTransaction) > 0 Then
                                        FrmTransactionParameter.SetSectionCode(gCurrentTransaction, gCurrentFinyear)
                                    End If
                                    OtherSectionDeduction.ChallanSerial = arr(arr.Length - 1).ToString().Trim().Split(";")(2).ToString()
                                    OtherSectionDeduction.tlsBtnSaveNext.Enabled = False
                                    OtherSectionDeduction.SectionFromEdit = True
                                    OtherSectionDeduction.Newtransation = False
                                    OtherSectionDeduction.Show()
                                    OtherSectionDeduction.BringToFront()
                                End If

                            Case "challanid"
                                ' The challan ID is the text before the first ';' of the second
                                ' field.
                                gCurrentChallan = arr(1).ToString().Trim().Split(";")(0).ToString()
                                If Not (gCurrentFinyear < 2026) Then
                                    ' The year picks the 2026 or 2013 deposit form. The existing
                                    ' instance is disposed before ChallanEdit is set, so the form
                                    ' set up and shown below is not one left over from an earlier
                                    ' challan.
                                    If FrmTaxDepositTrial2026.IsDisposed = False Then
                                        FrmTaxDepositTrial2026.Dispose()
                                    End If
                                    FrmTaxDepositTrial2026.Close()
                                Else
                                    If FrmTaxDepositTrial2013.IsDisposed = False Then
                                        FrmTaxDepositTrial2013.Dispose()
                                    End If
                                    FrmTaxDepositTrial2013.Close()
                                End If

                                gCurrentChallan = Convert.ToString(gCurrentChallan)
                                My.Settings.gCurrentOrgID = Convert.ToString(My.Settings.gCurrentOrgID)
                                gCurrentFinyear = gCurrentFinyear
                                ChallanEdit = True
                                If Not (gCurrentFinyear < 2026) Then
                                    ' Embedded in the main panel with the OK strip button hidden.
                                    FrmTaxDepositTrial2026.tlsBtnTaxDtOk.VisibleInStrip = False
                                    FrmTaxDepositTrial2026.ShowInTaskbar = False
                                    FrmTaxDepositTrial2026.TopLevel = False
                                    FrmRegular.PnlMain.Controls.Add(FrmTaxDepositTrial2026)
                                    FrmTaxDepositTrial2026.Dock = DockStyle.Fill
                                    FrmTaxDepositTrial2026.BringToFront()
                                    FrmTaxDepositTrial2026.Show()
                                Else
                                    FrmTaxDepositTrial2013.tlsBtnTaxDtOk.VisibleInStrip = False
                                    FrmTaxDepositTrial2013.ShowInTaskbar = False
                                    FrmTaxDepositTrial2013.TopLevel = False
                                    FrmRegular.PnlMain.Controls.Add(FrmTaxDepositTrial2013)
                                    FrmTaxDepositTrial2013.Dock = DockStyle.Fill
                                    FrmTaxDepositTrial2013.BringToFront()
                                    FrmTaxDepositTrial2013.Show()
                                End If
                            Case Else
                        End Select
                        e.Cancel = True
                    End If
                End If

            End If
        Catch ex As Exception
            ' Any parse, lookup or form error cancels the navigation and shows its message, so the
            ' browser does not follow a link that failed.
            e.Cancel = True
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
