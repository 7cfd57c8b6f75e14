' Loads a list of withholding form section codes into the class's DTSection table and returns that
' table. The input string only decides which of two hard-coded lists is copied: text that converts
' to an integer above 1000 selects the four-digit code list, and anything else selects the older
' lettered list. Every row of the chosen list is copied in array order, one DataRow per array row,
' with cells matched by position. DTSection must already hold a DataTable whose columns follow the
' form, text, code, section, code layout before the call, because NewRow and Columns are used on
' it directly.
Imports System.Data.SqlClient

Partial Public Class Section

    ''' <summary>
    ''' valSec only picks which of the two lists is loaded, and it never filters rows. Any number
    ''' above 1000 loads the whole new list, even one not in it such as "5000". Anything else loads
    ''' the whole older list. The rows are appended to DTSection, and that same table is returned.
    ''' </summary>
    Public Function UpdateDataTableForSectionCode(ByVal valSec As String) As DataTable
        ' False selects the numeric list assigned below, and True selects the older letter and
        ' section list. The initial False is always overwritten by one of the branches that
        ' follow.
        Dim bChk As Boolean = False
        ' Only the conversion is guarded. Exceptions from building the arrays or from DTSection
        ' further down are not caught here.
        Try
            ' This test works out to "number above 1000", because VB mixes the Integer and the
            ' Boolean bitwise. The comparison becomes -1 when True and 0 when False, and the If
            ' then tests the And result for non-zero. Example: "1057" gives 1057 And -1 = 1057,
            ' which is non-zero, so the new list is used. "500" gives 500 And 0 = 0, so the older
            ' list is used. "1000" also gives the older list and "1001" gives the new one. CInt
            ' rounds fractional text, so "1000.7" counts as 1001 and takes the new list.
            If CInt(valSec) And CInt(valSec) > 1000 Then
                ' Only values above 1000 reach this branch. The new codes in the list run from
                ' 1001 upward.
                bChk = False
            Else
                ' Numeric values up to 1000 end here, including 0 and negative numbers. They get
                ' the older list even though they parse cleanly.
                bChk = True
            End If
        Catch ex As Exception
            ' Any text CInt cannot turn into an Integer ends here and selects the older list. That
            ' includes letters such as "194A", an empty string, and numbers outside the Integer
            ' range, which raise OverflowException. No exception leaves this method from the
            ' conversion.
            bChk = True
        End Try

        ' The array literals below are rectangular, so every row must hold exactly five strings or
        ' the code does not compile. By position the columns are: form type (24Q, 26Q, 27EQ or
        ' 27Q), display text, code, section reference, and code again. The rows are copied in
        ' array order, which is not sorted by code. For example, 1032 follows 1003 under 24Q.
        Dim section(,) As String
        ' This one variable is reused for every row. Each NewRow call replaces the reference after
        ' the previous row has been added.
        Dim DtRow As DataRow

        ' In this literal the codes run from 1001 to 1092, but 1007, 1010, 1016 and 1036 never
        ' appear, so a caller searching for one of those finds no row. Section references also
        ' repeat within a form. Under 26Q, "393(1)-4(ii)" belongs to both 1014 and 1015, and
        ' "393(1)-6(iii).D(b)" to both 1027 and 1028. Under 27Q, rows 1055 and 1056 carry
        ' identical display text and differ only in code and reference. A doubled quote inside a
        ' VB string literal, as in the 1088 and 1050 rows, is stored as a single quote character.
        section = {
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

        ' bChk is False only when CInt succeeded and the number was above 1000. Every other
        ' outcome, including the Catch path, reaches the Else list. Both branches assign section,
        ' so the loop below copies only the rows of the branch taken. Example: "1001" takes this
        ' branch and yields the four-digit rows starting with the 24Q entries. "194A" throws in
        ' CInt, sets bChk to True, and yields the lettered rows starting with the 27EQ entries.
        If bChk = False Then
            ' In this list, column 2 and column 4 always hold the same four-digit code, and column
            ' 3 holds the section reference. Form plus code is not unique. Under 27Q, code 1057
            ' appears on every row lettered a through l(b), and only column 3 and the text tell
            ' them apart, for example "393(2)-17(a)" versus "393(2)-17(l)(2)". Codes such as 1004
            ' and 1058 through 1067 occur under both 26Q and 27Q.
            section = {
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
        Else
            ' In this list, column 2 is a short code that often differs from columns 3 and 4. For
            ' example, 192A has short code "2AA" and 194A has "94A". Short codes are not all three
            ' characters: the 27EQ letters are one or two characters, and "94LA" and "4BA3" are
            ' four. The same short code can appear under both 26Q and 27Q, for example "94B",
            ' "4BA" and "LBB". A lookup by short code alone can therefore return rows from both
            ' forms.
            section = {
            {"27EQ", "", "", "", ""},
            {"27EQ", "A - Alcholic liquor for human consumption", "A", "A", "A"},
            {"27EQ", "B - Timber or any other forest produce (not being tedu leaves) obtained under a forest lease", "B", "B", "B"},
            {"27EQ", "C - Timber obtained under any other mode other than under a forest area", "C", "C", "C"},
            {"27EQ", "D - Any other forest product not being timber or tendu leaves", "D", "D", "D"},
            {"27EQ", "E -Scrap", "E", "E", "E"},
            {"27EQ", "F - Parking Lot", "F", "F", "F"},
            {"27EQ", "G - Toll Plaza", "G", "G", "G"},
            {"27EQ", "H -Mining And Quarrying", "H", "H", "H"},
            {"27EQ", "I -Tendu Leaves", "I", "I", "I"},
            {"27EQ", "J -Minerals, being coal or lignite or iron ore", "J", "J", "J"},
            {"27EQ", "K -Sales of jewelry", "K", "K", "K"},
            {"27EQ", "L -Motor vehicle/notified goods", "L", "L", "L"},
            {"27EQ", "M -Sale in cash of any goods (other than bullion/jewelry)", "M", "M", "M"},
            {"27EQ", "MA -Collection at source on sale of wrist watch", "MA", "MA", "MA"},
            {"27EQ", "MB -Collection at source on sale of art piece such as antiques, painting, sculpture", "MB", "MB", "MB"},
            {"27EQ", "MC -Collection at source on sale of collectibles such as coin, stamp", "MC", "MC", "MC"},
            {"27EQ", "MD -Collection at source on sale of yacht, rowing boat, canoe, helicopter", "MD", "MD", "MD"},
            {"27EQ", "ME -Collection at source on sale of pair of sunglasses", "ME", "ME", "ME"},
            {"27EQ", "MF -Collection at source on sale of bag such as handbag, purse", "MF", "MF", "MF"},
            {"27EQ", "MG -Collection at source on sale of pair of shoes", "MG", "MG", "MG"},
            {"27EQ", "MH -Collection at source on sale of sportswear and equipment such as golf kit, ski-wear", "MH", "MH", "MH"},
            {"27EQ", "MI -Collection at source on sale of home theatre system", "MI", "MI", "MI"},
            {"27EQ", "MJ -Collection at source on sale of horse for horse racing in race clubs and horse for polo", "MJ", "MJ", "MJ"},
            {"27EQ", "N -Providing of any services (other than Ch-XVII-B)", "N", "N", "N"},
            {"27EQ", "206C-O -TCS on purchase of overseas tour program package", "O", "O", "O"},
            {"27EQ", "206C-P -TCS on remittance under LRS for educational loan taken from financial institution mentioned in section 80E", "P", "P", "P"},
            {"27EQ", "206C-Q -Collection at source on remittance under LRS except for the purposes of education or medical treatment", "Q", "Q", "Q"},
            {"27EQ", "206C-R -Collection at source on sale of goods", "R", "R", "R"},
            {"27EQ", "206C-T -Collection at source on remittance under LRS is for the purposes of education or medical treatment and not covered under Code P", "T", "T", "T"},
            {"24Q", "92A (Salary payment to Govt. employees)", "92A", "92A", "92A"},
            {"24Q", "92B (Salary payable to Non-Govt. employees)", "92B", "92B", "92B"},
            {"24Q", "92C (Payments made to Union Govt. employees)", "92C", "92C", "92C"},
            {"24Q", "94P (Payment to Specified Senior Citizen)", "94P", "94P", "94P"},
            {"26Q", "192A (payment of taxable accumulated balance of provident fund)", "2AA", "192A", "192A"},
            {"26Q", "193 (Interest on securities to a resident)", "193", "193", "193"},
            {"26Q", "194 (Dividend to a resident)", "194", "194", "194"},
            {"26Q", "194A (Interest other than interest on securities to a resident)", "94A", "194A", "194A"},
            {"26Q", "194B Winnings from lottery or crossword puzzle, etc.", "94B", "194B", "194B"},
            {"26Q", "194BA Winning from Online gaming)", "9BA", "194BA", "194BA"},
            {"26Q", "194BAP Net Winnings from online games where the net winnings are made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such net winnings are released", "4AP", "194BAP", "194BAP"},
            {"26Q", "194BB (Winning from Horse races to a resident/non-resident)", "4BB", "194BB", "194BB"},
            {"26Q", "194BP Winnings from lottery or crossword puzzle, etc where consideration is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released", "4BP", "194BP", "194BP"},
            {"26Q", "194C (Payment to a resident contractor/sub-contractor)", "94C", "194C", "194C"},
            {"26Q", "194D (Insurance commission to a resident)", "94D", "194D", "194D"},
            {"26Q", "194DA (Payment in respect of life insurance policy)", "4DA", "194DA", "194DA"},
            {"26Q", "194EE (Payment in respect of deposits under National Savings Scheme, 1987 to a resident/non-resident)", "4EE", "194EE", "194EE"},
            {"26Q", "194F (Payment on account of repurchase of units of MF or UTI to a resident/non-resident)", "94F", "194F", "194F"},
            {"26Q", "194G (Commission on sale of lottery tickets to a resident)", "94G", "194G", "194G"},
            {"26Q", "194H (Commission or brokerage to a resident)", "94H", "194H", "194H"},
            {"26Q", "194I (Rent to a resident)", "94I", "194I", "194I"},
            {"26Q", "194IA (value of consideration or stamp duty value whichever is higher)", "9IA", "194IA", "194IA"},
            {"26Q", "194IC (Payment under joint development agreement)", "4IC", "194IC", "194IC"},
            {"26Q", "194J (Fees for professional or technical services to a resident)", "94J", "194J", "194J"},
            {"26Q", "194K (TDS on Payment of Income from units of mutual fund)", "94K", "194K", "194K"},
            {"26Q", "194LA (Payment of compensation to a resident on acquisition of certain immovable property)", "94LA", "194LA", "194LA"},
            {"26Q", "194LBA(1) (Income from units of a business trust)", "4BA", "194LBA(1)", "194LBA(1)"},
            {"26Q", "194LBA(a) (Certain income in the form of interest from units of a business trust)", "BA1", "194LBA(a)", "194LBA(a)"},
            {"26Q", "194LBA(b) (Certain income in the form of dividend from units of a business trust)", "BA2", "194LBA(b)", "194LBA(b)"},
            {"26Q", "194LBB (Income in respect of units of investment fund)", "LBB", "194LBB", "194LBB"},
            {"26Q", "194LBC (Income from Investment in specified securitization trust u/s 115TCA)", "LBC", "194LBC", "194LBC"},
            {"26Q", "194M (Payment to resident (Individual/HUF) for carrying out any work (payment not covered in 194C and 194J))", "94M", "194M", "194M"},
            {"26Q", "194N Payment of certain amounts in cash other than cases covered by first proviso or third proviso", "94N", "194N", "194N"},
            {"26Q", "194NC Payment of certain amounts in cash to co-operative societies not covered by first proviso", "4NC", "194NC", "194NC"},
            {"26Q", "194NF Payment of certain amounts in cash to non-filers except in case of co-operative societies", "4NF", "194NF", "194NF"},
            {"26Q", "194NFT - Payment of certain amount in cash to non-filers being co-operative societies", "9FT", "194NFT", "194NFT"},
            {"26Q", "194O (TDS on Payments by Ecommerce Operators to E Commerce Participants)", "94O", "194O", "194O"},
            {"26Q", "194Q (Purchase of goods (Value exceeding 50 lakhs or more))", "94Q", "194Q", "194Q"},
            {"26Q", "194R (TDS on benefit/perquisite pertaining to business/profession)", "94R", "194R", "194R"},
            {"26Q", "194RP (Benefits or perquisites of business or profession where such benefit is provided in kind)", "4RP", "194RP", "194RP"},
            {"26Q", "194S (Deduction of tax from payment of consideration on transfer of VDA)", "94S", "194S", "194S"},
            {"26Q", "194SP (Payment for transfer of virtual digital asset where payment is in kind)", "4SP", "194SP", "194SP"},
            {"26Q", "194T (Payments to partners of firms)", "94T", "194T", "194T"},
            {"27Q", "192A (payment of taxable accumulated balance of provident fund)", "2AA", "192A", "192A"},
            {"27Q", "194B (Winnings from lottery or crossword puzzle, etc)", "94B", "194B", "194B"},
            {"27Q", "194BA (Winning from Online gaming)", "9BA", "194BA", "194BA"},
            {"27Q", "194BB (Winnings from horse race)", "4BB", "194BB", "194BB"},
            {"27Q", "194BP (Winnings from  lottery or crossword puzzle, etc where consideration is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released)", "4BP", "194BP", "194BP"},
            {"27Q", "194BP (Net Winnings from online games where the net winnings are made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such net winnings are released)", "4AP", "194BAP", "194BAP"},
            {"27Q", "194E (Payment to a non-resident sportsman or sports association)", "94E", "194E", "194E"},
            {"27Q", "194F (Payment on account of repurchase of units of MF or UTI to a resident/non-resident)", "94F", "194F", "194F"},
            {"27Q", "194G (Commission on sale of lottery tickets to a resident/non-resident)", "94G", "194G", "194G"},
            {"27Q", "194LB (194LB (Interest payable to non-resident by an  infrastructure debt bond)", "4LB", "194LB", "194LB"},
            {"27Q", "194LBA(2) (Income from units of a business trust)", "4BA", "194LBA(2)", "194LBA(2)"},
            {"27Q", "194LBA(3) (Income from units of a business trust)", "4BA3", "194LBA(3)", "194LBA(3)"},
            {"27Q", "194LBA(a) (Income referred to in section 10(23FC)(a) from units of a business trust, 194LBA)", "BA1", "194LBA(a)", "194LBA(a)"},
            {"27Q", "194LBA(b) (Income referred to in section 10(23FC)(b) from units of a business trust AND 194LBA)", "BA2", "194LBA(b)", "194LBA(b)"},
            {"27Q", "194LBA(c) (Income referred to in section 10(23FCA) from units of a business trust)", "BA3", "194LBA(c)", "194LBA(c)"},
            {"27Q", "194LBB (Income in respect of units of investment fund)", "LBB", "194LBB", "194LBB"},
            {"27Q", "194LC (Income by way of interest from Indian company engaged in certain business)", "4LC", "194LC", "194LC"},
            {"27Q", "194LC(2)(i) (Income under clause (i) and (ia) of sub-section (2) of section 194LC)", "LC1", "194LC(2)(i)", "194LC(2)(i)"},
            {"27Q", "194LC(2)(ib) (Income under clause (ib) of sub-section (2) of section 194LC)", "LC2", "194LC(2)(ib)", "194LC(2)(ib)"},
            {"27Q", "194LC(2)(ic) (Income under clause (ic) of sub-section (2) of section 194LC)", "LC3", "194LC(2)(ic)", "194LC(2)(ic)"},
            {"27Q", "194LD (Interest on a rupee denominated bond of an Indian company or government security)", "4LD", "194LD", "194LD"},
            {"27Q", "194N (Payment of certain amount in cash)", "94N", "194N", "194N"},
            {"27Q", "194NC (Payment of certain amounts in cash to co-operative societies not covered by first proviso)", "4NC", "194NC", "194NC"},
            {"27Q", "194NF (Payment of certain amount in cash)", "4NF", "194NF", "194NF"},
            {"27Q", "194NFT (First Proviso read with Third Proviso- Payment of certain amount in cash to non-filers being co-operative societies)", "9FT", "194NFT", "194NFT"},
            {"27Q", "194T (Payments to partners of firms)", "94T", "194T", "194T"},
            {"27Q", "195 (Payment of other sum to a non-resident)", "195", "195", "195"},
            {"27Q", "196B (Income from units (including long-term capital gains on transfer of such units) to an offshore fund)", "96B", "196B", "196B"},
            {"27Q", "196C (Income from foreign currency bonds or GDR (including long-term capital gains on transfer of such bonds) (not being dividend))", "96C", "196C", "196C"},
            {"27Q", "196D (Income from Foreign Institutional Investors from securities (not being dividend, short-term or long-term capital gain))", "96D", "196D", "196D"},
            {"27Q", "196D(1A) - Income of specified fund from securities referred to in clause (a) of sub-section (1) of section 115AD (other than interest income referred to in section 194LD)", "6DA", "196D(1A)", "196D(1A)"},
            {"27Q", "194LBC(2) (Income from Investment in specified securitization trust u/s 115TCA)", "LBC", "194LBC(2)", "194LBC(2)"}
            }
        End If


        ' GetUpperBound(0) is the last row index, so a list of N rows runs n from 0 to N - 1.
        ' Adding or removing rows in either literal needs no change here.
        For n As Integer = 0 To section.GetUpperBound(0)
            ' NewRow only gives a row with DTSection's schema. The row is not part of the table
            ' until Rows.Add below, so a failure while filling cells leaves no partial row in
            ' DTSection.
            DtRow = DTSection.NewRow()

            ' The inner loop is bounded by DTSection's column count, not by the five-column width
            ' of section. A table with more than five columns throws IndexOutOfRangeException at
            ' the assignment below. A table with fewer columns silently drops the trailing values.
            For k As Integer = 0 To DTSection.Columns.Count - 1

                ' Cells are filled by position, so DTSection's column order must match the row
                ' layout: form, text, code, section, code. Each value assigned is a String. A
                ' non-string column must accept the conversion, and a numeric column would reject
                ' letter codes such as "94A" or "A".
                DtRow(k) = section(n, k)
            Next
            ' Nothing in this method clears DTSection first. Each call appends the full chosen
            ' list again, so a second call doubles every row. Codes repeat within the lists, for
            ' example "1057" and "94B". If DTSection carries a unique constraint on a code column,
            ' this Add throws ConstraintException on the repeat.
            DTSection.Rows.Add(DtRow)
        Next

        ' This returns the table object itself, not a copy. Rows the caller adds or removes also
        ' change DTSection, and later calls append to whatever the caller left there.
        UpdateDataTableForSectionCode = DTSection
    End Function

End Class
