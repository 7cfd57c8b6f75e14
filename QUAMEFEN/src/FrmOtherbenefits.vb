' Edits the list of extra benefit rows that feed one row of Frm12ba's perquisites grid, for the
' employee, financial year and order number the caller sets in the public fields before showing
' the form. On Shown, FillDgv loads saved rows from Employee12BAOthersBenefit. For order 190, if
' no rows are saved, it loads the employee's allowances instead, and the headers change with the
' order number. Each committed cell edit rounds the two amount columns, sets the third to their
' difference, and AddTotal pushes the column sums into the parent row and the labels. Closing the
' form, including through Save, rebuilds sArrpr with SaveBenifit and passes it to
' ClsDLDataManager.executeTransaction.
Option Compare Text
Imports System.ComponentModel
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Public Class FrmOtherbenefits
    ''' <summary>
    ''' Employee id written into the delete and insert statements. Loading uses
    ''' My.Settings.G_DeducteeID instead, so both must name the same employee for saved rows to
    ''' reappear.
    ''' </summary>
    Public sEmp As String
    ''' <summary>
    ''' Order number. 170 and 190 pick the load branch in FillDgv, and 190 also switches the title,
    ''' headers and edit limits. The value is stored as snorder on each saved row. Any other value
    ''' loads nothing.
    ''' </summary>
    Public ColOrderNo As Integer
    Dim dt As New DataTable
    ''' <summary>
    ''' Index of the row in Frm12ba.DgvPerquisites that AddTotal overwrites; it must be a valid row
    ''' index in that grid.
    ''' </summary>
    Public irowSelect As Integer
    ''' <summary>
    ''' Statement list for the save. SaveBenifit replaces it, and btnSave_Click and FormClosing
    ''' execute whatever it holds.
    ''' </summary>
    Dim sArrpr As New ArrayList()
    ''' <summary>
    ''' Commits a typed value the same way as DgvOtherbenefits_CellEndEdit: it stops when the edited
    ''' cell holds DBNull, otherwise it rounds columns 1 and 2, recomputes column 3 and refreshes
    ''' totals. Its cast expects a WinForms TextBox as sender.
    ''' </summary>
    Private Sub txtBox12BAdetails_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim leavingTextBox = DirectCast(sender, TextBox)
            Dim columnname As String = DgvOtherbenefits.Columns(DgvOtherbenefits.CurrentCell.ColumnIndex).Name
            ' With Option Compare Text these name matches ignore case. Column positions are
            ' assumed fixed (0 nature, 1 value, 2 recovered, 3 chargeable), and the index tests
            ' rely on that order. "ColAmountofperquisite" falls to Case Else, so it never exits
            ' early.
            Select Case columnname
                Case "ColValueofperquisite", "ColAmountRecovered"
                    If DgvOtherbenefits.CurrentCell.ColumnIndex = 1 Then
                        If IsDBNull(DgvOtherbenefits.CurrentRow.Cells(1).Value) Then
                            Exit Sub
                        End If
                    End If
                    If DgvOtherbenefits.CurrentCell.ColumnIndex = 2 Then
                        If IsDBNull(DgvOtherbenefits.CurrentRow.Cells(2).Value) Then
                            Exit Sub
                        End If
                    End If
                Case "ColNatureofperquisites"
                    If DgvOtherbenefits.CurrentCell.ColumnIndex = 0 Then
                        If IsDBNull(DgvOtherbenefits.CurrentRow.Cells(0).Value) Then
                            Exit Sub
                        End If
                    End If
                Case Else

            End Select

            ' roundoffsalflag picks whole-number or two-decimal rounding. Math.Round rounds halves
            ' to even by default, so 2.5 becomes 2 and 3.5 becomes 4. Example: value 1200.456 and
            ' recovered 200.1 give 1200.46, 200.1 and chargeable 1000.36, or with the flag set
            ' 1200, 200 and 1000.
            If roundoffsalflag = True Then

                DgvOtherbenefits.CurrentRow.Cells(1).Value = Math.Round(DgvOtherbenefits.CurrentRow.Cells(1).Value, 0)
                DgvOtherbenefits.CurrentRow.Cells(2).Value = Math.Round(DgvOtherbenefits.CurrentRow.Cells(2).Value, 0)
                DgvOtherbenefits.CurrentRow.Cells(3).Value = DgvOtherbenefits.CurrentRow.Cells(1).Value - DgvOtherbenefits.CurrentRow.Cells(2).Value

            Else

                DgvOtherbenefits.CurrentRow.Cells(1).Value = Math.Round(DgvOtherbenefits.CurrentRow.Cells(1).Value, 2)
                DgvOtherbenefits.CurrentRow.Cells(2).Value = Math.Round(DgvOtherbenefits.CurrentRow.Cells(2).Value, 2)
                DgvOtherbenefits.CurrentRow.Cells(3).Value = DgvOtherbenefits.CurrentRow.Cells(1).Value - DgvOtherbenefits.CurrentRow.Cells(2).Value

            End If

            ' Totals are recalculated after every commit so the parent row and labels follow the
            ' grid.
            AddTotal()


        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Key filter for the grid's text editor, chosen by the current column's name: amount columns
    ''' go through DecimalValidsal and the nature column through IntegerAndLetterValue. On any
    ''' exception the key is marked handled, so it is dropped instead of reaching the cell.
    ''' </summary>
    Private Sub txtBox12BAdetails_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim leavingTextBox = DirectCast(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)
            Dim columnname As String = DgvOtherbenefits.Columns(DgvOtherbenefits.CurrentCell.ColumnIndex).Name

            Select Case columnname
                Case "ColAmountofperquisite", "ColAmountRecovered", "ColValueofperquisite"
                    DecimalValidsal(leavingTextBox, e)
                Case "ColNatureofperquisites"
                    IntegerAndLetterValue(e)
                Case Else
            End Select
        Catch ex As Exception
            e.Handled = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Ends the pending edit first so the CellEndEdit rounding and totals run. With an empty grid
    ''' nothing happens and the form stays open. It executes sArrpr as it stands at the click; the
    ''' list is rebuilt from the grid only by SaveBenifit inside FormClosing, which Me.Close then
    ''' raises.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        DgvOtherbenefits.EndEdit()
        If DgvOtherbenefits.Rows.Count > 0 Then
            Try
                If ClsDLDataManager.executeTransaction(sArrpr) = True Then
                    AddTotal()
                    Me.Close()
                End If
            Catch ex As Exception
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Builds the replacement set for this employee, financial year and order number. A delete of
    ''' all stored rows comes first, then one insert per grid row, so the saved set mirrors the grid
    ''' instead of adding to it. Text values have single quotes doubled. Amounts pass through Val,
    ''' so blank or non-numeric cells become 0.
    ''' </summary>
    Private Function SaveBenifit() As ArrayList
        Dim sQry As String = String.Empty
        sArrpr = New ArrayList()
        sQry = "Delete from Employee12BAOthersBenefit where Orgid='" & My.Settings.gCurrentOrgID.ToString.Replace("'", "''") & "' and Empid='" & sEmp.ToString.Replace("'", "''") & "' and finyear=" & gCurrentFinyear & " and snorder=" & Val(ColOrderNo) & " "

        sArrpr.Add(sQry)
        For i As Integer = 0 To DgvOtherbenefits.Rows.Count - 1
            ' A row is kept only when its nature cell is not Nothing and it has a non-empty nature
            ' or an amount above zero. Rows whose nature is Nothing are skipped even when they
            ' hold amounts.
            If Not IsNothing(DgvOtherbenefits.Rows(i).Cells("ColNatureofperquisites").Value) Then
                If (DgvOtherbenefits.Rows(i).Cells("ColNatureofperquisites").Value <> "" Or Val(DgvOtherbenefits.Rows(i).Cells("ColValueofperquisite").Value) > 0 Or Val(DgvOtherbenefits.Rows(i).Cells("ColAmountRecovered").Value) > 0 Or Val(DgvOtherbenefits.Rows(i).Cells("ColAmountofperquisite").Value) > 0) Then
                    ' The insert has no column list, so the values must follow the table's column
                    ' order: org, employee, year, nature, value, recovered, chargeable, order.
                    ' Example: nature "Gas" with 1200, 200 and 1000 under order 170 appends those
                    ' values in that sequence.
                    sQry = "Insert into Employee12BAOthersBenefit values ('" & My.Settings.gCurrentOrgID.ToString.Replace("'", "''") & "','" & sEmp.ToString.Replace("'", "''") & "' ," & gCurrentFinyear & " , "
                    sQry = sQry & " '" & DgvOtherbenefits.Rows(i).Cells("ColNatureofperquisites").Value.ToString.Replace("'", "''") & "' , "
                    sQry = sQry & " " & Val(DgvOtherbenefits.Rows(i).Cells("ColValueofperquisite").Value) & " , "
                    sQry = sQry & " " & Val(DgvOtherbenefits.Rows(i).Cells("ColAmountRecovered").Value) & " , "
                    sQry = sQry & " " & Val(DgvOtherbenefits.Rows(i).Cells("ColAmountofperquisite").Value) & " , "
                    sQry = sQry & " " & Val(ColOrderNo) & " ) "
                    sArrpr.Add(sQry)
                End If

            End If
        Next
        ' Returns sArrpr and also assigns it; FormClosing relies on the field, not the return
        ' value.
        Return sArrpr
    End Function
    ''' <summary>
    ''' Loads the grid for ColOrderNo. Order 170 reads the saved rows. Order 190 first reads fld2
    ''' from the first salary-details row and reads saved rows only if that value is above zero. If
    ''' none are saved, it lists the employee's allowances. Any other order number, or an fld2 of 0
    ''' or a missing row, leaves dt empty and the grid unfilled.
    ''' </summary>
    Private Sub FillDgv()
        dt = New DataTable
        Dim sQry As String = String.Empty
        Select Case ColOrderNo
            Case 170
                dt = ClsDLDataManager.getTable("Select PerquisitesName, ValueofPerq , AmtRecovered,AmtChargeable,SnOrder from Employee12BAOthersBenefit where orgid='" & My.Settings.gCurrentOrgID.ToString.Replace("'", "''") & "' and empid='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "' and finyear=" & gCurrentFinyear & " and SnOrder=" & ColOrderNo & " ", True, False)
            Case 190
                sQry = ""
                sQry = "Select fld2  from EmployeesalaryDetails "
                sQry = sQry & " where orgid='" & My.Settings.gCurrentOrgID.ToString.Replace("'", "''") & "' "
                sQry = sQry & " and empid='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "' "
                sQry = sQry & " and finyear=" & gCurrentFinyear & " "
                Dim dtHP As New DataTable
                dtHP = ClsDLDataManager.getTable(sQry, True, False)
                Dim thp As Double = 0.0
                Dim tbalance As Double = 0.0
                If dtHP.Rows.Count > 0 Then
                    thp = Val(dtHP.Rows(0)(0).ToString)
                End If
                If thp > 0 Then
                    dt = ClsDLDataManager.getTable("Select PerquisitesName, ValueofPerq , AmtRecovered,AmtChargeable,SnOrder from Employee12BAOthersBenefit where orgid='" & My.Settings.gCurrentOrgID.ToString.Replace("'", "''") & "' and empid='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "' and finyear=" & gCurrentFinyear & " and SnOrder=" & ColOrderNo & " ", True, False)
                    If dt.Rows.Count > 0 Then
                    Else
                        dt = New DataTable
                        ' Fallback mapping: the allowance description becomes the nature and its
                        ' amount fills the recovered column, with value and chargeable at 0 and
                        ' 190 as the order. A later save stores these as ordinary rows.
                        sQry = "Select AllDesc as PerquisitesName,0 as ValueofPerq , Allamt as AmtRecovered ,0 as AmtChargeable, 190 as SnOrder "
                        sQry &= " from EmployeeAllowances where Salaryid in (Select Salaryid from EmployeeSalaryDetails  Where orgid='" & My.Settings.gCurrentOrgID.ToString.Replace("'", "''") & "' and empid='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "' and finyear=" & gCurrentFinyear & ") "
                        dt = ClsDLDataManager.getTable(sQry, True, False)
                    End If
                Else

                End If

        End Select
        ' Add and delete permissions are set only when rows were found; with no rows the grid
        ' keeps its designer settings. Order 190 locks the row set to what was loaded.
        If dt.Rows.Count > 0 Then
            If ColOrderNo = 190 Then
                DgvOtherbenefits.AllowAddNewRow = False
                DgvOtherbenefits.AllowDeleteRow = False
            Else
                DgvOtherbenefits.AllowAddNewRow = True
                DgvOtherbenefits.AllowDeleteRow = True
            End If
            ' Rows are appended one at a time and row i is written. This assumes the grid starts
            ' empty, so that grid row i lines up with dt row i.
            For i As Integer = 0 To dt.Rows.Count - 1
                DgvOtherbenefits.RowCount += 1
                DgvOtherbenefits.Rows(i).Cells("ColNatureofperquisites").Value = dt.Rows(i)("PerquisitesName").ToString
                DgvOtherbenefits.Rows(i).Cells("ColValueofperquisite").Value = Val(dt.Rows(i)("ValueofPerq"))
                DgvOtherbenefits.Rows(i).Cells("ColAmountRecovered").Value = Val(dt.Rows(i)("AmtRecovered"))
                DgvOtherbenefits.Rows(i).Cells("ColAmountofperquisite").Value = Val(dt.Rows(i)("AmtChargeable"))
            Next
        End If
        AddTotal()
        dt.Dispose()
    End Sub
    ''' <summary>
    ''' Sums value, recovered and chargeable over every grid row with Val, so blank or text cells
    ''' count as 0. It writes the sums to row irowSelect of Frm12ba.DgvPerquisites and to Label2 to
    ''' Label4. Example: rows 1200/200/1000 and 500/0/500 give 1700, 200 and 1500. It adds the
    ''' stored chargeable column rather than recomputing it. With no rows it writes nothing, so
    ''' earlier totals remain.
    ''' </summary>
    Private Sub AddTotal()
        Dim tV, tr, ta As Double
        tV = 0.0
        tr = 0.0
        ta = 0.0
        If DgvOtherbenefits.Rows.Count > 0 Then
            For Col As Integer = 0 To DgvOtherbenefits.Rows.Count - 1
                tV += Val(DgvOtherbenefits.Rows(Col).Cells("ColValueofperquisite").Value)
                tr += Val(DgvOtherbenefits.Rows(Col).Cells("ColAmountRecovered").Value)
                ta += Val(DgvOtherbenefits.Rows(Col).Cells("ColAmountofperquisite").Value)
            Next
            Frm12ba.DgvPerquisites.Rows(irowSelect).Cells("ColValueofperquisite").Value = tV
            Frm12ba.DgvPerquisites.Rows(irowSelect).Cells("ColAmountRecovered").Value = tr
            Frm12ba.DgvPerquisites.Rows(irowSelect).Cells("ColAmountofperquisite").Value = ta
            Label2.Text = tV
            Label3.Text = tr
            Label4.Text = ta
        End If
    End Sub
    ''' <summary>
    ''' Saves on every close, including the close from Save. Errors are shown but never block
    ''' closing. With no rows only the delete runs, so rows removed in the grid are not kept.
    ''' </summary>
    Private Sub FrmOtherbenefits_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Commits the open edit so it is included in the statements. SaveBenifit then refills
        ' sArrpr, and because the delete precedes the inserts, the stored rows are replaced rather
        ' than duplicated.
        DgvOtherbenefits.EndEdit()
        SaveBenifit()
        Try
            If ClsDLDataManager.executeTransaction(sArrpr) = True Then
                AddTotal()
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Load only sets up the appearance and blanks the total labels. Data arrives in Shown through
    ''' FillDgv, so the labels stay blank until AddTotal finds rows.
    ''' </summary>
    Private Sub FrmOtherbenefits_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        DgvOtherbenefits.MasterView.TableHeaderRow.MinHeight = 65
        DgvOtherbenefits.MasterView.TableHeaderRow.Height = 65
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""
    End Sub
    ''' <summary>
    ''' Fills the grid before setting the title and headers. For order 190 the headers are renamed
    ''' only when rows exist. On each loaded row the nature, recovered and chargeable cells become
    ''' read-only, leaving the total amount as the typed column.
    ''' </summary>
    Private Sub FrmOtherbenefits_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        FillDgv()
        If ColOrderNo = 190 Then
            Me.Text = "Salary Heads"
        Else
            Me.Text = "Other benefits or amenities"
        End If
        If ColOrderNo = 190 Then
            If Not DgvOtherbenefits.Rows.Count < 1 Then
                For i As Integer = 0 To DgvOtherbenefits.Rows.Count - 1
                    DgvOtherbenefits.Columns("ColNatureofperquisites").HeaderText = "Salary Heads"
                    DgvOtherbenefits.Columns("ColValueofperquisite").HeaderText = "Total Amount (Rs.)"
                    DgvOtherbenefits.Columns("ColAmountRecovered").HeaderText = "Allowance to the extent exempt under section 10 (Rs.)"
                    DgvOtherbenefits.Columns("ColAmountofperquisite").HeaderText = "Balance (Rs.)"
                    DgvOtherbenefits.Rows(i).Cells("ColNatureofperquisites").ReadOnly = True
                    DgvOtherbenefits.Rows(i).Cells("ColAmountRecovered").ReadOnly = True
                    DgvOtherbenefits.Rows(i).Cells("ColAmountofperquisite").ReadOnly = True
                Next
            End If
        Else
            DgvOtherbenefits.Columns("ColNatureofperquisites").HeaderText = "Nature of perquisites (see rule 3)"
            DgvOtherbenefits.Columns("ColValueofperquisite").HeaderText = "Value of perquisite as per rules (Rs.) Col. (3)"
            DgvOtherbenefits.Columns("ColAmountRecovered").HeaderText = "Amount, if any, recovered from the employee (Rs.) Col. (4)"
            DgvOtherbenefits.Columns("ColAmountofperquisite").HeaderText = "Amount of perquisite chargeable to tax col.(3) - col.(4) (Rs.)"
        End If

    End Sub

    ''' <summary>
    ''' Wires the key filter only for column 0's editor. The handler is removed before it is added,
    ''' so a reused editor gets exactly one subscription. The editor text is preset from the new row
    ''' or the edited row's cell when that cell has a value.
    ''' </summary>
    Private Sub DgvOtherbenefits_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvOtherbenefits.CellEditorInitialized
        If e.ColumnIndex = 0 Then
            Dim editor As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)

            If editor IsNot Nothing Then
                Dim textbox As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)
                RemoveHandler textbox.KeyPress, AddressOf txtBox12BAdetails_KeyPress

                If Me.DgvOtherbenefits.MasterView.TableAddNewRow.IsCurrent Then
                    If Me.DgvOtherbenefits.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textbox.Text = Me.DgvOtherbenefits.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If Me.DgvOtherbenefits.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textbox.Text = Me.DgvOtherbenefits.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If

                AddHandler textbox.KeyPress, AddressOf txtBox12BAdetails_KeyPress
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs after each cell edit, including the one forced by EndEdit in Save and FormClosing. Its
    ''' checks and rounding match txtBox12BAdetails_Leave, so a change to one must be mirrored in
    ''' the other. A value typed into column 3 is overwritten by column 1 minus column 2.
    ''' </summary>
    Private Sub DgvOtherbenefits_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvOtherbenefits.CellEndEdit
        Try
            Dim columnname As String = DgvOtherbenefits.Columns(DgvOtherbenefits.CurrentCell.ColumnIndex).Name
            Select Case columnname
                Case "ColValueofperquisite", "ColAmountRecovered"
                    If DgvOtherbenefits.CurrentCell.ColumnIndex = 1 Then
                        If IsDBNull(DgvOtherbenefits.CurrentRow.Cells(1).Value) Then
                            Exit Sub
                        End If
                    End If
                    If DgvOtherbenefits.CurrentCell.ColumnIndex = 2 Then
                        If IsDBNull(DgvOtherbenefits.CurrentRow.Cells(2).Value) Then
                            Exit Sub
                        End If
                    End If
                Case "ColNatureofperquisites"
                    If DgvOtherbenefits.CurrentCell.ColumnIndex = 0 Then
                        If IsDBNull(DgvOtherbenefits.CurrentRow.Cells(0).Value) Then
                            Exit Sub
                        End If
                    End If
                Case Else

            End Select

            If roundoffsalflag = True Then

                DgvOtherbenefits.CurrentRow.Cells(1).Value = Math.Round(DgvOtherbenefits.CurrentRow.Cells(1).Value, 0)
                DgvOtherbenefits.CurrentRow.Cells(2).Value = Math.Round(DgvOtherbenefits.CurrentRow.Cells(2).Value, 0)
                DgvOtherbenefits.CurrentRow.Cells(3).Value = DgvOtherbenefits.CurrentRow.Cells(1).Value - DgvOtherbenefits.CurrentRow.Cells(2).Value

            Else

                DgvOtherbenefits.CurrentRow.Cells(1).Value = Math.Round(DgvOtherbenefits.CurrentRow.Cells(1).Value, 2)
                DgvOtherbenefits.CurrentRow.Cells(2).Value = Math.Round(DgvOtherbenefits.CurrentRow.Cells(2).Value, 2)
                DgvOtherbenefits.CurrentRow.Cells(3).Value = DgvOtherbenefits.CurrentRow.Cells(1).Value - DgvOtherbenefits.CurrentRow.Cells(2).Value

            End If

            AddTotal()


        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Suppresses the context menu on row-header cells only; other grid elements still open theirs.
    ''' </summary>
    Private Sub DgvOtherbenefits_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvOtherbenefits.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Setting ThrowException to False drops grid data errors, such as a value the column cannot
    ''' hold, instead of raising them.
    ''' </summary>
    Private Sub DgvOtherbenefits_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DgvOtherbenefits.DataError
        e.ThrowException = False
    End Sub
    Private Sub DgvOtherbenefits_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvOtherbenefits.KeyDown
        ' Marking the key handled blocks both paste shortcuts, so typed text reaches the cell
        ' through the editor's KeyPress filter.
        If ((e.Control = True) And (e.KeyCode = Keys.V)) Or ((e.Shift = True) And (e.KeyCode = Keys.Insert)) Then 'Prevent Pasting from clipboard
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps the totals in step after a user deletes a row. Deleting the last row leaves the
    ''' earlier totals in place, because AddTotal skips an empty grid.
    ''' </summary>
    Private Sub DgvOtherbenefits_UserDeletedRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvOtherbenefits.UserDeletedRow
        AddTotal()
    End Sub

End Class
