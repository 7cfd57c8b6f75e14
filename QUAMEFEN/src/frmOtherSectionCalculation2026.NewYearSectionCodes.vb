' Looks up section details in the NewSections2025 table for financial year 2026 onward and lets
' the user pick a section from a modal grid. The lookups match on a section code and
' gCurrentFormCode, and are narrowed by the combined "Sec2025-Sl No" text when CmbSelectedText is
' set. The picker reads the shared fields SecCode2026 and CmbSelectedText to preselect a row. On
' double-click it writes the choice back into those fields, Sectioncode, objTransaction.posted and
' both section combos. Option Compare Text makes every = comparison of strings here
' case-insensitive, including the row and combo matching.
Option Compare Text

Imports CrystalDecisions.Shared
Imports DataAccessLayer
Imports System.Data.OleDb
Imports Telerik.WinControls.UI

Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Before 2026 this returns an empty string. Otherwise it returns Nature for the row matching
    ''' strCode and the current form. Quotes are doubled so the values stay inside their SQL
    ''' literals.
    ''' </summary>
    Function GetNewYearSectionCodesNature(ByVal strCode As String) As String

        Dim str As String = ""
        If gCurrentFinyear >= 2026 Then


            ' A blank or whitespace-only selection matches on code and form alone. A non-blank one
            ' also requires the row's joined code, so rows sharing one SecCode can be told apart.
            If CmbSelectedText.Trim = "" Then
                str = ClsDLDataManager.GetScalarValue("SELECT Nature FROM NewSections2025 WHERE SecCode='" + Replace(strCode, "'", "''") + "' AND Form='" + Replace(gCurrentFormCode, "'", "''") + "'")
            Else
                ' For example, Sec2025 "X" and Sl No "3" join to "X-3", and that must equal
                ' CmbSelectedText for the row to qualify.
                str = ClsDLDataManager.GetScalarValue("SELECT Nature FROM NewSections2025 WHERE SecCode='" + Replace(strCode, "'", "''") + "' AND Sec2025 + '-' + [Sl No]='" + Replace(CmbSelectedText, "'", "''") + "' AND Form='" + Replace(gCurrentFormCode, "'", "''") + "'")
            End If
        End If
        Return str

    End Function

    ''' <summary>
    ''' Returns the display text "Sec2025-Sl No" for strCode in the current form, or an empty string
    ''' before 2026. The query has no ordering, so when several rows share the code, the row used is
    ''' not pinned.
    ''' </summary>
    Function GetNewYearSectionCodes2026(ByVal strCode As String) As String
        Dim str As String = ""
        If gCurrentFinyear >= 2026 Then

            str = ClsDLDataManager.GetScalarValue("SELECT Sec2025 + '-' + [Sl No] FROM NewSections2025 WHERE SecCode='" + Replace(strCode, "'", "''") + "' AND Form='" + Replace(gCurrentFormCode, "'", "''") + "'")
        End If
        Return str

    End Function

    ''' <summary>
    ''' Identity mapping: the code is returned unchanged.
    ''' </summary>
    Function GetActualSection2025(ByVal strCode As String) As String

        Return strCode

    End Function

    ''' <summary>
    ''' Identity mapping: the code is returned unchanged.
    ''' </summary>
    Function GetActualSection1961(ByVal strCode As String) As String

        Return strCode

    End Function

    ''' <summary>
    ''' Calls GetFillchallanamount first, then subtracts TextBox6 from whatever TxtChallanAmount
    ''' then holds. Val turns non-numeric text into 0, so 1000 with "150" gives 850 and with "abc"
    ''' stays 1000. Exceptions are swallowed so typing never raises an error.
    ''' </summary>
    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged
        Try


            GetFillchallanamount()
            TxtChallanAmount.Text = Val(TxtChallanAmount.Text) - Val(TextBox6.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmOtherSectionCalculation2026_Resize(sender As Object, e As EventArgs) Handles Me.Resize


        ' Keeps RadTextBox1 directly right of Lbl14 whatever the label width.
        RadTextBox1.Left = Lbl14.Left + Lbl14.Width
        Panel2.Width = Button2.Width

        ' Right-aligns the name combo inside Panel4, and the PAN combo shares its left edge so the
        ' two stay lined up.
        CboDeDeducteeName.Left = Panel4.Width - CboDeDeducteeName.Width
        CboDeducteePAN.Left = CboDeDeducteeName.Left
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Builds a SectionCodeForm2 around the grid, wires the grid's selection handlers, then shows
    ''' the form modally. All results flow back only through the double-click handler.
    ''' </summary>
    Sub OnBuildNewForm6(ByVal MyDataViewer As Telerik.WinControls.UI.RadGridView)


        Dim MyNewForm As Form = New SectionCodeForm2(MyDataViewer)
        MyNewForm.FormBorderStyle = FormBorderStyle.FixedToolWindow
        MyNewForm.BackColor = Me.BackColor
        MyNewForm.StartPosition = FormStartPosition.CenterScreen
        MyNewForm.ShowIcon = False

        ' Lets the form's KeyDown see Escape before the focused grid does.
        MyNewForm.KeyPreview = True

        '' Select current code only on load
        AddHandler MyDataViewer.BindingComplete, Sub(sender As Object, e As GridViewBindingCompleteEventArgs)

                                                     Dim CmbSelectedTexts As String = CmbSelectedText
                                                     For Each row As GridViewRowInfo In MyDataViewer.Rows
                                                         Dim strCode As String = row.Cells("2025").Value.ToString() & "-" & row.Cells("Sl No").Value.ToString()

                                                         ' With no current selection both sides become "", so
                                                         ' the first row whose SecCode equals SecCode2026 is
                                                         ' preselected.
                                                         If CmbSelectedTexts.Trim = "" Then strCode = ""

                                                         If row.Cells("SecCode").Value = SecCode2026 And strCode = CmbSelectedTexts Then
                                                             row.Cells(0).Value = True

                                                             row.IsSelected = True
                                                             MyDataViewer.CurrentRow = row
                                                             ' Column 0 is set again as 1 through CurrentRow
                                                             ' after being set True on the row.
                                                             MyDataViewer.CurrentRow.Cells(0).Value = 1
                                                             MyDataViewer.TableElement.ScrollToRow(row)

                                                             Exit For
                                                         End If
                                                     Next


                                                 End Sub


        ' Makes column 0 behave like a radio button: clicking a row's check cell clears the check
        ' in every other row, and header clicks are ignored.
        AddHandler MyDataViewer.CellClick, Sub(s, e)
                                               If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
                                                   For rowIndex As Integer = 0 To MyDataViewer.Rows.Count - 1
                                                       If rowIndex <> e.RowIndex Then
                                                           MyDataViewer.Rows(rowIndex).Cells(0).Value = False
                                                       End If

                                                   Next

                                               End If
                                           End Sub

        AddHandler MyNewForm.KeyDown, Sub(s, e)
                                          Try
                                              If e.KeyValue = Keys.Escape Then
                                                  MyNewForm.Close()
                                              End If

                                          Catch ex As Exception

                                          End Try
                                      End Sub

        ' Commits the choice. It ticks only this row, stores the code in the shared fields and
        ' syncs both combos.
        AddHandler MyDataViewer.CellDoubleClick, Sub(s, e)
                                                     Try
                                                         If e.RowIndex >= 0 Then
                                                             MyDataViewer.Rows(e.RowIndex).Cells(0).Value = True

                                                             'Keep only the selected checkbox "Ticked"
                                                             For rowIndex As Integer = 0 To MyDataViewer.Rows.Count - 1
                                                                 If rowIndex <> e.RowIndex Then MyDataViewer.Rows(rowIndex).Cells(0).Value = False
                                                             Next

                                                             Dim strCode As String
                                                             SecCode2026 = ""

                                                             SecCode2026 = MyDataViewer.Rows(e.RowIndex).Cells("SecCode").Value.ToString()
                                                             Sectioncode = SecCode2026
                                                             strCode = MyDataViewer.Rows(e.RowIndex).Cells("2025").Value.ToString() & "-" & MyDataViewer.Rows(e.RowIndex).Cells("Sl No").Value.ToString()

                                                             Dim idx As Integer = -1
                                                             ' Matches on both Value and Text, because several
                                                             ' combo items can carry the same SecCode with
                                                             ' different "Sec2025-Sl No" text.
                                                             For t = 0 To cmbOtherSectionCode.Items.Count - 1
                                                                 If (cmbOtherSectionCode.Items(t).Value.ToString() = SecCode2026) And (cmbOtherSectionCode.Items(t).Text.ToString() = strCode) Then
                                                                     idx = t
                                                                     Exit For

                                                                 End If
                                                             Next
                                                             ' If no item matches, cmbOtherSectionCode keeps its
                                                             ' old selection. CmbSelectedText is still
                                                             ' overwritten below from cmbOtherSectionCode26.
                                                             If idx >= 0 Then
                                                                 CmbSelectedText = MyDataViewer.Rows(e.RowIndex).Cells("2025").Value.ToString() & "-" & MyDataViewer.Rows(e.RowIndex).Cells("Sl No").Value.ToString()

                                                                 cmbOtherSectionCode.SelectedIndex = idx
                                                             End If

                                                             ' Close only ends the dialog, and the remaining
                                                             ' updates still run within this handler.
                                                             MyNewForm.Close()
                                                             Dim idx1 As Int16

                                                             idx1 = cmbOtherSectionCode.SelectedIndex
                                                             cmbOtherSectionCode.SelectedIndex = idx1
                                                             ' Sets cmbOtherSectionCode26's text to the row's
                                                             ' combined code, and that text then becomes the
                                                             ' shared selection and objTransaction.posted.
                                                             cmbOtherSectionCode26.Text = MyDataViewer.Rows(e.RowIndex).Cells("2025").Value.ToString() & "-" & MyDataViewer.Rows(e.RowIndex).Cells("Sl No").Value.ToString()
                                                             CmbSelectedText = cmbOtherSectionCode26.Text
                                                             objTransaction.posted = CmbSelectedText
                                                             cmbOtherSectionCode26.Enabled = True
                                                             cmbOtherSectionCode26.CloseDropDown()
                                                             ChangeLabelStyle(Me)

                                                         End If
                                                     Catch ex As Exception
                                                         ' Any failure closes the picker without the
                                                         ' remaining updates, so fields already assigned
                                                         ' above keep their new values.
                                                         MyNewForm.Close()
                                                     End Try


                                                 End Sub


        ' Blocks until the picker closes by Escape, double-click or an error.
        MyNewForm.ShowDialog()

    End Sub

End Class
