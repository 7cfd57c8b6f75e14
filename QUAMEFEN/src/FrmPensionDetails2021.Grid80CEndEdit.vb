' Enforces entry rules on the deduction grids of this form. After a cell edit in the 80C grid, it
' blanks one description for years before 2013. It then copies the amount from column 5 into
' columns 6 and 7 (or from 6 into 7), caps those copies at a year-based limit and rounds columns
' 5–7 to whole units or two decimals, depending on roundoffsalflag. Grid data errors are swallowed
' and the paste shortcuts are blocked on three grids. A key-press filter reads the shared dgvedit
' field to find which of six grids is being edited, limits text length per column and passes
' amount keys to DecimalValidsal. Option Compare Text makes every string = comparison here
' case-insensitive.
Option Compare Text

Imports Microsoft.VisualBasic.Strings

Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports System.ComponentModel

Imports System.Data.SqlClient
Imports System.IO.Compression

Imports Telerik.WinControls

Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs once each time a cell edit in the 80C grid is committed. Column 4 is checked using
    ''' e.ColumnIndex, but the amount logic below uses the grid's current cell, so both parts can
    ''' act on the same edit.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEndEdit
        Dim sDesc As String, IntFinYr As Integer

        If e.ColumnIndex = 4 Then

            With Me.DgvChapterVIA80C

                ' The add-new row is not part of ChildRows, so its cell must be read through
                ' TableAddNewRow; existing rows are reached by e.RowIndex.
                If .MasterView.TableAddNewRow.IsCurrent = True Then

                    If Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then

                        sDesc = .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper

                        If sDesc = "National saving certificate (IX issue)".ToUpper Then
                            IntFinYr = gCurrentFinyear
                            ' The empty Then branch keeps the description from 2013 on; for
                            ' earlier years the cell is cleared to an empty string.
                            If IntFinYr >= 2013 Then
                            Else
                                .MasterView.TableAddNewRow.Cells(4).Value = ""
                            End If
                        End If

                    End If

                Else

                    If Not .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then

                        sDesc = .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper

                        If sDesc = "National saving certificate (IX issue)".ToUpper Then
                            IntFinYr = gCurrentFinyear
                            If IntFinYr >= 2013 Then
                            Else
                                .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                            End If
                        End If

                    End If
                End If

            End With

        End If

        ' Description and section columns hold text, so leaving here keeps the amount copying and
        ' rounding below from touching those columns.
        Select Case DgvChapterVIA80C.Columns(CType(DgvChapterVIA80C.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex).Name
            Case "AllDesc", "Description"
                Exit Sub

            Case "Section"
                Exit Sub

        End Select

        If gCurrentFinyear >= 2014 Then

            ' If column 3 is empty (Nothing), neither branch below runs, so for 2014 onward
            ' nothing is copied, capped or rounded.
            If Not DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing Then
                ' Rows whose column 3 is not "80C" take this branch; rows marked "80C" take the
                ' Else branch further down.
                If DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString <> "80C" Then

                    If CType(DgvChapterVIA80C.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex = 5 Then
                        ' The cap is 150000 from 2015 and 100000 for 2014. Example: for 2016,
                        ' typing 200000 in column 5 sets columns 6 and 7 to 150000; for 2014 they
                        ' become 100000. A value under the cap is copied unchanged.
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))

                    ElseIf CType(DgvChapterVIA80C.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex = 6 Then
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                    End If

                    ' Rounding runs after the copy, whichever column was edited. Column 5 is only
                    ' rounded, while columns 6 and 7 are rounded and then capped again. Example:
                    ' with the flag off, 1234.567 becomes 1234.57.
                    If roundoffsalflag = True Then

                        DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))

                    Else

                        DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))

                    End If
                Else
                    ' For "80C" rows, an edit in column 5 is rounded to two decimals and capped by
                    ' year (150000 from 2015, otherwise 100000) before being copied to columns 6
                    ' and 7.
                    If CType(DgvChapterVIA80C.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex = 5 Then
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))

                    ElseIf CType(DgvChapterVIA80C.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex = 6 Then
                        ' Both IIf branches give 150000, so an edit in column 6 is capped at
                        ' 150000 whatever the year.
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000)))


                    End If

                    If roundoffsalflag = True Then

                        DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                        ' In this branch Min is taken before Round, and the cap is 150000 for
                        ' every year.
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(Math.Min(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 0)
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(Math.Min(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 0)

                    Else
                        DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(Math.Min(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 2)
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(Math.Min(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 2)

                    End If
                End If
            End If


        Else
            ' Before 2014, amounts are copied without any cap and rounded to whole units. Example:
            ' 175000.4 in column 5 puts 175000 in columns 6 and 7.
            If CType(DgvChapterVIA80C.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex = 5 Then
                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)

            ElseIf CType(DgvChapterVIA80C.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex = 6 Then
                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0)
            End If
            ' The final rounding follows the same flag as the later years, but no cap is applied
            ' here.
            If roundoffsalflag = True Then

                DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0)
                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0)

            Else
                DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)
                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 2)
                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), 2)

            End If

        End If

    End Sub

    Private Sub DgvChapterVIA80C_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DgvChapterVIA80C.DataError
        ' Setting ThrowException to False stops the grid from raising the exception for a bad cell
        ' value, so the error is dropped silently.
        e.ThrowException = False

    End Sub

    Private Sub DgvChapterVIAOthers_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVAllowances.KeyDown, DgvChapterVIAOthers.KeyDown, DgvChapterVIA80C.KeyDown
        ' = binds tighter than And, so each half tests a modifier together with a key. Both Ctrl+V
        ' and Shift+Insert are marked handled for all three grids listed in Handles.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' Filters keys typed into a grid's text editor; sender must be a RadTextBoxEditorElement, or
    ''' the cast below throws and the catch drops the key.
    ''' </summary>
    Private Sub txtBoxSalarydetails_KeyPress(sender As Object, e As KeyPressEventArgs)

        Try

            ' Tab is swallowed here before any grid or column lookup is done.
            If e.KeyChar = ControlChars.Tab Then
                e.Handled = True
                Exit Sub
            End If

            Dim dgv As New Telerik.WinControls.UI.RadGridView
            Dim dgvtext2 As Telerik.WinControls.UI.RadTextBoxEditorElement, dgvcolname As String

            ' The grid is chosen by the name held in dgvedit. Any other value leaves dgv as a new
            ' grid with no current cell, so the column lookup below fails and the catch handles
            ' it.
            Select Case dgvedit

                Case "DgvChapterVIAOthers"
                    dgv = DgvChapterVIAOthers

                Case "DgvChapterVIA80C"
                    dgv = DgvChapterVIA80C

                Case "DGVAllowances"
                    dgv = DGVAllowances

                Case "DgvLandLord"
                    dgv = DgvLandLord

                Case "DgvLender"
                    dgv = DgvLender

                Case "DgvSuperannuation"
                    dgv = DgvSuperannuation

            End Select

            dgvtext2 = CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)
            dgvcolname = dgv.Columns(CType(dgv.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex).Name

            Select Case dgvcolname
                Case "AllDesc", "Description", "LandLordName", "LandLordPAN", "LenderName", "LenderPAN", "NameSuperannuationFund"   'added NameSuperannuationFund on 26/05/2024

                    ' In the allowances grid these text columns get no length limit.
                    If dgv.Name = "DGVAllowances" Then Exit Select

                    ' Once the text reaches 50 characters, every key but backspace is dropped.
                    If dgvtext2.Text.Length > 49 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                        Exit Sub
                    End If

                Case "Section"
                    If dgv.Name = "DGVAllowances" Then Exit Select

                    ' Section text is held to 7 characters; only backspace (code 8) is let through
                    ' once that length is reached.
                    If dgvtext2.Text.Length > 6 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                        Exit Sub
                    End If

                ' Keys in ExemptSection pass through unfiltered.
                Case "ExemptSection"
                    Exit Sub

                Case Else
                    ' All other columns are treated as amounts: once 15 characters are present,
                    ' every key but backspace is dropped, and shorter text is checked key by key
                    ' by DecimalValidsal.
                    If dgvtext2.Text.Length > 14 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    Else
                        'decimal(known as money) field check 
                        DecimalValidsal(dgvtext2, e)
                    End If

            End Select

        Catch ex As Exception
            ' Any error marks the key handled, so nothing is typed, and the message is shown to
            ' the user.
            e.Handled = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

End Class
