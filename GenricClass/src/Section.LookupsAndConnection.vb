' Keeps a table of section entries, one row per form and section with a description, a numeric
' code, a short section reference and a year column, built in the constructor from a literal
' array. The lookup functions map between these columns by filtering the table and returning the
' first match; most of them first replace the table with the result of
' UpdateDataTableForSectionCode. FillSectionRevised binds the whole table, or only one form's
' rows, to a list control. The shared members read and decode a connection string from the
' configuration file beside the executable, and run scalar queries on the shared conn and cmd,
' closing the connection after each attempt. Most failures are swallowed and come back as an empty
' string or False.
Imports System.IO
Imports System.Text
Imports System.Data
Imports System.Data.OleDb
Imports System.Xml

Partial Public Class Section
    ''' <summary>
    ''' Instance table with columns FormNo, SectionCode (description text), Value (numeric code),
    ''' SectionCode1 (short section reference) and finyear. The constructor fills it, every lookup
    ''' reads it, and all of them except getDisplayMemFromValue and getDisplaySection reassign it
    ''' before searching, so its contents after a lookup are whatever UpdateDataTableForSectionCode
    ''' returned.
    ''' </summary>
    Public DTSection As New DataTable
    Dim connectionString As String = ""
    ''' <summary>
    ''' Looks up a row by its short section reference and returns the description. With the
    ''' constructor's table, "392-A" gives "392 - Payments made to Govt. employees other than Union
    ''' Govt. employees". DataTable string comparison is case-insensitive by default, so "392-a"
    ''' matches the same row.
    ''' </summary>
    Public Function getTextFormCode(ByVal valSec As String) As String
        Dim DisplayMem As String = ""
        Try
            ' This is the only lookup that refreshes the table inside the Try. An exception from
            ' UpdateDataTableForSectionCode is therefore swallowed here, and the function returns
            ' "".
            DTSection = UpdateDataTableForSectionCode(valSec)
            ' The input is placed inside single quotes in the filter expression. A value that
            ' itself contains a quote makes the expression invalid, and the Catch turns that into
            ' an empty result.
            Dim rows() As DataRow = DTSection.Select("SectionCode1 ='" & valSec & "'")
            If rows.Length > 0 Then
                ' Several rows can match, and only the first in table order is used.
                ' Convert.ToString turns a DBNull cell into "".
                DisplayMem = Convert.ToString(rows(0).Item("SectionCode"))
            End If
        Catch ex As Exception
        End Try
        Return DisplayMem
    End Function
    ''' <summary>
    ''' Despite the name, this looks up by the numeric Value column and returns the description. For
    ''' "1004" both the 26Q and 27Q rows match, and the 26Q row comes first, so its description is
    ''' returned.
    ''' </summary>
    Public Function getTextFormValue(ByVal valSec As String) As String
        Dim DisplayMem As String = ""
        ' Reassigning the table sits outside the Try. An exception from
        ' UpdateDataTableForSectionCode reaches the caller instead of becoming "", and the same
        ' holds for the next three lookups.
        DTSection = UpdateDataTableForSectionCode(valSec)
        Try
            ' Value codes repeat across forms and within 27Q; for example, 1057 is on eighteen
            ' rows. Only rows(0) is read, so the earliest row in the table decides the result.
            Dim rows() As DataRow = DTSection.Select("Value ='" & valSec & "'")
            If rows.Length > 0 Then
                DisplayMem = Convert.ToString(rows(0).Item("SectionCode"))
            End If
        Catch ex As Exception
        End Try
        Return DisplayMem
    End Function
    ''' <summary>
    ''' Reverse of getTextFormValue: looks up by description and returns the numeric code.
    ''' Descriptions are not unique. The text "393(2) - Any income in respect of securities referred
    ''' to in section 210(1) [Table: Sl. No. 1]." appears with 1055 and with 1056, and this returns
    ''' "1055" because that row is earlier.
    ''' </summary>
    Public Function getValueFormText(ByVal valSec As String) As String
        Dim DisplayMem As String = ""
        DTSection = UpdateDataTableForSectionCode(valSec)
        Try
            ' Matching is on the whole description text, so a trimmed, shortened or reworded
            ' description finds no row and yields "".
            Dim rows() As DataRow = DTSection.Select("SectionCode ='" & valSec & "'")
            If rows.Length > 0 Then
                DisplayMem = Convert.ToString(rows(0).Item("Value"))
            End If
        Catch ex As Exception
        End Try
        Return DisplayMem
    End Function
    ''' <summary>
    ''' Looks up by short section reference and returns the numeric code. References are shared by
    ''' several rows. "393(1)-4(ii)" is on the rows for 1014 and 1015, so the result is "1014";
    ''' "394(1)-3" is on three rows and gives "1070".
    ''' </summary>
    Public Function getValueFormCode(ByVal valSec As String) As String
        Dim DisplayMem As String = ""
        DTSection = UpdateDataTableForSectionCode(valSec)
        Try
            ' Filters on SectionCode1, the same column getTextFormCode uses, so the two functions
            ' return different columns of the same first matching row.
            Dim rows() As DataRow = DTSection.Select("SectionCode1 ='" & valSec & "'")
            If rows.Length > 0 Then
                DisplayMem = Convert.ToString(rows(0).Item("Value"))
            End If
        Catch ex As Exception
        End Try
        Return DisplayMem
    End Function
    ''' <summary>
    ''' Returns the FormNo of the first row whose Value equals the input. Codes used under two forms
    ''' resolve to the earlier one: "1059" is in both 26Q and 27Q and gives "26Q", while "1039"
    ''' exists only under 27Q and gives "27Q".
    ''' </summary>
    Public Function getFormCodeFromvalue(ByVal valSec As String) As String
        Dim DisplayMem As String = ""
        DTSection = UpdateDataTableForSectionCode(valSec)
        Try
            ' A code not present in the table leaves DisplayMem at "", which the caller cannot
            ' tell apart from a failed filter.
            Dim rows() As DataRow = DTSection.Select("Value ='" & valSec & "'")
            If rows.Length > 0 Then
                DisplayMem = Convert.ToString(rows(0).Item("FormNo"))
            End If
        Catch ex As Exception
        End Try
        Return DisplayMem
    End Function
    ''' <summary>
    ''' Unlike the lookups above, this reads the current table without refreshing it. Its answer
    ''' depends on the last table assigned by the constructor or an earlier lookup. With the
    ''' constructor's table, "1057" gives "393(2)-17(a)".
    ''' </summary>
    Public Function getDisplayMemFromValue(ByVal DisplayText As String) As String
        Dim DisplayMem As String = ""
        Try
            ' The argument is matched against the numeric Value column, not against any text
            ' column, whatever the parameter name suggests.
            Dim rows() As DataRow = DTSection.Select("Value ='" & DisplayText & "'")
            If rows.Length > 0 Then
                DisplayMem = Convert.ToString(rows(0).Item("SectionCode1"))
            End If
        Catch ex As Exception
        End Try
        Return DisplayMem
    End Function
    ''' <summary>
    ''' Performs the same filter and returns the same column as getDisplayMemFromValue, so for a
    ''' given table both return the same string for the same input.
    ''' </summary>
    Public Function getDisplaySection(ByVal DisplayText As String) As String
        Dim DisplayMem As String = ""
        Try
            Dim rows() As DataRow = DTSection.Select("Value ='" & DisplayText & "'")
            If rows.Length > 0 Then
                DisplayMem = Convert.ToString(rows(0).Item("SectionCode1"))
            End If
        Catch ex As Exception
        End Try
        Return DisplayMem
    End Function
    ''' <summary>
    ''' Builds the initial table. The column order added here must line up with the positions in
    ''' each array row, because values are copied by index rather than by name.
    ''' </summary>
    Public Sub New()
        Try
            ' Columns are added without a type, so every cell holds a String, and filters compare
            ' text; a Value of "1001" is a string, not a number.
            DTSection.Columns.Add("FormNo")
            DTSection.Columns.Add("SectionCode")
            DTSection.Columns.Add("Value")
            DTSection.Columns.Add("SectionCode1")
            ' finyear is the fifth column. In the array the fifth entry of each row repeats the
            ' third, so finyear holds the same text as Value.
            DTSection.Columns.Add("finyear")

            Dim rowDT As DataRow
            ' Two-dimensional array with five entries per row: form, description, numeric code,
            ' short reference and the finyear text. Row order matters because every lookup takes
            ' the first match, and several code, reference and description values occur on more
            ' than one row.
            Dim arr As String(,) = {{"24Q", "392 - Payments made to Govt. employees other than Union Govt. employees", "1001", "392-A", "1001"}, _
                                     {"24Q", "392 - Payments made to employees other than Govt. employees", "1002", "392-B", "1002"}, _
                                     {"24Q", "392 - Payments made to Union Govt. employees.Applicable from for statement pertaining to FY 2013-14 onwards.", "1003", "392-C", "1003"},
                                    {"24Q", "393(1) - Deduction of tax in case of specified senior citizens.Applicable from for statement pertaining to FY 2021-22 onwards.", "1032", "393(1)-8(iii)", "1032"},
                                     {"26Q", "392(7) - Any payment of accumulated balance due to an employee", "1004", "392(7)--", "1004"}, _
                                     {"26Q", "393(1) - Commission or brokerage - insurance", "1005", "393(1)-1(i)", "1005"}, _
                                     {"26Q", "393(1) - Commission or Brokerage - others", "1006", "393(1)-1(ii)", "1006"}, _
                                     {"26Q", "393(1) - Rent on machinery etc.- specified person", "1008", "393(1)-2(ii).D(a)", "1008"}, _
                                     {"26Q", "393(1) - Rent other than machinery etc.- specified person", "1009", "393(1)-2(ii).D(b)", "1009"}, _
                                     {"26Q", "393(1) - Payment on any consideration, not being consideration in kind, under the agreement referred to in section 67(14).", "1011", "393(1)-3(ii)", "1011"}, _
                                     {"26Q", "393(1) - Payment of Compensation on Acquisition of Certain Immovable Property", "1012", "393(1)-3(iii)", "1012"}, _
                                     {"26Q", "393(1) - Certain income in the form of interest from units of a business trust to a resident unit holder", "1014", "393(1)-4(ii)", "1014"}, _
                                     {"26Q", "393(1) - Certain income in the form of dividend from units of a business trust to a resident unit holder", "1015", "393(1)-4(ii)", "1015"}, _
                                     {"26Q", "393(1) - Any income, other than that proportion of income which is exempt under Schedule V [Table: Sl. No. 2], in respect of units of an investment fund specified in section 224, payable to its unitholder.", "1017", "393(1)-4(iii)", "1017"}, _
                                     {"26Q", "393(1) - Any income, in respect of an investment in a securitisation trust specified in section 221 to an investor.", "1018", "393(1)-4(iv)", "1018"}, _
                                     {"26Q", "393(1) - Any income by way of Interest on securities", "1019", "393(1)-5(i)", "1019"}, _
                                     {"26Q", "393(1) - Any income by way of interest other than interest on securities, in case of deductee/payee is a senior citizen", "1020", "393(1)-5(ii).D(a)", "1020"}, _
                                     {"26Q", "393(1) - Any income by way of interest other than interest on securities, in case of deductee/payee is other than senior citizen", "1021", "393(1)-5(ii).D(b)", "1021"}, _
                                     {"26Q", "393(1) - Any income being interest other than interest on securities", "1022", "393(1)-5(iii)", "1022"}, _
                                     {"26Q", "393(1) - Any sum for carrying out any work (including supply of labour for carrying out any work) in pursuance of a contract between the contractor and a designated person – if contractor is individual or Hindu undivided family", "1023", "393(1)-6(i).D(a)", "1023"}, _
                                     {"26Q", "393(1) - Any sum for carrying out any work (including supply of labour for carrying out any work) in pursuance of a contract between the contractor and a designated person – if contractor is a person other than individual or Hindu undivided family", "1024", "393(1)-6(i).D(b)", "1024"}, _
                                     {"26Q", "393(1) - Any sum by way of–– (a) fees for technical services (not being a professional services); or (b) royalty in the nature of consideration for sale, distribution or exhibition of cinematographic films; or (c) payee, engaged only in the business of operation of call centre", "1026", "393(1)-6(iii).D(a)", "1026"}, _
                                     {"26Q", "393(1) - Any sum by way of–– (a) fees for professional services; or (b) any sum referred to in section 26(2)(h)", "1027", "393(1)-6(iii).D(b)", "1027"}, _
                                     {"26Q", "393(1) - Any dividends (including on preference shares) declared.", "1029", "393(1)-7", "1029"}, _
                                     {"26Q", "393(1) - Any sum for purchase of any goods", "1031", "393(1)-8(ii)", "1031"}, _
                                     {"26Q", "393(1) - Any benefit or perquisite, whether convertible into money or not, arising from business or the exercise of a profession of any resident.", "1033", "393(1)-8(iv)", "1033"}, _
                                     {"26Q", "393(1) - Any sum by way of consideration for transfer of a virtual digital asset by other than Individual or Hindu Undivided Family. ", "1037", "393(1)-8(vi)", "1037"}, _
                                     {"26Q", "393(1) - Any sum by way of consideration, whether in cash or in kind or partly in cash and partly in kind, for transfer of a virtual digital asset. ", "1038", "393(1)-8(vi)-Note 6", "1038"}, _
                                     {"26Q", "393(1) - Any sum by way of remuneration or fees or commission by whatever name called, other than those on which tax is deductible under section 392, to a director of a company", "1028", "393(1)-6(iii).D(b)", "1028"}, _
                                     {"26Q", "393(1) - Any sum under a life insurance policy, including the sum allocated as bonus on such policy, other than the amount not includible in the total income under Schedule II [Table: Sl. No. 2]", "1030", "393(1)-8(i)", "1030"}, _
                                     {"26Q", "393(1) - Benefits or perquisites of business or profession where such benefit is provided in kind or where part in cash is not sufficient to meet tax liability and tax required to be deducted is paid before such benefit is released", "1034", "393(1)-8(iv)-Note 6", "1034"}, _
                                     {"26Q", "393(1) - Sale of goods or provision of services by an e-commerce participant, facilitated by an e-commerce operator through its digital or electronic facility or platform. - any e commerce operator", "1035", "393(1)-8(v)", "1035"}, _
                                     {"26Q", "393(3) - Any income by way of winnings (other than winnings from Sl. No. 2 of the table at section 393(3)) from–– (a) any lottery; or (b) crossword puzzle; or (c) card game and other game of any sort; or (d) gambling or betting of any form or nature whatsoever", "1058", "393(3)-1", "1058"}, _
                                     {"26Q", "393(3) - Any income by way of winnings (other than winnings from Sl. No. 2 of the table at section 393(3)) from–– (a) any lottery; or (b) crossword puzzle; or (c) card game and other game of any sort; or (d) gambling or betting of any form or nature whatsoever where consideration, is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released", "1059", "393(3)-1-Note 2", "1059"}, _
                                     {"26Q", "393(3) - Any income by way of winnings from online game.", "1060", "393(3)-2", "1060"}, _
                                     {"26Q", "393(3) - Any income by way of winnings from online games, is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released", "1061", "393(3)-2-Note 2", "1061"}, _
                                     {"26Q", "393(3) - Any income by way of winnings from any horse race.", "1062", "393(3)-3", "1062"}, _
                                     {"26Q", "393(3) - Any income, credited or paid to a person, who is or has been stocking, distributing, purchasing or selling lottery tickets, by way of commission, remuneration or prize (by whatever name called) on such tickets", "1063", "393(3)-4", "1063"}, _
                                     {"26Q", "393(3) - Payment of certain amounts in cash by bank/ post office / co-operative society to a deductee being a co-operative society", "1064", "393(3)-5.D(a)", "1064"}, _
                                     {"26Q", "393(3) - Any amount referred to in section 80CCA(2)(a) of the Income-tax Act, 1961 (43 of 1961).", "1066", "393(3)-6", "1066"}, _
                                     {"26Q", "393(3) - Any sum in the nature of salary, remuneration, commission, bonus or interest paid to a partner of the firm or credited to his account (including capital account).", "1067", "393(3)-7", "1067"}, _
                                     {"26Q", "393(1) - Payment by individual/HUF for contract, professional/commission fees", "1025", "393(1)-6(ii)", "1025"}, _
                                     {"26Q", "393(3) - Payment of certain amounts in cash by bank/ post office / co-operative society to a deductee being a person other than co-operative society", "1065", "393(3)-5.D(b)", "1065"}, _
                                     {"26Q", "393(1) - Income payable to a resident assessee in respect of Units of a specified Mutual Fund specified under Schedule VII (Table: Sl. No. 20 or 21) or units from the Administrator of the specified undertaking or units from specified company", "1013", "393(1)-4(i)", "1013"}, _
                                     {"27EQ", "394(1) - Sale of tendu leaves", "1069", "394(1)-2", "1069"}, _
                                     {"27EQ", "394(1) - Sale of timber obtained under a forest lease", "1070", "394(1)-3", "1070"}, _
                                     {"27EQ", "394(1) - Sale of timber obtained by any mode other than a forest lease", "1071", "394(1)-3", "1071"}, _
                                     {"27EQ", "394(1) - Sale of any other forest produce (not being timber or tendu leaves) obtained under a forest lease.", "1072", "394(1)-3", "1072"}, _
                                     {"27EQ", "394(1) - Sale of Scrap", "1073", "394(1)-4", "1073"}, _
                                     {"27EQ", "394(1) - Sale of minerals, being coal or lignite or iron ore.", "1074", "394(1)-5", "1074"}, _
                                     {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of motor vehicle ", "1075", "394(1)-6.D(a)", "1075"}, _
                                     {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of wrist watch", "1076", "394(1)-6.D(b)", "1076"}, _
                                     {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of art piece such as antiques, painting, sculpture", "1077", "394(1)-6.D(b)", "1077"}, _
                                     {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of collectibles such as coin, stamp", "1078", "394(1)-6.D(b)", "1078"}, _
                                     {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of yacht, rowing boat, canoe, helicopter", "1079", "394(1)-6.D(b)", "1079"}, _
                                     {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of pair of sunglasses", "1080", "394(1)-6.D(b)", "1080"}, _
                                     {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of bag such as handbag, purse", "1081", "394(1)-6.D(b)", "1081"}, _
                                     {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of pair of shoes", "1082", "394(1)-6.D(b)", "1082"}, _
                                     {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of sportswear and equipment such as golf kit, ski-wear", "1083", "394(1)-6.D(b)", "1083"}, _
                                     {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of home theatre system", "1084", "394(1)-6.D(b)", "1084"}, _
                                     {"27EQ", "394(1) - Sale consideration exceeding threshold limit in case of sale of horse for horse racing in race clubs and horse for polo", "1085", "394(1)-6.D(b)", "1085"}, _
                                     {"27EQ", "394(1) - Remittance under the Liberalised Remittance Scheme of an amount or aggregate of the amounts exceeding threshold limit for purposes of education or medical treatment", "1086", "394(1)-7.D(a)", "1086"}, _
                                     {"27EQ", "394(1) - Sale of alcoholic liquor for human consumption.", "1068", "394(1)-1", "1068"}, _
                                     {"27EQ", "394(1) - Remittance under the Liberalised Remittance Scheme of an amount or aggregate of the amounts exceeding threshold limit for purposes other than education or medical treatment", "1087", "394(1)-7.D(b)", "1087"}, _
                                     {"27EQ", "394(1) - Sale of ""overseas tour programme package"" including expenses for travel or hotel stay or boarding or lodging or any such similar or related expenditure with amount or aggregate of amounts up to threshold limit.", "1088", "394(1)-8.D(a)", "1088"}, _
                                     {"27EQ", "394(1) - Sale of ""overseas tour programme package"" including expenses for travel or hotel stay or boarding or lodging or any such similar or related expenditure with amount or aggregate of amounts above threshold limit.", "1089", "394(1)-8.D(b)", "1089"}, _
                                     {"27EQ", "394(1) - Use of parking lot for the purpose of business, excluding mining and quarrying of mineral oil (including petroleum and natural gas).", "1090", "394(1)-9", "1090"}, _
                                     {"27EQ", "394(1) - Use of toll plaza for the purpose of business, excluding mining and quarrying of mineral oil (including petroleum and natural gas).", "1091", "394(1)-9", "1091"}, _
                                     {"27EQ", "394(1) - Use of mine or quarry for the purpose of business, excluding mining and quarrying of mineral oil (including petroleum and natural gas).", "1092", "394(1)-9", "1092"}, _
                                     {"27Q", "393(3) - Any income by way of winnings (other than winnings from Sl. No. 2 of the table at section 393(3)) from–– (a) any lottery; or (b) crossword puzzle; or (c) card game and other game of any sort; or (d) gambling or betting of any form or nature whatsoever where consideration, is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released", "1059", "393(3)-1-Note 2", "1059"}, _
                                     {"27Q", "393(3) - Any income by way of winnings from online games, is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released", "1061", "393(3)-2-Note 2", "1061"}, _
                                     {"27Q", "393(3) - Any income, credited or paid to a person, who is or has been stocking, distributing, purchasing or selling lottery tickets, by way of commission, remuneration or prize (by whatever name called) on such tickets", "1063", "393(3)-4", "1063"}, _
                                     {"27Q", "393(2) - Any income by way of interest payable in respect of monies borrowed from a source outside India by way of issue of any long-term bond or rupee denominated bond, which is listed only on a recognised stock exchange located in any International Financial Services Centre. - Issued on or after the 1st April, 2020 but before the 1st July, 2023", "1042", "393(2)-4.E(a)", "1042"}, _
                                     {"27Q", "393(2) - Any income by way of interest payable in respect of monies borrowed from a source outside India by way of issue of any long-term bond or rupee denominated bond, which is listed only on a recognised stock exchange located in any International Financial Services Centre - Issued on or after the 1st July, 2023.", "1043", "393(2)-4.E(b)", "1043"}, _
                                     {"27Q", "393(2) - Income by way of Interest from Infrastructure debt fund payable to a Non-Resident", "1044", "393(2)-5", "1044"}, _
                                     {"27Q", "393(2) - Any distributed income referred to in section 223, being of the nature referred to in Schedule V [Table: Sl. No. 3.B(a)]", "1045", "393(2)-6.E(a)", "1045"}, _
                                     {"27Q", "393(2) - Any distributed income referred to in section 223, being of the nature referred to in Schedule V [Table: Sl. No. 3.B(b)]", "1046", "393(2)-6.E(b)", "1046"}, _
                                     {"27Q", "393(2) - Any distributed income referred to in section 223, being of the nature referred to in Schedule V [Table: Sl. No. 4].", "1047", "393(2)-7", "1047"}, _
                                     {"27Q", "393(2) - Any income, other than that proportion of income which is exempt under Schedule V [Table: Sl. No. 2], in respect of units of an investment fund specified in section 224.", "1048", "393(2)-8", "1048"}, _
                                     {"27Q", "393(2) - Any income in respect of an investment in a securitisation trust specified in section 221.", "1049", "393(2)-9", "1049"}, _
                                     {"27Q", "393(2) - ""Any income— (a) in respect of units of a Mutual Fund specified under Schedule VII [Table: Sl.No. 20] Or [Table: Sl.No. 21]; Or (b) from the specified company.""", "1050", "393(2)-10", "1050"}, _
                                     {"27Q", "393(2) - Any income in respect of units referred to in section 208.", "1051", "393(2)-11", "1051"}, _
                                     {"27Q", "393(2) - Any income by way of long-term capital gains arising from the transfer of units referred to in section 208.", "1052", "393(2)-12", "1052"}, _
                                     {"27Q", "393(2) - Any income by way of interest or dividends in respect of bonds or Global Depository Receipts referred to in section 209.", "1053", "393(2)-13", "1053"}, _
                                     {"27Q", "393(2) - Any income by way of long-term capital gains arising from the transfer of bonds or Global Depository Receipts referred to in section 209.", "1054", "393(2)-14", "1054"}, _
                                     {"27Q", "393(2) - Any income in respect of securities referred to in section 210(1) [Table: Sl. No. 1].", "1055", "393(2)-15", "1055"}, _
                                     {"27Q", "393(2) - Any income in respect of securities referred to in section 210(1) [Table: Sl. No. 1].", "1056", "393(2)-16", "1056"}, _
                                     {"27Q", "a. Income of foreign exchange assets payable to an Indian citizen as referred to in section 214 (corresponding to sec. 115E of the 1961 Act)", "1057", "393(2)-17(a)", "1057"}, _
                                     {"27Q", "b. Income by way of long-term capital gains on transfer of foreign exchange assets as referred to in section 214", "1057", "393(2)-17(b)", "1057"}, _
                                     {"27Q", "c. Income by way of short-term capital gain under section 196 (corresponding to sec. 111A of the 1961 Act)", "1057", "393(2)-17(c)", "1057"}, _
                                     {"27Q", "d. Income by way of long-term capital gains under section 197 (corresponding to sec. 112 of the 1961 Act)", "1057", "393(2)-17(d)", "1057"}, _
                                     {"27Q", "e. Income by way of long-term capital gains under section 198 (corresponding to sec. 112A of the 1961 Act) (exceeding Rs. 1.25 lakh)", "1057", "393(2)-17(e)", "1057"}, _
                                     {"27Q", "f. Income by way of dividend from a unit in the International Financial Services Centre", "1057", "393(2)-17(f)", "1057"}, _
                                     {"27Q", "g. Income by way of dividend (other than above)", "1057", "393(2)-17(g)", "1057"}, _
                                     {"27Q", "h. Income by way of interest payable by the Government/Indian concern on money borrowed or debt incurred by the Government or Indian concern in foreign currency (not being interest covered in the above entries)", "1057", "393(2)-17(h)", "1057"}, _
                                     {"27Q", "i. Royalty", "1057", "393(2)-17(i)", "1057"}, _
                                     {"27Q", "j(a). Royalty - Agreement: 01-Apr-1961 to 31-Mar-1976 - Non-resident (not foreign company)", "1057", "393(2)-17(j)(1)", "1057"}, _
                                     {"27Q", "j(b). Royalty - Agreement: 01-Apr-1961 to 31-Mar-1976 - Foreign company", "1057", "393(2)-17(j)(2)", "1057"}, _
                                     {"27Q", "j(c). Royalty - Agreement: On/after 01-Apr-1976", "1057", "393(2)-17(j)(3)", "1057"}, _
                                     {"27Q", "k(a). Fees for Technical Services - Agreement: 01-Mar-1964 to 31-Mar-1976 - Non-resident (not foreign company)", "1057", "393(2)-17(k)(1)", "1057"}, _
                                     {"27Q", "k(b). Fees for Technical Services - Agreement: 01-Mar-1964 to 31-Mar-1976 - Foreign company", "1057", "393(2)-17(k)(2)", "1057"}, _
                                     {"27Q", "k(c). Fees for Technical Services - Agreement: On/after 01-Apr-1976", "1057", "393(2)-17(k)(3)", "1057"}, _
                                     {"27Q", "l(a). Any Other Income - Non-resident (other than Foreign Company)", "1057", "393(2)-17(l)(1)", "1057"}, _
                                     {"27Q", "l(b). Any Other Income - Foreign Company", "1057", "393(2)-17(l)(2)", "1057"}, _
                                     {"27Q", "393(3) - Any income by way of winnings (other than winnings from Sl. No. 2 of the table at section 393(3)) from–– (a) any lottery; or (b) crossword puzzle; or (c) card game and other game of any sort; or (d) gambling or betting of any form or nature whatsoever", "1058", "393(3)-1", "1058"}, _
                                     {"27Q", "393(3) - Any income by way of winnings from online game.", "1060", "393(3)-2", "1060"}, _
                                     {"27Q", "393(3) - Any income by way of winnings from any horse race.", "1062", "393(3)-3", "1062"}, _
                                     {"27Q", "393(3) - Payment of certain amounts in cash by bank/ post office / co-operative society to a deductee being a co-operative society", "1064", "393(3)-5.D(a)", "1064"}, _
                                     {"27Q", "393(3) - Any amount referred to in section 80CCA(2)(a) of the Income-tax Act, 1961 (43 of 1961).", "1066", "393(3)-6", "1066"}, _
                                     {"27Q", "393(3) - Any sum in the nature of salary, remuneration, commission, bonus or interest paid to a partner of the firm or credited to his account (including capital account).", "1067", "393(3)-7", "1067"}, _
                                     {"27Q", "392(7) - Any payment of accumulated balance due to an employee", "1004", "392(7)--", "1004"}, _
                                     {"27Q", "393(2) - Any income referred to in section 211.", "1039", "393(2)-1", "1039"}, _
                                     {"27Q", "393(2) - ""Any income by way Of interest payable In respect Of monies borrowed In foreign currency from a source outside India,— (a) under a loan agreement Or issue Of Long term infrastructure bond On Or after the 1St July, 2012 but before the 1St July, 2023; Or (b) by way Of issue Of any Long-term bond On Or after the 1St October, 2014 but before the 1St July, 2023, which Is approved by the Central Government In this behalf.""", "1040", "393(2)-2", "1040"}, _
                                     {"27Q", "393(2) - Any income by way of interest payable in respect of monies borrowed from a source outside India by way of issue of rupee denominated bond before the 1st July, 2023.", "1041", "393(2)-3", "1041"}, _
                                     {"27Q", "393(3) - Payment of certain amounts in cash by bank/ post office / co-operative society to a deductee being a person other than co-operative society", "1065", "393(3)-5.D(b)", "1065"}}
            ' GetUpperBound(0) is the last row index. The inner loop runs over the column count,
            ' 5, which must not exceed the array's second dimension of 5, or indexing throws.
            For i = 0 To arr.GetUpperBound(0)
                rowDT = DTSection.NewRow()
                ' Copies each row positionally, so arr(i, 0) lands in FormNo and arr(i, 4) in
                ' finyear.
                For j = 0 To DTSection.Columns.Count - 1
                    rowDT(j) = arr(i, j)
                Next
                DTSection.Rows.Add(rowDT)
            Next
        Catch ex As Exception
            ' If any row fails, the message is shown and the loop stops there. Rows already added
            ' stay in the table, and the object is still created.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Binds section rows to the list control passed in, which is late bound through Object, so it
    ''' must expose DataSource, DisplayMember and ValueMember. It returns True only when every step
    ''' ran without an exception; any exception, including a control missing those members, is
    ''' swallowed and gives False.
    ''' </summary>
    Public Function FillSectionRevised(ByRef ComboSection As Object, Optional ByVal formcode As String = "") As Boolean
        Dim flag As Boolean = False
        Try
            ' With no form code the control is bound to the current DTSection object itself. A
            ' later lookup that reassigns DTSection leaves the control bound to the old table.
            If formcode = "" Then
                ComboSection.DataSource = DTSection
            Else
                ' The filtered copy has only the first four columns. ImportRow copies values into
                ' columns with matching names, so finyear is left out of the bound data.
                Dim DtNew As New DataTable()
                DtNew.Columns.Add("FormNo")
                DtNew.Columns.Add("SectionCode")
                DtNew.Columns.Add("Value")
                DtNew.Columns.Add("SectionCode1")

                ' For "27EQ" this selects the rows whose FormNo is 27EQ, in table order. A form
                ' code matching no row gives an empty table, which is still bound, and the
                ' function still returns True.
                For Each R_ As DataRow In DTSection.Select("FormNo='" & formcode & "'")
                    DtNew.ImportRow(R_)
                Next
                ComboSection.DataSource = DtNew
            End If
            ' Both the displayed text and the selected value are the numeric Value column. Callers
            ' get codes such as "1005" as the selected value and then use the lookups above to
            ' reach the description or reference.
            ComboSection.DisplayMember = "Value"
            ComboSection.ValueMember = "Value"
            flag = True
        Catch ex As Exception
        End Try
        Return flag
    End Function
    ''' <summary>
    ''' Reads the connection string from the config file in the executable's directory. The value is
    ''' the second attribute of the first child of the first connectionStrings element. There is no
    ''' Try, so a file without that element, child or attribute throws to the caller.
    ''' </summary>
    Public Shared Function ReadConnectionString() As String
        Dim xmlDocument As New XmlDocument()
        ' With a null resolver, the XmlDocument does not fetch external resources such as DTDs or
        ' entities that the file refers to.
        xmlDocument.XmlResolver = Nothing
        Dim result As String = ""
        ' When the file is absent, result stays "". DecryptString returns "" for it, because its
        ' substring step throws and the error is caught.
        If (File.Exists(My.Application.Info.DirectoryPath & "\eTDS2012.exe.config")) Then
            Dim xmlString As String = File.ReadAllText(My.Application.Info.DirectoryPath & "\eTDS2012.exe.config")
            xmlDocument.LoadXml(xmlString)
            ' Attributes are taken by position, not by name. Index 1 is the second attribute in
            ' document order, so the attribute order in the file must not change.
            result = xmlDocument.GetElementsByTagName("connectionStrings").Item(0).FirstChild.Attributes.Item(1).InnerText
            ' A stored string that already contains "data source" passes through unchanged.
            ' Otherwise the encoded form is decoded once here and trimmed.
            result = DecryptString(result).Trim()
        End If

        ' The result passes through DecryptString a second time. A decoded string that contains
        ' "data source" comes back as is; one that does not goes through the decode attempt again
        ' and usually ends as "".
        Return DecryptString(result)
    End Function
    ''' <summary>
    ''' Runs a query and returns the first column of the first row as text, making up to five
    ''' attempts. Convert.ToString maps both Nothing and DBNull to "", so "no rows", "null value"
    ''' and "gave up after retries" all look the same to the caller.
    ''' </summary>
    Public Shared Function GetScalarValue(ByVal qry As String) As String
        Dim intCountReTry As Integer = 0
        Dim sc As String = ""
        ' sc is reset at the start of each pass, so a failed attempt never leaves a partial value.
        ' The loop ends only on success or when the attempt counter reaches five.
        While (True)
            sc = ""
            Try
                ' open_connect swallows its own failures, so execution always reaches the command.
                ' A connection that would not open shows up as an exception from ExecuteScalar
                ' instead.
                open_connect()
                intCountReTry = intCountReTry + 1
                ' Uses the shared conn and reassigns the shared cmd. Every caller of these shared
                ' methods goes through the same connection and command objects.
                cmd = New OleDbCommand(qry, conn)
                ' ExecuteScalar returns only the first column of the first row and ignores any
                ' other rows and columns the query returns.
                sc = Convert.ToString(cmd.ExecuteScalar())
                Exit While
            Catch ex As Exception
                ' The counter is incremented before the command runs. Attempts 1 to 4 loop again,
                ' and the fifth failure leaves with sc still "". The exception itself is not
                ' reported.
                If intCountReTry < 5 Then
                    'do nothing
                Else
                    Exit While
                End If
            Finally
                close_connect()
            End Try
        End While
        ' The Finally has already closed the connection on every path, so the caller always gets
        ' it back closed.
        Return sc
    End Function
    ''' <summary>
    ''' Opens the shared connection only when it is Closed, making up to three attempts; a
    ''' connection in any other state is left as is. Failures are not rethrown, so callers see them
    ''' only when they next use the connection.
    ''' </summary>
    Public Shared Sub open_connect()
        Dim intCountReTry As Integer = 0
        ' A one-pass For loop that is restarted on failure. Setting i to -1 makes Next bring it
        ' back to 0, so the body runs again: attempts one and two restart, and the third failure
        ' exits.
        For i = 0 To 0
            Try
                intCountReTry = intCountReTry + 1
                ' Checking the state first lets repeated calls reuse an already open connection
                ' rather than throwing on a second Open.
                If conn.State = ConnectionState.Closed Then
                    conn.Open()
                End If
                Exit For
            Catch ex As Exception
                If intCountReTry < 3 Then
                    i = -1
                    'do nothing
                Else
                    Exit For
                End If
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Closes the shared connection, retrying up to five times when Close throws. The Finally calls
    ''' Close once more on every pass, so the method attempts a close even on the path that gave up.
    ''' </summary>
    Public Shared Sub close_connect(Optional ByVal ExitApp As Boolean = False)
        Dim intCountReTry As Integer = 0
        While (True)
            Try
                GC.WaitForFullGCComplete()
                System.Threading.Thread.Sleep(1)
                ' Only an Open connection is closed inside the Try. Other states skip straight to
                ' Exit While, leaving the Finally's Close to run.
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                Exit While
            Catch ex As Exception
                intCountReTry = intCountReTry + 1
                ' The counter counts failures, so the loop gives up after the fifth exception
                ' without reporting it.
                If intCountReTry < 5 Then
                    'do nothing
                Else
                    Exit While
                End If
            Finally
                ' OleDbConnection.Close may be called on a connection that is already closed. This
                ' second call after a successful close has no further effect.
                conn.Close()
            End Try
        End While
    End Sub
    ''' <summary>
    ''' Turns the stored connection text back into a usable string. The parameter holds that text,
    ''' not a file path. Text already containing "data source", in any case because of ToLower, is
    ''' treated as plain and returned unchanged; anything else is taken as wrapped Base64.
    ''' </summary>
    Public Shared Function DecryptString(ByVal XMLFilePath As String) As String
        'decrypt 
        If XMLFilePath.ToLower.Contains("data source") Then
            Return XMLFilePath
        End If
        ' The decode needs at least fourteen characters: seven are dropped from each end and the
        ' middle is Base64. A 30-character input gives Substring(7, 16), the sixteen characters at
        ' positions 7 to 22.
        Dim xmlLoadString As String
        Dim decodedString As String
        Try
            xmlLoadString = XMLFilePath
            ' Inputs shorter than fourteen characters give a negative length, and Substring
            ' throws. Like invalid Base64 in the next step, this is caught and gives "".
            xmlLoadString = xmlLoadString.Substring(7, xmlLoadString.Length - 14)
            Dim unicode As New UTF8Encoding()
            Dim utf8Decode As Decoder = unicode.GetDecoder()
            ' FromBase64String needs a valid Base64 length and alphabet, so the seven-character
            ' trimming must match how the value was wrapped when it was stored.
            Dim todecodeByte As Byte() = Convert.FromBase64String(xmlLoadString)
            ' Counting characters first and then decoding into an array of exactly that size
            ' yields the same text as a direct UTF-8 GetString. With the default UTF8Encoding,
            ' invalid byte sequences become replacement characters instead of throwing.
            Dim charCount As Integer = utf8Decode.GetCharCount(todecodeByte, 0, todecodeByte.Length)
            Dim decodedChar As Char() = New Char(charCount - 1) {}
            utf8Decode.GetChars(todecodeByte, 0, todecodeByte.Length, decodedChar, 0)
            decodedString = New [String](decodedChar)
            Return decodedString
        Catch
            ' Every decoding failure ends here. Callers such as ReadConnectionString cannot tell a
            ' bad value from an absent one, since both come back as "".
            Return ""
        End Try

    End Function

End Class
