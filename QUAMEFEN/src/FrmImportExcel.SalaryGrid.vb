' Builds the import preview grid dgv for salary or allowance data, chosen by sImpType, and binds
' it to the matching table of the DataSet DSOrg, which must already hold the imported rows.
' Columns are defined first through createTextColumn and CreateNumColumn, then each column's Name
' is set to its FieldName, empty salary cells are filled with zero, and only then is the grid
' bound. Option Compare Text makes the Select Case matches on sImpType and the empty-string test
' case-insensitive, so "salary" selects the same branch as "SALARY".
Option Compare Text

Imports FldRight.BAL
Imports FldRight.DAL
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Telerik.WinControls.UI
Imports System.ServiceProcess
Imports Telerik.WinControls.Data
Imports System.IO
Imports MergePdfs.MergePdfsClass
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Runtime.InteropServices.Marshal
Imports Telerik.WinControls.UI.Localization

Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

#Region "organisationSalaryGrid2018"

    ''' <summary>
    ''' Reads the form state sImpType, roundoffsalflag and DSOrg, so those must be set before this
    ''' is called; calling it again rebuilds the grid from scratch.
    ''' </summary>
    Private Sub loadOrganisationSalaryGrid2018()
        Dim sErrCode As String = ""
        Label4.Text = ""
        '
        '   update all columns
        '
        dgv.Columns.Clear()
        ' Columns and binding are both reset so that the rebind at the end uses only the columns
        ' defined below, and error rows from a previous import do not remain in dgvErrorList.
        dgv.DataSource = Nothing
        dgvErrorList.Rows.Clear()

        ' The serial column sits at index 0 with an empty field name; the renaming loop starts at
        ' index 1, so this column keeps its own name instead of taking that empty field name.
        dgv.Columns.Add(createTextColumn("Sr.No.", "", 5, GetType(String), True, 70, ""))

        ' Stays as the caption only when sImpType matches neither case below.
        Label4.Text = "Import Data"

        Select Case sImpType
            Case "SALARY"
                Label4.Text = "Import Salary Data"


                dgv.Columns.Add(createTextColumn("EMP CODE", "EMP CODE", 40))
                ' The PAN pattern accepts five letters, four digits and one letter, for example
                ' ABCDE1234F, and nothing longer or shorter because it is anchored at both ends.
                dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, , , , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$"))
                ' The two branches define the same headers and field names in the same order and
                ' differ only in the validation argument; the zero-fill loop below works by
                ' position, so the order must stay the same in both.
                If roundoffsalflag = False Then


                    ' The pattern accepts digits optionally followed by a dot and one or two
                    ' digits, such as 1500, 1500.5 or 1500.25; a leading minus sign does not
                    ' match.
                    dgv.Columns.Add(CreateNumColumn("335", "335", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))  '    Basic SALARY BASIC
                    dgv.Columns.Add(CreateNumColumn("336", "336", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))  '    Basic DA
                    dgv.Columns.Add(CreateNumColumn("337", "337", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))  '    Basic BS 
                    dgv.Columns.Add(CreateNumColumn("347", "347", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))  '    basic commision
                    ' The header names the relation between fields, for example 335=1000, 336=200,
                    ' 337=0 and 347=50 give 1150, but nothing in this method computes it; the
                    ' value shown is whatever the bound table column holds.
                    dgv.Columns.Add(CreateNumColumn("338=(335+336+337-347)", "338=(335+336+337-347)", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("339", "339", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("340=(338+339)", "340=(338+339)", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("348", "348", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("349", "349", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("350", "350", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("351=(338+339-(348+349+350))", "351=(338+339-(348+349+350))", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("352", "352", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("354", "354", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("355=(351+352+354)", "355=(351+352+354)", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("356", "356", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("365", "365", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("366=(356+365)", "366=(356+365)", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("367=(355-366)", "367=(355-366)", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("368", "368", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("369", "369", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("370", "370", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("371", "371", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("372", "372", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("373=(368+370+371-(369+372))", "373=(368+370+371-(369+372))", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("374", "374", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("375", "375", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("376=(374+375)", "376=(374+375)", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("377=(373-376)", "377=(373-376)", 14, , , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                Else
                    ' With rounding turned on, every amount column is given "float" in place of
                    ' the decimal pattern.
                    dgv.Columns.Add(CreateNumColumn("335", "335", 14, , , , "float", True))  '    Basic SALARY BASIC
                    dgv.Columns.Add(CreateNumColumn("336", "336", 14, , , , "float", True))  '    Basic DA
                    dgv.Columns.Add(CreateNumColumn("337", "337", 14, , , , "float", True))  '    Basic BS 
                    dgv.Columns.Add(CreateNumColumn("347", "347", 14, , , , "float", True))  '    basic commision
                    dgv.Columns.Add(CreateNumColumn("338=(335+336+337-347)", "338=(335+336+337-347)", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("339", "339", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("340=(338+339)", "340=(338+339)", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("348", "348", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("349", "349", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("350", "350", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("351=(338+339-(348+349+350))", "351=(338+339-(348+349+350))", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("352", "352", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("354", "354", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("355=(351+352+354)", "355=(351+352+354)", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("356", "356", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("365", "365", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("366=(356+365)", "366=(356+365)", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("367=(355-366)", "367=(355-366)", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("368", "368", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("369", "369", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("370", "370", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("371", "371", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("372", "372", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("373=(368+370+371-(369+372))", "373=(368+370+371-(369+372))", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("374", "374", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("375", "375", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("376=(374+375)", "376=(374+375)", 14, , , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("377=(373-376)", "377=(373-376)", 14, , , , "float", True))
                End If
                ' Column 378 is a text column, added after both branches, so rounding never
                ' affects it.
                dgv.Columns.Add(createTextColumn("378", "378", 14, , , , "", True))

            Case "ALLOWANCES"
                Label4.Text = "Import Allowance Data"

                ' Allowance rows are identified by a serial number and PAN rather than an employee
                ' code.
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, , , , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$"))

                dgv.Columns.Add(createTextColumn("Exempt section", "Exempt section", 200))
                dgv.Columns.Add(createTextColumn("SECTION", "SECTION", 200))
                dgv.Columns.Add(createTextColumn("DESCRIPTION", "DESCRIPTION", 200))
                ' The amount column uses "float" whatever the value of roundoffsalflag.
                dgv.Columns.Add(CreateNumColumn("AMOUNT 347", "AMOUNT 347", 14, , , , "float", True))  '    Exempt Amount

        End Select

        ' From index 1 on, each column's Name is made equal to its FieldName, so the column can be
        ' looked up by the same string as its data field.
        For i = 1 To dgv.Columns.Count - 1
            dgv.Columns(i).Name = dgv.Columns(i).FieldName
        Next

        '
        '   update value by excel file
        '
        Select Case sImpType
            Case "SALARY"
                ' Assumes DSOrg already holds a table named SALARY; when it has no rows, the fill
                ' is skipped.
                If DSOrg.Tables("SALARY").Rows.Count > 0 Then
                    Dim I As Integer

                    For I = 0 To DSOrg.Tables("SALARY").Rows.Count - 1
                        ' Positions 2 through 30 are 29 columns, which matches the 28 numeric
                        ' columns plus 378 defined after EMP CODE and PAN; the table therefore
                        ' needs at least 31 columns, or Item(30) fails.
                        Dim iCnt As Integer = 30
                        Dim iLoopCounter As Integer
                        For iLoopCounter = 2 To iCnt
                            ' A DBNull or empty cell becomes 0, so the numeric columns bind a
                            ' number instead of a blank; column 378 is filled the same way when
                            ' empty.
                            If IsDBNull(DSOrg.Tables("SALARY").Rows(I).Item(iLoopCounter)) Or Convert.ToString(DSOrg.Tables("SALARY").Rows(I).Item(iLoopCounter)) = "" Then
                                DSOrg.Tables("SALARY").Rows(I).Item(iLoopCounter) = 0
                            End If
                        Next
                    Next
                End If

            ' Allowance rows are bound exactly as read, with no zero-filling.
            Case "ALLOWANCES"

        End Select
        ' Because automatic columns are turned off, only the columns defined above are shown, and
        ' a table column appears only when its name equals one of their field names.
        dgv.AutoGenerateColumns = False
        ' The whole DataSet is the source, and DataMember picks the table; for any other sImpType
        ' no table is chosen.
        dgv.DataSource = DSOrg

        Select Case sImpType
            Case "SALARY"
                dgv.DataMember = "SALARY"
            Case "ALLOWANCES"
                dgv.DataMember = "ALLOWANCES"
            Case Else

        End Select
    End Sub

#End Region

End Class
