' Keeps each allowance row of the salary form consistent: a row has received, exempted and taxable
' boxes, and the taxable box is derived from the other two. A TextChanged handler per row strips
' unwanted characters from the box that fired, copies the row's three values into
' ClientAllowanceDetails and then runs CalculatAllowanceOnForm, which rewrites the taxable boxes
' in turn. Each taxable box is wired to its own row's handler, so those writes feed back through
' the handlers and the record ends up holding the recomputed values. The handlers act only while
' IsFormLoaded is True, and ClientAllowanceDetails is the state they all write into.
#Region " Imports "

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports TelerikCommon.TelerikGridCommon
Imports DataAccessLayer
Imports DataAccessLayer.DataClass


#End Region

Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

#Region " Methods "

    ''' <summary>
    ''' Recomputes every taxable box from its own received and exempted boxes. Each row passes
    ''' received minus exempted to SetLowerLimit; for received 5000 and exempted 3000 the value
    ''' passed is 2000. A row reads only its own two boxes, so adding a row means adding a line here
    ''' and a matching handler that lists all three of its boxes.
    ''' </summary>
    Public Sub CalculatAllowanceOnForm()
        ' The whole pass sits in one Try whose Catch does nothing, so an exception in any row ends
        ' the pass there: rows after it keep whatever taxable text they had, and the caller sees
        ' no error.
        Try
            ' Each taxable box is also listed in its row's TextChanged handler, so writing it here
            ' re-enters that handler, which copies the new value into ClientAllowanceDetails and
            ' calls this method again.
            txtHRTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtHRAllowanceReceived.Text) - _
            CheckNumericValue(txtHRExemptedAllowance.Text))
            ' The received box of this row is spelled txtEntertainAllowanceReceived while its
            ' other two boxes use Entertainment, so any new reference must match each spelling
            ' exactly.
            txtEntertainmentTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtEntertainAllowanceReceived.Text) - _
            CheckNumericValue(txtEntertainmentExemptedAllowance.Text))

            ' A write here that changes the taxable text runs the Transp handler, and through it a
            ' nested call of this method, before the next row below is computed.
            txtTranspTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtTranspAllowanceReceived.Text) - _
            CheckNumericValue(txtTranspExemptedAllowance.Text))
            ' For received 0 and exempted 750 the value passed is -750; what a negative difference
            ' turns into is decided by SetLowerLimit, not here.
            txtConveyTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtConveyAllowanceReceived.Text) - _
            CheckNumericValue(txtConveyExemptedAllowance.Text))
            ' The ResPro handler stores these boxes in the Research fields of the record, a name
            ' that does not match the box prefix.
            txtResProTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtResProAllowanceReceived.Text) - _
            CheckNumericValue(txtResProExemptedAllowance.Text))
            ' Both operands go through CheckNumericValue, so the subtraction works on its returns
            ' and not on raw box text.
            txtHelperTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtHelperAllowanceReceived.Text) - _
            CheckNumericValue(txtHelperExemptedAllowance.Text))
            ' For received 1200 and exempted 1200 the value passed is 0.
            txtUniformTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtUniformAllowanceReceived.Text) - _
            CheckNumericValue(txtUniformExemptedAllowance.Text))
            ' The Hilly handler stores these boxes in the HillyArea fields of the record.
            txtHillyTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtHillyAllowanceReceived.Text) - _
            CheckNumericValue(txtHillyExemptedAllowance.Text))


            ' The SplComp handler stores these boxes in the SpecialCompensatory fields of the
            ' record.
            txtSplCompTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtSplCompAllowanceReceived.Text) - _
            CheckNumericValue(txtSplCompExemptedAllowance.Text))
            ' This row is separate from the Transp row above. Its handler fills the
            ' TransportEmployee fields of ClientAllowanceDetails, while the Transp handler fills
            ' the Transport fields.
            txtGrantedTranspoTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtGrantedTranspoAllowanceReceived.Text) - _
            CheckNumericValue(txtGrantedTranspoExemptedAllowance.Text))
            ' The ChildEdu handler stores these boxes in the ChildrenEducation fields of the
            ' record.
            txtChildEduTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtChildEduAllowanceReceived.Text) - _
            CheckNumericValue(txtChildEduExemptedAllowance.Text))
            ' The ChildHostel handler stores these boxes in record fields spelled ChildernHostel,
            ' which any new code must match.
            txtChildHostelTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtChildHostelAllowanceReceived.Text) - _
            CheckNumericValue(txtChildHostelExemptedAllowance.Text))
            ' The CompArea handler stores these boxes in the CompensatoryFieldArea fields, kept
            ' apart from the CompModified row below.
            txtCompAreaTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtCompAreaAllowanceReceived.Text) - _
            CheckNumericValue(txtCompAreaExemptedAllowance.Text))
            ' The CompModified handler stores these boxes in the CompensatoryModifiedFieldArea
            ' fields of the record.
            txtCompModifiedTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtCompModifiedAllowanceReceived.Text) - _
            CheckNumericValue(txtCompModifiedExemptedAllowance.Text))
            ' The Counter handler stores these boxes in the CounterInsurgency fields of the
            ' record.
            txtCounterTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtCounterAllowanceReceived.Text) - _
            CheckNumericValue(txtCounterExemptedAllowance.Text))
            ' The Underground handler stores these boxes in record fields spelled UnderGround.
            txtUndergroundTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtUndergroundAllowanceReceived.Text) - _
            CheckNumericValue(txtUndergroundExemptedAllowance.Text))

            ' The HAltitude, HActive, Island, Daily, Border and Other rows are computed here like
            ' the rest, but none of the handlers below lists their boxes, so an edit to them
            ' copies nothing into ClientAllowanceDetails through those handlers.
            txtHAltitudeTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtHAltitudeAllowanceReceived.Text) - _
            CheckNumericValue(txtHAltitudeExemptedAllowance.Text))
            ' HActive is a separate row from HAltitude above; each reads only its own received and
            ' exempted boxes.
            txtHActiveTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtHActiveAllowanceReceived.Text) - _
            CheckNumericValue(txtHActiveExemptedAllowance.Text))
            ' For received 2500 and exempted 0 the value passed is 2500.
            txtIslandTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtIslandAllowanceReceived.Text) - _
            CheckNumericValue(txtIslandExemptedAllowance.Text))
            ' For received 1800.50 and exempted 300.25 the value passed is 1500.25.
            txtDailyTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtDailyAllowanceReceived.Text) - _
            CheckNumericValue(txtDailyExemptedAllowance.Text))
            ' A row that throws ends the pass, so the Other row below is computed only when every
            ' row before it succeeded.
            txtBorderTaxableAllowance.Text = SetLowerLimit( _
            CheckNumericValue(txtBorderAllowanceReceived.Text) - _
            CheckNumericValue(txtBorderExemptedAllowance.Text))
            ' Same rule as the rows above, written on a single line.
            txtOtherTaxableAllowance.Text = SetLowerLimit(CheckNumericValue(txtOtherAllowanceReceived.Text) - CheckNumericValue(txtOtherExemptedAllowance.Text))

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Event "

    ''' <summary>
    ''' Handles all three boxes of the house rent row, including the computed taxable box. Both user
    ''' edits and writes made by CalculatAllowanceOnForm arrive here. The handlers below repeat the
    ''' same four steps for their own rows: guard, clean the sender, copy the row, recalculate.
    ''' </summary>
    Private Sub txtHRAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHRAllowanceReceived.TextChanged, txtHRExemptedAllowance.TextChanged, txtHRTaxableAllowance.TextChanged
        ' While IsFormLoaded is False, text assigned as the form fills its boxes is ignored.
        ' Loading therefore neither rewrites the box text, overwrites ClientAllowanceDetails nor
        ' starts a recalculation.
        If IsFormLoaded = False Then Exit Sub
        ' The pattern removes lowercase ASCII letters and every run of non-word characters other
        ' than the decimal point, and that includes the minus sign and comma. So "1,250.50" becomes
        ' "1250.50" and "-300" becomes "300". Digits, uppercase letters and underscores pass through to
        ' CheckNumericValue unchanged. sender is typed Object, so .Text is late-bound and compiles
        ' only with Option Strict Off.
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ' The sender is cleaned before anything is copied, so the record receives the cleaned
        ' text. All three boxes of the row are copied, not only the one that changed, which keeps
        ' the row's record fields in step with the screen.
        ClientAllowanceDetails.txtAllowanceHouseRentReceived = CheckNumericValue(txtHRAllowanceReceived.Text)
        ' Exempted is read from its box rather than from sender, so an edit to the received box
        ' still stores the current exempted value with it.
        ClientAllowanceDetails.txtAllowanceHouseRentExempted = CheckNumericValue(txtHRExemptedAllowance.Text)
        ' Stored through CheckNumericValue like the other two, so the record holds that function's
        ' return and not the raw box text.
        ClientAllowanceDetails.txtAllowanceHouseRentTaxableAllowance = CheckNumericValue(txtHRTaxableAllowance.Text)
        ' The taxable value copied above is still the previous one, because the record is filled
        ' before recalculating. It is refreshed when CalculatAllowanceOnForm writes
        ' txtHRTaxableAllowance, since that box is wired to this same handler and the write brings
        ' control back here.
        CalculatAllowanceOnForm()
    End Sub

    ''' <summary>
    ''' Same four steps for the Entertainment row. The Handles list has to name all three boxes, the
    ''' taxable one included, or the value written by CalculatAllowanceOnForm would never be copied
    ''' into the record.
    ''' </summary>
    Private Sub txtEntertainAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntertainAllowanceReceived.TextChanged, txtEntertainmentExemptedAllowance.TextChanged, txtEntertainmentTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        ' "12e3" passes IsNumeric, but the pattern matches the lowercase e, so the text becomes
        ' "123" before CheckNumericValue sees it.
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceEntertainmentReceived = CheckNumericValue(txtEntertainAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceEntertainmentExempted = CheckNumericValue(txtEntertainmentExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceEntertainmentTaxableAllowance = CheckNumericValue(txtEntertainmentTaxableAllowance.Text)
        ' Runs after the copy so that its write to txtEntertainmentTaxableAllowance comes back
        ' through this handler and replaces the taxable field stored just above.
        CalculatAllowanceOnForm()
    End Sub
    ''' <summary>
    ''' This row writes the Transport fields of the record; the GrantedTranspo handler writes the
    ''' TransportEmployee fields instead.
    ''' </summary>
    Private Sub txtTranspAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTranspAllowanceReceived.TextChanged, txtTranspExemptedAllowance.TextChanged, txtTranspTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        ' Assigning sender.Text inside its own handler raises TextChanged again on the same box
        ' when the text changes, so a nested run copies and recalculates before this outer run
        ' continues with the same steps.
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceTransportReceived = CheckNumericValue(txtTranspAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceTransportExempted = CheckNumericValue(txtTranspExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceTransportTaxableAllowance = CheckNumericValue(txtTranspTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub
    ''' <summary>
    ''' The Convey boxes feed the Conveyance fields of the record.
    ''' </summary>
    Private Sub txtConveyAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConveyAllowanceReceived.TextChanged, txtConveyExemptedAllowance.TextChanged, txtConveyTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        ' Uppercase letters survive the pattern: "12E3" is numeric and has no lowercase letter or
        ' symbol, so it is left as typed and passed to CheckNumericValue unchanged.
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceConveyanceReceived = CheckNumericValue(txtConveyAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceConveyanceExempted = CheckNumericValue(txtConveyExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceConveyanceTaxableAllowance = CheckNumericValue(txtConveyTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub
    ''' <summary>
    ''' The ResPro boxes feed the Research fields of the record.
    ''' </summary>
    Private Sub txtResProAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResProAllowanceReceived.TextChanged, txtResProExemptedAllowance.TextChanged, txtResProTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceResearchReceived = CheckNumericValue(txtResProAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceResearchExempted = CheckNumericValue(txtResProExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceResearchTaxableAllowance = CheckNumericValue(txtResProTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub
    ''' <summary>
    ''' The Helper boxes feed the Helper fields; any of the three boxes changing copies all three.
    ''' </summary>
    Private Sub txtHelperAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHelperAllowanceReceived.TextChanged, txtHelperExemptedAllowance.TextChanged, txtHelperTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceHelperReceived = CheckNumericValue(txtHelperAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceHelperExempted = CheckNumericValue(txtHelperExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceHelperTaxableAllowance = CheckNumericValue(txtHelperTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub
    ''' <summary>
    ''' The Uniform boxes feed the Uniform fields of the record.
    ''' </summary>
    Private Sub txtUniformAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUniformAllowanceReceived.TextChanged, txtUniformExemptedAllowance.TextChanged, txtUniformTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceUniformReceived = CheckNumericValue(txtUniformAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceUniformExempted = CheckNumericValue(txtUniformExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceUniformTaxableAllowance = CheckNumericValue(txtUniformTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub
    ''' <summary>
    ''' The Hilly boxes feed the HillyArea fields of the record.
    ''' </summary>
    Private Sub txtHillyAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHillyAllowanceReceived.TextChanged, txtHillyExemptedAllowance.TextChanged, txtHillyTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceHillyAreaReceived = CheckNumericValue(txtHillyAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceHillyAreaExempted = CheckNumericValue(txtHillyExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceHillyAreaTaxableAllowance = CheckNumericValue(txtHillyTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub
    ''' <summary>
    ''' The SplComp boxes feed the SpecialCompensatory fields of the record.
    ''' </summary>
    Private Sub txtSplCompAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSplCompAllowanceReceived.TextChanged, txtSplCompExemptedAllowance.TextChanged, txtSplCompTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceSpecialCompensatoryReceived = CheckNumericValue(txtSplCompAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceSpecialCompensatoryExempted = CheckNumericValue(txtSplCompExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceSpecialCompensatoryTaxableAllowance = CheckNumericValue(txtSplCompTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub
    ''' <summary>
    ''' The GrantedTranspo boxes feed the TransportEmployee fields, not the Transport fields used by
    ''' the Transp handler, so the two rows stay independent in the record.
    ''' </summary>
    Private Sub txtGrantedTranspoAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrantedTranspoAllowanceReceived.TextChanged, txtGrantedTranspoExemptedAllowance.TextChanged, txtGrantedTranspoTaxableAllowance.TextChanged
        ' While IsFormLoaded is False, filling these boxes leaves the TransportEmployee fields
        ' untouched.
        If IsFormLoaded = False Then Exit Sub
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceTransportEmployeeReceived = CheckNumericValue(txtGrantedTranspoAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceTransportEmployeeExempted = CheckNumericValue(txtGrantedTranspoExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceTransportEmployeeTaxableAllowance = CheckNumericValue(txtGrantedTranspoTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub
    ''' <summary>
    ''' The ChildEdu boxes feed the ChildrenEducation fields of the record.
    ''' </summary>
    Private Sub txtChildEduAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChildEduAllowanceReceived.TextChanged, txtChildEduExemptedAllowance.TextChanged, txtChildEduTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceChildrenEducationReceived = CheckNumericValue(txtChildEduAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceChildrenEducationExempted = CheckNumericValue(txtChildEduExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceChildrenEducationTaxableAllowance = CheckNumericValue(txtChildEduTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub
    ''' <summary>
    ''' The ChildHostel boxes feed record fields spelled ChildernHostel.
    ''' </summary>
    Private Sub txtChildHostelAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChildHostelAllowanceReceived.TextChanged, txtChildHostelExemptedAllowance.TextChanged, txtChildHostelTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceChildernHostelReceived = CheckNumericValue(txtChildHostelAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceChildernHostelExempted = CheckNumericValue(txtChildHostelExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceChildernHostelTaxableAllowance = CheckNumericValue(txtChildHostelTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub
    ''' <summary>
    ''' The CompArea boxes feed the CompensatoryFieldArea fields of the record.
    ''' </summary>
    Private Sub txtCompAreaAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompAreaAllowanceReceived.TextChanged, txtCompAreaExemptedAllowance.TextChanged, txtCompAreaTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceCompensatoryFieldAreaReceived = CheckNumericValue(txtCompAreaAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceCompensatoryFieldAreaExempted = CheckNumericValue(txtCompAreaExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceCompensatoryFieldAreaTaxableAllowance = CheckNumericValue(txtCompAreaTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub
    ''' <summary>
    ''' The CompModified boxes feed the CompensatoryModifiedFieldArea fields, separate from the
    ''' CompArea row.
    ''' </summary>
    Private Sub txtCompModifiedAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompModifiedAllowanceReceived.TextChanged, txtCompModifiedExemptedAllowance.TextChanged, txtCompModifiedTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceCompensatoryModifiedFieldAreaReceived = CheckNumericValue(txtCompModifiedAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceCompensatoryModifiedFieldAreaExempted = CheckNumericValue(txtCompModifiedExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceCompensatoryModifiedFieldAreaTaxableAllowance = CheckNumericValue(txtCompModifiedTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub

    ''' <summary>
    ''' The Counter boxes feed the CounterInsurgency fields of the record.
    ''' </summary>
    Private Sub txtCounterAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCounterAllowanceReceived.TextChanged, txtCounterExemptedAllowance.TextChanged, txtCounterTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceCounterInsurgencyReceived = CheckNumericValue(txtCounterAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceCounterInsurgencyExempted = CheckNumericValue(txtCounterExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceCounterInsurgencyTaxableAllowance = CheckNumericValue(txtCounterTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub
    ''' <summary>
    ''' The Underground boxes feed record fields spelled UnderGround.
    ''' </summary>
    Private Sub txtUndergroundAllowanceReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUndergroundAllowanceReceived.TextChanged, txtUndergroundExemptedAllowance.TextChanged, txtUndergroundTaxableAllowance.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceUnderGroundReceived = CheckNumericValue(txtUndergroundAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceUnderGroundExempted = CheckNumericValue(txtUndergroundExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceUnderGroundTaxableAllowance = CheckNumericValue(txtUndergroundTaxableAllowance.Text)
        ' Like every handler here, this recomputes the taxable box of every row, not only
        ' Underground.
        CalculatAllowanceOnForm()
    End Sub

#End Region

End Class
