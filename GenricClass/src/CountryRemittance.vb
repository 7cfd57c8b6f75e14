''' <summary>
''' Builds an in-memory list of 286 country entries, each a form number, a country name and a
''' numeric code string. It serves that list to list controls and to code-to-name lookups. The
''' constructor fills DTSection once per instance, and every other method reads that same table, so
''' they all depend on the constructor having run. The two fill methods bind a control to either the
''' whole table or a filtered copy, showing the name and carrying the code as the value.
''' getCountryRemittanceText goes the other way, turning a stored code back into the country name.
''' </summary>
Public Class CountryRemittance
    ''' <summary>
    ''' Holds every row built by the constructor. Its three columns are added without a type, so
    ''' FormNo, CRCode and Value are all stored as strings and every filter below compares text.
    ''' FillCountryRemittance with no form code hands out this same instance as a data source, so a
    ''' control bound that way shares it with later lookups.
    ''' </summary>
    Dim DTSection As New DataTable
    Public Sub New()

        Try


            ' Column order matters: the copy loop below writes by position, so FormNo, CRCode and
            ' Value must stay in the same order as the three entries of each CountrySec row.
            DTSection.Columns.Add("FormNo")

            DTSection.Columns.Add("CRCode")

            DTSection.Columns.Add("Value")

            Dim dr As DataRow
            ' Each row is form number, display name, code. Row 0 is a blank entry with code "0",
            ' which gives lists an empty first choice. Codes are text, not the row position: rows
            ' 1 to 98 carry "01" to "98" with a leading zero. From row 99 on, the code is one
            ' higher than the row, so row 99 is "100" and the last row, 285, is "286". Every row
            ' has form number "27Q", which decides what the form filter in the fill methods can
            ' return.
            Dim CountrySec(,) As String = {{"27Q", "", "0"}, _
                    {"27Q", "AFGHANISTAN", "01"}, _
                    {"27Q", "AKROTIRI", "02"}, _
                    {"27Q", "ALBANIA", "03"}, _
                    {"27Q", "ALGERIA", "04"}, _
                    {"27Q", "AMERICAN SAMOA", "05"}, _
                    {"27Q", "ANDORRA", "06"}, _
                    {"27Q", "ANGOLA", "07"}, _
                    {"27Q", "ANGUILLA", "08"}, _
                    {"27Q", "ANTARCTICA", "09"}, _
                    {"27Q", "ANTIGUA AND BARBUDA", "10"}, _
                    {"27Q", "ARGENTINA", "11"}, _
                    {"27Q", "ARMENIA", "12"}, _
                    {"27Q", "ARUBA", "13"}, _
                    {"27Q", "ASHMORE AND CARTIER ISLANDS", "14"}, _
                    {"27Q", "AUSTRALIA", "15"}, _
                    {"27Q", "AUSTRIA", "16"}, _
                    {"27Q", "AZERBAIJAN", "17"}, _
                    {"27Q", "BAHRAIN", "18"}, _
                    {"27Q", "BAILIWICK OF GUERNSEY", "19"}, _
                    {"27Q", "BAILIWICK OF JERSEY", "20"}, _
                    {"27Q", "BAKER ISLAND", "21"}, _
                    {"27Q", "BANGLADESH", "22"}, _
                    {"27Q", "BARBADOS", "23"}, _
                    {"27Q", "BELARUS", "24"}, _
                    {"27Q", "BELGIUM", "25"}, _
                    {"27Q", "BELIZE", "26"}, _
                    {"27Q", "BENIN PORTO", "27"}, _
                    {"27Q", "BERMUDA", "28"}, _
                    {"27Q", "BHUTAN", "29"}, _
                    {"27Q", "BOLIVIA", "30"}, _
                    {"27Q", "BOSNIAAND HERZEGOVINA", "31"}, _
                    {"27Q", "BOTSWANA", "32"}, _
                    {"27Q", "BOUVET ISLAND", "33"}, _
                    {"27Q", "BRAZIL", "34"}, _
                    {"27Q", "BRITISH INDIAN OCEAN TERRITORY", "35"}, _
                    {"27Q", "BRUNEI", "36"}, _
                    {"27Q", "BULGARIA", "37"}, _
                    {"27Q", "BURKINA FASO", "38"}, _
                    {"27Q", "BURUNDI", "39"}, _
                    {"27Q", "CAMBODIA", "40"}, _
                    {"27Q", "CAMEROON", "41"}, _
                    {"27Q", "CANADA", "42"}, _
                    {"27Q", "CAPE VERDE", "43"}, _
                    {"27Q", "CAYMAN ISLANDS", "44"}, _
                    {"27Q", "CENTRAL AFRICAN REPUBLIC", "45"}, _
                    {"27Q", "CHAD", "46"}, _
                    {"27Q", "CHILE", "47"}, _
                    {"27Q", "CHINA", "48"}, _
                    {"27Q", "CHRISTMAS ISLAND", "49"}, _
                    {"27Q", "CLIPPERTON ISLAND", "50"}, _
                    {"27Q", "COCOS (KEELING) ISLANDS", "51"}, _
                    {"27Q", "COLOMBIA", "52"}, _
                    {"27Q", "COMMONWEALTH OF PUERTO RICO", "53"}, _
                    {"27Q", "COMMONWEALTH OF THE NORTHERN MARIANA ISLANDS", "54"}, _
                    {"27Q", "COMOROS", "55"}, _
                    {"27Q", "CONGO,DEMOCRATIC REPUBLIC OF THE", "56"}, _
                    {"27Q", "CONGO,REPUBLIC OF THE", "57"}, _
                    {"27Q", "COOK ISLANDS", "58"}, _
                    {"27Q", "CORAL SEA ISLANDS", "59"}, _
                    {"27Q", "CORAL SEA ISLANDS TERRITORY", "60"}, _
                    {"27Q", "COSTA RICA", "61"}, _
                    {"27Q", "COTE D'IVOIRE", "62"}, _
                    {"27Q", "CROATIA", "63"}, _
                    {"27Q", "CUBA", "64"}, _
                    {"27Q", "CYPRUS", "65"}, _
                    {"27Q", "CZECH REPUBLIC", "66"}, _
                    {"27Q", "DENMARK", "67"}, _
                    {"27Q", "DEPARTMENTAL COLLECTIVITY OF MAYOTTE", "68"}, _
                    {"27Q", "DHEKELIA", "69"}, _
                    {"27Q", "DJIBOUTI", "70"}, _
                    {"27Q", "DOMINICA", "71"}, _
                    {"27Q", "DOMINICAN REPUBLIC", "72"}, _
                    {"27Q", "EAST TIMOR (TIMORLASTE)", "73"}, _
                    {"27Q", "ECUADOR", "74"}, _
                    {"27Q", "EGYPT", "75"}, _
                    {"27Q", "ELSALVADOR", "76"}, _
                    {"27Q", "EQUATORIAL GUINEA", "77"}, _
                    {"27Q", "ERITREA", "78"}, _
                    {"27Q", "ESTONIA", "79"}, _
                    {"27Q", "ETHIOPIA", "80"}, _
                    {"27Q", "FALKLAND ISLANDS (ISLAS MALVINAS)", "81"}, _
                    {"27Q", "FAROE ISLANDS", "82"}, _
                    {"27Q", "FIJI", "83"}, _
                    {"27Q", "FINLAND", "84"}, _
                    {"27Q", "FRANCE", "85"}, _
                    {"27Q", "FRENCH GUIANA", "86"}, _
                    {"27Q", "FRENCH POLYNESIA", "87"}, _
                    {"27Q", "FRENCH SOUTHERN ISLANDS", "88"}, _
                    {"27Q", "GABON", "89"}, _
                    {"27Q", "GEORGIA", "90"}, _
                    {"27Q", "GERMANY", "91"}, _
                    {"27Q", "GEURNSEY", "92"}, _
                    {"27Q", "GHANA", "93"}, _
                    {"27Q", "GIBRALTAR", "94"}, _
                    {"27Q", "GREECE", "95"}, _
                    {"27Q", "GREENLAND", "96"}, _
                    {"27Q", "GRENADA", "97"}, _
                    {"27Q", "GUADELOUPE", "98"}, _
                    {"27Q", "GUAM", "100"}, _
                    {"27Q", "GUATEMALA", "101"}, _
                    {"27Q", "GUERNSEY", "102"}, _
                    {"27Q", "GUINEA", "103"}, _
                    {"27Q", "GUINEABISSAU", "104"}, _
                    {"27Q", "GUYANA", "105"}, _
                    {"27Q", "HAITI", "106"}, _
                    {"27Q", "HEARD ISLAND AND MCDONALD ISLANDS", "107"}, _
                    {"27Q", "HONDURAS", "108"}, _
                    {"27Q", "HONG KONG", "109"}, _
                    {"27Q", "HOWLAND ISLAND", "110"}, _
                    {"27Q", "HUNGARY", "111"}, _
                    {"27Q", "ICELAND", "112"}, _
                    {"27Q", "INDIA", "113"}, _
                    {"27Q", "INDONESIA", "114"}, _
                    {"27Q", "IRAN", "115"}, _
                    {"27Q", "IRAQ", "116"}, _
                    {"27Q", "IRELAND", "117"}, _
                    {"27Q", "ISLE OF MAN", "118"}, _
                    {"27Q", "ISRAEL", "119"}, _
                    {"27Q", "ITALY", "120"}, _
                    {"27Q", "JAMAICA", "121"}, _
                    {"27Q", "JAN MAYEN", "122"}, _
                    {"27Q", "JAPAN", "123"}, _
                    {"27Q", "JARVIS ISLAND", "124"}, _
                    {"27Q", "JERSEY", "125"}, _
                    {"27Q", "JOHNSTON ATOLL", "126"}, _
                    {"27Q", "JORDAN", "127"}, _
                    {"27Q", "KAZAKHSTAN", "128"}, _
                    {"27Q", "KENYA", "129"}, _
                    {"27Q", "KINGMAN REEF", "130"}, _
                    {"27Q", "KIRIBATI", "131"}, _
                    {"27Q", "KOREA, NORTH", "132"}, _
                    {"27Q", "KOREA, SOUTH", "133"}, _
                    {"27Q", "KOSOVO", "134"}, _
                    {"27Q", "KUWAIT", "135"}, _
                    {"27Q", "KYRGYZSTAN", "136"}, _
                    {"27Q", "LAOS", "137"}, _
                    {"27Q", "LATVIA", "138"}, _
                    {"27Q", "LEBANON", "139"}, _
                    {"27Q", "LESOTHO", "140"}, _
                    {"27Q", "LIBERIA", "141"}, _
                    {"27Q", "LIBYA", "142"}, _
                    {"27Q", "LIECHTENSTEIN", "143"}, _
                    {"27Q", "LITHUANIA", "144"}, _
                    {"27Q", "LUXEMBOURG", "145"}, _
                    {"27Q", "MACAU", "146"}, _
                    {"27Q", "MACEDONIA", "147"}, _
                    {"27Q", "MADAGASCAR", "148"}, _
                    {"27Q", "MALAWI", "149"}, _
                    {"27Q", "MALAYSIA", "150"}, _
                    {"27Q", "MALAYSIA (LABUAN)", "151"}, _
                    {"27Q", "MALDIVES", "152"}, _
                    {"27Q", "MALI", "153"}, _
                    {"27Q", "MALTA", "154"}, _
                    {"27Q", "MARSHALLISLANDS", "155"}, _
                    {"27Q", "MARTINIQUE", "156"}, _
                    {"27Q", "MAURITANIA", "157"}, _
                    {"27Q", "MAURITIUS", "158"}, _
                    {"27Q", "MAYOTTE", "159"}, _
                    {"27Q", "MEXICO", "160"}, _
                    {"27Q", "MICRONESIA, FEDERATED STATES OF", "161"}, _
                    {"27Q", "MIDWAY ISLANDS", "162"}, _
                    {"27Q", "MOLDOVA", "163"}, _
                    {"27Q", "MONACO", "164"}, _
                    {"27Q", "MONGOLIA", "165"}, _
                    {"27Q", "MONTENEGRO", "166"}, _
                    {"27Q", "MONTSERRAT", "167"}, _
                    {"27Q", "MOROCCO", "168"}, _
                    {"27Q", "MOZAMBIQUE", "169"}, _
                    {"27Q", "MYANMAR (BURMA)", "170"}, _
                    {"27Q", "NAMIBIA", "171"}, _
                    {"27Q", "NAURU", "172"}, _
                    {"27Q", "NAVASSA ISLAND", "173"}, _
                    {"27Q", "NEPAL", "174"}, _
                    {"27Q", "NETHERLANDS", "175"}, _
                    {"27Q", "NETHERLANDS ANTILLES", "176"}, _
                    {"27Q", "NEW CALEDONIA", "177"}, _
                    {"27Q", "NEWZEALAND", "178"}, _
                    {"27Q", "NICARAGUA", "179"}, _
                    {"27Q", "NIGER", "180"}, _
                    {"27Q", "NIGERIA", "181"}, _
                    {"27Q", "NIUE", "182"}, _
                    {"27Q", "NORFOLK ISLAND", "183"}, _
                    {"27Q", "NORTHERN MARIANA ISLANDS", "184"}, _
                    {"27Q", "NORWAY", "185"}, _
                    {"27Q", "OMAN", "186"}, _
                    {"27Q", "PAKISTAN", "187"}, _
                    {"27Q", "PALAU", "188"}, _
                    {"27Q", "PALMYRA ATOLL", "189"}, _
                    {"27Q", "PANAMA", "190"}, _
                    {"27Q", "PAPUA NEW GUINEA", "191"}, _
                    {"27Q", "PARACEL ISLANDS", "192"}, _
                    {"27Q", "PARAGUAY", "193"}, _
                    {"27Q", "PERU", "194"}, _
                    {"27Q", "PHILIPPINES", "195"}, _
                    {"27Q", "PITCAIRN ISLANDS", "196"}, _
                    {"27Q", "PITCAIRN, HENDERSON, DUCIE, AND OENO ISLANDS", "197"}, _
                    {"27Q", "POLAND", "198"}, _
                    {"27Q", "PORTUGAL", "199"}, _
                    {"27Q", "PUERTO RICO", "200"}, _
                    {"27Q", "QATAR", "201"}, _
                    {"27Q", "REUNION", "202"}, _
                    {"27Q", "ROMANIA", "203"}, _
                    {"27Q", "RUSSIA", "204"}, _
                    {"27Q", "RWANDA", "205"}, _
                    {"27Q", "SAINT BARTHELEMY", "206"}, _
                    {"27Q", "SAINT HELENA", "207"}, _
                    {"27Q", "SAINT KITTS AND NEVIS", "208"}, _
                    {"27Q", "SAINT LUCIA", "209"}, _
                    {"27Q", "SAINT MARTIN", "210"}, _
                    {"27Q", "SAINT PIERRE AND MIQUELON", "211"}, _
                    {"27Q", "SAINT VINCENT AND THE GRENADINES", "212"}, _
                    {"27Q", "SAMOA", "213"}, _
                    {"27Q", "SANMARINO", "214"}, _
                    {"27Q", "SAO TOME AND PRINCIPE", "215"}, _
                    {"27Q", "SAUDI ARABIA", "216"}, _
                    {"27Q", "SENEGAL", "217"}, _
                    {"27Q", "SERBIA", "218"}, _
                    {"27Q", "SEYCHELLES", "219"}, _
                    {"27Q", "SIERRA LEONE", "220"}, _
                    {"27Q", "SINGAPORE", "221"}, _
                    {"27Q", "SLOVAKIA", "222"}, _
                    {"27Q", "SLOVENIA", "223"}, _
                    {"27Q", "SOLOMON ISLANDS", "224"}, _
                    {"27Q", "SOMALIA", "225"}, _
                    {"27Q", "SOUTH AFRICA", "226"}, _
                    {"27Q", "SOUTH GEORGIA AND SOUTH SANDWICH ISLANDS", "227"}, _
                    {"27Q", "SPRATLY ISLANDS", "228"}, _
                    {"27Q", "SPAIN", "229"}, _
                    {"27Q", "SRI LANKA", "230"}, _
                    {"27Q", "ST. VINCENT & GRENADINES", "231"}, _
                    {"27Q", "SUDAN", "232"}, _
                    {"27Q", "SURINAME", "233"}, _
                    {"27Q", "SVALBARD", "234"}, _
                    {"27Q", "SWAZILAND", "235"}, _
                    {"27Q", "SWEDEN", "236"}, _
                    {"27Q", "SWITZERLAND", "237"}, _
                    {"27Q", "SYRIA", "238"}, _
                    {"27Q", "TAIWAN", "239"}, _
                    {"27Q", "TAJIKISTAN", "240"}, _
                    {"27Q", "TANZANIA", "241"}, _
                    {"27Q", "TERRITORIAL COLLECTIVITY OF ST. PIERRE & MIQUELON", "242"}, _
                    {"27Q", "TERRITORY OF AMERICAN SAMOA", "243"}, _
                    {"27Q", "TERRITORY OF ASHMORE AND CARTIER ISLANDS", "244"}, _
                    {"27Q", "TERRITORY OF CHRISTMAS ISLAND", "245"}, _
                    {"27Q", "TERRITORY OF COCOS (KEELING) ISLANDS", "246"}, _
                    {"27Q", "TERRITORY OF GUAM", "247"}, _
                    {"27Q", "TERRITORY OF HEARD ISLAND & MCDONALD ISLANDS", "248"}, _
                    {"27Q", "TERRITORY OF NORFOLK ISLAND", "249"}, _
                    {"27Q", "THAILAND", "250"}, _
                    {"27Q", "THE BAHAMAS", "251"}, _
                    {"27Q", "THE GAMBIA", "252"}, _
                    {"27Q", "TOGO", "253"}, _
                    {"27Q", "TOKELAU", "254"}, _
                    {"27Q", "TONGA", "255"}, _
                    {"27Q", "TRINIDAD AND TOBAGO", "256"}, _
                    {"27Q", "TUNISIA", "257"}, _
                    {"27Q", "TURKEY", "258"}, _
                    {"27Q", "TURKMENISTAN", "259"}, _
                    {"27Q", "TURKS AND CAICOS ISLANDS", "260"}, _
                    {"27Q", "TUVALU", "261"}, _
                    {"27Q", "UGANDA", "262"}, _
                    {"27Q", "UKRAINE", "263"}, _
                    {"27Q", "UNITED ARAB EMIRATES", "264"}, _
                    {"27Q", "UNITED KINGDOM", "265"}, _
                    {"27Q", "UNITED STATES VIRGIN ISLANDS", "266"}, _
                    {"27Q", "UNITED STATES OF AMERICA", "267"}, _
                    {"27Q", "URUGUAY", "268"}, _
                    {"27Q", "UZBEKISTAN", "269"}, _
                    {"27Q", "VANUATU", "270"}, _
                    {"27Q", "VATICAN CITY (HOLYSEE)", "271"}, _
                    {"27Q", "VENEZUELA", "272"}, _
                    {"27Q", "VIETNAM", "273"}, _
                    {"27Q", "VIRGIN ISLANDS, BRITISH", "274"}, _
                    {"27Q", "VIRGIN ISLANDS, U.S.", "275"}, _
                    {"27Q", "WAKE ISLAND", "276"}, _
                    {"27Q", "WALLIS AND FUTUNA", "277"}, _
                    {"27Q", "WESTERN SAHARA", "278"}, _
                    {"27Q", "YEMEN", "279"}, _
                    {"27Q", "ZAMBIA", "280"}, _
                    {"27Q", "ZIMBABWE", "281"}, _
                     {"27Q", "COMBODIA", "282"}, _
                      {"27Q", "CONGO", "283"}, _
                       {"27Q", "IVORY COAST", "284"}, _
                       {"27Q", "WEST INDIES", "285"}, _
                         {"27Q", "BRITISH VIRGIN ISLANDS", "286"}}

            ' The bound 285 must equal the last row index of CountrySec (286 rows, 0 to 285). If a
            ' row is added without raising the bound, that row is silently dropped. If the bound
            ' is raised past the array, the loop throws an index error partway through.
            For i = 0 To 285

                ' A fresh row from NewRow already has the table's three columns, so it can be
                ' filled by index before Rows.Add attaches it.
                dr = DTSection.NewRow

                For j = 0 To 2

                    ' Copies column j of array row i into column j of the data row; with i = 1
                    ' this writes "27Q", "AFGHANISTAN" and "01".
                    dr(j) = CountrySec(i, j)

                Next
                ' Rows are appended in array order, which is also the order a bound list shows
                ' them.
                DTSection.Rows.Add(dr)

            Next

        Catch ex As Exception
            ' Any error while building the table is shown in a message box and the constructor
            ' still completes. DTSection then holds only the rows added before the failure, and
            ' the other methods work on that partial table without any further check.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Binds ComboSection to the country list. It is taken as a late-bound Object, so any control
    ''' with DataSource, DisplayMember and ValueMember properties works. An empty formcode binds the
    ''' shared DTSection itself; any other value binds a new table holding only the rows whose
    ''' FormNo equals it. Since every row has FormNo "27Q", passing "27Q" gives all 286 rows and any
    ''' other form number gives an empty list.
    ''' </summary>
    Public Function FillCountryRemittance(ByRef ComboSection As Object, Optional ByVal formcode As String = "") As Boolean
        ' Stays False unless every property assignment below succeeds. A False result can
        ' therefore leave the control partly set up, for example with its data source bound but
        ' its display and value members not yet assigned.
        Dim blnValue As Boolean = False
        Try

            ' formcode defaults to an empty string, so a call with only the control binds the full
            ' table, including the blank row 0.
            If formcode = "" Then
                ComboSection.DataSource = DTSection
            Else
                ' A separate table is built so the filtered rows can be bound without changing
                ' DTSection. Its column names repeat DTSection's, which ImportRow relies on to
                ' copy each value into the matching column.
                Dim dtView As New DataTable

                dtView.Columns.Add("FormNo")

                dtView.Columns.Add("CRCode")

                dtView.Columns.Add("Value")

                ' Single quotes in formcode are doubled so the value stays one string literal
                ' inside the Select filter; a form code such as O'X becomes FormNo='O''X'.
                For Each dr As DataRow In DTSection.Select("FormNo='" & Replace(formcode, "'", "''") & "'")

                    ' ImportRow copies the row's values into dtView rather than moving the row, so
                    ' DTSection keeps all its rows.
                    dtView.ImportRow(dr)

                Next

                ComboSection.DataSource = dtView

            End If
            ' These names must match the column names added in the constructor. The list shows
            ' CRCode, and the control's selected value becomes the Value code, such as "113" for
            ' the INDIA row.
            ComboSection.DisplayMember = "CRCode"
            ComboSection.ValueMember = "Value"

            blnValue = True
        Catch ex As Exception

        End Try
        Return blnValue
    End Function

    ''' <summary>
    ''' Follows exactly the same steps as FillCountryRemittance. It has the same empty-form-code and
    ''' "27Q" behaviour and the same True or False result, so callers of either get identical
    ''' bindings from the same inputs.
    ''' </summary>
    Public Function FillCountryRemittanceRevised(ByRef ComboSection As Object, Optional ByVal formcode As String = "") As Boolean
        Dim blnValue As Boolean = False
        Try

            If formcode = "" Then
                ComboSection.DataSource = DTSection
            Else
                Dim dtView As New DataTable

                dtView.Columns.Add("FormNo")

                dtView.Columns.Add("CRCode")

                dtView.Columns.Add("Value")

                For Each dr As DataRow In DTSection.Select("FormNo='" & Replace(formcode, "'", "''") & "'")

                    dtView.ImportRow(dr)

                Next

                ' The filtered copy is new on each call, so each control bound through this branch
                ' gets its own table, while the unfiltered branch shares DTSection.
                ComboSection.DataSource = dtView

            End If
            ComboSection.DisplayMember = "CRCode"
            ComboSection.ValueMember = "Value"

            blnValue = True
        Catch ex As Exception

        End Try
        Return blnValue
    End Function


    ''' <summary>
    ''' Turns a stored code back into its country name by searching the Value column of DTSection.
    ''' The match is exact text: "01" returns AFGHANISTAN, while "1" matches no row and returns an
    ''' empty string. The same empty result comes from any absent code or any error during the
    ''' search. Code "0" matches the blank first row and so also yields an empty string.
    ''' </summary>
    Public Function getCountryRemittanceText(ByVal valSec As String) As String
        Dim strSec As String = ""

        Try
            ' Quotes are doubled for the same reason as in the fill methods. Every Value code in
            ' the table is distinct, so drs holds at most one row.
            Dim drs() As DataRow = DTSection.Select("Value ='" & Replace(valSec, "'", "''") & "'")
            If drs.Length > 0 Then
                ' Convert.ToString turns a DBNull cell into an empty string, so the result is
                ' always a String.
                strSec = Convert.ToString(drs(0)("CRCode"))
            End If
        Catch ex As Exception

        End Try
        Return strSec
    End Function
End Class
