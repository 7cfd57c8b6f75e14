' Fills the class's DTSection table with a fixed list of return-form sections and binds a
' late-bound combo box to it. Each array row holds five values in order: form code, long
' description, stored value, short section code and the financial year. Rows are copied into
' DTSection by column position, so the table's columns must follow that order. With no form code
' the combo gets the whole table; otherwise it gets a copy holding only that form's rows. The
' combo shows the short code and returns the stored value, and the function returns True only if
' binding finishes without an exception.
Partial Public Class Section
    Public Function FillSectionOld(ByRef ComboSection As Object, Optional formcode As String = "", Optional gCurrentFinyear As Int16 = 0, Optional gCurrentQuarter As Int16 = 0) As Boolean

        ' Clearing first removes the rows left by an earlier call, so repeated calls rebuild the
        ' list instead of adding a second copy of every section.
        DTSection.Clear()
        Dim dRow As DataRow
        ' The third and fourth values differ for many rows, and the combo returns the third while
        ' showing the fourth: for {"26Q", "194A (...)", "94A", "194A", year} the user sees "194A"
        ' and the selected value is "94A". The Int16 year is stored as a string in each row.
        Dim arr(,) As String = New String(,) {
{"27EQ", "A - Alcholic liquor for human consumption", "A", "A", gCurrentFinyear},
{"27EQ", "B - Timber or any other forest produce (not being tedu leaves) obtained under a forest lease", "B", "B", gCurrentFinyear},
{"27EQ", "C - Timber obtained under any other mode other than under a forest area", "C", "C", gCurrentFinyear},
{"27EQ", "D - Any other forest product not being timber or tendu leaves", "D", "D", gCurrentFinyear},
{"27EQ", "E -Scrap", "E", "E", gCurrentFinyear},
{"27EQ", "F - Parking Lot", "F", "F", gCurrentFinyear},
{"27EQ", "G - Toll Plaza", "G", "G", gCurrentFinyear},
{"27EQ", "H -Mining And Quarrying", "H", "H", gCurrentFinyear},
{"27EQ", "I -Tendu Leaves", "I", "I", gCurrentFinyear},
{"27EQ", "J -Minerals, being coal or lignite or iron ore", "J", "J", gCurrentFinyear},
{"27EQ", "K -Sales of jewelry", "K", "K", gCurrentFinyear},
{"27EQ", "L -Motor vehicle/notified goods", "L", "L", gCurrentFinyear},
{"27EQ", "M -Sale in cash of any goods (other than bullion/jewelry)", "M", "M", gCurrentFinyear},
{"27EQ", "MA -Collection at source on sale of wrist watch", "MA", "MA", gCurrentFinyear},
{"27EQ", "MB -Collection at source on sale of art piece such as antiques, painting, sculpture", "MB", "MB", gCurrentFinyear},
{"27EQ", "MC -Collection at source on sale of collectibles such as coin, stamp", "MC", "MC", gCurrentFinyear},
{"27EQ", "MD -Collection at source on sale of yacht, rowing boat, canoe, helicopter", "MD", "MD", gCurrentFinyear},
{"27EQ", "ME -Collection at source on sale of pair of sunglasses", "ME", "ME", gCurrentFinyear},
{"27EQ", "MF -Collection at source on sale of bag such as handbag, purse", "MF", "MF", gCurrentFinyear},
{"27EQ", "MG -Collection at source on sale of pair of shoes", "MG", "MG", gCurrentFinyear},
{"27EQ", "MH -Collection at source on sale of sportswear and equipment such as golf kit, ski-wear", "MH", "MH", gCurrentFinyear},
{"27EQ", "MI -Collection at source on sale of home theatre system", "MI", "MI", gCurrentFinyear},
{"27EQ", "MJ -Collection at source on sale of horse for horse racing in race clubs and horse for polo", "MJ", "MJ", gCurrentFinyear},
{"27EQ", "N -Providing of any services (other than Ch-XVII-B)", "N", "N", gCurrentFinyear},
{"27EQ", "206C-O -TCS on purchase of overseas tour program package", "O", "O", gCurrentFinyear},
{"27EQ", "206C-P -TCS on remittance under LRS for educational loan taken from financial institution mentioned in section 80E", "P", "P", gCurrentFinyear},
{"27EQ", "206C-Q -Collection at source on remittance under LRS except for the purposes of education or medical treatment", "Q", "Q", gCurrentFinyear},
{"27EQ", "206C-R -Collection at source on sale of goods", "R", "R", gCurrentFinyear},
{"27EQ", "206C-T -Collection at source on remittance under LRS is for the purposes of education or medical treatment and not covered under Code P", "T", "T", gCurrentFinyear},
{"24Q", "92A (Salary payment to Govt. employees)", "92A", "92A", gCurrentFinyear},
{"24Q", "92B (Salary payable to Non-Govt. employees)", "92B", "92B", gCurrentFinyear},
{"24Q", "92C (Payments made to Union Govt. employees)", "92C", "92C", gCurrentFinyear},
{"24Q", "94P (Payment to Specified Senior Citizen)", "94P", "94P", gCurrentFinyear},
{"26Q", "192A (payment of taxable accumulated balance of provident fund)", "2AA", "192A", gCurrentFinyear},
{"26Q", "193 (Interest on securities to a resident)", "193", "193", gCurrentFinyear},
{"26Q", "194 (Dividend to a resident)", "194", "194", gCurrentFinyear},
{"26Q", "194A (Interest other than interest on securities to a resident)", "94A", "194A", gCurrentFinyear},
{"26Q", "194B Winnings from lottery or crossword puzzle, etc.", "94B", "194B", gCurrentFinyear},
{"26Q", "194BA Winning from Online gaming)", "9BA", "194BA", gCurrentFinyear},
{"26Q", "194BAP Net Winnings from online games where the net winnings are made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such net winnings are released", "4AP", "194BAP", gCurrentFinyear},
{"26Q", "194BB (Winning from Horse races to a resident/non-resident)", "4BB", "194BB", gCurrentFinyear},
{"26Q", "194BP Winnings from lottery or crossword puzzle, etc where consideration is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released", "4BP", "194BP", gCurrentFinyear},
{"26Q", "194C (Payment to a resident contractor/sub-contractor)", "94C", "194C", gCurrentFinyear},
{"26Q", "194D (Insurance commission to a resident)", "94D", "194D", gCurrentFinyear},
{"26Q", "194DA (Payment in respect of life insurance policy)", "4DA", "194DA", gCurrentFinyear},
{"26Q", "194EE (Payment in respect of deposits under National Savings Scheme, 1987 to a resident/non-resident)", "4EE", "194EE", gCurrentFinyear},
{"26Q", "194F (Payment on account of repurchase of units of MF or UTI to a resident/non-resident)", "94F", "194F", gCurrentFinyear},
{"26Q", "194G (Commission on sale of lottery tickets to a resident)", "94G", "194G", gCurrentFinyear},
{"26Q", "194H (Commission or brokerage to a resident)", "94H", "194H", gCurrentFinyear},
{"26Q", "194I (Rent to a resident)", "94I", "194I", gCurrentFinyear},
{"26Q", "194IA (value of consideration or stamp duty value whichever is higher)", "9IA", "194IA", gCurrentFinyear},
{"26Q", "194IC (Payment under joint development agreement)", "4IC", "194IC", gCurrentFinyear},
{"26Q", "194J (Fees for professional or technical services to a resident)", "94J", "194J", gCurrentFinyear},
{"26Q", "194K (TDS on Payment of Income from units of mutual fund)", "94K", "194K", gCurrentFinyear},
{"26Q", "194LA (Payment of compensation to a resident on acquisition of certain immovable property)", "94LA", "194LA", gCurrentFinyear},
{"26Q", "194LBA(1) (Income from units of a business trust)", "4BA", "194LBA(1)", gCurrentFinyear},
{"26Q", "194LBA(a) (Certain income in the form of interest from units of a business trust)", "BA1", "194LBA(a)", gCurrentFinyear},
{"26Q", "194LBA(b) (Certain income in the form of dividend from units of a business trust)", "BA2", "194LBA(b)", gCurrentFinyear},
{"26Q", "194LBB (Income in respect of units of investment fund)", "LBB", "194LBB", gCurrentFinyear},
{"26Q", "194LBC (Income from Investment in specified securitization trust u/s 115TCA)", "LBC", "194LBC", gCurrentFinyear},
{"26Q", "194M (Payment to resident (Individual/HUF) for carrying out any work (payment not covered in 194C and 194J))", "94M", "194M", gCurrentFinyear},
{"26Q", "194N Payment of certain amounts in cash other than cases covered by first proviso or third proviso", "94N", "194N", gCurrentFinyear},
{"26Q", "194NC Payment of certain amounts in cash to co-operative societies not covered by first proviso", "4NC", "194NC", gCurrentFinyear},
{"26Q", "194NF Payment of certain amounts in cash to non-filers except in case of co-operative societies", "4NF", "194NF", gCurrentFinyear},
{"26Q", "194NFT - Payment of certain amount in cash to non-filers being co-operative societies", "9FT", "194NFT", gCurrentFinyear},
{"26Q", "194O (TDS on Payments by Ecommerce Operators to E Commerce Participants)", "94O", "194O", gCurrentFinyear},
{"26Q", "194Q (Purchase of goods (Value exceeding 50 lakhs or more))", "94Q", "194Q", gCurrentFinyear},
{"26Q", "194R (TDS on benefit/perquisite pertaining to business/profession)", "94R", "194R", gCurrentFinyear},
{"26Q", "194RP (Benefits or perquisites of business or profession where such benefit is provided in kind)", "4RP", "194RP", gCurrentFinyear},
{"26Q", "194S (Deduction of tax from payment of consideration on transfer of VDA)", "94S", "194S", gCurrentFinyear},
{"26Q", "194SP (Payment for transfer of virtual digital asset where payment is in kind)", "4SP", "194SP", gCurrentFinyear},
{"26Q", "194T (Payments to partners of firms)", "94T", "194T", gCurrentFinyear},
{"27Q", "192A (payment of taxable accumulated balance of provident fund)", "2AA", "192A", gCurrentFinyear},
{"27Q", "194B (Winnings from lottery or crossword puzzle, etc)", "94B", "194B", gCurrentFinyear},
{"27Q", "194BA (Winning from Online gaming)", "9BA", "194BA", gCurrentFinyear},
{"27Q", "194BB (Winnings from horse race)", "4BB", "194BB", gCurrentFinyear},
{"27Q", "194BP (Winnings from  lottery or crossword puzzle, etc where consideration is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released)", "4BP", "194BP", gCurrentFinyear},
{"27Q", "194BP (Net Winnings from online games where the net winnings are made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such net winnings are released)", "4AP", "194BAP", gCurrentFinyear},
{"27Q", "194E (Payment to a non-resident sportsman or sports association)", "94E", "194E", gCurrentFinyear},
{"27Q", "194F (Payment on account of repurchase of units of MF or UTI to a resident/non-resident)", "94F", "194F", gCurrentFinyear},
{"27Q", "194G (Commission on sale of lottery tickets to a resident/non-resident)", "94G", "194G", gCurrentFinyear},
{"27Q", "194LB (194LB (Interest payable to non-resident by an  infrastructure debt bond)", "4LB", "194LB", gCurrentFinyear},
{"27Q", "194LBA(2) (Income from units of a business trust)", "4BA", "194LBA(2)", gCurrentFinyear},
{"27Q", "194LBA(3) (Income from units of a business trust)", "4BA3", "194LBA(3)", gCurrentFinyear},
{"27Q", "194LBA(a) (Income referred to in section 10(23FC)(a) from units of a business trust, 194LBA)", "BA1", "194LBA(a)", gCurrentFinyear},
{"27Q", "194LBA(b) (Income referred to in section 10(23FC)(b) from units of a business trust AND 194LBA)", "BA2", "194LBA(b)", gCurrentFinyear},
{"27Q", "194LBA(c) (Income referred to in section 10(23FCA) from units of a business trust)", "BA3", "194LBA(c)", gCurrentFinyear},
{"27Q", "194LBB (Income in respect of units of investment fund)", "LBB", "194LBB", gCurrentFinyear},
{"27Q", "194LC (Income by way of interest from Indian company engaged in certain business)", "4LC", "194LC", gCurrentFinyear},
{"27Q", "194LC(2)(i) (Income under clause (i) and (ia) of sub-section (2) of section 194LC)", "LC1", "194LC(2)(i)", gCurrentFinyear},
{"27Q", "194LC(2)(ib) (Income under clause (ib) of sub-section (2) of section 194LC)", "LC2", "194LC(2)(ib)", gCurrentFinyear},
{"27Q", "194LC(2)(ic) (Income under clause (ic) of sub-section (2) of section 194LC)", "LC3", "194LC(2)(ic)", gCurrentFinyear},
{"27Q", "194LD (Interest on a rupee denominated bond of an Indian company or government security)", "4LD", "194LD", gCurrentFinyear},
{"27Q", "194N (Payment of certain amount in cash)", "94N", "194N", gCurrentFinyear},
{"27Q", "194NC (Payment of certain amounts in cash to co-operative societies not covered by first proviso)", "4NC", "194NC", gCurrentFinyear},
{"27Q", "194NF (Payment of certain amount in cash)", "4NF", "194NF", gCurrentFinyear},
{"27Q", "194NFT (First Proviso read with Third Proviso- Payment of certain amount in cash to non-filers being co-operative societies)", "9FT", "194NFT", gCurrentFinyear},
{"27Q", "194T (Payments to partners of firms)", "94T", "194T", gCurrentFinyear},
{"27Q", "195 (Payment of other sum to a non-resident)", "195", "195", gCurrentFinyear},
{"27Q", "196B (Income from units (including long-term capital gains on transfer of such units) to an offshore fund)", "96B", "196B", gCurrentFinyear},
{"27Q", "196C (Income from foreign currency bonds or GDR (including long-term capital gains on transfer of such bonds) (not being dividend))", "96C", "196C", gCurrentFinyear},
{"27Q", "196D (Income from Foreign Institutional Investors from securities (not being dividend, short-term or long-term capital gain))", "96D", "196D", gCurrentFinyear},
{"27Q", "196D(1A) - Income of specified fund from securities referred to in clause (a) of sub-section (1) of section 115AD (other than interest income referred to in section 194LD)", "6DA", "196D(1A)", gCurrentFinyear},
{"27Q", "194LBC(2) (Income from Investment in specified securitization trust u/s 115TCA)", "LBC", "194LBC(2)", gCurrentFinyear}
}

        ' GetUpperBound(0) is the last row index, so every array row becomes one table row in
        ' array order, and that order is the order the combo lists them in.
        For i As Integer = 0 To arr.GetUpperBound(0)
            dRow = DTSection.NewRow
            ' The index k goes into both the table's columns and the array's second dimension.
            ' DTSection therefore needs at most five columns, because a sixth would index past the
            ' array. This loop sits outside the Try, so such an exception reaches the caller
            ' instead of turning into False.
            For k As Integer = 0 To DTSection.Columns.Count - 1
                dRow(k) = arr(i, k)

            Next
            DTSection.Rows.Add(dRow)

        Next

        ' A failure from here on is swallowed, and the function returns its default False.
        ' DTSection keeps the rows just added.
        Try
            ' An empty form code binds every form's rows together, so a value such as "94B"
            ' appears once for 26Q and again for 27Q.
            If formcode = "" Then
                ComboSection.DataSource = Me.DTSection

            Else
                ' The copy uses the same column names as the array layout because ImportRow
                ' matches columns by name. DisplayMember and ValueMember below also look up
                ' "SectionCode1" and "Value" by name.
                Dim NewTableSection = New DataTable
                NewTableSection.Columns.Add("FormNo")
                NewTableSection.Columns.Add("SectionCode")
                NewTableSection.Columns.Add("Value")
                NewTableSection.Columns.Add("SectionCode1")
                NewTableSection.Columns.Add("finyear")

                ' Doubling any single quote keeps the form code a single literal inside the filter
                ' expression. For example, "26Q" keeps only the 26Q rows. A code that matches no
                ' row leaves the copy empty, and the combo is still bound to it and the function
                ' still returns True.
                For Each row As DataRow In Me.DTSection.Select("FormNo='" + formcode.Replace("'", "''") + "'")
                    NewTableSection.ImportRow(row)
                Next
                ' The combo gets the copy, so later edits to DTSection do not change the filtered
                ' list already shown.
                ComboSection.DataSource = NewTableSection
            End If

            ' ComboSection is typed Object, so these property sets are late-bound and resolved at
            ' run time. An object without DisplayMember or ValueMember throws here and the
            ' function returns False.
            ComboSection.DisplayMember = "SectionCode1"
            ComboSection.ValueMember = "Value"
            ' This point is reached only when the DataSource and both member assignments have
            ' succeeded, so True means the combo is fully bound.
            FillSectionOld = True
        Catch ex As Exception

        End Try

    End Function

End Class
