' Builds a list of tax section entries for one financial year and binds it to a list control
' passed in by reference. The year picks one of three fixed string tables, and their rows are
' copied by position into the class's shared DTSection table, which is refilled on every call. A
' second table is then built from DTSection, either a full copy topped by an "All" row or only the
' rows of one form, and only that second table is bound, showing SectionCode and returning Value.
' DTSection must already have its columns, including FormNo, SectionCode, Value and SectionCode1,
' before the method is called.
Partial Public Class Section

    ''' <summary>
    ''' To fill Section Combo with all sections (FormNo/SectionCode/Value)
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Function FillSectionWithAll(ByRef ComboSection As Object, Optional ByVal formcode As String = "", Optional ByVal finyear As Short = 2009) As Boolean
        ' Builds the section list for the given financial year into DTSection, then binds a copy
        ' of it to ComboSection. When formcode is empty the copy holds every form's rows with an
        ' "All" row on top. Otherwise it holds only the rows whose FormNo equals formcode.
        ' ComboSection is typed as Object, so DataSource, DisplayMember and ValueMember are
        ' resolved at run time. A control without those members fails only when the call runs, and
        ' that failure is caught below as a False result.
        Dim Result As Boolean
        ' DTSection is kept between calls, so its rows are cleared before the new year's rows go
        ' in. Without this, every call would append another full set and the list would show each
        ' section again. Clear drops only the rows and keeps the columns, which the fill loop
        ' below depends on.
        DTSection.Clear()
        ' dr is declared once and reused by the fill loop. Each pass points it at a fresh row from
        ' DTSection.NewRow, and once Rows.Add runs, that row belongs to DTSection, so the next
        ' assignment to dr leaves the added row untouched. The three lists below go into one array
        ' variable declared without a size, and each list may have a different number of rows. The
        ' loop therefore reads the length with GetUpperBound(0) instead of relying on a fixed
        ' count.
        Dim dr As DataRow
        ' In the lists for years before 2026, this text fills the fifth slot of every row. For
        ' example, finyear 2020 puts "2020" in that slot.
        Dim finYearText = CType(finyear, String)
        ' Each row holds five strings, in this order: the form number ("24Q", "26Q", "27Q" or
        ' "27EQ"), the text shown in the list, the value returned on selection, a section label,
        ' and a fifth field. The fill loop copies them into DTSection by position, not by name.
        ' The order here must therefore match the order of DTSection's columns.
        Dim tdsSection1(,) As String
        ' Years 2026 and later get their own code list. Here the value is a four-digit code, and
        ' the fifth slot repeats that code in every row (for example "1001" and "1001") instead of
        ' holding the year. Years 2013 to 2025 take the next branch, and any earlier year,
        ' including the default 2009, takes the last one.
        If finyear >= 2026 Then
            ' This list has no blank row, so its first row is the 24Q "1001" entry. Rows keep the
            ' array order and are not sorted by code: "1028" follows "1038" among the 26Q rows,
            ' and "1068" sits between "1086" and "1087" among the 27EQ rows. Some codes, such as
            ' "1004" and "1058", appear under both 26Q and 27Q, so a value alone does not tell
            ' which form it came from. The codes also skip numbers, for example no row carries
            ' "1007". A doubled quote inside a literal, as in the "1050" row, shows as a single
            ' quote mark in the text.
            tdsSection1 = {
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

        ElseIf finyear >= 2013 Then
            ' In this list the value is a short code, while the fourth slot holds the section as
            ' written. For example, the row for 194C has the value "94C" and the label "194C", and
            ' 192A has the value "2AA". Code that compares the selection against a section number
            ' must read the column that matches what it compares against.
            tdsSection1 = {
                                 {"27EQ", "", "", "", finYearText},
                                 {"27EQ", "A - Alcholic liquor for human consumption", "A", "A", finYearText},
                                 {"27EQ", "B - Timber or any other forest produce (not being tedu leaves) obtained under a forest lease", "B", "B", finYearText},
                                 {"27EQ", "C - Timber obtained under any other mode other than under a forest area", "C", "C", finYearText},
                                 {"27EQ", "D - Any other forest product not being timber or tendu leaves", "D", "D", finYearText},
                                 {"27EQ", "E -Scrap", "E", "E", finYearText},
                                 {"27EQ", "F - Parking Lot", "F", "F", finYearText},
                                 {"27EQ", "G - Toll Plaza", "G", "G", finYearText},
                                 {"27EQ", "H -Mining And Quarrying", "H", "H", finYearText},
                                 {"27EQ", "I -Tendu Leaves", "I", "I", finYearText},
                                 {"27EQ", "J -Minerals, being coal or lignite or iron ore", "J", "J", finYearText},
                                 {"27EQ", "K -Sales of jewelry", "K", "K", finYearText},
                                 {"27EQ", "L -Motor vehicle/notified goods", "L", "L", finYearText},
                                 {"27EQ", "M -Sale in cash of any goods (other than bullion/jewelry)", "M", "M", finYearText},
                                 {"27EQ", "MA -Collection at source on sale of wrist watch", "MA", "MA", finYearText},
                                 {"27EQ", "MB -Collection at source on sale of art piece such as antiques, painting, sculpture", "MB", "MB", finYearText},
                                 {"27EQ", "MC -Collection at source on sale of collectibles such as coin, stamp", "MC", "MC", finYearText},
                                 {"27EQ", "MD -Collection at source on sale of yacht, rowing boat, canoe, helicopter", "MD", "MD", finYearText},
                                 {"27EQ", "ME -Collection at source on sale of pair of sunglasses", "ME", "ME", finYearText},
                                 {"27EQ", "MF -Collection at source on sale of bag such as handbag, purse", "MF", "MF", finYearText},
                                 {"27EQ", "MG -Collection at source on sale of pair of shoes", "MG", "MG", finYearText},
                                 {"27EQ", "MH -Collection at source on sale of sportswear and equipment such as golf kit, ski-wear", "MH", "MH", finYearText},
                                 {"27EQ", "MI -Collection at source on sale of home theatre system", "MI", "MI", finYearText},
                                 {"27EQ", "MJ -Collection at source on sale of horse for horse racing in race clubs and horse for polo", "MJ", "MJ", finYearText},
                                 {"27EQ", "N -Providing of any services (other than Ch-XVII-B)", "N", "N", finYearText},
                                 {"27EQ", "206C-O -TCS on purchase of overseas tour program package", "O", "O", finYearText},
                                 {"27EQ", "206C-P -TCS on remittance under LRS for educational loan taken from financial institution mentioned in section 80E", "P", "P", finYearText},
                                 {"27EQ", "206C-Q -Collection at source on remittance under LRS except for the purposes of education or medical treatment", "Q", "Q", finYearText},
                                 {"27EQ", "206C-R -Collection at source on sale of goods", "R", "R", finYearText},
                                 {"27EQ", "206C-T -Collection at source on remittance under LRS is for the purposes of education or medical treatment and not covered under Code P", "T", "T", finYearText},
                                 {"24Q", "92A (Salary payment to Govt. employees)", "92A", "92A", finYearText},
                                 {"24Q", "92B (Salary payable to Non-Govt. employees)", "92B", "92B", finYearText},
                                 {"24Q", "92C (Payments made to Union Govt. employees)", "92C", "92C", finYearText},
                                 {"24Q", "94P (Payment to Specified Senior Citizen)", "94P", "94P", finYearText},
                                 {"26Q", "192A (payment of taxable accumulated balance of provident fund)", "2AA", "192A", finYearText},
                                 {"26Q", "193 (Interest on securities to a resident)", "193", "193", finYearText},
                                 {"26Q", "194 (Dividend to a resident)", "194", "194", finYearText},
                                 {"26Q", "194A (Interest other than interest on securities to a resident)", "94A", "194A", finYearText},
                                 {"26Q", "194B Winnings from lottery or crossword puzzle, etc.", "94B", "194B", finYearText},
                                 {"26Q", "194BA Winning from Online gaming)", "9BA", "194BA", finYearText},
                                 {"26Q", "194BAP Net Winnings from online games where the net winnings are made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such net winnings are released", "4AP", "194BAP", finYearText},
                                 {"26Q", "194BB (Winning from Horse races to a resident/non-resident)", "4BB", "194BB", finYearText},
                                 {"26Q", "194BP Winnings from lottery or crossword puzzle, etc where consideration is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released", "4BP", "194BP", finYearText},
                                 {"26Q", "194C (Payment to a resident contractor/sub-contractor)", "94C", "194C", finYearText},
                                 {"26Q", "194D (Insurance commission to a resident)", "94D", "194D", finYearText},
                                 {"26Q", "194DA (Payment in respect of life insurance policy)", "4DA", "194DA", finYearText},
                                 {"26Q", "194EE (Payment in respect of deposits under National Savings Scheme, 1987 to a resident/non-resident)", "4EE", "194EE", finYearText},
                                 {"26Q", "194F (Payment on account of repurchase of units of MF or UTI to a resident/non-resident)", "94F", "194F", finYearText},
                                 {"26Q", "194G (Commission on sale of lottery tickets to a resident)", "94G", "194G", finYearText},
                                 {"26Q", "194H (Commission or brokerage to a resident)", "94H", "194H", finYearText},
                                 {"26Q", "194I (Rent to a resident)", "94I", "194I", finYearText},
                                 {"26Q", "194IA (value of consideration or stamp duty value whichever is higher)", "9IA", "194IA", finYearText},
                                 {"26Q", "194IC (Payment under joint development agreement)", "4IC", "194IC", finYearText},
                                 {"26Q", "194J (Fees for professional or technical services to a resident)", "94J", "194J", finYearText},
                                 {"26Q", "194K (TDS on Payment of Income from units of mutual fund)", "94K", "194K", finYearText},
                                 {"26Q", "194LA (Payment of compensation to a resident on acquisition of certain immovable property)", "94LA", "194LA", finYearText},
                                 {"26Q", "194LBA(1) (Income from units of a business trust)", "4BA", "194LBA(1)", finYearText},
                                 {"26Q", "194LBA(a) (Certain income in the form of interest from units of a business trust)", "BA1", "194LBA(a)", finYearText},
                                 {"26Q", "194LBA(b) (Certain income in the form of dividend from units of a business trust)", "BA2", "194LBA(b)", finYearText},
                                 {"26Q", "194LBB (Income in respect of units of investment fund)", "LBB", "194LBB", finYearText},
                                 {"26Q", "194LBC (Income from Investment in specified securitization trust u/s 115TCA)", "LBC", "194LBC", finYearText},
                                 {"26Q", "194M (Payment to resident (Individual/HUF) for carrying out any work (payment not covered in 194C and 194J))", "94M", "194M", finYearText},
                                 {"26Q", "194N Payment of certain amounts in cash other than cases covered by first proviso or third proviso", "94N", "194N", finYearText},
                                 {"26Q", "194NC Payment of certain amounts in cash to co-operative societies not covered by first proviso", "4NC", "194NC", finYearText},
                                 {"26Q", "194NF Payment of certain amounts in cash to non-filers except in case of co-operative societies", "4NF", "194NF", finYearText},
                                 {"26Q", "194NFT - Payment of certain amount in cash to non-filers being co-operative societies", "9FT", "194NFT", finYearText},
                                 {"26Q", "194O (TDS on Payments by Ecommerce Operators to E Commerce Participants)", "94O", "194O", finYearText},
                                 {"26Q", "194Q (Purchase of goods (Value exceeding 50 lakhs or more))", "94Q", "194Q", finYearText},
                                 {"26Q", "194R (TDS on benefit/perquisite pertaining to business/profession)", "94R", "194R", finYearText},
                                 {"26Q", "194RP (Benefits or perquisites of business or profession where such benefit is provided in kind)", "4RP", "194RP", finYearText},
                                 {"26Q", "194S (Deduction of tax from payment of consideration on transfer of VDA)", "94S", "194S", finYearText},
                                 {"26Q", "194SP (Payment for transfer of virtual digital asset where payment is in kind)", "4SP", "194SP", finYearText},
                                 {"26Q", "194T (Payments to partners of firms)", "94T", "194T", finYearText},
                                 {"27Q", "192A (payment of taxable accumulated balance of provident fund)", "2AA", "192A", finYearText},
                                 {"27Q", "194B (Winnings from lottery or crossword puzzle, etc)", "94B", "194B", finYearText},
                                 {"27Q", "194BA (Winning from Online gaming)", "9BA", "194BA", finYearText},
                                 {"27Q", "194BB (Winnings from horse race)", "4BB", "194BB", finYearText},
                                 {"27Q", "194BP (Winnings from  lottery or crossword puzzle, etc where consideration is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released)", "4BP", "194BP", finYearText},
                                 {"27Q", "194BP (Net Winnings from online games where the net winnings are made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such net winnings are released)", "4AP", "194BAP", finYearText},
                                 {"27Q", "194E (Payment to a non-resident sportsman or sports association)", "94E", "194E", finYearText},
                                 {"27Q", "194F (Payment on account of repurchase of units of MF or UTI to a resident/non-resident)", "94F", "194F", finYearText},
                                 {"27Q", "194G (Commission on sale of lottery tickets to a resident/non-resident)", "94G", "194G", finYearText},
                                 {"27Q", "194LB (194LB (Interest payable to non-resident by an  infrastructure debt bond)", "4LB", "194LB", finYearText},
                                 {"27Q", "194LBA(2) (Income from units of a business trust)", "4BA", "194LBA(2)", finYearText},
                                 {"27Q", "194LBA(3) (Income from units of a business trust)", "4BA3", "194LBA(3)", finYearText},
                                 {"27Q", "194LBA(a) (Income referred to in section 10(23FC)(a) from units of a business trust, 194LBA)", "BA1", "194LBA(a)", finYearText},
                                 {"27Q", "194LBA(b) (Income referred to in section 10(23FC)(b) from units of a business trust AND 194LBA)", "BA2", "194LBA(b)", finYearText},
                                 {"27Q", "194LBA(c) (Income referred to in section 10(23FCA) from units of a business trust)", "BA3", "194LBA(c)", finYearText},
                                 {"27Q", "194LBB (Income in respect of units of investment fund)", "LBB", "194LBB", finYearText},
                                 {"27Q", "194LC (Income by way of interest from Indian company engaged in certain business)", "4LC", "194LC", finYearText},
                                 {"27Q", "194LC(2)(i) (Income under clause (i) and (ia) of sub-section (2) of section 194LC)", "LC1", "194LC(2)(i)", finYearText},
                                 {"27Q", "194LC(2)(ib) (Income under clause (ib) of sub-section (2) of section 194LC)", "LC2", "194LC(2)(ib)", finYearText},
                                 {"27Q", "194LC(2)(ic) (Income under clause (ic) of sub-section (2) of section 194LC)", "LC3", "194LC(2)(ic)", finYearText},
                                 {"27Q", "194LD (Interest on a rupee denominated bond of an Indian company or government security)", "4LD", "194LD", finYearText},
                                 {"27Q", "194N (Payment of certain amount in cash)", "94N", "194N", finYearText},
                                 {"27Q", "194NC (Payment of certain amounts in cash to co-operative societies not covered by first proviso)", "4NC", "194NC", finYearText},
                                 {"27Q", "194NF (Payment of certain amount in cash)", "4NF", "194NF", finYearText},
                                 {"27Q", "194NFT (First Proviso read with Third Proviso- Payment of certain amount in cash to non-filers being co-operative societies)", "9FT", "194NFT", finYearText},
                                 {"27Q", "194T (Payments to partners of firms)", "94T", "194T", finYearText},
                                 {"27Q", "195 (Payment of other sum to a non-resident)", "195", "195", finYearText},
                                 {"27Q", "196B (Income from units (including long-term capital gains on transfer of such units) to an offshore fund)", "96B", "196B", finYearText},
                                 {"27Q", "196C (Income from foreign currency bonds or GDR (including long-term capital gains on transfer of such bonds) (not being dividend))", "96C", "196C", finYearText},
                                 {"27Q", "196D (Income from Foreign Institutional Investors from securities (not being dividend, short-term or long-term capital gain))", "96D", "196D", finYearText},
                                 {"27Q", "196D(1A) - Income of specified fund from securities referred to in clause (a) of sub-section (1) of section 115AD (other than interest income referred to in section 194LD)", "6DA", "196D(1A)", finYearText},
                                 {"27Q", "194LBC(2) (Income from Investment in specified securitization trust u/s 115TCA)", "LBC", "194LBC(2)", finYearText}
                                }
        Else
            ' Years before 2013, including the default 2009, get this list. As written, it holds
            ' the same rows as the 2013 to 2025 list, so a code that should change for both
            ' periods has to be edited in both places.
            tdsSection1 = {
                                 {"27EQ", "", "", "", finYearText},
                                 {"27EQ", "A - Alcholic liquor for human consumption", "A", "A", finYearText},
                                 {"27EQ", "B - Timber or any other forest produce (not being tedu leaves) obtained under a forest lease", "B", "B", finYearText},
                                 {"27EQ", "C - Timber obtained under any other mode other than under a forest area", "C", "C", finYearText},
                                 {"27EQ", "D - Any other forest product not being timber or tendu leaves", "D", "D", finYearText},
                                 {"27EQ", "E -Scrap", "E", "E", finYearText},
                                 {"27EQ", "F - Parking Lot", "F", "F", finYearText},
                                 {"27EQ", "G - Toll Plaza", "G", "G", finYearText},
                                 {"27EQ", "H -Mining And Quarrying", "H", "H", finYearText},
                                 {"27EQ", "I -Tendu Leaves", "I", "I", finYearText},
                                 {"27EQ", "J -Minerals, being coal or lignite or iron ore", "J", "J", finYearText},
                                 {"27EQ", "K -Sales of jewelry", "K", "K", finYearText},
                                 {"27EQ", "L -Motor vehicle/notified goods", "L", "L", finYearText},
                                 {"27EQ", "M -Sale in cash of any goods (other than bullion/jewelry)", "M", "M", finYearText},
                                 {"27EQ", "MA -Collection at source on sale of wrist watch", "MA", "MA", finYearText},
                                 {"27EQ", "MB -Collection at source on sale of art piece such as antiques, painting, sculpture", "MB", "MB", finYearText},
                                 {"27EQ", "MC -Collection at source on sale of collectibles such as coin, stamp", "MC", "MC", finYearText},
                                 {"27EQ", "MD -Collection at source on sale of yacht, rowing boat, canoe, helicopter", "MD", "MD", finYearText},
                                 {"27EQ", "ME -Collection at source on sale of pair of sunglasses", "ME", "ME", finYearText},
                                 {"27EQ", "MF -Collection at source on sale of bag such as handbag, purse", "MF", "MF", finYearText},
                                 {"27EQ", "MG -Collection at source on sale of pair of shoes", "MG", "MG", finYearText},
                                 {"27EQ", "MH -Collection at source on sale of sportswear and equipment such as golf kit, ski-wear", "MH", "MH", finYearText},
                                 {"27EQ", "MI -Collection at source on sale of home theatre system", "MI", "MI", finYearText},
                                 {"27EQ", "MJ -Collection at source on sale of horse for horse racing in race clubs and horse for polo", "MJ", "MJ", finYearText},
                                 {"27EQ", "N -Providing of any services (other than Ch-XVII-B)", "N", "N", finYearText},
                                 {"27EQ", "206C-O -TCS on purchase of overseas tour program package", "O", "O", finYearText},
                                 {"27EQ", "206C-P -TCS on remittance under LRS for educational loan taken from financial institution mentioned in section 80E", "P", "P", finYearText},
                                 {"27EQ", "206C-Q -Collection at source on remittance under LRS except for the purposes of education or medical treatment", "Q", "Q", finYearText},
                                 {"27EQ", "206C-R -Collection at source on sale of goods", "R", "R", finYearText},
                                 {"27EQ", "206C-T -Collection at source on remittance under LRS is for the purposes of education or medical treatment and not covered under Code P", "T", "T", finYearText},
                                 {"24Q", "92A (Salary payment to Govt. employees)", "92A", "92A", finYearText},
                                 {"24Q", "92B (Salary payable to Non-Govt. employees)", "92B", "92B", finYearText},
                                 {"24Q", "92C (Payments made to Union Govt. employees)", "92C", "92C", finYearText},
                                 {"24Q", "94P (Payment to Specified Senior Citizen)", "94P", "94P", finYearText},
                                 {"26Q", "192A (payment of taxable accumulated balance of provident fund)", "2AA", "192A", finYearText},
                                 {"26Q", "193 (Interest on securities to a resident)", "193", "193", finYearText},
                                 {"26Q", "194 (Dividend to a resident)", "194", "194", finYearText},
                                 {"26Q", "194A (Interest other than interest on securities to a resident)", "94A", "194A", finYearText},
                                 {"26Q", "194B Winnings from lottery or crossword puzzle, etc.", "94B", "194B", finYearText},
                                 {"26Q", "194BA Winning from Online gaming)", "9BA", "194BA", finYearText},
                                 {"26Q", "194BAP Net Winnings from online games where the net winnings are made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such net winnings are released", "4AP", "194BAP", finYearText},
                                 {"26Q", "194BB (Winning from Horse races to a resident/non-resident)", "4BB", "194BB", finYearText},
                                 {"26Q", "194BP Winnings from lottery or crossword puzzle, etc where consideration is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released", "4BP", "194BP", finYearText},
                                 {"26Q", "194C (Payment to a resident contractor/sub-contractor)", "94C", "194C", finYearText},
                                 {"26Q", "194D (Insurance commission to a resident)", "94D", "194D", finYearText},
                                 {"26Q", "194DA (Payment in respect of life insurance policy)", "4DA", "194DA", finYearText},
                                 {"26Q", "194EE (Payment in respect of deposits under National Savings Scheme, 1987 to a resident/non-resident)", "4EE", "194EE", finYearText},
                                 {"26Q", "194F (Payment on account of repurchase of units of MF or UTI to a resident/non-resident)", "94F", "194F", finYearText},
                                 {"26Q", "194G (Commission on sale of lottery tickets to a resident)", "94G", "194G", finYearText},
                                 {"26Q", "194H (Commission or brokerage to a resident)", "94H", "194H", finYearText},
                                 {"26Q", "194I (Rent to a resident)", "94I", "194I", finYearText},
                                 {"26Q", "194IA (value of consideration or stamp duty value whichever is higher)", "9IA", "194IA", finYearText},
                                 {"26Q", "194IC (Payment under joint development agreement)", "4IC", "194IC", finYearText},
                                 {"26Q", "194J (Fees for professional or technical services to a resident)", "94J", "194J", finYearText},
                                 {"26Q", "194K (TDS on Payment of Income from units of mutual fund)", "94K", "194K", finYearText},
                                 {"26Q", "194LA (Payment of compensation to a resident on acquisition of certain immovable property)", "94LA", "194LA", finYearText},
                                 {"26Q", "194LBA(1) (Income from units of a business trust)", "4BA", "194LBA(1)", finYearText},
                                 {"26Q", "194LBA(a) (Certain income in the form of interest from units of a business trust)", "BA1", "194LBA(a)", finYearText},
                                 {"26Q", "194LBA(b) (Certain income in the form of dividend from units of a business trust)", "BA2", "194LBA(b)", finYearText},
                                 {"26Q", "194LBB (Income in respect of units of investment fund)", "LBB", "194LBB", finYearText},
                                 {"26Q", "194LBC (Income from Investment in specified securitization trust u/s 115TCA)", "LBC", "194LBC", finYearText},
                                 {"26Q", "194M (Payment to resident (Individual/HUF) for carrying out any work (payment not covered in 194C and 194J))", "94M", "194M", finYearText},
                                 {"26Q", "194N Payment of certain amounts in cash other than cases covered by first proviso or third proviso", "94N", "194N", finYearText},
                                 {"26Q", "194NC Payment of certain amounts in cash to co-operative societies not covered by first proviso", "4NC", "194NC", finYearText},
                                 {"26Q", "194NF Payment of certain amounts in cash to non-filers except in case of co-operative societies", "4NF", "194NF", finYearText},
                                 {"26Q", "194NFT - Payment of certain amount in cash to non-filers being co-operative societies", "9FT", "194NFT", finYearText},
                                 {"26Q", "194O (TDS on Payments by Ecommerce Operators to E Commerce Participants)", "94O", "194O", finYearText},
                                 {"26Q", "194Q (Purchase of goods (Value exceeding 50 lakhs or more))", "94Q", "194Q", finYearText},
                                 {"26Q", "194R (TDS on benefit/perquisite pertaining to business/profession)", "94R", "194R", finYearText},
                                 {"26Q", "194RP (Benefits or perquisites of business or profession where such benefit is provided in kind)", "4RP", "194RP", finYearText},
                                 {"26Q", "194S (Deduction of tax from payment of consideration on transfer of VDA)", "94S", "194S", finYearText},
                                 {"26Q", "194SP (Payment for transfer of virtual digital asset where payment is in kind)", "4SP", "194SP", finYearText},
                                 {"26Q", "194T (Payments to partners of firms)", "94T", "194T", finYearText},
                                 {"27Q", "192A (payment of taxable accumulated balance of provident fund)", "2AA", "192A", finYearText},
                                 {"27Q", "194B (Winnings from lottery or crossword puzzle, etc)", "94B", "194B", finYearText},
                                 {"27Q", "194BA (Winning from Online gaming)", "9BA", "194BA", finYearText},
                                 {"27Q", "194BB (Winnings from horse race)", "4BB", "194BB", finYearText},
                                 {"27Q", "194BP (Winnings from  lottery or crossword puzzle, etc where consideration is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released)", "4BP", "194BP", finYearText},
                                 {"27Q", "194BP (Net Winnings from online games where the net winnings are made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such net winnings are released)", "4AP", "194BAP", finYearText},
                                 {"27Q", "194E (Payment to a non-resident sportsman or sports association)", "94E", "194E", finYearText},
                                 {"27Q", "194F (Payment on account of repurchase of units of MF or UTI to a resident/non-resident)", "94F", "194F", finYearText},
                                 {"27Q", "194G (Commission on sale of lottery tickets to a resident/non-resident)", "94G", "194G", finYearText},
                                 {"27Q", "194LB (194LB (Interest payable to non-resident by an  infrastructure debt bond)", "4LB", "194LB", finYearText},
                                 {"27Q", "194LBA(2) (Income from units of a business trust)", "4BA", "194LBA(2)", finYearText},
                                 {"27Q", "194LBA(3) (Income from units of a business trust)", "4BA3", "194LBA(3)", finYearText},
                                 {"27Q", "194LBA(a) (Income referred to in section 10(23FC)(a) from units of a business trust, 194LBA)", "BA1", "194LBA(a)", finYearText},
                                 {"27Q", "194LBA(b) (Income referred to in section 10(23FC)(b) from units of a business trust AND 194LBA)", "BA2", "194LBA(b)", finYearText},
                                 {"27Q", "194LBA(c) (Income referred to in section 10(23FCA) from units of a business trust)", "BA3", "194LBA(c)", finYearText},
                                 {"27Q", "194LBB (Income in respect of units of investment fund)", "LBB", "194LBB", finYearText},
                                 {"27Q", "194LC (Income by way of interest from Indian company engaged in certain business)", "4LC", "194LC", finYearText},
                                 {"27Q", "194LC(2)(i) (Income under clause (i) and (ia) of sub-section (2) of section 194LC)", "LC1", "194LC(2)(i)", finYearText},
                                 {"27Q", "194LC(2)(ib) (Income under clause (ib) of sub-section (2) of section 194LC)", "LC2", "194LC(2)(ib)", finYearText},
                                 {"27Q", "194LC(2)(ic) (Income under clause (ic) of sub-section (2) of section 194LC)", "LC3", "194LC(2)(ic)", finYearText},
                                 {"27Q", "194LD (Interest on a rupee denominated bond of an Indian company or government security)", "4LD", "194LD", finYearText},
                                 {"27Q", "194N (Payment of certain amount in cash)", "94N", "194N", finYearText},
                                 {"27Q", "194NC (Payment of certain amounts in cash to co-operative societies not covered by first proviso)", "4NC", "194NC", finYearText},
                                 {"27Q", "194NF (Payment of certain amount in cash)", "4NF", "194NF", finYearText},
                                 {"27Q", "194NFT (First Proviso read with Third Proviso- Payment of certain amount in cash to non-filers being co-operative societies)", "9FT", "194NFT", finYearText},
                                 {"27Q", "194T (Payments to partners of firms)", "94T", "194T", finYearText},
                                 {"27Q", "195 (Payment of other sum to a non-resident)", "195", "195", finYearText},
                                 {"27Q", "196B (Income from units (including long-term capital gains on transfer of such units) to an offshore fund)", "96B", "196B", finYearText},
                                 {"27Q", "196C (Income from foreign currency bonds or GDR (including long-term capital gains on transfer of such bonds) (not being dividend))", "96C", "196C", finYearText},
                                 {"27Q", "196D (Income from Foreign Institutional Investors from securities (not being dividend, short-term or long-term capital gain))", "96D", "196D", finYearText},
                                 {"27Q", "196D(1A) - Income of specified fund from securities referred to in clause (a) of sub-section (1) of section 115AD (other than interest income referred to in section 194LD)", "6DA", "196D(1A)", finYearText},
                                 {"27Q", "194LBC(2) (Income from Investment in specified securitization trust u/s 115TCA)", "LBC", "194LBC(2)", finYearText}
                                }
        End If
        ' Add  TDS Secction for New Year
        For i As Integer = 0 To tdsSection1.GetUpperBound(0)
            ' NewRow takes DTSection's current column set, so each row gets exactly the columns
            ' the table was built with.
            dr = DTSection.NewRow
            ' The loop runs over DTSection's columns, not over the five slots of the array. If
            ' DTSection has fewer than five columns, the trailing slots are never copied. If it
            ' has more than five, tdsSection1(i, j) goes past the end of the row and throws.
            For j As Integer = 0 To DTSection.Columns.Count - 1
                ' Values are placed by column position. For example, slot 2 ("1001" or "94C")
                ' lands in the table's third column, whatever that column is named.
                dr(j) = tdsSection1(i, j)
            Next
            ' Rows are added in the array's order. After this loop DTSection always holds the
            ' whole year's list for every form, whatever formcode is. The filtering below works on
            ' a separate table.
            DTSection.Rows.Add(dr)
        Next i
        ' False is set before the Try block so that any failure while copying or binding returns
        ' False. Only a run that reaches the end of the Try block sets it to True.
        Result = False
        ' The list is bound to this separate table, never to DTSection itself. The next call
        ' clears and refills DTSection, and because of this separation that does not empty a list
        ' that is already showing the earlier result.
        Dim DTCopy As New DataTable
        ' In the empty formcode branch, the DataTable created with New just above is replaced by
        ' the result of Copy, and the empty one is simply dropped. With a non-empty formcode,
        ' DataTable.Select compares strings without regard to case unless DTSection.CaseSensitive
        ' has been set to True, so "26q" selects the same rows as "26Q". A formcode that matches
        ' no row, such as "99Q", is not an error: the bound table has four columns and no rows,
        ' and the result is still True. If DTSection has no FormNo column, Select throws before
        ' DataSource is assigned, so the control keeps its earlier contents.
        Try
            ' Comparing a String with "" using = in Visual Basic also treats Nothing as equal. A
            ' formcode of Nothing therefore gives the full list with "All", the same as an empty
            ' string.
            If formcode = "" Then
                ' Copy brings both the columns and the rows. The "All" row inserted next goes only
                ' into this copy, so DTSection never contains it.
                DTCopy = DTSection.Copy
                ' NewRow on the copy gives the "All" row the same columns as the copied table.
                Dim drselect As DataRow = DTCopy.NewRow
                ' Four "All" strings fill the first four columns. The displayed text and the value
                ' are then both "All", so a caller can test the selected value against "All" to
                ' tell the whole-list choice from a section.
                Dim arr() As String = {"All", "All", "All", "All"}
                ' ItemArray places the four strings into the first four columns in order. If
                ' DTSection has five columns, the fifth column of the "All" row keeps the value
                ' NewRow gave it, which is DBNull unless that column has a DefaultValue. In the
                ' 2020 list every other row holds "2020" there, so code that reads that column
                ' from the selected row must expect a null when "All" is chosen. If the table has
                ' fewer than four columns, this assignment throws an ArgumentException. The Catch
                ' below swallows it, the copy is never bound, and the method returns False.
                drselect.ItemArray = arr
                ' Inserting at index 0 puts "All" above every form's rows, ahead of the blank 27EQ
                ' entry in the pre-2026 lists.
                DTCopy.Rows.InsertAt(drselect, 0)
                ' The full list includes rows of every form. A value that occurs under more than
                ' one form appears more than once here.
                ComboSection.DataSource = DTCopy
            Else
                ' The filtered table is built from scratch with four named columns. Add with only
                ' a name creates String columns, matching the strings copied in from DTSection.
                DTCopy.Columns.Add("FormNo")
                ' DisplayMember below binds to this name, so it must match the name of the
                ' descriptive column in DTSection.
                DTCopy.Columns.Add("SectionCode")
                ' ValueMember below binds to this name, so it must match the name of the value
                ' column in DTSection.
                DTCopy.Columns.Add("Value")
                ' This column receives the section label from DTSection's column of the same name.
                ' Any DTSection column not named here, such as a fifth column holding the year or
                ' code, is left out of the filtered list.
                DTCopy.Columns.Add("SectionCode1")
                ' Single quotes in formcode are doubled before the value is placed inside the
                ' quoted filter expression. A code containing a quote is then compared as literal
                ' text instead of ending the string early and breaking the expression.
                Dim rowsFiltered As DataRow() = DTSection.Select("FormNo='" & formcode.Replace("'", "''") & "'")
                ' Only rows for the one form are copied. Unlike the full list, this list gets no
                ' "All" row.
                For Each row In rowsFiltered
                    ' ImportRow copies values into columns with the same names. Columns present
                    ' only in DTSection are dropped, and the four named columns above are filled
                    ' from their namesakes.
                    DTCopy.ImportRow(row)
                Next row
                ' The bound table is a new instance on each call, so lists filled by earlier calls
                ' keep their own rows.
                ComboSection.DataSource = DTCopy
            End If
            ' The list shows the descriptive text. For example, a 26Q entry reads "194C (Payment
            ' to a resident contractor/sub-contractor)" in the earlier lists.
            ComboSection.DisplayMember = "SectionCode"
            ' The selected value is the short code ("94C" or "1023"), not the section label. For
            ' rows that share a value, such as the 27Q "1057" rows, the value alone cannot say
            ' which of them was picked.
            ComboSection.ValueMember = "Value"
            ' This point is reached only if the copy, the filter and all three late-bound
            ' assignments succeeded.
            Result = True
        Catch ex As Exception

        End Try

        ' False means an exception was thrown inside the Try block and discarded without any
        ' message. In that case DTSection is already filled, but the list may be unbound or only
        ' partly set up. An error in the fill loop above never reaches this line, because it
        ' leaves the method as an exception.
        Return Result
    End Function


End Class
