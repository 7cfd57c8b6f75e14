' Lays out and fills the section 195 rate options of the revised 2013 entry form and runs the
' pop-up grid from which a new section is picked. Visibility goes through ShowOptionTexts and
' ShowOptionPage, then Sec195First places Label18-Label31 and RadioButton1-10 and reads the texts
' of sections 195 and 195A from MasterOtherSectionHead. The pop-up handlers share PopupSectionOf
' to read a row's section, and RearrangeSerialNumbers closes gaps left by hidden option rows.
Partial Public Class frmOtherSectionCalculation2013Revised
    Private Sub ControlVisible()
        ShowOptionTexts(Me, True)
    End Sub
    Private Sub ControlInVisible()
        ' Page 0 hides RadioButton1 to RadioButton30, while ControlVisible shows texts only and
        ' leaves the radios to RadioBFirstVisible or RadioBSecondVisible.
        ShowOptionTexts(Me, False)
        ShowOptionPage(Me, 0)
    End Sub
    Private Sub RadioBFirstVisible()
        ShowOptionPage(Me, 1)
    End Sub
    Private Sub RadioBSecondVisible()
        ShowOptionPage(Me, 2)
    End Sub
    ' Same as frmOtherSectionCalculationRevised: first page of the section 195 rate options.
    Public Sub Sec195First()
        ' Texts and panel are shown first; page 1 then shows RadioButton1 to RadioButton10 and
        ' hides 11 to 30.
        ControlVisible()
        RadioBFirstVisible()
        btnDecrease.Enabled = False
        btnIncrease.Enabled = True

        tlslblSectionNo.Text = "Section 195"
        tlslblSectionName.Text = "(Payment of other sum to a non-resident)"

        pnl193OptionSelect.Height = 335
        pnl193OptionSelect.Width = 600

        pnl193OptionSelect.Enabled = True
        ' Label22 is not used; indent 20 marks main options and 40 or 60 nested ones, matching
        ' page 1 of ShowSec195Page.
        Label18.Location = New System.Drawing.Point(20, 35)
        Label19.Location = New System.Drawing.Point(20, 55)
        Label20.Location = New System.Drawing.Point(20, 75)
        Label21.Location = New System.Drawing.Point(20, 95)
        Label23.Location = New System.Drawing.Point(20, 115)
        Label24.Location = New System.Drawing.Point(20, 145)
        Label25.Location = New System.Drawing.Point(40, 165)
        Label26.Location = New System.Drawing.Point(40, 185)
        Label27.Location = New System.Drawing.Point(40, 205)
        Label28.Location = New System.Drawing.Point(20, 225)
        Label29.Location = New System.Drawing.Point(40, 245)
        Label30.Location = New System.Drawing.Point(60, 265)
        Label31.Location = New System.Drawing.Point(60, 285)


        ' Each radio takes the Top of the text it answers: RadioButton1-5 beside Label18-23, 6-8
        ' beside Label25-27, 9-10 beside Label30-31, while Label24, Label28 and Label29 have no
        ' radio.
        RadioButton1.Location = New System.Drawing.Point(560, 35)
        RadioButton2.Location = New System.Drawing.Point(560, 55)
        RadioButton3.Location = New System.Drawing.Point(560, 75)
        RadioButton4.Location = New System.Drawing.Point(560, 95)
        RadioButton5.Location = New System.Drawing.Point(560, 115)
        RadioButton6.Location = New System.Drawing.Point(560, 165)
        RadioButton7.Location = New System.Drawing.Point(560, 185)
        RadioButton8.Location = New System.Drawing.Point(560, 205)
        RadioButton9.Location = New System.Drawing.Point(560, 265)
        RadioButton10.Location = New System.Drawing.Point(560, 285)

        btnDecrease.Location = New System.Drawing.Point(515, 305)
        btnIncrease.Location = New System.Drawing.Point(550, 305)


        Label18.Height = 40
        Label18.Width = 450
        Label19.Height = 20
        Label19.Width = 450
        Label20.Height = 20
        Label20.Width = 450
        Label21.Height = 50
        Label21.Width = 550
        Label23.Height = 60
        Label23.Width = 550
        Label24.Height = 70
        Label24.Width = 450
        Label25.Height = 70
        Label25.Width = 450
        Label26.Height = 70
        Label26.Width = 450
        Label27.Height = 70
        Label27.Width = 450
        Label28.Height = 70
        Label28.Width = 450
        Label29.Height = 70
        Label29.Width = 450
        Label30.Height = 70
        Label30.Width = 450
        Label31.Height = 70
        Label31.Width = 450

        Dim dt As OleDb.OleDbDataReader
        Dim dt1 As OleDb.OleDbDataReader

        ' Only the first row of each query is read: 195 gives SectionText1-7 for Label18-25 and
        ' 195A gives SectionText1-6 for Label26-31, the page 1 split of Sec195Texts.
        dt = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195", "", "", "", "", False, ""))
        dt.Read()
        Label18.Text = dt("SectionText1")
        Label19.Text = dt("SectionText2")
        Label20.Text = dt("SectionText3")
        Label21.Text = dt("SectionText4")
        Label23.Text = dt("SectionText5")
        Label24.Text = dt("SectionText6")
        Label25.Text = dt("SectionText7")


        dt1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195A", "", "", "", "", False, ""))
        dt1.Read()
        Label26.Text = dt1("SectionText1")
        Label27.Text = dt1("SectionText2")
        Label28.Text = dt1("SectionText3")
        Label29.Text = dt1("SectionText4")
        Label30.Text = dt1("SectionText5")
        Label31.Text = dt1("SectionText6")

    End Sub
    ''' <summary>Section code of a row of the new-section pop-up grid (column "2025", else the first data column).</summary>
    Private Function PopupSectionOf(ByVal row As Telerik.WinControls.UI.GridViewRowInfo) As String
        ' Cell 0 is the tick column, so a row needs a second cell to hold a section; otherwise the
        ' result is empty.
        If row.Cells.Count < 2 Then Return ""
        Dim col As Integer = 1
        ' The last column named 2025 wins, else column 1: cells tick, SecCode, 2025 give col = 2.
        For i As Integer = 0 To row.Cells.Count - 1
            If row.Cells(i).ColumnInfo.Name = "2025" Then col = i
        Next
        Return Convert.ToString(row.Cells(col).Value)
    End Function
    ''' <summary>Ticks the pop-up row of the section already chosen.</summary>
    Private Sub PopupBound(ByVal sender As Object, ByVal e As EventArgs)
        Dim g = TryCast(sender, Telerik.WinControls.UI.RadGridView)
        If g Is Nothing Then Return
        For Each r In g.Rows
            ' A row is ticked only when its section is non-empty and equals the section box's
            ' text; every other row is unticked.
            r.Cells(0).Value = (PopupSectionOf(r) <> "" AndAlso PopupSectionOf(r) = cmbOtherSectionCode26.Text)
        Next
    End Sub
    ''' <summary>The tick column acts as a radio button: ticking one row unticks the others.</summary>
    Private Sub PopupTicked(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs)
        ' Only a tick placed in column 0 acts; an untick or a null value leaves the other rows as
        ' they are.
        If e.ColumnIndex <> 0 OrElse Not CBool(If(e.Value, False)) Then Return
        For Each r In e.Row.ViewTemplate.Rows
            If r IsNot e.Row AndAlso CBool(If(r.Cells(0).Value, False)) Then r.Cells(0).Value = False
        Next
    End Sub
    ''' <summary>A click on a data row takes its section into the section box and closes the pop-up.</summary>
    Private Sub PopupChosen(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs)
        ' Header and other non-data rows have a negative RowIndex.
        If e.Row Is Nothing OrElse e.RowIndex < 0 Then Return
        Dim sec As String = PopupSectionOf(e.Row)
        If sec = "" Then Return
        cmbOtherSectionCode26.Text = sec
        ' The sender is the grid, so its form is the pop-up; the Me check keeps this entry form
        ' open if the grid sits on it.
        Dim f = TryCast(sender, Control)?.FindForm()
        If f IsNot Nothing AndAlso f IsNot Me Then f.Close()
    End Sub
    ''' <summary>
    ''' Named handlers that forward to PopupBound, PopupTicked and PopupChosen.
    ''' </summary>
    Private Sub ApplyCheckboxOnSelectedRow(ByVal sender As Object, ByVal e As EventArgs)
        PopupBound(sender, e)
    End Sub
    Private Sub gridView_CellValueChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs)
        PopupTicked(sender, e)
    End Sub
    Private Sub OnRowSelected(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs)
        PopupChosen(sender, e)
    End Sub
    ''' <summary>
    ''' After captions and visibility of an option page are set, moves the visible option texts
    ''' (Label18 and up, in their current order) and the radio button beside each up, so the rows
    ''' follow one another without gaps left by hidden rows. A non-empty serial prefixes the rows
    ''' with its letters (a., b., ...); page is the option page shown.
    ''' </summary>
    Private Sub RearrangeSerialNumbers(ByVal page As Integer, ByVal serial As String)
        Dim rows As New List(Of Control)
        ' Find searches nested panels too, and only visible texts take part; sorting by Top then
        ' gives screen order rather than name order.
        For n As Integer = 18 To 60
            For Each c As Control In Me.Controls.Find("Label" & n, True)
                If c.Visible Then rows.Add(c)
            Next
        Next
        rows.Sort(Function(a, b) a.Top.CompareTo(b.Top))
        Dim y As Integer = If(rows.Count > 0, rows(0).Top, 0)
        For i As Integer = 0 To rows.Count - 1
            Dim lbl As Control = rows(i)
            For Each c As Control In lbl.Parent.Controls
                ' The radio is matched on the label's old Top, so it has to move before lbl.Top
                ' changes.
                If TypeOf c Is RadioButton AndAlso c.Visible AndAlso c.Top = lbl.Top Then c.Top = y
            Next
            If Not String.IsNullOrEmpty(serial) AndAlso i < serial.Length Then lbl.Text = serial(i) & ". " & lbl.Text
            lbl.Top = y
            ' Example: visible texts at 35 (height 40) and 95, with 55 and 75 hidden: the first
            ' stays at 35, the second and its radio move to 77, and serial "ab" prefixes them "a.
            ' " and "b. ".
            y += lbl.Height + 2
        Next
    End Sub
End Class
