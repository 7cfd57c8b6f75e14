' Lets the main form open salary and pension editors in place when tree nodes are clicked, and
' fills gaps in allowance records. OpenEditSalary and OpenEditPension close the previous child
' form and dock the shared default instance into PnlMain. Only after that do ShowSelectedListType,
' OpenAnnII and OpenAnnIII set the same toolstrip items in opposite ways: report mode hides the
' editing, search and print items and shows the report and acknowledgment buttons, while entry
' mode does the reverse. Option Compare Text makes the list-type checks and the Select Case on
' node names ignore letter case.
Option Compare Text

Imports System.Windows.Forms
Imports Telerik.WinControls.UI


Partial Public Class FrmRegular
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Any value other than "Pension" opens the salary form, including "" and the MTR and summary
    ''' codes, so those two later checks only retitle an already-configured salary report. Each
    ''' hidden item gets three settings: VisibleInStrip, Enabled and Visibility set to Collapsed.
    ''' </summary>
    Public Sub ShowSelectedListType(Optional ByVal ShowListType As String = "")
        'if show list type=pension make edit options of pension invisible
        If ShowListType = "Pension" Then
            OpenEditPension()
            With FrmEditPension
                ' make invisible
                .TlsListType.Visibility = Telerik.WinControls.ElementVisibility.Visible
                ' OpenEditPension must run first, because it docks and shows the form whose
                ' toolstrip is configured here.
                .ToolStripButton3.VisibleInStrip = False 'btnEmpDetails
                .ToolStripButton3.Enabled = False
                .ToolStripButton3.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

                .TlsEditChln.VisibleInStrip = False 'TlsEditChln
                .TlsEditChln.Enabled = False
                .TlsEditChln.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

                .TlsDeleteChallan.VisibleInStrip = False 'TlsDeleteChallan
                .TlsDeleteChallan.Enabled = False
                .TlsDeleteChallan.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

                .ToolStripButton2.VisibleInStrip = False 'ToolStripButton2
                .ToolStripButton2.Enabled = False
                .ToolStripButton2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

                .ToolStripLabel3.VisibleInStrip = False 'ToolStripLabel3
                .ToolStripLabel3.Enabled = False
                .ToolStripLabel3.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

                .TlsSearchType.VisibleInStrip = False 'TlsSearchType
                .TlsSearchType.Enabled = False
                .TlsSearchType.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

                .TlsSearch.VisibleInStrip = False 'TlsSearch
                .TlsSearch.Enabled = False
                .TlsSearch.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

                .TlsGo.VisibleInStrip = False 'TlsGo
                .TlsGo.Enabled = False
                .TlsGo.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

                .ToolStripDropDownButton2.VisibleInStrip = False 'btnprintallform16al
                .ToolStripDropDownButton2.Enabled = False
                .ToolStripDropDownButton2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed


                .ToolStripDropDownButton3.VisibleInStrip = False 'btnformate
                .ToolStripDropDownButton3.Enabled = False
                .ToolStripDropDownButton3.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

                ' These two stay available in report mode so that a report or acknowledgment can
                ' be produced from the listed records.
                .ToolStripDropDownButton1.VisibleInStrip = True 'btnFromReport
                'via step 2 certificate 
                .tlsBtnAcknowledgment.VisibleInStrip = True

                ' The lowercase "report" value puts the pension form in report mode, and
                ' OpenAnnIII later sets it back to "new".
                .reportedit = "report" 'set report edit

            End With
        Else
            ' The salary form is configured as the Form 16 report by default, with its caption and
            ' gCurrentFormCode set to "16/16AA".
            OpenEditSalary()
            With FrmEditSalary
                ' make invisible
                .TlsListType.Visibility = Telerik.WinControls.ElementVisibility.Visible
                .ToolStripButton3.VisibleInStrip = False 'btnEmpDetails
                .ToolStripButton3.Enabled = False
                .ToolStripButton3.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

                .TlsEditChln.VisibleInStrip = False 'TlsEditChln
                .TlsEditChln.Enabled = False
                .TlsEditChln.Visibility = Telerik.WinControls.ElementVisibility.Collapsed


                .TlsDeleteChallan.VisibleInStrip = False 'TlsDeleteChallan
                .TlsDeleteChallan.Enabled = False
                .TlsDeleteChallan.Visibility = Telerik.WinControls.ElementVisibility.Collapsed


                .ToolStripButton2.VisibleInStrip = False 'ToolStripButton2
                .ToolStripButton2.Enabled = False
                .ToolStripButton2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

                .ToolStripLabel3.VisibleInStrip = False 'ToolStripLabel3
                .ToolStripLabel3.Enabled = False
                .ToolStripLabel3.Visibility = Telerik.WinControls.ElementVisibility.Collapsed


                .TlsSearchType.VisibleInStrip = False 'TlsSearchType
                .TlsSearchType.Enabled = False
                .TlsSearchType.Visibility = Telerik.WinControls.ElementVisibility.Collapsed


                .TlsSearch.VisibleInStrip = False 'TlsSearch
                .TlsSearch.Enabled = False
                .TlsSearch.Visibility = Telerik.WinControls.ElementVisibility.Collapsed


                .TlsGo.VisibleInStrip = False 'TlsGo
                .TlsGo.Enabled = False
                .TlsGo.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

                .ToolStripDropDownButton2.VisibleInStrip = False 'btnprintallform16al
                .ToolStripDropDownButton2.Enabled = False
                .ToolStripDropDownButton2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed


                .ToolStripDropDownButton3.VisibleInStrip = False 'btnformate
                .ToolStripDropDownButton3.Enabled = False
                .ToolStripDropDownButton3.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

                .ToolStripDropDownButton1.VisibleInStrip = True 'btnFromReport
                'via step 2 certificate 
                .tlsBtnAcknowledgment.VisibleInStrip = True

                'disappear report details form
                .ToolStripButton6.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                ' This caption is overwritten further down for the MTR and summary list types.
                .ToolStripDropDownButton1.Text = "Report 16"
                .TlsListType.Enabled = True

                .reportedit = "report"
                ' This code holds for the plain Form 16 report, and the checks below replace it
                ' when the list type is MTR or SumaryTaxDedEmp.
                gCurrentFormCode = "16/16AA"
            End With
        End If
        ' These checks must come after the salary branch so that they override its "16/16AA" code
        ' and caption. Disabling TlsListType stops the user from switching these single-purpose
        ' schedules to another list type.
        If ShowListType = "MTR" Then
            gCurrentFormCode = "MTR"
            FrmEditSalary.TlsListType.Enabled = False
            FrmEditSalary.ToolStripDropDownButton1.Text = "Monthly tax deduction schedule"
        ElseIf ShowListType = "SumaryTaxDedEmp" Then
            gCurrentFormCode = "SumaryTaxDedEmp"
            FrmEditSalary.TlsListType.Enabled = False
            FrmEditSalary.ToolStripDropDownButton1.Text = "Summary of Tax deducted from employees"
        End If

    End Sub
    ''' <summary>
    ''' Routes each tree node to the screen it opens. Node names are matched by text, so a renamed
    ''' node falls through and nothing opens.
    ''' </summary>
    Private Sub RadTreeView5_NodeMouseClick(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles RadTreeView5.NodeMouseClick
        ' IfProcessNotDone is a re-entrancy flag: a click that arrives while a previous one is
        ' still being handled is ignored.
        If Not IfProcessNotDone Then
            IfProcessNotDone = True

            Select Case e.Node.Name
                Case "ChlDet24Q"
                    OpenChallan("24Q")
                Case "NodeAnnI"
                    OpenTransaction("24Q")
                Case "NodeAnnII"
                    OpenAnnII()
                Case "NodeAnnIII"
                    OpenAnnIII()
                Case "NodeRep24Q"
                    ShowDataGridView("24Q")
                Case "NodeRep16"
                    ' For financial years before 2021 an empty list type is passed, which always
                    ' opens the salary report. For 2021 or later the saved ShowFrm16ListType
                    ' setting decides, so "Pension" opens the pension report. For example,
                    ' gCurrentFinyear = 2020 passes "" and opens the salary form.
                    ShowSelectedListType(CStr(IIf(gCurrentFinyear < 2021, "", My.Settings.ShowFrm16ListType)))
                    'append button veiw change
                    FrmEditSalary.ToolStripButton6.Visibility = Telerik.WinControls.ElementVisibility.Visible
                ' Open12Ba calls ClosePrvForms itself before showing its own form.
                Case "Node12Ba"
                    Open12Ba()
                Case "NodeExemptDeductionReport"
                    OpenReportExemptDeduction()
                Case "NodeMTR"
                    ShowSelectedListType("MTR")
                Case "NodeSumaryTaxDedEmp"
                    ShowSelectedListType("SumaryTaxDedEmp")
            End Select
            ' The flag is cleared only after the chosen screen has finished opening, so the next
            ' click is accepted.
            IfProcessNotDone = False
        End If
    End Sub
    ''' <summary>
    ''' Puts the pension form into entry mode, reversing what ShowSelectedListType does: the
    ''' editing, search and print items come back and the report and acknowledgment items are
    ''' hidden.
    ''' </summary>
    Private Sub OpenAnnIII()

        OpenEditPension()
        FrmEditPension.ToolStripButton3.VisibleInStrip = True 'btnEmpDetails
        FrmEditPension.ToolStripButton3.Enabled = True

        FrmEditPension.TlsEditChln.VisibleInStrip = True 'TlsEditChln
        FrmEditPension.TlsEditChln.Enabled = True

        FrmEditPension.TlsDeleteChallan.VisibleInStrip = True 'TlsDeleteChallan
        FrmEditPension.TlsDeleteChallan.Enabled = True

        FrmEditPension.ToolStripButton2.VisibleInStrip = True 'ToolStripButton2
        FrmEditPension.ToolStripButton2.Enabled = True

        FrmEditPension.ToolStripLabel3.VisibleInStrip = True 'ToolStripLabel3
        FrmEditPension.ToolStripLabel3.Enabled = True

        FrmEditPension.TlsSearchType.VisibleInStrip = True 'TlsSearchType
        FrmEditPension.TlsSearchType.Enabled = True

        FrmEditPension.TlsSearch.VisibleInStrip = True 'TlsSearch
        ' TlsSearch is shown but left disabled, unlike the other restored items.
        FrmEditPension.TlsSearch.Enabled = False

        FrmEditPension.TlsGo.VisibleInStrip = True 'TlsGo
        FrmEditPension.TlsGo.Enabled = True

        FrmEditPension.ToolStripDropDownButton2.VisibleInStrip = True 'btnprintallform16al
        FrmEditPension.ToolStripDropDownButton2.Enabled = True

        FrmEditPension.ToolStripDropDownButton3.VisibleInStrip = True 'btnformate
        FrmEditPension.ToolStripDropDownButton3.Enabled = True

        ' Both report buttons are hidden and disabled, so neither report path can be started from
        ' the entry screen.
        FrmEditPension.ToolStripDropDownButton1.VisibleInStrip = False 'btnFromReport
        FrmEditPension.ToolStripDropDownButton1.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        FrmEditPension.ToolStripDropDownButton1.Enabled = False
        FrmEditPension.tlsBtnAcknowledgment.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        FrmEditPension.tlsBtnAcknowledgment.VisibleInStrip = False
        FrmEditPension.tlsBtnAcknowledgment.Enabled = False


        ' The value "new" marks the form as being in entry rather than report mode.
        FrmEditPension.reportedit = "new" 'set report edit

        ' The window caption names the product, the current organisation and the active screen.
        Me.Text = sProdName & "-" & gCurrentOrgName & " -PensionDetails"
    End Sub
    ''' <summary>
    ''' Every open path goes through here, so only one docked child form is present at a time.
    ''' </summary>
    Public Sub OpenEditPension()
        ClosePrvForms("")

        ' A form must stop being top-level before it can be added to another control's Controls
        ' collection, or WinForms refuses the add.
        FrmEditPension.TopLevel = False
        PnlMain.Controls.Add(FrmEditPension)
        FrmEditPension.Dock = DockStyle.Fill
        ' BringToFront keeps the form above any other control still in PnlMain.
        FrmEditPension.Show()
        FrmEditPension.BringToFront()
    End Sub
    ''' <summary>
    ''' The salary counterpart of OpenAnnIII. It also hides ToolStripButton6, which the Form 16 node
    ''' makes visible again.
    ''' </summary>
    Private Sub OpenAnnII()
        OpenEditSalary()
        FrmEditSalary.ToolStripButton3.VisibleInStrip = True 'btnEmpDetails
        FrmEditSalary.ToolStripButton3.Enabled = True

        FrmEditSalary.TlsEditChln.VisibleInStrip = True 'TlsEditChln
        FrmEditSalary.TlsEditChln.Enabled = True

        FrmEditSalary.TlsDeleteChallan.VisibleInStrip = True 'TlsDeleteChallan
        FrmEditSalary.TlsDeleteChallan.Enabled = True


        FrmEditSalary.ToolStripButton2.VisibleInStrip = True 'ToolStripButton2
        FrmEditSalary.ToolStripButton2.Enabled = True

        FrmEditSalary.ToolStripLabel3.VisibleInStrip = True 'ToolStripLabel3
        FrmEditSalary.ToolStripLabel3.Enabled = True


        FrmEditSalary.TlsSearchType.VisibleInStrip = True 'TlsSearchType
        FrmEditSalary.TlsSearchType.Enabled = True


        FrmEditSalary.TlsSearch.VisibleInStrip = True 'TlsSearch
        ' As on the pension form, the search box is shown but disabled.
        FrmEditSalary.TlsSearch.Enabled = False


        FrmEditSalary.TlsGo.VisibleInStrip = True 'TlsGo
        FrmEditSalary.TlsGo.Enabled = True

        FrmEditSalary.ToolStripDropDownButton2.VisibleInStrip = True 'btnprintallform16al
        FrmEditSalary.ToolStripDropDownButton2.Enabled = True


        FrmEditSalary.ToolStripDropDownButton3.VisibleInStrip = True 'btnformate
        FrmEditSalary.ToolStripDropDownButton3.Enabled = True

        FrmEditSalary.ToolStripDropDownButton1.VisibleInStrip = False 'btnFromReport
        FrmEditSalary.ToolStripDropDownButton1.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        FrmEditSalary.ToolStripDropDownButton1.Enabled = False
        FrmEditSalary.tlsBtnAcknowledgment.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        FrmEditSalary.tlsBtnAcknowledgment.VisibleInStrip = False
        FrmEditSalary.tlsBtnAcknowledgment.Enabled = False

        'disappear report details form
        FrmEditSalary.ToolStripButton6.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

        ' Resets the mode that ShowSelectedListType set to "report".
        FrmEditSalary.reportedit = "new" 'set report edit

        Me.Text = sProdName & "-" & gCurrentOrgName & " -SalaryDetails"
    End Sub

    ''' <summary>
    ''' For each salary of the current organisation and financial year with fld1a &gt; 0, adds one
    ''' EmployeeAllowances row carrying the Fld2 amount when that salary has no allowance amount
    ''' recorded yet.
    ''' </summary>
    Private Sub UpdateAllowences()
        Dim Qry As String = ""
        Dim RsT As DataTable
        Dim RsT1 As String
        Dim TRowID As String
        Dim qrya As String
        ' Single quotes in the organisation ID are doubled so the SQL string literal stays intact.
        ' The financial year is inserted unquoted as a number.
        Qry = "Select Fld2,SalaryID from EmployeeSalaryDetails where OrgId='" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "' and Finyear=" & gCurrentFinyear & " and fld1a >0 "
        RsT = DataAccessLayer.ClsDLDataManager.getTable(Qry, True, False)
        If RsT.Rows.Count > 0 Then
            For i As Integer = 0 To RsT.Rows.Count - 1
                ' Val returns 0 for empty or non-numeric text, so such rows and zero amounts are
                ' skipped.
                If Val(Convert.ToString(RsT.Rows(i).Item(0))) > 0 Then
                    ' Count(AllAmt) counts only non-null amounts, so a salary whose allowance rows
                    ' all have a null AllAmt still counts as having none.
                    Qry = "Select Count(AllAmt) as TotalAmt  from EmployeeAllowances where SalaryID='" & Replace(RsT.Rows(i)(1).ToString, "'", "''") & "'  "
                    RsT1 = DataAccessLayer.ClsDLDataManager.GetScalarValue(Qry)
                    ' For example, a salary with Fld2 = 5000 and no allowance rows gives a count
                    ' of "0", so a row with AllAmt 5000 and a new GUID as its Rowid is inserted.
                    If Val(RsT1) <= 0 Then
                        TRowID = Guid.NewGuid.ToString
                        'insert an allowance row for a salary that has none

                        qrya = "Insert into EmployeeAllowances (Orgid,Salaryid,[Rowid],Finyear,AllAmt) values ('" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "','" & Replace(RsT.Rows(i)(1).ToString, "'", "''") & "','" & TRowID.ToString & "' , " & gCurrentFinyear & " , " & Val(Convert.ToString(RsT.Rows(i).Item(0))) & " )"
                        ' Each insert runs on its own, so rows added before a failing insert
                        ' remain in the table.
                        DataAccessLayer.ClsDLDataManager.executequery(qrya, False)
                    End If
                Else

                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as OpenEditPension, but for the salary form.
    ''' </summary>
    Public Sub OpenEditSalary()
        ClosePrvForms("")

        FrmEditSalary.TopLevel = False
        PnlMain.Controls.Add(FrmEditSalary)
        FrmEditSalary.Dock = DockStyle.Fill
        FrmEditSalary.Show()
        FrmEditSalary.BringToFront()

    End Sub

    ''' <summary>
    ''' Closes the previous form, then shows the 12BA editor in entry mode.
    ''' </summary>
    Private Sub Open12Ba()
        ClosePrvForms("")
        OpenEditEdit12BA()
        FrmEdit12BADetails.Reportedit = "new" 'set report edit
        ' The caption reuses the "SalaryDetails" label, with extra spaces around the dash.
        Me.Text = sProdName & "-" & gCurrentOrgName & " - SalaryDetails"
    End Sub

End Class
