' Loads one of two fixed section lists into the class's DTSection table and binds either that
' table or a per-form copy to the late-bound ComboSection, returning whether binding finished.
' gCurrentFinyear picks the list, and each array row is copied field by field into a new DTSection
' row. formcode then decides between binding DTSection itself and binding a new table that holds
' only that form's rows. DTSection is shared state: it must already have its columns before the
' call, and every call clears and refills it. An exception while rebuilding the rows reaches the
' caller, while one during binding only gives False.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Security
Partial Public Class Section

    ''' <summary>
    ''' Fills ComboSection with section rows, either for one return form or for all forms, choosing
    ''' the older or newer code list by gCurrentFinyear. ComboSection is late bound, so any object
    ''' exposing DataSource, DisplayMember and ValueMember is accepted. An object lacking one of
    ''' them throws inside the Try, which yields False.
    ''' </summary>
    Public Function FillSection(ByRef ComboSection As Object, Optional ByVal formcode As String = "", Optional gCurrentFinyear As Int16 = 0, Optional gCurrentQuarter As Int16 = 0) As Boolean
        ' This stays False unless the chosen branch reaches the end of its binding block, and it
        ' is the method's only result.
        Dim Compliedornot As Boolean
        ' Years up to 2025, and the default 0, take the older list; 2026 and later take the newer
        ' one. Stored values do not carry over between the lists. Older values are short codes
        ' such as "94A" or "A", while newer ones are four-digit numbers such as "1021".
        If gCurrentFinyear < 2026 Then

            ' Clear drops the rows but keeps the columns, so each call rebuilds the list instead
            ' of appending a second copy of every row.
            DTSection.Clear()
            ' Each pass of the loop below assigns a fresh row from NewRow, so no row object is
            ' added to the table twice.
            Dim Row As DataRow
            ' Two-dimensional: the first index picks an entry, and the second picks its field from
            ' 0 (form) to 4 (year).
            Dim ArrDeductionType(,) As String
            ' The Int16 is converted to text, so 2025 becomes "2025" and the default 0 becomes
            ' "0". Every row of the older list carries this text as its year.
            Dim gCurrentFinyear1 As String = gCurrentFinyear
            ' Each row is form, description, value, display code, year. The first 27EQ row is all
            ' empty text, so both the 27EQ list and the unfiltered list begin with a blank item.
            ' Value codes repeat across forms: "94B" appears under both 26Q and 27Q, and "4BA" is
            ' 194LBA(1) in 26Q but 194LBA(2) in 27Q. In the unfiltered list, a value alone
            ' therefore does not identify the form.
            ArrDeductionType = {
            {"27EQ", "", "", "", gCurrentFinyear1},
            {"27EQ", "A - Alcholic liquor for human consumption", "A", "A", gCurrentFinyear1},
            {"27EQ", "B - Timber or any other forest produce (not being tedu leaves) obtained under a forest lease", "B", "B", gCurrentFinyear1},
            {"27EQ", "C - Timber obtained under any other mode other than under a forest area", "C", "C", gCurrentFinyear1},
            {"27EQ", "D - Any other forest product not being timber or tendu leaves", "D", "D", gCurrentFinyear1},
            {"27EQ", "E -Scrap", "E", "E", gCurrentFinyear1},
            {"27EQ", "F - Parking Lot", "F", "F", gCurrentFinyear1},
            {"27EQ", "G - Toll Plaza", "G", "G", gCurrentFinyear1},
            {"27EQ", "H -Mining And Quarrying", "H", "H", gCurrentFinyear1},
            {"27EQ", "I -Tendu Leaves", "I", "I", gCurrentFinyear1},
            {"27EQ", "J -Minerals, being coal or lignite or iron ore", "J", "J", gCurrentFinyear1},
            {"27EQ", "K -Sales of jewelry", "K", "K", gCurrentFinyear1},
            {"27EQ", "L -Motor vehicle/notified goods", "L", "L", gCurrentFinyear1},
            {"27EQ", "M -Sale in cash of any goods (other than bullion/jewelry)", "M", "M", gCurrentFinyear1},
            {"27EQ", "MA -Collection at source on sale of wrist watch", "MA", "MA", gCurrentFinyear1},
            {"27EQ", "MB -Collection at source on sale of art piece such as antiques, painting, sculpture", "MB", "MB", gCurrentFinyear1},
            {"27EQ", "MC -Collection at source on sale of collectibles such as coin, stamp", "MC", "MC", gCurrentFinyear1},
            {"27EQ", "MD -Collection at source on sale of yacht, rowing boat, canoe, helicopter", "MD", "MD", gCurrentFinyear1},
            {"27EQ", "ME -Collection at source on sale of pair of sunglasses", "ME", "ME", gCurrentFinyear1},
            {"27EQ", "MF -Collection at source on sale of bag such as handbag, purse", "MF", "MF", gCurrentFinyear1},
            {"27EQ", "MG -Collection at source on sale of pair of shoes", "MG", "MG", gCurrentFinyear1},
            {"27EQ", "MH -Collection at source on sale of sportswear and equipment such as golf kit, ski-wear", "MH", "MH", gCurrentFinyear1},
            {"27EQ", "MI -Collection at source on sale of home theatre system", "MI", "MI", gCurrentFinyear1},
            {"27EQ", "MJ -Collection at source on sale of horse for horse racing in race clubs and horse for polo", "MJ", "MJ", gCurrentFinyear1},
            {"27EQ", "N -Providing of any services (other than Ch-XVII-B)", "N", "N", gCurrentFinyear1},
            {"27EQ", "206C-O -TCS on purchase of overseas tour program package", "O", "O", gCurrentFinyear1},
            {"27EQ", "206C-P -TCS on remittance under LRS for educational loan taken from financial institution mentioned in section 80E", "P", "P", gCurrentFinyear1},
            {"27EQ", "206C-Q -Collection at source on remittance under LRS except for the purposes of education or medical treatment", "Q", "Q", gCurrentFinyear1},
            {"27EQ", "206C-R -Collection at source on sale of goods", "R", "R", gCurrentFinyear1},
            {"27EQ", "206C-T -Collection at source on remittance under LRS is for the purposes of education or medical treatment and not covered under Code P", "T", "T", gCurrentFinyear1},
            {"24Q", "92A (Salary payment to Govt. employees)", "92A", "92A", gCurrentFinyear1},
            {"24Q", "92B (Salary payable to Non-Govt. employees)", "92B", "92B", gCurrentFinyear1},
            {"24Q", "92C (Payments made to Union Govt. employees)", "92C", "92C", gCurrentFinyear1},
            {"24Q", "94P (Payment to Specified Senior Citizen)", "94P", "94P", gCurrentFinyear1},
           {"26Q", "192A (payment of taxable accumulated balance of provident fund)", "2AA", "192A", gCurrentFinyear1},
            {"26Q", "193 (Interest on securities to a resident)", "193", "193", gCurrentFinyear1},
            {"26Q", "194 (Dividend to a resident)", "194", "194", gCurrentFinyear1},
            {"26Q", "194A (Interest other than interest on securities to a resident)", "94A", "194A", gCurrentFinyear1},
            {"26Q", "194B Winnings from lottery or crossword puzzle, etc.", "94B", "194B", gCurrentFinyear1},
            {"26Q", "194BA Winning from Online gaming)", "9BA", "194BA", gCurrentFinyear1},
            {"26Q", "194BAP Net Winnings from online games where the net winnings are made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such net winnings are released", "4AP", "194BAP", gCurrentFinyear1},
            {"26Q", "194BB (Winning from Horse races to a resident/non-resident)", "4BB", "194BB", gCurrentFinyear1},
            {"26Q", "194BP Winnings from lottery or crossword puzzle, etc where consideration is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released", "4BP", "194BP", gCurrentFinyear1},
            {"26Q", "194C (Payment to a resident contractor/sub-contractor)", "94C", "194C", gCurrentFinyear1},
            {"26Q", "194D (Insurance commission to a resident)", "94D", "194D", gCurrentFinyear1},
            {"26Q", "194DA (Payment in respect of life insurance policy)", "4DA", "194DA", gCurrentFinyear1},
            {"26Q", "194EE (Payment in respect of deposits under National Savings Scheme, 1987 to a resident/non-resident)", "4EE", "194EE", gCurrentFinyear1},
            {"26Q", "194F (Payment on account of repurchase of units of MF or UTI to a resident/non-resident)", "94F", "194F", gCurrentFinyear1},
            {"26Q", "194G (Commission on sale of lottery tickets to a resident)", "94G", "194G", gCurrentFinyear1},
            {"26Q", "194H (Commission or brokerage to a resident)", "94H", "194H", gCurrentFinyear1},
            {"26Q", "194I (Rent to a resident)", "94I", "194I", gCurrentFinyear1},
            {"26Q", "194IA (value of consideration or stamp duty value whichever is higher)", "9IA", "194IA", gCurrentFinyear1},
            {"26Q", "194IC (Payment under joint development agreement)", "4IC", "194IC", gCurrentFinyear1},
            {"26Q", "194J (Fees for professional or technical services to a resident)", "94J", "194J", gCurrentFinyear1},
            {"26Q", "194K (TDS on Payment of Income from units of mutual fund)", "94K", "194K", gCurrentFinyear1},
            {"26Q", "194LA (Payment of compensation to a resident on acquisition of certain immovable property)", "94LA", "194LA", gCurrentFinyear1},
            {"26Q", "194LBA(1) (Income from units of a business trust)", "4BA", "194LBA(1)", gCurrentFinyear1},
            {"26Q", "194LBA(a) (Certain income in the form of interest from units of a business trust)", "BA1", "194LBA(a)", gCurrentFinyear1},
            {"26Q", "194LBA(b) (Certain income in the form of dividend from units of a business trust)", "BA2", "194LBA(b)", gCurrentFinyear1},
            {"26Q", "194LBB (Income in respect of units of investment fund)", "LBB", "194LBB", gCurrentFinyear1},
            {"26Q", "194LBC (Income from Investment in specified securitization trust u/s 115TCA)", "LBC", "194LBC", gCurrentFinyear1},
            {"26Q", "194M (Payment to resident (Individual/HUF) for carrying out any work (payment not covered in 194C and 194J))", "94M", "194M", gCurrentFinyear1},
            {"26Q", "194N Payment of certain amounts in cash other than cases covered by first proviso or third proviso", "94N", "194N", gCurrentFinyear1},
            {"26Q", "194NC Payment of certain amounts in cash to co-operative societies not covered by first proviso", "4NC", "194NC", gCurrentFinyear1},
            {"26Q", "194NF Payment of certain amounts in cash to non-filers except in case of co-operative societies", "4NF", "194NF", gCurrentFinyear1},
            {"26Q", "194NFT - Payment of certain amount in cash to non-filers being co-operative societies", "9FT", "194NFT", gCurrentFinyear1},
            {"26Q", "194O (TDS on Payments by Ecommerce Operators to E Commerce Participants)", "94O", "194O", gCurrentFinyear1},
            {"26Q", "194Q (Purchase of goods (Value exceeding 50 lakhs or more))", "94Q", "194Q", gCurrentFinyear1},
            {"26Q", "194R (TDS on benefit/perquisite pertaining to business/profession)", "94R", "194R", gCurrentFinyear1},
            {"26Q", "194RP (Benefits or perquisites of business or profession where such benefit is provided in kind)", "4RP", "194RP", gCurrentFinyear1},
            {"26Q", "194S (Deduction of tax from payment of consideration on transfer of VDA)", "94S", "194S", gCurrentFinyear1},
            {"26Q", "194SP (Payment for transfer of virtual digital asset where payment is in kind)", "4SP", "194SP", gCurrentFinyear1},
            {"26Q", "194T (Payments to partners of firms)", "94T", "194T", gCurrentFinyear1},
            {"27Q", "192A (payment of taxable accumulated balance of provident fund)", "2AA", "192A", gCurrentFinyear1},
            {"27Q", "194B (Winnings from lottery or crossword puzzle, etc)", "94B", "194B", gCurrentFinyear1},
            {"27Q", "194BA (Winning from Online gaming)", "9BA", "194BA", gCurrentFinyear1},
            {"27Q", "194BB (Winnings from horse race)", "4BB", "194BB", gCurrentFinyear1},
            {"27Q", "194BP (Winnings from  lottery or crossword puzzle, etc where consideration is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released)", "4BP", "194BP", gCurrentFinyear1},
            {"27Q", "194BP (Net Winnings from online games where the net winnings are made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such net winnings are released)", "4AP", "194BAP", gCurrentFinyear1},
             {"27Q", "194E (Payment to a non-resident sportsman or sports association)", "94E", "194E", gCurrentFinyear1},
            {"27Q", "194F (Payment on account of repurchase of units of MF or UTI to a resident/non-resident)", "94F", "194F", gCurrentFinyear1},
            {"27Q", "194G (Commission on sale of lottery tickets to a resident/non-resident)", "94G", "194G", gCurrentFinyear1},
            {"27Q", "194LB (194LB (Interest payable to non-resident by an  infrastructure debt bond)", "4LB", "194LB", gCurrentFinyear1},
             {"27Q", "194LBA(2) (Income from units of a business trust)", "4BA", "194LBA(2)", gCurrentFinyear1},
               {"27Q", "194LBA(3) (Income from units of a business trust)", "4BA3", "194LBA(3)", gCurrentFinyear1},
            {"27Q", "194LBA(a) (Income referred to in section 10(23FC)(a) from units of a business trust, 194LBA)", "BA1", "194LBA(a)", gCurrentFinyear1},
            {"27Q", "194LBA(b) (Income referred to in section 10(23FC)(b) from units of a business trust AND 194LBA)", "BA2", "194LBA(b)", gCurrentFinyear1},
            {"27Q", "194LBA(c) (Income referred to in section 10(23FCA) from units of a business trust)", "BA3", "194LBA(c)", gCurrentFinyear1},
            {"27Q", "194LBB (Income in respect of units of investment fund)", "LBB", "194LBB", gCurrentFinyear1},
            {"27Q", "194LC (Income by way of interest from Indian company engaged in certain business)", "4LC", "194LC", gCurrentFinyear1},
             {"27Q", "194LC(2)(i) (Income under clause (i) and (ia) of sub-section (2) of section 194LC)", "LC1", "194LC(2)(i)", gCurrentFinyear1},
             {"27Q", "194LC(2)(ib) (Income under clause (ib) of sub-section (2) of section 194LC)", "LC2", "194LC(2)(ib)", gCurrentFinyear1},
             {"27Q", "194LC(2)(ic) (Income under clause (ic) of sub-section (2) of section 194LC)", "LC3", "194LC(2)(ic)", gCurrentFinyear1},
            {"27Q", "194LD (Interest on a rupee denominated bond of an Indian company or government security)", "4LD", "194LD", gCurrentFinyear1},
            {"27Q", "194N (Payment of certain amount in cash)", "94N", "194N", gCurrentFinyear1},
            {"27Q", "194NC (Payment of certain amounts in cash to co-operative societies not covered by first proviso)", "4NC", "194NC", gCurrentFinyear1},
            {"27Q", "194NF (Payment of certain amount in cash)", "4NF", "194NF", gCurrentFinyear1},
            {"27Q", "194NFT (First Proviso read with Third Proviso- Payment of certain amount in cash to non-filers being co-operative societies)", "9FT", "194NFT", gCurrentFinyear1},
            {"27Q", "194T (Payments to partners of firms)", "94T", "194T", gCurrentFinyear1},
            {"27Q", "195 (Payment of other sum to a non-resident)", "195", "195", gCurrentFinyear1},
            {"27Q", "196B (Income from units (including long-term capital gains on transfer of such units) to an offshore fund)", "96B", "196B", gCurrentFinyear1},
            {"27Q", "196C (Income from foreign currency bonds or GDR (including long-term capital gains on transfer of such bonds) (not being dividend))", "96C", "196C", gCurrentFinyear1},
            {"27Q", "196D (Income from Foreign Institutional Investors from securities (not being dividend, short-term or long-term capital gain))", "96D", "196D", gCurrentFinyear1},
            {"27Q", "196D(1A) - Income of specified fund from securities referred to in clause (a) of sub-section (1) of section 115AD (other than interest income referred to in section 194LD)", "6DA", "196D(1A)", gCurrentFinyear1},
            {"27Q", "194LBC(2) (Income from Investment in specified securitization trust u/s 115TCA)", "LBC", "194LBC(2)", gCurrentFinyear1}
            }

            ' GetUpperBound(0) is the last row index, so every array row becomes a DTSection row,
            ' the blank first one included. This copy runs outside the Try below, so an error here
            ' reaches the caller instead of returning False.
            For I As Integer = 0 To ArrDeductionType.GetUpperBound(0)
                ' NewRow gives a detached row with DTSection's columns, and the row joins the
                ' table only at Rows.Add, so a copy that throws partway leaves no half-filled row
                ' in DTSection.
                Row = DTSection.NewRow()
                ' The copy runs over DTSection's columns and reads the same index from the array
                ' row. DTSection must have at most five columns, in the order form, description,
                ' value, display code, year. A sixth column reads past the array and throws.
                For J As Integer = 0 To DTSection.Columns.Count - 1
                    ' With fewer than five columns only the leading fields are copied; a
                    ' three-column table keeps form, description and value and drops display code
                    ' and year. For the 194A entry the five fields are "26Q", its description,
                    ' "94A", "194A" and the year text.
                    Row(J) = ArrDeductionType(I, J)
                Next
                ' Rows are appended in array order, so the blank 27EQ entry is the first row of
                ' the table and each form's rows follow the order of the array.
                DTSection.Rows.Add(Row)
            Next I
            ' This is set before the Try so that any exception during binding leaves the result
            ' False.
            Compliedornot = False
            ' Only the binding steps are guarded; DTSection already holds the full list, so it
            ' keeps those rows even if binding fails.
            Try
                ' An empty formcode, which is the default, binds all forms together, so 24Q, 26Q,
                ' 27Q and 27EQ entries share one list.
                If formcode = "" Then
                    ' The combo binds to DTSection itself, not a copy. The Clear and refill on the
                    ' next call therefore also change what any combo bound this way shows.
                    ComboSection.DataSource = DTSection
                Else
                    ' A fresh table is built on every call, so a filtered combo keeps its own rows
                    ' and is unaffected when DTSection is cleared on a later call.
                    Dim DTSection1 As New DataTable
                    ' These names must equal DTSection's column names, because ImportRow matches
                    ' columns by name. A value in a DTSection column with no matching name here is
                    ' dropped from the filtered copy.
                    DTSection1.Columns.Add("FormNo")
                    DTSection1.Columns.Add("SectionCode")
                    ' Value is the column the combo returns. Columns.Add with only a name makes a
                    ' text column, so a code such as "194" stays the string "194", not a number.
                    DTSection1.Columns.Add("Value")
                    DTSection1.Columns.Add("SectionCode1")
                    ' finyear receives the fifth field, so a list filled for 2025 carries "2025"
                    ' in every row of this copy.
                    DTSection1.Columns.Add("finyear")
                    Dim rowItem As DataRow
                    ' formcode is placed between single quotes in the filter text, so a code
                    ' containing a quote makes the expression invalid. Select then throws, and the
                    ' method returns False. A code that matches no row, such as "99Q", gives an
                    ' empty list and still returns True.
                    Dim Rows As DataRow() = DTSection.Select("FormNo='" & formcode & "'")
                    ' Each element is still a row of DTSection; the import below is what gives the
                    ' combo rows of its own.
                    For Each rowItem In Rows
                        ' ImportRow copies the values and row state into DTSection1 and leaves the
                        ' source row in DTSection. For formcode "24Q" in the older list this
                        ' copies four rows: 92A, 92B, 92C and 94P.
                        DTSection1.ImportRow(rowItem)
                    Next
                    ' The filtered rows keep the array order of the chosen form.
                    ComboSection.DataSource = DTSection1
                End If
                ' The combo shows the fourth column, the short code, and returns the third as its
                ' value. For the 194A row it shows "194A" and yields "94A". In the unfiltered case
                ' DTSection itself must use the names SectionCode1 and Value for this binding to
                ' work.
                ComboSection.DisplayMember = "SectionCode1"
                ' ValueMember decides what a caller reads back. With formcode "27EQ" in the older
                ' list, choosing "MA" yields "MA", because in that form the value and display
                ' codes are the same text.
                ComboSection.ValueMember = "Value"
                ' This line is reached only after the source and both member names were set. If
                ' DisplayMember or ValueMember fails, the combo keeps the new data source, but the
                ' method still returns False.
                Compliedornot = True
            Catch ex As Exception
            End Try
        Else
            ' The newer-list branch repeats the older branch step for step. A change to the
            ' copying, filtering or binding must be made in both branches.
            DTSection.Clear()
            ' These are declared again because the older branch's variables belong to its own If
            ' block.
            Dim Row As DataRow
            ' The layout is the same as in the older array, but here the fifth field repeats the
            ' value code instead of holding the year, and the copy below never reads that field.
            Dim ArrDeductionType(,) As String
            ' A year of 2026 becomes "2026". This text, not the array's fifth field, fills the
            ' year column of every row.
            Dim gCurrentFinyear1 As String = gCurrentFinyear
            ' This list has the same five-column layout as the older one. Here values are not
            ' unique within a form: seventeen 27Q rows share "1057" and differ only in display
            ' code. Display codes also repeat: "394(1)-6.D(b)" covers values 1076 to 1085, and
            ' "393(1)-4(ii)" covers 1014 and 1015. Code that reads the selection back by value
            ' cannot tell such rows apart.
            ArrDeductionType = {
            {"24Q", "392 - Payments made to Govt. employees other than Union Govt. employees", "1001", "392-A", "1001"},
            {"24Q", "392 - Payments made to employees other than Govt. employees", "1002", "392-B", "1002"},
            {"24Q", "392 - Payments made to Union Govt. employees.Applicable from for statement pertaining to FY 2013-14 onwards.", "1003", "392-C", "1003"},
            {"24Q", "393(1) - Deduction of tax in case of specified senior citizens.Applicable from for statement pertaining to FY 2021-22 onwards.", "1032", "393(1)-8(iii)", "1032"},
            {"26Q", "392(7) - Any payment of accumulated balance due to an employee", "1004", "392(7)--", "1004"},
            {"26Q", "393(1) - Commission or brokerage - insurance", "1005", "393(1)-1(i)", "1005"},
            {"26Q", "393(1) - Commission or Brokerage - others", "1006", "393(1)-1(ii)", "1006"},
            {"26Q", "393(1) - Rent on machinery etc.- specified person", "1008", "393(1)-2(ii).D(a)", "1008"},
            {"26Q", "393(1) - Rent other than machinery etc.- specified person", "1009", "393(1)-2(ii).D(b)", "1009"},
            {"26Q", "393(1) - Payment on any consideration, not being consideration in kind, under the agreement referred to in section 67(14).", "1011", "393(1)-3(ii)", "1011"},
            {"26Q", "393(1) - Payment of Compensation on Acquisition of Certain Immovable Property", "1012", "393(1)-3(iii)", "1012"},
            {"26Q", "393(1) - Certain income in the form of interest from units of a business trust to a resident unit holder", "1014", "393(1)-4(ii)", "1014"},
            {"26Q", "393(1) - Certain income in the form of dividend from units of a business trust to a resident unit holder", "1015", "393(1)-4(ii)", "1015"},
            {"26Q", "393(1) - Any income, other than that proportion of income which is exempt under Schedule V [Table: Sl. No. 2], in respect of units of an investment fund specified in section 224, payable to its unitholder.", "1017", "393(1)-4(iii)", "1017"},
            {"26Q", "393(1) - Any income, in respect of an investment in a securitisation trust specified in section 221 to an investor.", "1018", "393(1)-4(iv)", "1018"},
            {"26Q", "393(1) - Any income by way of Interest on securities", "1019", "393(1)-5(i)", "1019"},
            {"26Q", "393(1) - Any income by way of interest other than interest on securities, in case of deductee/payee is a senior citizen", "1020", "393(1)-5(ii).D(a)", "1020"},
            {"26Q", "393(1) - Any income by way of interest other than interest on securities, in case of deductee/payee is other than senior citizen", "1021", "393(1)-5(ii).D(b)", "1021"},
            {"26Q", "393(1) - Any income being interest other than interest on securities", "1022", "393(1)-5(iii)", "1022"},
            {"26Q", "393(1) - Any sum for carrying out any work (including supply of labour for carrying out any work) in pursuance of a contract between the contractor and a designated person – if contractor is individual or Hindu undivided family", "1023", "393(1)-6(i).D(a)", "1023"},
            {"26Q", "393(1) - Any sum for carrying out any work (including supply of labour for carrying out any work) in pursuance of a contract between the contractor and a designated person – if contractor is a person other than individual or Hindu undivided family", "1024", "393(1)-6(i).D(b)", "1024"},
            {"26Q", "393(1) - Any sum by way of–– (a) fees for technical services (not being a professional services); or (b) royalty in the nature of consideration for sale, distribution or exhibition of cinematographic films; or (c) payee, engaged only in the business of operation of call centre", "1026", "393(1)-6(iii).D(a)", "1026"},
            {"26Q", "393(1) - Any sum by way of–– (a) fees for professional services; or (b) any sum referred to in section 26(2)(h)", "1027", "393(1)-6(iii).D(b)", "1027"},
            {"26Q", "393(1) - Any dividends (including on preference shares) declared.", "1029", "393(1)-7", "1029"},
            {"26Q", "393(1) - Any sum for purchase of any goods", "1031", "393(1)-8(ii)", "1031"},
            {"26Q", "393(1) - Any benefit or perquisite, whether convertible into money or not, arising from business or the exercise of a profession of any resident.", "1033", "393(1)-8(iv)", "1033"},
            {"26Q", "393(1) - Any sum by way of consideration for transfer of a virtual digital asset by other than Individual or Hindu Undivided Family. ", "1037", "393(1)-8(vi)", "1037"},
            {"26Q", "393(1) - Any sum by way of consideration, whether in cash or in kind or partly in cash and partly in kind, for transfer of a virtual digital asset. ", "1038", "393(1)-8(vi)-Note 6", "1038"},
            {"26Q", "393(1) - Any sum by way of remuneration or fees or commission by whatever name called, other than those on which tax is deductible under section 392, to a director of a company", "1028", "393(1)-6(iii).D(b)", "1028"},
            {"26Q", "393(1) - Any sum under a life insurance policy, including the sum allocated as bonus on such policy, other than the amount not includible in the total income under Schedule II [Table: Sl. No. 2]", "1030", "393(1)-8(i)", "1030"},
            {"26Q", "393(1) - Benefits or perquisites of business or profession where such benefit is provided in kind or where part in cash is not sufficient to meet tax liability and tax required to be deducted is paid before such benefit is released", "1034", "393(1)-8(iv)-Note 6", "1034"},
            {"26Q", "393(1) - Sale of goods or provision of services by an e-commerce participant, facilitated by an e-commerce operator through its digital or electronic facility or platform. - any e commerce operator", "1035", "393(1)-8(v)", "1035"},
            {"26Q", "393(3) - Any income by way of winnings (other than winnings from Sl. No. 2 of the table at section 393(3)) from–– (a) any lottery; or (b) crossword puzzle; or (c) card game and other game of any sort; or (d) gambling or betting of any form or nature whatsoever", "1058", "393(3)-1", "1058"},
            {"26Q", "393(3) - Any income by way of winnings (other than winnings from Sl. No. 2 of the table at section 393(3)) from–– (a) any lottery; or (b) crossword puzzle; or (c) card game and other game of any sort; or (d) gambling or betting of any form or nature whatsoever where consideration, is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released", "1059", "393(3)-1-Note 2", "1059"},
            {"26Q", "393(3) - Any income by way of winnings from online game.", "1060", "393(3)-2", "1060"},
            {"26Q", "393(3) - Any income by way of winnings from online games, is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released", "1061", "393(3)-2-Note 2", "1061"},
            {"26Q", "393(3) - Any income by way of winnings from any horse race.", "1062", "393(3)-3", "1062"},
            {"26Q", "393(3) - Any income, credited or paid to a person, who is or has been stocking, distributing, purchasing or selling lottery tickets, by way of commission, remuneration or prize (by whatever name called) on such tickets", "1063", "393(3)-4", "1063"},
            {"26Q", "393(3) - Payment of certain amounts in cash by bank/ post office / co-operative society to a deductee being a co-operative society", "1064", "393(3)-5.D(a)", "1064"},
            {"26Q", "393(3) - Any amount referred to in section 80CCA(2)(a) of the Income-tax Act, 1961 (43 of 1961).", "1066", "393(3)-6", "1066"},
            {"26Q", "393(3) - Any sum in the nature of salary, remuneration, commission, bonus or interest paid to a partner of the firm or credited to his account (including capital account).", "1067", "393(3)-7", "1067"},
            {"26Q", "393(1) - Payment by individual/HUF for contract, professional/commission fees", "1025", "393(1)-6(ii)", "1025"},
            {"26Q", "393(3) - Payment of certain amounts in cash by bank/ post office / co-operative society to a deductee being a person other than co-operative society", "1065", "393(3)-5.D(b)", "1065"},
            {"26Q", "393(1) - Income payable to a resident assessee in respect of Units of a specified Mutual Fund specified under Schedule VII (Table: Sl. No. 20 or 21) or units from the Administrator of the specified undertaking or units from specified company", "1013", "393(1)-4(i)", "1013"},
            {"27EQ", "394(1) - Sale of tendu leaves", "1069", "394(1)-2", "1069"},
            {"27EQ", "394(1) - Sale of timber obtained under a forest lease", "1070", "394(1)-3", "1070"},
            {"27EQ", "394(1) - Sale of timber obtained by any mode other than a forest lease", "1071", "394(1)-3", "1071"},
            {"27EQ", "394(1) - Sale of any other forest produce (not being timber or tendu leaves) obtained under a forest lease.", "1072", "394(1)-3", "1072"},
            {"27EQ", "394(1) - Sale of Scrap", "1073", "394(1)-4", "1073"},
            {"27EQ", "394(1) - Sale of minerals, being coal or lignite or iron ore.", "1074", "394(1)-5", "1074"},
            {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of motor vehicle ", "1075", "394(1)-6.D(a)", "1075"},
            {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of wrist watch", "1076", "394(1)-6.D(b)", "1076"},
            {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of art piece such as antiques, painting, sculpture", "1077", "394(1)-6.D(b)", "1077"},
            {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of collectibles such as coin, stamp", "1078", "394(1)-6.D(b)", "1078"},
            {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of yacht, rowing boat, canoe, helicopter", "1079", "394(1)-6.D(b)", "1079"},
            {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of pair of sunglasses", "1080", "394(1)-6.D(b)", "1080"},
            {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of bag such as handbag, purse", "1081", "394(1)-6.D(b)", "1081"},
            {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of pair of shoes", "1082", "394(1)-6.D(b)", "1082"},
            {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of sportswear and equipment such as golf kit, ski-wear", "1083", "394(1)-6.D(b)", "1083"},
            {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of home theatre system", "1084", "394(1)-6.D(b)", "1084"},
            {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of horse for horse racing in race clubs and horse for polo", "1085", "394(1)-6.D(b)", "1085"},
            {"27EQ", "394(1) - Remittance under the Liberalised Remittance Scheme of an amount or aggregate of the amounts exceeding threshold limit for purposes of education or medical treatment", "1086", "394(1)-7.D(a)", "1086"},
            {"27EQ", "394(1) - Sale of alcoholic liquor for human consumption.", "1068", "394(1)-1", "1068"},
            {"27EQ", "394(1) - Remittance under the Liberalised Remittance Scheme of an amount or aggregate of the amounts exceeding threshold limit for purposes other than education or medical treatment", "1087", "394(1)-7.D(b)", "1087"},
            {"27EQ", "394(1) - Sale of ""overseas tour programme package"" including expenses for travel or hotel stay or boarding or lodging or any such similar or related expenditure with amount or aggregate of amounts up to threshold limit.", "1088", "394(1)-8.D(a)", "1088"},
            {"27EQ", "394(1) - Sale of ""overseas tour programme package"" including expenses for travel or hotel stay or boarding or lodging or any such similar or related expenditure with amount or aggregate of amounts above threshold limit.", "1089", "394(1)-8.D(b)", "1089"},
            {"27EQ", "394(1) - Use of parking lot for the purpose of business, excluding mining and quarrying of mineral oil (including petroleum and natural gas).", "1090", "394(1)-9", "1090"},
            {"27EQ", "394(1) - Use of toll plaza for the purpose of business, excluding mining and quarrying of mineral oil (including petroleum and natural gas).", "1091", "394(1)-9", "1091"},
            {"27EQ", "394(1) - Use of mine or quarry for the purpose of business, excluding mining and quarrying of mineral oil (including petroleum and natural gas).", "1092", "394(1)-9", "1092"},
            {"27Q", "393(3) - Any income by way of winnings (other than winnings from Sl. No. 2 of the table at section 393(3)) from–– (a) any lottery; or (b) crossword puzzle; or (c) card game and other game of any sort; or (d) gambling or betting of any form or nature whatsoever where consideration, is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released", "1059", "393(3)-1-Note 2", "1059"},
            {"27Q", "393(3) - Any income by way of winnings from online games, is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released", "1061", "393(3)-2-Note 2", "1061"},
            {"27Q", "393(3) - Any income, credited or paid to a person, who is or has been stocking, distributing, purchasing or selling lottery tickets, by way of commission, remuneration or prize (by whatever name called) on such tickets", "1063", "393(3)-4", "1063"},
            {"27Q", "393(2) - Any income by way of interest payable in respect of monies borrowed from a source outside India by way of issue of any long-term bond or rupee denominated bond, which is listed only on a recognised stock exchange located in any International Financial Services Centre. - Issued on or after the 1st April, 2020 but before the 1st July, 2023", "1042", "393(2)-4.E(a)", "1042"},
            {"27Q", "393(2) - Any income by way of interest payable in respect of monies borrowed from a source outside India by way of issue of any long-term bond or rupee denominated bond, which is listed only on a recognised stock exchange located in any International Financial Services Centre - Issued on or after the 1st July, 2023.", "1043", "393(2)-4.E(b)", "1043"},
            {"27Q", "393(2) - Income by way of Interest from Infrastructure debt fund payable to a Non-Resident", "1044", "393(2)-5", "1044"},
            {"27Q", "393(2) - Any distributed income referred to in section 223, being of the nature referred to in Schedule V [Table: Sl. No. 3.B(a)]", "1045", "393(2)-6.E(a)", "1045"},
            {"27Q", "393(2) - Any distributed income referred to in section 223, being of the nature referred to in Schedule V [Table: Sl. No. 3.B(b)]", "1046", "393(2)-6.E(b)", "1046"},
            {"27Q", "393(2) - Any distributed income referred to in section 223, being of the nature referred to in Schedule V [Table: Sl. No. 4].", "1047", "393(2)-7", "1047"},
            {"27Q", "393(2) - Any income, other than that proportion of income which is exempt under Schedule V [Table: Sl. No. 2], in respect of units of an investment fund specified in section 224.", "1048", "393(2)-8", "1048"},
            {"27Q", "393(2) - Any income in respect of an investment in a securitisation trust specified in section 221.", "1049", "393(2)-9", "1049"},
            {"27Q", "393(2) - ""Any income— (a) in respect of units of a Mutual Fund specified under Schedule VII [Table: Sl.No. 20] Or [Table: Sl.No. 21]; Or (b) from the specified company.""", "1050", "393(2)-10", "1050"},
            {"27Q", "393(2) - Any income in respect of units referred to in section 208.", "1051", "393(2)-11", "1051"},
            {"27Q", "393(2) - Any income by way of long-term capital gains arising from the transfer of units referred to in section 208.", "1052", "393(2)-12", "1052"},
            {"27Q", "393(2) - Any income by way of interest or dividends in respect of bonds or Global Depository Receipts referred to in section 209.", "1053", "393(2)-13", "1053"},
            {"27Q", "393(2) - Any income by way of long-term capital gains arising from the transfer of bonds or Global Depository Receipts referred to in section 209.", "1054", "393(2)-14", "1054"},
            {"27Q", "393(2) - Any income in respect of securities referred to in section 210(1) [Table: Sl. No. 1].", "1055", "393(2)-15", "1055"},
            {"27Q", "393(2) - Any income in respect of securities referred to in section 210(1) [Table: Sl. No. 1].", "1056", "393(2)-16", "1056"},
            {"27Q", "a. Income of foreign exchange assets payable to an Indian citizen as referred to in section 214 (corresponding to sec. 115E of the 1961 Act)", "1057", "393(2)-17(a)", "1057"},
            {"27Q", "b. Income by way of long-term capital gains on transfer of foreign exchange assets as referred to in section 214", "1057", "393(2)-17(b)", "1057"},
            {"27Q", "c. Income by way of short-term capital gain under section 196 (corresponding to sec. 111A of the 1961 Act)", "1057", "393(2)-17(c)", "1057"},
            {"27Q", "d. Income by way of long-term capital gains under section 197 (corresponding to sec. 112 of the 1961 Act)", "1057", "393(2)-17(d)", "1057"},
            {"27Q", "e. Income by way of long-term capital gains under section 198 (corresponding to sec. 112A of the 1961 Act) (exceeding Rs. 1.25 lakh)", "1057", "393(2)-17(e)", "1057"},
            {"27Q", "f. Income by way of dividend from a unit in the International Financial Services Centre", "1057", "393(2)-17(f)", "1057"},
            {"27Q", "g. Income by way of dividend (other than above)", "1057", "393(2)-17(g)", "1057"},
            {"27Q", "h. Income by way of interest payable by the Government/Indian concern on money borrowed or debt incurred by the Government or Indian concern in foreign currency (not being interest covered in the above entries)", "1057", "393(2)-17(h)", "1057"},
            {"27Q", "i. Royalty", "1057", "393(2)-17(i)", "1057"},
            {"27Q", "j(a). Royalty - Agreement: 01-Apr-1961 to 31-Mar-1976 - Non-resident (not foreign company)", "1057", "393(2)-17(j)(1)", "1057"},
            {"27Q", "j(b). Royalty - Agreement: 01-Apr-1961 to 31-Mar-1976 - Foreign company", "1057", "393(2)-17(j)(2)", "1057"},
            {"27Q", "j(c). Royalty - Agreement: On/after 01-Apr-1976", "1057", "393(2)-17(j)(3)", "1057"},
            {"27Q", "k(a). Fees for Technical Services - Agreement: 01-Mar-1964 to 31-Mar-1976 - Non-resident (not foreign company)", "1057", "393(2)-17(k)(1)", "1057"},
            {"27Q", "k(b). Fees for Technical Services - Agreement: 01-Mar-1964 to 31-Mar-1976 - Foreign company", "1057", "393(2)-17(k)(2)", "1057"},
            {"27Q", "k(c). Fees for Technical Services - Agreement: On/after 01-Apr-1976", "1057", "393(2)-17(k)(3)", "1057"},
            {"27Q", "l(a). Any Other Income - Non-resident (other than Foreign Company)", "1057", "393(2)-17(l)(1)", "1057"},
            {"27Q", "l(b). Any Other Income - Foreign Company", "1057", "393(2)-17(l)(2)", "1057"},
            {"27Q", "393(3) - Any income by way of winnings (other than winnings from Sl. No. 2 of the table at section 393(3)) from–– (a) any lottery; or (b) crossword puzzle; or (c) card game and other game of any sort; or (d) gambling or betting of any form or nature whatsoever", "1058", "393(3)-1", "1058"},
            {"27Q", "393(3) - Any income by way of winnings from online game.", "1060", "393(3)-2", "1060"},
            {"27Q", "393(3) - Any income by way of winnings from any horse race.", "1062", "393(3)-3", "1062"},
            {"27Q", "393(3) - Payment of certain amounts in cash by bank/ post office / co-operative society to a deductee being a co-operative society", "1064", "393(3)-5.D(a)", "1064"},
            {"27Q", "393(3) - Any amount referred to in section 80CCA(2)(a) of the Income-tax Act, 1961 (43 of 1961).", "1066", "393(3)-6", "1066"},
            {"27Q", "393(3) - Any sum in the nature of salary, remuneration, commission, bonus or interest paid to a partner of the firm or credited to his account (including capital account).", "1067", "393(3)-7", "1067"},
            {"27Q", "392(7) - Any payment of accumulated balance due to an employee", "1004", "392(7)--", "1004"},
            {"27Q", "393(2) - Any income referred to in section 211.", "1039", "393(2)-1", "1039"},
            {"27Q", "393(2) - ""Any income by way Of interest payable In respect Of monies borrowed In foreign currency from a source outside India,— (a) under a loan agreement Or issue Of Long term infrastructure bond On Or after the 1St July, 2012 but before the 1St July, 2023; Or (b) by way Of issue Of any Long-term bond On Or after the 1St October, 2014 but before the 1St July, 2023, which Is approved by the Central Government In this behalf.""", "1040", "393(2)-2", "1040"},
            {"27Q", "393(2) - Any income by way of interest payable in respect of monies borrowed from a source outside India by way of issue of rupee denominated bond before the 1st July, 2023.", "1041", "393(2)-3", "1041"},
            {"27Q", "393(3) - Payment of certain amounts in cash by bank/ post office / co-operative society to a deductee being a person other than co-operative society", "1065", "393(3)-5.D(b)", "1065"}
    }
            ' This is the same copy as in the older list, so the column-count rule and the
            ' outside-the-Try behaviour noted there apply here too.
            For I As Integer = 0 To ArrDeductionType.GetUpperBound(0)
                ' As in the older list, each row is built detached and is added only after all of
                ' its columns are set.
                Row = DTSection.NewRow()
                ' The loop follows DTSection's column count, so index 4, the year, is reached only
                ' when the table has five columns.
                For J As Integer = 0 To DTSection.Columns.Count - 1
                    ' Column 4 takes the year text and the other columns take the array fields.
                    ' The 1001 entry therefore gets "24Q", its description, "1001", "392-A" and
                    ' "2026", not "1001", in the year column.
                    Row(J) = If(J = 4, gCurrentFinyear1, ArrDeductionType(I, J))
                Next
                ' Rows are appended in array order, so the unfiltered list runs 24Q, 26Q, 27EQ,
                ' 27Q and, unlike the older list, has no blank entry.
                DTSection.Rows.Add(Row)
            Next I
            ' This branch has its own binding block, so the result is reset here; the older
            ' branch's assignment never runs on this path.
            Compliedornot = False
            ' Again only binding is guarded, and the refilled DTSection stays in place if anything
            ' below throws.
            Try
                ' Visual Basic treats Nothing as equal to an empty string in this comparison, so a
                ' formcode of Nothing also binds the unfiltered list.
                If formcode = "" Then
                    ' In the unfiltered list one value can sit under two forms. "1059" appears
                    ' once under 26Q and once under 27Q, and both rows show "393(3)-1-Note 2".
                    ComboSection.DataSource = DTSection
                Else
                    Dim DTSection1 As New DataTable
                    DTSection1.Columns.Add("FormNo")
                    DTSection1.Columns.Add("SectionCode")
                    DTSection1.Columns.Add("Value")
                    DTSection1.Columns.Add("SectionCode1")
                    ' finyear here holds the year written at column 4, such as "2026", not the
                    ' array's fifth field.
                    DTSection1.Columns.Add("finyear")
                    Dim rowItem As DataRow
                    ' This is the same filter as in the older list, with the same behaviour for a
                    ' quote in formcode or for a code that matches nothing.
                    Dim Rows As DataRow() = DTSection.Select("FormNo='" & formcode & "'")
                    ' For formcode "24Q" with a 2026 list this imports four rows, whose values are
                    ' 1001, 1002, 1003 and 1032.
                    For Each rowItem In Rows
                        ' The imported rows are copies, so later changes to DTSection leave
                        ' DTSection1 as it was filled here.
                        DTSection1.ImportRow(rowItem)
                    Next
                    ' For formcode "27EQ" the list begins with the 394(1)-2 entry, value "1069",
                    ' and keeps array order, so 1068 appears after 1086.
                    ComboSection.DataSource = DTSection1
                End If
                ' With these values, the 1057 rows show distinct display codes but all return
                ' "1057".
                ComboSection.DisplayMember = "SectionCode1"
                ' Choosing the display code "393(1)-5(ii).D(b)" yields "1021". Values 1027 and
                ' 1028 both show "393(1)-6(iii).D(b)", so only the returned value tells those two
                ' rows apart.
                ComboSection.ValueMember = "Value"
                Compliedornot = True
            Catch ex As Exception
            End Try
        End If
        ' The result is True only when binding finished. It is False when binding threw, and that
        ' exception is not passed on to the caller.
        Return Compliedornot

    End Function
End Class
