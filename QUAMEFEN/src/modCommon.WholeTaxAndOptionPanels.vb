Option Compare Text

Partial Module modCommon

    ''' <summary>Set for the bank groups whose entries are kept before a transaction form closes; no screen sets it yet.</summary>
    Public IsCydaRaUser As Boolean = False

    ''' <summary>
    ''' Brings the year-level tax figures of Annexure II up to date for one employee (or, with empId "",
    ''' for every employee of the organisation and year): fld16 is the tax deducted in the year's salary
    ''' rows (sections 192/392), the whole tax adds the previous employer's tax and 388A, and fld17 is
    ''' the tax payable less that whole tax, as the salary form shows them.
    ''' </summary>
    Public Sub UpSalaryWholeTax(ByVal orgId As String, ByVal finYear As Integer, ByVal empId As String)
        UpWholeTax("EmployeeSalaryDetails", orgId, finYear, empId)
    End Sub

    ''' <summary>The same for the pension rows of Annexure III.</summary>
    Public Sub UpPensionWholeTax(ByVal orgId As String, ByVal finYear As Integer, ByVal empId As String)
        UpWholeTax("EmployeePensionDetails", orgId, finYear, empId)
    End Sub

    Private Sub UpWholeTax(ByVal table As String, ByVal orgId As String, ByVal finYear As Integer, ByVal empId As String)
        Dim tran As String = If(finYear >= 2013, "DeducteeTransactions2013", "DeducteeTransactions")
        Dim whereRow As String = " WHERE Orgid = ? AND FinYear = ? AND (? = '' OR Empid = ?)"
        Dim sqls() As String = {
            "UPDATE " & table & " SET fld16 = (SELECT ISNULL(SUM(T.TotalTaxDeductedorCollected), 0) FROM " & tran & " T WHERE T.DeducteeID = " & table & ".Empid AND T.FinYear = " & table & ".FinYear AND T.Orgid = " & table & ".Orgid AND T.SectionCode IN ('92A', '92B', '92C', '1001', '1002', '1003', '1032'))" & whereRow,
            "UPDATE " & table & " SET TotTaxDed = ISNULL(PrvTaxDed, 0) + ISNULL(fld16, 0) + ISNULL(Fld388A, 0), fld17 = ISNULL(fld15, 0) - (ISNULL(PrvTaxDed, 0) + ISNULL(fld16, 0) + ISNULL(Fld388A, 0))" & whereRow}
        Try
            Using cn As New OleDb.OleDbConnection(DataAccessLayer.ClsDLDataManager.filepath)
                cn.Open()
                For Each sql As String In sqls
                    Using cmd As New OleDb.OleDbCommand(sql, cn)
                        cmd.Parameters.AddWithValue("@Orgid", orgId)
                        cmd.Parameters.AddWithValue("@FinYear", finYear)
                        cmd.Parameters.AddWithValue("@Emp1", Convert.ToString(empId))
                        cmd.Parameters.AddWithValue("@Emp2", Convert.ToString(empId))
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Tax category of an employee for the year starting in finYear: "S" (senior, 60 or more by the
    ''' year's end), "VS" (80 or more, from 2011), else "W" for gender 1 (woman) or "G"; residence state
    ''' "2" always gives "G". Example for 2025: born 1 April 1966 gives S, born 2 April 1966 gives G.
    ''' </summary>
    Public Function GetEmpCategory(ByVal finYear As Integer, ByVal dob As Date, ByVal recState As String, ByVal gender As Integer) As String
        If Convert.ToString(recState) = "2" Then Return "G"
        Dim cutDay As Integer = If(finYear >= 2016, 2, 1)
        If dob >= New Date(finYear - 59, 4, cutDay) Then Return If(gender = 1, "W", "G")
        If finYear >= 2011 AndAlso dob < New Date(finYear - 79, 4, cutDay) Then Return "VS"
        Return "S"
    End Function

    ''' <summary>
    ''' Heading of a section from its list text ("393(1) - Commission or brokerage - insurance"): the
    ''' whole text for a caption, or with forReport only the words after the section number.
    ''' </summary>
    Public Function GetTooltipSectionHeading(ByVal sectionText As String, Optional ByVal forReport As Boolean = True) As String
        Dim s As String = Convert.ToString(sectionText).Trim()
        Dim i As Integer = s.IndexOf(" - ")
        If forReport AndAlso i >= 0 Then Return s.Substring(i + 3).Trim()
        Return s
    End Function

    ''' <summary>
    ''' Shows or hides the option texts (Label*) and radios (RadioButton*) of a transaction form's
    ''' section option panels pnl193OptionSelect and pnl193OptionSelect1.
    ''' </summary>
    Public Sub SetOptionControlsVisible(ByVal frm As Form, ByVal show As Boolean)
        For Each pnl As String In {"pnl193OptionSelect", "pnl193OptionSelect1"}
            For Each p As Control In frm.Controls.Find(pnl, True)
                For Each c As Control In p.Controls
                    If c.Name.StartsWith("Label") OrElse c.Name.StartsWith("RadioButton") Then c.Visible = show
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Section 195 has two pages of options: page 1 uses RadioButton1 to 10, page 2 RadioButton21 to 30.
    ''' Shows the radios of one page and hides those of the other.
    ''' </summary>
    Public Sub ShowRadioPage(ByVal frm As Form, ByVal page As Integer)
        For n As Integer = 1 To 10
            For Each c As Control In frm.Controls.Find("RadioButton" & n, True) : c.Visible = (page = 1) : Next
            For Each c As Control In frm.Controls.Find("RadioButton" & (n + 20), True) : c.Visible = (page = 2) : Next
        Next
    End Sub

    ''' <summary>
    ''' After a section has shown or hidden option rows, numbers the visible option texts (Label*) of the option panel
    ''' that start with a roman serial ("(i)", "(ii)" ...) again from top to bottom, from serial
    ''' firstIndex - 1 ("(i)" for 2); the serials given are kept in serials, comma separated.
    ''' </summary>
    Public Sub RenumberOptionSerials(ByVal panel As Control, ByVal firstIndex As Integer, ByRef serials As String)
        Dim romans() As String = {"i", "ii", "iii", "iv", "v", "vi", "vii", "viii", "ix", "x", "xi", "xii"}
        Dim n As Integer = Math.Max(firstIndex - 1, 1)
        serials = ""
        For Each c As Control In panel.Controls.Cast(Of Control)().Where(Function(x) x.Visible AndAlso x.Name.StartsWith("Label")).OrderBy(Function(x) x.Top)
            Dim m = System.Text.RegularExpressions.Regex.Match(c.Text, "^\s*\(([ivx]+)\)")
            If m.Success AndAlso n <= romans.Length Then
                c.Text = " (" & romans(n - 1) & ")" & c.Text.Substring(m.Length)
                serials &= If(serials = "", "", ",") & romans(n - 1)
                n += 1
            End If
        Next
    End Sub

    ''' <summary>Rows of a transaction form's option panel are 18 pixels apart from y 35, as in frmFDICalculation.</summary>
    Public Function GetNewLocationForControl(ByVal ControlSeqence As Int16) As Int16
        Return CShort(35 + 18 * (ControlSeqence - 1))
    End Function

End Module
