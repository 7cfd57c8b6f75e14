' Opens the folder that holds return files for the current organisation, year, quarter and form.
' It builds the form 24Q salary annexure grid with a category worked out for each employee. It
' also numbers challans and deductee rows. State is shared through values such as sreturnform,
' finyear, qtr, drive and Orgid: the folder button can rewrite sreturnform from a numeric code to
' a form name, and loadAnnexure2 then tests that name. The annexure loader fills a DataTable, puts
' a row of fixed numbers on top, fills the per-employee columns, keeps a copy in DtAnxII and binds
' the table to the grid. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls.Primitives
Imports System.Threading
Imports System.Xml.Serialization
Imports System.ServiceProcess
Imports System.IO
Imports Telerik.WinControls.UI

Partial Public Class Frmfiling
    Inherits Telerik.WinControls.UI.RadForm


#Region "Variables-Declaration"


#End Region


#Region "ToolStripButton6 Click Event"
    ''' <summary>
    ''' Builds
    ''' drive:\Return\&lt;finyear&gt;\Q&lt;qtr+1&gt;\&lt;OrgName&gt;_&lt;TAN&gt;\&lt;form&gt;,
    ''' creating each missing level except the last. It opens the form folder only if that folder
    ''' already exists, and otherwise does nothing visible. For example, drive "D", finyear 2020,
    ''' qtr 0 and form 24Q give D:\Return\2020\Q1\&lt;OrgName&gt;_&lt;TAN&gt;\24Q.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Try
            Dim Returnfile As String
            ' From financial year 2026 the numeric code in sreturnform is replaced by the form
            ' name in place, so later code in this form sees the name. A second click matches no
            ' case and leaves the name as it is; codes not listed pass through unchanged.
            If modCommon.gCurrentFinyear >= 2026 Then
                Select Case sreturnform
                    Case "138"
                        sreturnform = "24Q"

                    Case "140"
                        sreturnform = "26Q"
                    Case "144"
                        sreturnform = "27Q"

                    Case "143"
                        sreturnform = "27EQ"

                End Select
            End If

            Returnfile = drive & ":\" & "Return"


            If My.Computer.FileSystem.DirectoryExists(Returnfile) = False Then

                My.Computer.FileSystem.CreateDirectory(Returnfile)

            End If

            Returnfile = Returnfile & "\" & finyear
            If My.Computer.FileSystem.DirectoryExists(Returnfile) = False Then
                My.Computer.FileSystem.CreateDirectory(Returnfile)

            End If
            ' & binds looser than +, so qtr + 1 is worked out first: qtr 0 gives the folder Q1.
            Returnfile = Returnfile & "\" & "Q" & qtr + 1

            If My.Computer.FileSystem.DirectoryExists(Returnfile) = False Then
                My.Computer.FileSystem.CreateDirectory(Returnfile)

            End If

            ' The organisation name and TAN come from two scalar queries for the current org ID;
            ' each is trimmed and the two are joined with an underscore.
            Returnfile = Returnfile & "\" & ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID.ToString, "", "", "", "", False, "")).Trim & "_" & ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("TAN", My.Settings.gCurrentOrgID.ToString, "", "", "", "", False, "")).Trim
            If My.Computer.FileSystem.DirectoryExists(Returnfile) = False Then
                My.Computer.FileSystem.CreateDirectory(Returnfile)

            End If


            ' The form-level folder is never created here, so the open step below is skipped until
            ' something else has written that folder.
            Returnfile = Returnfile & "\" & sreturnform

            Try
                If System.IO.Directory.Exists(Returnfile) Then
                    Try
                        ' Starting a directory path asks the shell to open it; if no handler
                        ' exists this throws, and Explorer is launched with the path instead.
                        Process.Start(Returnfile)
                    Catch pEx As Exception
                        ' Generic exception happen here (it happen when there isn't an app that can handle directories...
                        Process.Start("explorer.exe", Returnfile)
                    End Try
                End If
            Catch ex As Exception
                getErrorMsg()
            End Try
        Catch ex As Exception
            ' Any failure while building the path ends here, including a failed directory creation
            ' or lookup, with a message and a log entry.
            ShowMessage("Error in uploading data ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Clslogger.LogInfo(ex)
        End Try

    End Sub


#End Region

    Private Sub ToolStripButton4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Shows the print dialog for whatever document the WebBrowser currently holds.
        WebBrowser1.ShowPrintDialog()
    End Sub


#Region "loadAnnexure2_24Q"

    ''' <summary>
    ''' Loads the 24Q salary annexure for finyear and Orgid. It puts a top row of fixed numbers
    ''' above the employee rows and gives each employee a serial number, a category letter and a
    ''' retirement date of 31 March after the year. It keeps a copy in DtAnxII and binds the table
    ''' to DataGridViewSalary.
    ''' </summary>
    Private Sub loadAnnexure2()

        Try
            ' Because of Or, the method exits when the form is not 24Q, in any letter case, or
            ' when no organisation is set.
            If sreturnform <> "24Q" Or Orgid = "" Then Exit Sub
            Dim sSQL As String = ""
            ' SrNo and category are selected as placeholder constants so that the columns exist;
            ' the loop below fills them for each row.
            sSQL = "select  0 as [SrNo],DM.PAN,DM.FirstName,DM.Designation,'' as category,DM.DateofJoining,"
            sSQL &= " DM.RetirementDate,"
            ' Total salary is fld1a + fld1b + fld1c minus fld2 from the salary details row.
            sSQL &= "(Esd.Fld1a+Esd.Fld1b+Esd.Fld1c-ESD.fld2) as totalAmountofSalary , "
            sSQL &= " ESD.fld4b,ESD.fld4c,ESD.fld6,ESD.fld7,ESD.fld8, "
            sSQL &= " ISNULL(VIAnonOther.gsumnonOther, 0) as gsumnonOther, "
            sSQL &= " ISNULL(VIAnonOther.dsumnonOther, 0) as dsumnonOther, "
            sSQL &= " ISNULL(VIAnonOther.QsumnonOther, 0) as QsumnonOther, "
            sSQL &= " ISNULL(VIAOther.gsumOther, 0) as gsumOther, "
            sSQL &= " ISNULL(VIAOther.dsumOther, 0) as dsumOther, "
            sSQL &= " ISNULL(VIAOther.QsumOther, 0) as QsumOther, "
            sSQL &= " Esd.Fld10,"
            sSQL &= " Esd.Fld11, "
            sSQL &= " Esd.Fld12, "
            sSQL &= " Esd.Surcharge, "
            sSQL &= " (ESD.ecess+ESD.SHEC) as [Ecess], "
            sSQL &= " Esd.fld13III, "
            sSQL &= " ESd.Fld15, "
            sSQL &= " Esd.Fld16, "
            sSQL &= " Esd.Fld17, "
            sSQL &= " DM.RecState, "
            sSQL &= " DM.DateofBirth, "
            sSQL &= " DM.Gender "
            ' Each salary row is joined to its deductee. The two left joins add per-salary sums of
            ' Chapter VIA rows, split into the 'Others' section and all other sections; ISNULL
            ' turns a missing side into 0.
            sSQL &= " from ((  EmployeeSalarydetails  ESD  inner join DeducteeMaster DM on DM.DeducteeID=Esd.EmpID )"
            sSQL &= " Left Outer join  "
            sSQL &= " (select salaryid ,"
            sSQL &= " sum(ISNULL(GrossAmt,0)) as gsumOther, "
            sSQL &= " sum(ISNULL(DeductibleAmt,0)) as DsumOther,"
            sSQL &= " sum(ISNULL(QualifyingAmt,0)) as QsumOther "
            sSQL &= " from EmployeeChapVIADetails "
            sSQL &= " where [Section]='Others'  group by salaryid  )  VIAOther on ESD.Salaryid=VIAOther.salaryid ) "
            sSQL &= " Left outer join  "
            sSQL &= " (select salaryid ,"
            sSQL &= " sum(ISNULL(GrossAmt,0)) as gsumnonOther,"
            sSQL &= " sum(ISNULL(DeductibleAmt,0)) as DsumnonOther,"
            sSQL &= " sum(ISNULL(QualifyingAmt,0)) as QsumnonOther "
            sSQL &= " from EmployeeChapVIADetails  "
            sSQL &= " where [Section] <>'Others' group by salaryid ) VIAnonOther on  ESD.Salaryid=VIAnonOther.salaryid  "

            ' Only rows with a positive fld1a for the chosen year and organisation are listed.
            ' Single quotes in Orgid are doubled to keep the literal intact, while finyear is
            ' concatenated as it stands.
            sSQL += " where Esd.fld1a > 0 and Esd.Finyear=" & finyear & " and ESd.Orgid='" & Orgid.Replace("'", "''") & "' order by DM.deducteecode"

            DataGridViewSalary.AutoGenerateColumns = False
            Dim dt As New DataTable
            Dim DR As DataRow
            Dim bError As Boolean = False

            dt = ClsDLDataManager.getTable(sSQL, True, bError)

            ' The column indices used here and below follow the SELECT list: 0 SrNo, 4 category, 6
            ' RetirementDate, 7 total salary, 13 to 18 the Chapter VIA sums, and 19 onward Fld10
            ' through Gender.
            DR = dt.NewRow
            DR.Item(7) = 332
            DR.Item(8) = 333
            DR.Item(9) = 333
            ' The loop writes 334, 335, 336 and 337 into columns 10 to 13 (for i = 10 the value is
            ' 332 + 10 - 8 = 334), so column 13 carries the same 337 as columns 14 and 15.
            For i = 10 To 13
                DR.Item(i) = (332 + i - 8).ToString
            Next
            DR.Item(14) = 337
            DR.Item(15) = 337
            DR.Item(16) = 338
            DR.Item(17) = 338
            DR.Item(18) = 338
            DR.Item(0) = 0
            DR.Item(4) = ""
            ' With the 31 selected columns, Count - 3 is 28, so j runs from 19 to 28 and writes
            ' 339 through 348; column 28 is RecState, while DateofBirth and Gender stay empty.
            For j = 19 To dt.Columns.Count - 3
                DR.Item(j) = (339 + j - 19).ToString
            Next

            ' The fixed-number row becomes row 0. The loop below starts at 1 so that this row
            ' keeps its values and its empty DateofBirth is never converted to a Date.
            dt.Rows.InsertAt(DR, 0)
            dt.AcceptChanges()

            Dim dtannstart, dtannend As Date
            dtannstart = Nothing
            dtannend = Nothing
            ' Sets a 20-year birth-date window for each year from 2011 to 2024. Any other year
            ' leaves both dates at Date's default value, so the "< dtannstart" tests below are
            ' never true and no row receives "O".
            Select Case finyear
                Case 2011
                    dtannstart = CDate("01/04/1932")
                    dtannend = CDate("31/03/1952")
                Case 2012
                    dtannstart = CDate("01/04/1933")
                    dtannend = CDate("31/03/1953")
                Case 2013
                    dtannstart = CDate("01/04/1934")
                    dtannend = CDate("31/03/1954")
                Case 2014
                    dtannstart = CDate("01/04/1935")
                    dtannend = CDate("31/03/1955")
                Case 2015
                    dtannstart = CDate("01/04/1936")
                    dtannend = CDate("31/03/1956")
                Case 2016
                    dtannstart = CDate("02/04/1937")
                    dtannend = CDate("01/04/1957")
                Case 2017
                    dtannstart = CDate("02/04/1938")
                    dtannend = CDate("01/04/1958")
                Case 2018
                    dtannstart = CDate("02/04/1939")
                    dtannend = CDate("01/04/1959")
                Case 2019
                    dtannstart = CDate("02/04/1940")
                    dtannend = CDate("01/04/1960")
                Case 2020
                    dtannstart = CDate("02/04/1941")
                    dtannend = CDate("01/04/1961")
                Case 2021
                    dtannstart = CDate("02/04/1942")
                    dtannend = CDate("01/04/1962")
                Case 2022
                    dtannstart = CDate("02/04/1943")
                    dtannend = CDate("01/04/1963")
                Case 2023
                    dtannstart = CDate("02/04/1944")
                    dtannend = CDate("01/04/1964")
                Case 2024
                    dtannstart = CDate("02/04/1945")
                    dtannend = CDate("01/04/1965")
            End Select

            For i = 1 To dt.Rows.Count - 1
                dt.Columns(0).ReadOnly = False
                dt.Columns(4).ReadOnly = False
                ' Serial numbers count employee rows only: the first employee is 1, and the top
                ' row keeps 0.
                dt.Rows(i).Item(0) = CStr(i)
                Dim dtBirth As Date = dt.Rows(i).Item("DateofBirth")
                Dim staff As String = dt.Rows(i).Item("RecState").ToString
                Dim bAge As Boolean = False
                ' The age is a plain year difference: finyear 2020 and a birth in 1961 give 59,
                ' whatever the birth month.
                Dim intAge As Integer = finyear - dtBirth.Year
                Select Case finyear
                    ' Years after 2015 use 60 as the senior threshold. A year difference above 59
                    ' is always senior, and exactly 59 is decided by the birth date.
                    Case Is > 2015
                        If intAge = 59 Then
                            If finyear >= 2025 Then
                                ' For an age of 59, a birth before 2 April of the cutoff year
                                ' counts as senior, and so does any birth in January to March. For
                                ' example, in 2020 a birth on 1 April 1961 is senior and a birth
                                ' on 15 April 1961 is not. From 2025 onward the cutoff stays at
                                ' 1966.
                                If CDate(Format(dtBirth, "dd/MM/yyyy")) < "02-Apr-1966" Then
                                    bAge = True
                                Else
                                    If dtBirth.Month = 1 Or dtBirth.Month = 2 Or dtBirth.Month = 3 Then
                                        bAge = True
                                    Else
                                        bAge = False
                                    End If
                                End If
                            ElseIf finyear >= 2024 Then
                                If CDate(Format(dtBirth, "dd/MM/yyyy")) < "02-Apr-1965" Then
                                    bAge = True
                                Else
                                    If dtBirth.Month = 1 Or dtBirth.Month = 2 Or dtBirth.Month = 3 Then
                                        bAge = True
                                    Else
                                        bAge = False
                                    End If
                                End If
                            ElseIf finyear >= 2023 Then
                                If CDate(Format(dtBirth, "dd/MM/yyyy")) < "02-Apr-1964" Then
                                    bAge = True
                                Else
                                    If dtBirth.Month = 1 Or dtBirth.Month = 2 Or dtBirth.Month = 3 Then
                                        bAge = True
                                    Else
                                        bAge = False
                                    End If
                                End If
                            ElseIf finyear >= 2022 Then
                                If CDate(Format(dtBirth, "dd/MM/yyyy")) < "02-Apr-1963" Then
                                    bAge = True
                                Else
                                    If dtBirth.Month = 1 Or dtBirth.Month = 2 Or dtBirth.Month = 3 Then
                                        bAge = True
                                    Else
                                        bAge = False
                                    End If
                                End If
                            ElseIf finyear >= 2021 Then
                                If CDate(Format(dtBirth, "dd/MM/yyyy")) < "02-Apr-1962" Then
                                    bAge = True
                                Else
                                    If dtBirth.Month = 1 Or dtBirth.Month = 2 Or dtBirth.Month = 3 Then
                                        bAge = True
                                    Else
                                        bAge = False
                                    End If
                                End If
                            ElseIf finyear >= 2020 Then
                                If CDate(Format(dtBirth, "dd/MM/yyyy")) < "02-Apr-1961" Then
                                    bAge = True
                                Else
                                    If dtBirth.Month = 1 Or dtBirth.Month = 2 Or dtBirth.Month = 3 Then
                                        bAge = True
                                    Else
                                        bAge = False
                                    End If
                                End If
                            ElseIf finyear >= 2019 Then
                                If CDate(Format(dtBirth, "dd/MM/yyyy")) < "02-Apr-1960" Then
                                    bAge = True
                                Else
                                    If dtBirth.Month = 1 Or dtBirth.Month = 2 Or dtBirth.Month = 3 Then
                                        bAge = True
                                    Else
                                        bAge = False
                                    End If
                                End If
                            ElseIf finyear = 2018 Then
                                If CDate(Format(dtBirth, "dd/MM/yyyy")) < "02-Apr-1959" Then
                                    bAge = True
                                Else
                                    If dtBirth.Month = 1 Or dtBirth.Month = 2 Or dtBirth.Month = 3 Then
                                        bAge = True
                                    Else
                                        bAge = False
                                    End If
                                End If

                            ElseIf finyear = 2017 Then
                                If CDate(Format(dtBirth, "dd/MM/yyyy")) < "02-Apr-1958" Then
                                    bAge = True
                                Else
                                    If dtBirth.Month = 1 Or dtBirth.Month = 2 Or dtBirth.Month = 3 Then
                                        bAge = True
                                    Else
                                        bAge = False
                                    End If
                                End If
                            ElseIf finyear = 2016 Then
                                If CDate(Format(dtBirth, "dd/MM/yyyy")) < "02-Apr-1957" Then
                                    bAge = True
                                Else
                                    If dtBirth.Month = 1 Or dtBirth.Month = 2 Or dtBirth.Month = 3 Then
                                        bAge = True
                                    Else
                                        bAge = False
                                    End If
                                End If

                            Else
                                If dtBirth.Month = 1 Or dtBirth.Month = 2 Or dtBirth.Month = 3 Then
                                    bAge = True
                                Else
                                    bAge = False
                                End If
                            End If

                        ElseIf intAge > 59 Then
                            ' A year difference above 59 always counts as senior, whatever the
                            ' birth date.
                            bAge = True
                        Else
                            bAge = False
                        End If
                        ' A birth before the window start gives "O". Otherwise "S" is checked
                        ' before "W", so a senior woman gets "S". A RecState of "2" forces "G" in
                        ' every branch.
                        If CDate(Format(dtBirth, "dd/MM/yyyy")) < dtannstart Then
                            If staff = "2" Then 'if staff 
                                dt.Rows(i).Item(4) = "G"
                            Else
                                dt.Rows(i).Item(4) = "O"
                            End If
                        Else
                            If bAge = True Then
                                If staff = "2" Then 'if staff 
                                    dt.Rows(i).Item(4) = "G"
                                Else
                                    dt.Rows(i).Item(4) = "S"
                                End If
                            ElseIf CInt(dt.Rows(i).Item("Gender")) = 1 Then 'if Female
                                If staff = "2" Then  'if staff
                                    dt.Rows(i).Item(4) = "G"
                                Else
                                    dt.Rows(i).Item(4) = "W"
                                End If
                            Else
                                dt.Rows(i).Item(4) = "G"
                            End If
                        End If

                    ' Years 2011 to 2015 use 65 as the threshold, and also count as senior anyone
                    ' born inside the year's window.
                    Case Is > 2010
                        ' At an age of exactly 64, a birth in January to March or a birth date
                        ' inside the window makes the row senior.
                        If intAge = 64 Then
                            If dtBirth.Month = 1 Or dtBirth.Month = 2 Or dtBirth.Month = 3 Then
                                bAge = True
                            ElseIf Convert.ToDateTime(dtBirth) >= dtannstart And Convert.ToDateTime(dtBirth) <= dtannend Then
                                bAge = True
                            Else
                                bAge = False
                            End If
                        ElseIf intAge > 64 Then
                            bAge = True
                        ElseIf Convert.ToDateTime(dtBirth) >= dtannstart And Convert.ToDateTime(dtBirth) <= dtannend Then
                            ' Even below 64, a birth inside the window counts as senior. For
                            ' example, in 2013 a birth in 1950 (age 63) lies between 1934 and
                            ' 1954, so the row gets "S" unless RecState is "2".
                            bAge = True
                        Else
                            bAge = False
                        End If
                        If CDate(Format(dtBirth, "dd/MM/yyyy")) < dtannstart Then
                            If staff = "2" Then 'if staff 
                                dt.Rows(i).Item(4) = "G"
                            Else
                                dt.Rows(i).Item(4) = "O"
                            End If
                        Else
                            If bAge = True Then
                                If staff = "2" Then 'if staff 
                                    dt.Rows(i).Item(4) = "G"
                                Else
                                    dt.Rows(i).Item(4) = "S"
                                End If
                            ElseIf CInt(dt.Rows(i).Item("Gender")) = 1 Then 'if Female
                                If staff = "2" Then  'if staff
                                    dt.Rows(i).Item(4) = "G"
                                Else
                                    dt.Rows(i).Item(4) = "W"
                                End If
                            Else
                                dt.Rows(i).Item(4) = "G"
                            End If
                        End If

                    ' Years up to 2010 have no window and no "O" category; only an age of 65, or
                    ' 64 with a January to March birth, counts as senior.
                    Case Else
                        If intAge = 64 Then
                            If dtBirth.Month = 1 Or dtBirth.Month = 2 Or dtBirth.Month = 3 Then
                                bAge = True
                            Else
                                bAge = False
                            End If
                        ElseIf intAge > 64 Then
                            bAge = True
                        Else
                            bAge = False
                        End If

                        If bAge = True Then
                            If staff = "2" Then 'if staff 
                                dt.Rows(i).Item(4) = "G"
                            Else
                                dt.Rows(i).Item(4) = "S"
                            End If
                        ElseIf CInt(dt.Rows(i).Item("Gender")) = 1 Then 'if Female
                            If staff = "2" Then  'if staff
                                dt.Rows(i).Item(4) = "G"
                            Else
                                dt.Rows(i).Item(4) = "W"
                            End If
                        Else
                            dt.Rows(i).Item(4) = "G"
                        End If
                End Select
                ' The retirement date is overwritten for every employee. + is worked out before &,
                ' so finyear 2020 gives "31-3-2021".
                dt.Rows(i).Item(6) = CDate("31-3-" & finyear + 1)

            Next
            ' SrNo and category go back to read-only once the loop has filled them.
            dt.Columns(0).ReadOnly = True
            dt.Columns(4).ReadOnly = True
            DtAnxII = New DataTable
            ' Copy duplicates both the structure and the data, the top row included, so edits made
            ' later to the bound table through the grid do not reach DtAnxII.
            DtAnxII = dt.Copy
            DataGridViewSalary.DataSource = dt


            ' With AutoGenerateColumns off, the grid's own columns are tied to fields by position,
            ' so indices 0 to 29 must match the grid's column order; RecState is not shown.
            DataGridViewSalary.Columns(0).FieldName = "SrNo"
            DataGridViewSalary.Columns(1).FieldName = "PAN"
            DataGridViewSalary.Columns(2).FieldName = "FirstName"
            DataGridViewSalary.Columns(3).FieldName = "Designation"
            DataGridViewSalary.Columns(4).FieldName = "category"
            DataGridViewSalary.Columns(5).FieldName = "DateofJoining"
            DataGridViewSalary.Columns(5).FormatString = "{0:dd/MM/yyyy}"

            DataGridViewSalary.Columns(6).FieldName = "RetirementDate"
            DataGridViewSalary.Columns(6).FormatString = "{0:dd/MM/yyyy}"

            DataGridViewSalary.Columns(7).FieldName = "totalAmountofSalary"
            DataGridViewSalary.Columns(8).FieldName = "fld4b"
            DataGridViewSalary.Columns(9).FieldName = "fld4c"
            DataGridViewSalary.Columns(10).FieldName = "fld6"
            DataGridViewSalary.Columns(11).FieldName = "fld7"
            DataGridViewSalary.Columns(12).FieldName = "fld8"

            DataGridViewSalary.Columns(13).FieldName = "gsumnonOther"
            DataGridViewSalary.Columns(14).FieldName = "dsumnonOther"
            DataGridViewSalary.Columns(15).FieldName = "QsumnonOther"
            DataGridViewSalary.Columns(16).FieldName = "gsumOther"
            DataGridViewSalary.Columns(17).FieldName = "dsumOther"
            DataGridViewSalary.Columns(18).FieldName = "QsumOther"

            DataGridViewSalary.Columns(19).FieldName = "fld10"
            DataGridViewSalary.Columns(20).FieldName = "fld11"
            DataGridViewSalary.Columns(21).FieldName = "fld12"
            DataGridViewSalary.Columns(22).FieldName = "Surcharge"
            DataGridViewSalary.Columns(23).FieldName = "Ecess"
            DataGridViewSalary.Columns(24).FieldName = "fld13III"
            DataGridViewSalary.Columns(25).FieldName = "Fld15"
            DataGridViewSalary.Columns(26).FieldName = "Fld16"
            DataGridViewSalary.Columns(27).FieldName = "Fld17"
            DataGridViewSalary.Columns(28).FieldName = "DateofBirth"
            DataGridViewSalary.Columns(29).FieldName = "Gender"

            ' Blocks the UI thread for half a second before the grid is refreshed.
            Thread.Sleep(500)
            DataGridViewSalary.Refresh()


        Catch ex As Exception
            ' A DBNull DateofBirth or Gender throws inside the loop and lands here before the grid
            ' is bound, so the grid keeps its previous data.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try


    End Sub

#End Region

    ''' <summary>
    ''' Numbers the rows of dt in place, in table order, restarting the "Serial No" count at 1
    ''' whenever ChallanNo changes. The same table is returned. For example, ChallanNo values 1, 1,
    ''' 2, 2, 2 give serials 1, 2, 1, 2, 3.
    ''' </summary>
    Public Function GENERATEAUTONUMBER(ByVal dt As DataTable) As DataTable

        Dim autNum As New bc
        autNum.wr = 1
        autNum.wt = 0
        Try
            ' Array.ForEach calls autNum.wu once for each row, in order, over an array snapshot of
            ' the rows, so the one bc instance carries its counters from row to row.
            Array.ForEach(dt.AsEnumerable.ToArray, AddressOf autNum.wu)
            Return dt
        Catch ex As Exception

        End Try
        ' This line is reached only after an exception, which is swallowed. Rows before the
        ' failing row keep their new numbers and the rest stay as they were.
        Return dt
    End Function

    ''' <summary>
    ''' State of GENERATEAUTONUMBER: wr is the next Serial No, wt the challan the last row belonged to.
    ''' Serial numbers restart at 1 under each challan; rows without a challan (the blank top row) are left alone.
    ''' </summary>
    Friend NotInheritable Class bc
        Public wr As Integer
        ''' <summary>
        ''' Because wt starts at 0, a first row whose ChallanNo is 0 does not count as a change; it
        ''' still gets serial 1 only because wr starts at 1.
        ''' </summary>
        Public wt As Integer
        Friend Sub wu(row As DataRow)
            ' Returning early leaves wr and wt untouched, so a later row with the same challan
            ' continues the same count.
            If IsDBNull(row("ChallanNo")) Then Exit Sub
            ' The count resets on any change from the previous challan, not on the first sight of
            ' a challan. Rows must therefore be grouped by ChallanNo: the sequence 1, 2, 1 gives
            ' serials 1, 1, 1.
            If CInt(row("ChallanNo")) <> wt Then
                wt = CInt(row("ChallanNo"))
                wr = 1
            End If
            row("Serial No") = wr
            wr += 1
        End Sub
    End Class

#Region "GenerateAutoNumber"
    ''' <summary>
    ''' Numbers the challan grid rows from 1 and writes each challan's position into the matching
    ''' deductee rows as ChallanNo. Each deductee also gets a serial that restarts at 1 for every
    ''' challan. Every deductee row is scanned once for each challan.
    ''' </summary>
    Private Sub GENERATEAUTONUMBER()
        Dim autNum As Integer = 0
        ' Row 0 of the challan grid is skipped, so its serial is left as it is and deductees
        ' linked to it are never renumbered.
        For i = 1 To DataGridViewChallan.Rows.Count - 1

            DataGridViewChallan.Rows(i).Cells("Serial No").Value = i
            autNum = 1
            For k = 0 To DataGridViewDeductee.Rows.Count - 1

                ' Deductees are matched by Challanid text rather than by position, so they need no
                ' sorting. For example, challans A and B in rows 1 and 2 with deductees A, B, A
                ' give ChallanNo 1, 2, 1 and serials 1, 1, 2.
                If Convert.ToString(DataGridViewDeductee.Rows(k).Cells("Challanid").Value) = Convert.ToString(DataGridViewChallan.Rows(i).Cells("Challanid").Value) Then
                    DataGridViewDeductee.Rows(k).Cells("ChallanNo").Value = i
                    DataGridViewDeductee.Rows(k).Cells("Serial No").Value = autNum
                    autNum += 1

                End If

            Next

        Next
    End Sub
#End Region


End Class
