' Fills the challan form when it opens. It reads the current organisation's record and spreads the
' TAN, assessment year, officer, name, address and pincode one character per text box. Unless
' FrmChallanParameter asks for a blank challan, it then reads the selected challan row and writes
' each amount digit by digit, starting from the units box. The shared reader dr serves first the
' organisation query and then the challan query, so the first must be closed before the second
' opens. Because of Option Compare Text, every string equality test in this file ignores case.
Option Compare Text

Imports System.Management

Imports TaxManProjects.clsReports
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data

Partial Public Class TaxChallan
    Inherits RadForm

    ''' <summary>
    ''' Runs once on form load. The organisation block must run first because it sets Assyear and
    ''' formcode, which the challan block reads later to choose the fee rule and the label text.
    ''' </summary>
    Private Sub TaxChallan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ' rb1 starts selected and rb2 cleared, whatever the designer set.
        rb1.Checked = True
        rb2.Checked = False

        ' The same organisation code drives this organisation lookup and the challan lookup
        ' further down.
        D_OrgCode = My.Settings.gCurrentOrgID
        dr = rp.getOrganisationInfo(D_OrgCode)
        Dim c As Integer

        ' With no organisation row, all the character-box filling below is skipped and every
        ' organisation box keeps its designed content.
        If dr.Read() Then
            ' TAN is read without a null check. It must have at least ten characters, because t1
            ' to t10 read tan(0) to tan(9).
            tan = dr.Item("TAN")

            ' Each nullable column falls back to an empty string, so the per-character loops below
            ' write nothing for a missing value. IIf evaluates both branches, which causes no
            ' problem here because reading a DBNull item does not throw.
            Assofficer = IIf(IsDBNull(dr.Item("AssessingOfficer")) = True, "", dr.Item("AssessingOfficer"))
            OrgName = IIf(IsDBNull(dr.Item("OrganisationName")) = True, "", dr.Item("OrganisationName"))

            flat = IIf(IsDBNull(dr.Item("FlatNo")) = True, "", dr.Item("FlatNo"))
            PO = IIf(IsDBNull(dr.Item("PostOffice")) = True, "", dr.Item("PostOffice"))
            dist = IIf(IsDBNull(dr.Item("City")) = True, "", dr.Item("City"))
            premises = IIf(IsDBNull(dr.Item("Premises")) = True, "", dr.Item("Premises"))
            area = IIf(IsDBNull(dr.Item("Area")) = True, "", dr.Item("Area"))
            TextBox170.Text = IIf(IsDBNull(dr.Item("State")) = True, "", dr.Item("State"))
            ' Two stored spellings of state names are replaced with the spelling the form shows.
            ' Each test trims and upper-cases the text first.
            If UCase(Trim(TextBox170.Text)) = "CHHATISHGARH" Then
                TextBox170.Text = "CHATTISHGARH"
            End If
            If UCase(Trim(TextBox170.Text)) = "LAKHSWADEEP" Then
                TextBox170.Text = "LAKSHWADEEP"
            End If
            pin = IIf(IsDBNull(dr.Item("Pincode")) = True, "", dr.Item("Pincode"))
            orgtype = IIf(IsDBNull(dr.Item("OrganisationType")) = True, "", dr.Item("OrganisationType"))
            phone = IIf(IsDBNull(dr.Item("Phone")) = True, "", dr.Item("Phone"))
            stdcode = IIf(IsDBNull(dr.Item("stdcode")) = True, "", dr.Item("stdcode"))

            ' The STD code is added only when present: stdcode "0771" with phone "2345678" gives
            ' "0771-2345678", while an empty stdcode leaves the phone as it is.
            phone = IIf(stdcode.Length > 0, stdcode + "-" + phone, phone)
            Email = IIf(IsDBNull(dr.Item("Email")) = True, "", dr.Item("Email"))
            mobile = IIf(IsDBNull(dr.Item("Mobile")) = True, "", dr.Item("Mobile"))
            ' A missing state index becomes 0 rather than an empty string, since this value is
            ' numeric.
            stateindex = IIf(IsDBNull(dr.Item("StateIndex")) = True, 0, dr.Item("StateIndex"))

            ' The reader is closed here, before the challan query reuses dr.
            dr.Close()

            ' From financial year 2013 onward, section 192 challans leave the section-code boxes
            ' and the form-code text blank and set formcode to 24Q, so the organisation-type test
            ' makes no difference in this branch.
            If gCurrentFinyear >= 2013 Then

                If section = "192" Then
                    txtcompanies.SelectedIndex = 1
                    If orgtype = "Central Government" Or orgtype = "State Government" Or orgtype = "Central Government Company" Or orgtype = "State Government Company" Then
                        TextBox177.Text = "" 'C.O deduction tax
                        formcode = "24Q"
                    Else
                        TextBox177.Text = "" 'C.O deduction tax
                        formcode = "24Q"
                    End If
                    TextBox181.Text = ""
                    TextBox179.Text = ""
                    TextBox180.Text = ""
                    TextBox178.Text = ""
                    ' For section 192 the assessment year is shown as stored. It must be at least
                    ' nine characters long, because t11 to t19 read Assyear(0) to Assyear(8).
                    Assyear = assyr
                Else
                    ' Other sections move the year forward by one: assyr "2013-14" gives temp 2013
                    ' and Assyear "2014-2015", exactly nine characters for the nine boxes.
                    Dim temp As Integer = Microsoft.VisualBasic.Left(assyr, 4)
                    Assyear = (temp + 1) & "-" & (temp + 2)
                End If
            Else

                If section = "192" Then
                    txtcompanies.SelectedIndex = 1
                    ' Before 2013 the section code is spread as 9, 2 and a letter. The letter is A
                    ' for the four government organisation types and B for any other type, and the
                    ' form-code text and formcode come from sec for "92A" or "92B".
                    If orgtype = "Central Government" Or orgtype = "State Government" Or orgtype = "Central Government Company" Or orgtype = "State Government Company" Then
                        TextBox181.Text = "9"
                        TextBox179.Text = "2"
                        TextBox180.Text = "A" 'C.O deduction tax

                        TextBox177.Text = sec.getTextFormCode("92A")
                        formcode = sec.getFormCodeFromvalue("92A")
                    Else
                        TextBox181.Text = "9"
                        TextBox179.Text = "2"
                        TextBox180.Text = "B" 'C.O deduction tax

                        TextBox177.Text = sec.getTextFormCode("92B")
                        formcode = sec.getFormCodeFromvalue("92B")
                    End If

                    ' TextBox178 shows the section number itself on pre-2013 section 192 challans.
                    TextBox178.Text = "192"
                    Assyear = assyr
                Else
                    Dim temp As Integer = Microsoft.VisualBasic.Left(assyr, 4)
                    Assyear = (temp + 1) & "-" & (temp + 2)
                End If

            End If


            ' The TAN goes one character per box into t1 to t10, and any characters after the
            ' tenth are not shown.
            t1.Text = tan(0)
            t2.Text = tan(1)
            t3.Text = tan(2)
            t4.Text = tan(3)
            t5.Text = tan(4)
            t6.Text = tan(5)
            t7.Text = tan(6)
            t8.Text = tan(7)
            t9.Text = tan(8)
            t10.Text = tan(9)
            ' The nine year boxes take the characters in order, hyphen included, so for
            ' "2014-2015" t15 gets "-".
            t11.Text = Assyear(0)
            t12.Text = Assyear(1)
            t13.Text = Assyear(2)
            t14.Text = Assyear(3)
            t15.Text = Assyear(4)
            t16.Text = Assyear(5)
            t17.Text = Assyear(6)
            t18.Text = Assyear(7)
            t19.Text = Assyear(8)

            Dim f, g, h, i, j, k, l, m, n, o As Integer
            Dim total1 As String
            ' ofc(8) declares nine slots, indexes 0 to 8, one for each of the boxes t20 to t28.
            Dim ofc(8) As RadTextBox
            ofc(0) = t20
            ofc(1) = t21
            ofc(2) = t22
            ofc(3) = t23
            ofc(4) = t24
            ofc(5) = t25
            ofc(6) = t26
            ofc(7) = t27
            ofc(8) = t28

            ' Copies the officer text one character per box. The Exit For caps it at nine
            ' characters, so longer text is cut off, and an empty string writes nothing.
            For c = 0 To Assofficer.Length - 1
                If c > 8 Then Exit For
                ofc(c).Text = Assofficer(c)
            Next
            ' The order of boxes in this array, not their control numbers, decides where each
            ' character of the deductor name lands. Index 0 takes the first character.
            Dim orgname1(51) As RadTextBox 'deductor name
            orgname1(0) = TextBox36
            orgname1(1) = TextBox35
            orgname1(2) = TextBox32
            orgname1(3) = TextBox33
            orgname1(4) = TextBox34
            orgname1(5) = TextBox31
            orgname1(6) = TextBox30
            orgname1(7) = TextBox28
            orgname1(8) = TextBox29

            orgname1(9) = TextBox45
            orgname1(10) = TextBox44
            orgname1(11) = TextBox41
            orgname1(12) = TextBox42
            orgname1(13) = TextBox43
            orgname1(14) = TextBox40
            orgname1(15) = TextBox39
            orgname1(16) = TextBox37
            orgname1(17) = TextBox38

            orgname1(18) = TextBox54
            orgname1(19) = TextBox53
            orgname1(20) = TextBox50
            orgname1(21) = TextBox51
            orgname1(22) = TextBox52
            orgname1(23) = TextBox49
            orgname1(24) = TextBox48
            orgname1(25) = TextBox46

            orgname1(26) = TextBox81

            orgname1(27) = TextBox80
            orgname1(28) = TextBox77
            orgname1(29) = TextBox78
            orgname1(30) = TextBox79
            orgname1(31) = TextBox76
            orgname1(32) = TextBox75
            orgname1(33) = TextBox73
            orgname1(34) = TextBox74
            orgname1(35) = TextBox72
            orgname1(36) = TextBox71
            orgname1(37) = TextBox68
            orgname1(38) = TextBox69
            orgname1(39) = TextBox70
            orgname1(40) = TextBox67
            orgname1(41) = TextBox66
            orgname1(42) = TextBox64
            orgname1(43) = TextBox65
            orgname1(44) = TextBox63
            orgname1(45) = TextBox62
            orgname1(46) = TextBox59
            orgname1(47) = TextBox60
            orgname1(48) = TextBox61
            orgname1(49) = TextBox58
            orgname1(50) = TextBox57
            orgname1(51) = TextBox55

            ' Up to 52 characters of the name are shown, and anything past index 51 is dropped.
            For f = 0 To OrgName.Length - 1
                If f > 51 Then Exit For
                orgname1(f).Text = OrgName(f)
            Next

            ' The flat, post office, district, premises and area arrays each hold thirty boxes, so
            ' each of those fields is cut at thirty characters by its "> 29" check.
            Dim flatno(29) As RadTextBox 'flatno populate
            flatno(0) = TextBox105
            flatno(1) = TextBox104
            flatno(2) = TextBox101
            flatno(3) = TextBox102
            flatno(4) = TextBox103
            flatno(5) = TextBox100
            flatno(6) = TextBox99
            flatno(7) = TextBox97
            flatno(8) = TextBox98

            flatno(9) = TextBox96
            flatno(10) = TextBox95
            flatno(11) = TextBox92
            flatno(12) = TextBox93
            flatno(13) = TextBox94
            flatno(14) = TextBox91
            flatno(15) = TextBox90
            flatno(16) = TextBox88
            flatno(17) = TextBox89

            flatno(18) = TextBox87
            flatno(19) = TextBox86
            flatno(20) = TextBox83
            flatno(21) = TextBox84
            flatno(22) = TextBox18
            flatno(23) = TextBox17
            flatno(24) = TextBox15
            flatno(25) = TextBox16
            flatno(26) = TextBox14
            flatno(27) = TextBox13
            flatno(28) = TextBox11
            flatno(29) = TextBox12

            For g = 0 To flat.Length - 1
                If g > 29 Then Exit For
                flatno(g).Text = flat(g)
            Next

            Dim postoffice(29) As RadTextBox 'post office1 populate
            postoffice(0) = TextBox123
            postoffice(1) = TextBox122
            postoffice(2) = TextBox119
            postoffice(3) = TextBox120
            postoffice(4) = TextBox121
            postoffice(5) = TextBox118
            postoffice(6) = TextBox117
            postoffice(7) = TextBox115
            postoffice(8) = TextBox116
            postoffice(9) = TextBox114
            postoffice(10) = TextBox113
            postoffice(11) = TextBox110
            postoffice(12) = TextBox111
            postoffice(13) = TextBox112
            postoffice(14) = TextBox109
            postoffice(15) = TextBox108
            postoffice(16) = TextBox106
            postoffice(17) = TextBox107
            postoffice(18) = TextBox85
            postoffice(19) = TextBox82
            postoffice(20) = TextBox47
            postoffice(21) = TextBox56
            postoffice(22) = TextBox282
            postoffice(23) = TextBox281
            postoffice(24) = TextBox279
            postoffice(25) = TextBox280
            postoffice(26) = TextBox278
            postoffice(27) = TextBox277
            postoffice(28) = TextBox275
            postoffice(29) = TextBox276

            For h = 0 To PO.Length - 1
                If h > 29 Then Exit For
                postoffice(h).Text = PO(h)
            Next

            Dim district(29) As RadTextBox 'district populate
            district(0) = TextBox145
            district(1) = TextBox144
            district(2) = TextBox141
            district(3) = TextBox142
            district(4) = TextBox143
            district(5) = TextBox140
            district(6) = TextBox139
            district(7) = TextBox137
            district(8) = TextBox138
            district(9) = TextBox136
            district(10) = TextBox135
            district(11) = TextBox132
            district(12) = TextBox133
            district(13) = TextBox134
            district(14) = TextBox131
            district(15) = TextBox130
            district(16) = TextBox128
            district(17) = TextBox129
            district(18) = TextBox127
            district(19) = TextBox126
            district(20) = TextBox124
            district(21) = TextBox125
            district(22) = TextBox290
            district(23) = TextBox289
            district(24) = TextBox287
            district(25) = TextBox288
            district(26) = TextBox286
            district(27) = TextBox285
            district(28) = TextBox283
            district(29) = TextBox284

            For i = 0 To dist.Length - 1
                If i > 29 Then Exit For
                district(i).Text = dist(i)
            Next

            Dim premisess(29) As RadTextBox 'premises populate
            premisess(0) = TextBox157
            premisess(1) = TextBox154
            premisess(2) = TextBox155
            premisess(3) = TextBox156
            premisess(4) = TextBox153
            premisess(5) = TextBox152
            premisess(6) = TextBox150
            premisess(7) = TextBox151
            premisess(8) = TextBox149
            premisess(9) = TextBox148
            premisess(10) = TextBox146
            premisess(11) = TextBox147
            premisess(12) = TextBox225
            premisess(13) = TextBox226
            premisess(14) = TextBox224
            premisess(15) = TextBox223
            premisess(16) = TextBox221
            premisess(17) = TextBox222
            premisess(18) = TextBox220
            premisess(19) = TextBox219
            premisess(20) = TextBox27
            premisess(21) = TextBox218
            premisess(22) = TextBox26
            premisess(23) = TextBox25
            premisess(24) = TextBox23
            premisess(25) = TextBox24
            premisess(26) = TextBox22
            premisess(27) = TextBox21
            premisess(28) = TextBox19
            premisess(29) = TextBox20

            For j = 0 To premises.Length - 1
                If j > 29 Then Exit For
                premisess(j).Text = premises(j)
            Next

            Dim areas(29) As RadTextBox 'areas populate
            areas(0) = TextBox158
            areas(1) = TextBox165
            areas(2) = TextBox166
            areas(3) = TextBox167
            areas(4) = TextBox164
            areas(5) = TextBox163
            areas(6) = TextBox161
            areas(7) = TextBox162
            areas(8) = TextBox160
            areas(9) = TextBox159
            areas(10) = TextBox168
            areas(11) = TextBox169
            areas(12) = TextBox273
            areas(13) = TextBox274
            areas(14) = TextBox272
            areas(15) = TextBox271
            areas(16) = TextBox269
            areas(17) = TextBox270
            areas(18) = TextBox268
            areas(19) = TextBox267

            areas(20) = TextBox265
            areas(21) = TextBox266
            areas(22) = TextBox264
            areas(23) = TextBox263
            areas(24) = TextBox261
            areas(25) = TextBox262
            areas(26) = TextBox260
            areas(27) = TextBox259
            areas(28) = TextBox227
            areas(29) = TextBox258

            For k = 0 To area.Length - 1
                If k > 29 Then Exit For
                areas(k).Text = area(k)
            Next

            ' The pincode uses six boxes and is cut at six characters, so a longer value loses its
            ' trailing characters.
            Dim pins(5) As RadTextBox 'pincode populte
            pins(0) = TextBox174
            pins(1) = TextBox175
            pins(2) = TextBox176
            pins(3) = TextBox173
            pins(4) = TextBox172
            pins(5) = TextBox171

            For l = 0 To pin.Length - 1
                If l > 5 Then Exit For
                pins(l).Text = pin(l)
            Next

        End If


        ' A blank challan skips the challan query and only puts a zero in the units box of each
        ' amount row.
        If FrmChallanParameter.IsBlankChallan = False Then

            Dim wcode As String = ""


            ' For years before 2013 the query gets 0 as its year argument; later years pass the
            ' current financial year.
            If gCurrentFinyear < 2013 Then
                dr = rp.getChallanData(D_OrgCode, SelectedRowId, section, 0)
            Else
                dr = rp.getChallanData(D_OrgCode, SelectedRowId, section, gCurrentFinyear)
            End If


            ' The Finally closes the reader if it is still open, which covers the case where Read
            ' finds no row and the case where a conversion throws partway. On the normal path the
            ' reader is already closed before the amounts are written.
            Try
            If dr.Read() Then
                ' dateDeposit keeps the first ten characters of the trimmed deposit date.
                dateDeposit = Microsoft.VisualBasic.Left(Trim(dr.Item("dateDeposit").ToString), 10)

                If section = "192" Then
                    txtcompanies.SelectedIndex = 1
                Else
                    ' The recipient status picks COMPANIES or NON-COMPANIES. A status in neither
                    ' list leaves txtcompanies as it was.
                    Dim df As String = Trim(dr.Item("RecptStatus"))
                    If df = "Individual" Or df = "Resident Non-Corporate" Or df = "HUF" Or df = "Firm" _
                       Or df = "Non-Resident" Or df = "Non-Resident HUF" Or df = "Local Authority" _
                       Or df = "Co-operative Society" Then
                        txtcompanies.Text = "NON-COMPANIES"
                    ElseIf df = "Domestic Company" Or df = "UTI" Or df = "Life Insurance Corporation" _
                       Or df = "Banking/Financial Institution" Or df = "Non-Domestic Company" Or df = "Offshore Fund" Or df = "Foreign Institution" Then
                        txtcompanies.Text = "COMPANIES"
                    End If
                    wcode = dr.Item("SectionCode").ToString
                    formcode = sec.getFormCodeFromvalue(wcode)
                    ' The stored section code is spread over three boxes according to its length.
                    ' "92B" gives 9, 2 and B. A four-character code such as "194J" skips its first
                    ' character and gives 9, 4 and J. A one- or two-character code fills only the
                    ' leading boxes and leaves the rest as they were.
                    Select Case wcode.Length
                        Case 1
                            TextBox181.Text = wcode.Substring(0, 1)
                        Case 2
                            TextBox181.Text = wcode.Substring(0, 1)
                            TextBox179.Text = wcode.Substring(1, 1)
                        Case 3
                            TextBox181.Text = wcode.Substring(0, 1)
                            TextBox179.Text = wcode.Substring(1, 1)
                            TextBox180.Text = wcode.Substring(2, 1)
                        Case 4
                            TextBox181.Text = wcode.Substring(1, 1)
                            TextBox179.Text = wcode.Substring(2, 1)
                            TextBox180.Text = wcode.Substring(3, 1)
                    End Select

                    ' Pre-2013 challans show the section and its form-code text; later years leave
                    ' both blank.
                    If gCurrentFinyear < 2013 Then
                        TextBox178.Text = section '79c challan
                        TextBox177.Text = sec.getTextFormCode(section)
                    Else
                        TextBox178.Text = ""
                        TextBox177.Text = ""
                    End If

                End If

                ' From 2013 onward the cheque, bank name and branch boxes are always blanked, and
                ' both Bookentry branches set the same empty bank name.
                If gCurrentFinyear >= 2013 Then

                    TextBox182.Text = "" 'cheque no(dd no)

                    If dr.Item("Bookentry") Then
                        TextBox185.Text = "" 'bank name
                    Else
                        TextBox185.Text = "" 'bank name

                    End If

                    TextBox184.Text = "" 'branch place name
                Else

                    TextBox182.Text = dr.Item("ChequeNo").ToString 'cheque no(dd no)
                    TextBox185.Text = dr.Item("BankName").ToString 'bank name
                    ' Before 2013 the branch box joins the bank name and the bank address with a
                    ' comma.
                    TextBox184.Text = dr.Item("BankName").ToString & "," & dr.Item("BankAddress").ToString 'branch place name

                End If

                ' The cheque date takes the deposit date up to its first space, so "15/06/2012
                ' 00:00:00" gives "15/06/2012". With no space, InStr returns 0, Mid takes zero
                ' characters and the box is left empty.
                TextBox183.Text = Mid(dr.Item("DateDeposit").ToString, 1, InStr(1, dr.Item("DateDeposit").ToString, " ")).Trim()  'cheque date
                ' For each amount, an empty result from rZero is replaced by zero, so the Int64
                ' conversions and the digit loops below always receive a value.
                IncmTax = rZero(dr.Item("IncomeTax"))
                If IncmTax = "" Then IncmTax = 0

                Surcharge = rZero(dr.Item("Surcharge"))
                If Surcharge = "" Then Surcharge = 0

                EduCess = rZero(dr.Item("EducationCess"))
                If EduCess = "" Then EduCess = 0

                Shec = rZero(dr.Item("SHEC"))
                If Shec = "" Then Shec = 0

                Interest = rZero(dr.Item("Interest"))
                If Interest = "" Then Interest = 0


                ' For assessment years starting in 2014 or later, the Penalty column is treated as
                ' the section 234E fee. It is added into Other, and Penalty itself becomes 0. With
                ' Others 500 and Penalty 200, Other becomes 700; a null Others counts as 0.
                If CInt(Mid(Assyear, 1, 4)) >= 2014 Then
                    FeeDep = rZero(dr.Item("Penalty"))
                    Penalty = 0

                    If FeeDep = "" Then FeeDep = 0
                    Other = rZero(IIf(IsDBNull(dr.Item("Others")) = True, 0, dr.Item("Others")) + Val(FeeDep))
                Else
                    Penalty = rZero(dr.Item("Penalty"))
                    Other = rZero(dr.Item("Others"))
                End If

                If Other = "" Then Other = 0

                dr.Close()

                ' The label over the Other row follows the same year test as the fee rule above.
                If CInt(Mid(Assyear, 1, 4)) >= 2014 Then
                    Label23.Text = "Fee under sec. 234E"
                Else
                    Label23.Text = "Others"
                End If

                ' All seven amounts are summed as Int64 before EduCess is merged with SHEC, so
                ' SHEC is counted only once. For example, 10000 tax, 200 cess, 100 SHEC and 50
                ' interest give 10350.
                total = (Convert.ToInt64(rZero(IncmTax)) + Convert.ToInt64(rZero(Surcharge)) + Convert.ToInt64(rZero(EduCess)) + Convert.ToInt64(rZero(Shec)) + Convert.ToInt64(rZero(Interest)) + Convert.ToInt64(rZero(Other)) + Convert.ToInt64(rZero(Penalty)))

                ' Each amount row has ten boxes, and arr(0) is the units box, so a row can show at
                ' most ten digits.
                Dim arr(9) As RadTextBox
                arr(0) = TextBox189
                arr(1) = TextBox188
                arr(2) = TextBox190
                arr(3) = TextBox191
                arr(4) = TextBox193
                arr(5) = TextBox192
                arr(6) = TextBox194
                arr(7) = TextBox195
                arr(8) = TextBox197
                arr(9) = TextBox196

                ' From here on, EduCess holds cess plus SHEC, so 300 and 150 become 450. The cess
                ' row shows that combined figure, and SHEC has no row of its own.
                EduCess = Convert.ToDouble(Convert.ToInt32(rZero(EduCess)) + Convert.ToInt32(rZero(Shec)))

                ' Digits are written from right to left: for IncmTax "12345", arr(0) gets "5",
                ' arr(1) gets "4", and so on until arr(4) gets "1". Higher boxes are left
                ' untouched.
                For c = 0 To IncmTax.Length - 1
                    arr(c).Text = IncmTax(IncmTax.Length - (c + 1))
                Next

                Dim arr1(9) As RadTextBox
                arr1(0) = TextBox199
                arr1(1) = TextBox198
                arr1(2) = TextBox200
                arr1(3) = TextBox201
                arr1(4) = TextBox203
                arr1(5) = TextBox202
                arr1(6) = TextBox204
                arr1(7) = TextBox205
                arr1(8) = TextBox207
                arr1(9) = TextBox206

                For c = 0 To Surcharge.Length - 1
                    arr1(c).Text = Surcharge(Surcharge.Length - (c + 1))
                Next

                Dim arr2(9) As RadTextBox
                arr2(0) = TextBox209
                arr2(1) = TextBox208
                arr2(2) = TextBox210
                arr2(3) = TextBox211
                arr2(4) = TextBox213
                arr2(5) = TextBox212
                arr2(6) = TextBox214
                arr2(7) = TextBox215
                arr2(8) = TextBox217
                arr2(9) = TextBox216

                For c = 0 To EduCess.Length - 1
                    arr2(c).Text = EduCess(EduCess.Length - (c + 1))
                Next

                Dim arr3(9) As RadTextBox
                arr3(0) = TextBox229
                arr3(1) = TextBox228
                arr3(2) = TextBox230
                arr3(3) = TextBox231
                arr3(4) = TextBox233
                arr3(5) = TextBox232
                arr3(6) = TextBox234
                arr3(7) = TextBox235
                arr3(8) = TextBox237
                arr3(9) = TextBox236

                For c = 0 To Interest.Length - 1
                    arr3(c).Text = Interest(Interest.Length - (c + 1))
                Next

                Dim arr7(9) As RadTextBox
                arr7(0) = TextBox239
                arr7(1) = TextBox238
                arr7(2) = TextBox240
                arr7(3) = TextBox241
                arr7(4) = TextBox243
                arr7(5) = TextBox242
                arr7(6) = TextBox244
                arr7(7) = TextBox245
                arr7(8) = TextBox247
                arr7(9) = TextBox246

                ' When the fee rule applies, Penalty is 0, so this row shows a single 0 in its
                ' units box.
                For c = 0 To Penalty.Length - 1
                    arr7(c).Text = Penalty(Penalty.Length - (c + 1))
                Next

                Dim arr4(9) As RadTextBox
                arr4(0) = TextBox249
                arr4(1) = TextBox248
                arr4(2) = TextBox250
                arr4(3) = TextBox251
                arr4(4) = TextBox253
                arr4(5) = TextBox252
                arr4(6) = TextBox254
                arr4(7) = TextBox255
                arr4(8) = TextBox257
                arr4(9) = TextBox256

                For c = 0 To Other.Length - 1
                    arr4(c).Text = Other(Other.Length - (c + 1))
                Next

                Dim arr5(9) As RadTextBox
                arr5(0) = TextBox2
                arr5(1) = TextBox1
                arr5(2) = TextBox3
                arr5(3) = TextBox4
                arr5(4) = TextBox6
                arr5(5) = TextBox5
                arr5(6) = TextBox7
                arr5(7) = TextBox8
                arr5(8) = TextBox10
                arr5(9) = TextBox9

                ' The total row uses the same right-to-left layout and is fed from the sum
                ' computed above.
                For c = 0 To total.Length - 1
                    arr5(c).Text = total(total.Length - (c + 1))
                Next

            End If
            Finally
                If Not dr.IsClosed Then dr.Close()
            End Try

            ' The words text is split on semicolons and read from the end. The last segment fills
            ' the rightmost labels, and earlier segments fill labels further left.
            InWords = CurrencyToWordE_Challan(total)
            finalwords = InWords.Split(New Char() {";"c})
            length = finalwords.Length

            ' Clearing all six labels first means a small amount leaves the unused higher labels
            ' blank.
            Label44.Text = ""
            Label42.Text = ""
            Label39.Text = ""
            Label40.Text = ""
            Label43.Text = ""
            Label41.Text = ""
            Dim price1 As String = ""
            Dim price2 As String = ""
            Dim price3 As String = ""
            Dim price4 As String = ""
            Dim price5 As String = ""
            Dim price6 As String = ""
            If finalwords.Length >= 1 Then
                ' The last segment is split between two labels: Label42 takes its tens word and
                ' Label44 its units word. "Thirty Five" gives Three and Five, "Fifteen" gives One
                ' and Five, and "Fourty" alone gives Four and Zero. Any other single word, such as
                ' "Seven", goes to Label44, and Label42 becomes Zero unless wordsval is True. An
                ' empty last segment shows Zero in both labels.
                If Not finalwords(length - 1) = String.Empty Then
                    ' LTrim removes any leading space so that the split does not produce an empty
                    ' first word, which keeps the one-word and two-word tests below working.
                    brwordsval = LTrim(finalwords(length - 1))
                    brwords = brwordsval.Split(New Char() {" "c})
                    If brwords.Length = 2 Then
                        If brwords(0) = "Twenty" Then
                            Label42.Text = "Two"
                            Label44.Text = brwords(1)
                        ElseIf brwords(0) = "Thirty" Then
                            Label42.Text = "Three"
                            Label44.Text = brwords(1)
                        ElseIf brwords(0) = "Fourty" Then
                            Label42.Text = "Four"
                            Label44.Text = brwords(1)
                        ElseIf brwords(0) = "Fifty" Then
                            Label42.Text = "Five"
                            Label44.Text = brwords(1)
                        ElseIf brwords(0) = "Sixty" Then
                            Label42.Text = "Six"
                            Label44.Text = brwords(1)
                        ElseIf brwords(0) = "Seventy" Then
                            Label42.Text = "Seven"
                            Label44.Text = brwords(1)
                        ElseIf brwords(0) = "Eighty" Then
                            Label42.Text = "Eight"
                            Label44.Text = brwords(1)
                        ElseIf brwords(0) = "Ninety" Then
                            Label42.Text = "Nine"
                            Label44.Text = brwords(1)
                        End If
                    End If
                    If brwords.Length = 1 Then
                        If brwords(0) = "Twenty" Then
                            Label42.Text = "Two"
                            Label44.Text = "Zero"
                        ElseIf brwords(0) = "Thirty" Then
                            Label42.Text = "Three"
                            Label44.Text = "Zero"
                        ElseIf brwords(0) = "Fourty" Then
                            Label42.Text = "Four"
                            Label44.Text = "Zero"
                        ElseIf brwords(0) = "Fifty" Then
                            Label42.Text = "Five"
                            Label44.Text = "Zero"
                        ElseIf brwords(0) = "Sixty" Then
                            Label42.Text = "Six"
                            Label44.Text = "Zero"
                        ElseIf brwords(0) = "Seventy" Then
                            Label42.Text = "Seven"
                            Label44.Text = "Zero"
                        ElseIf brwords(0) = "Eighty" Then
                            Label42.Text = "Eight"
                            Label44.Text = "Zero"
                        ElseIf brwords(0) = "Ninety" Then
                            Label42.Text = "Nine"
                            Label44.Text = "Zero"
                        ElseIf brwords(0) = "Ten" Then
                            Label42.Text = "One"
                            Label44.Text = "Zero"
                        ElseIf brwords(0) = "Eleven" Then
                            Label42.Text = "One"
                            Label44.Text = "One"
                        ElseIf brwords(0) = "Twelve" Then
                            Label42.Text = "One"
                            Label44.Text = "Two"
                        ElseIf brwords(0) = "Thirteen" Then
                            Label42.Text = "One"
                            Label44.Text = "Three"
                        ElseIf brwords(0) = "Fourteen" Then
                            Label42.Text = "One"
                            Label44.Text = "Four"
                        ElseIf brwords(0) = "Fifteen" Then
                            Label42.Text = "One"
                            Label44.Text = "Five"
                        ElseIf brwords(0) = "Sixteen" Then
                            Label42.Text = "One"
                            Label44.Text = "Six"
                        ElseIf brwords(0) = "Seventeen" Then
                            Label42.Text = "One"
                            Label44.Text = "Seven"
                        ElseIf brwords(0) = "Eighteen" Then
                            Label42.Text = "One"
                            Label44.Text = "Eight"
                        ElseIf brwords(0) = "Nineteen" Then
                            Label42.Text = "One"
                            Label44.Text = "Nine"
                        Else
                            ' This is the only place wordsval is tested. When it is True, the tens
                            ' label keeps the empty text set above instead of showing Zero.
                            If wordsval = False Then
                                Label42.Text = "Zero"
                            End If
                            Label44.Text = brwords(0)
                            If Label44.Text = "" Then
                                Label44.Text = "Zero"
                            End If
                        End If

                    End If
                Else
                    Label42.Text = "Zero"
                    Label44.Text = "Zero"
                End If
            End If
            If finalwords.Length >= 2 Then
                If Not finalwords(length - 2) = String.Empty Then
                    ' Only the first word of the second-last segment goes into Label39, and an
                    ' empty segment shows Zero.
                    brwords1 = finalwords(length - 2).Split(New Char() {" "c})
                    Label39.Text = brwords1(0)
                Else
                    Label39.Text = "Zero"
                End If
            End If
            ' The third, fourth and fifth segments from the end go to Label40, Label43 and
            ' Label41. A two-word segment shows only its first word, so "Twelve Thousand" gives
            ' "Twelve". Other segments show their first two words, so "Twenty Five Lakh" gives
            ' "Twenty Five". An empty segment shows Zero.
            If finalwords.Length >= 3 Then
                If finalwords(length - 3) <> "" Then
                    If Not finalwords(length - 3) = String.Empty Then
                        brwords2 = finalwords(length - 3).Split(New Char() {" "c})
                        If brwords2.Length = 2 Then
                            Label40.Text = brwords2(0)
                            If Label40.Text = "" Then
                                Label40.Text = "Zero"
                            End If
                        Else
                            Label40.Text = brwords2(0) + " " + brwords2(1)
                        End If
                    Else
                        Label40.Text = "Zero"
                    End If
                End If
            End If
            If finalwords.Length >= 4 Then
                If Not finalwords(length - 4) = String.Empty Then
                    brwords3 = finalwords(length - 4).Split(New Char() {" "c})
                    If brwords3.Length = 2 Then
                        Label43.Text = brwords3(0)
                        If Label43.Text = "" Then
                            Label43.Text = "Zero"
                        End If
                    Else
                        Label43.Text = brwords3(0) + " " + brwords3(1)
                    End If
                Else
                    Label43.Text = "Zero"
                End If
            End If
            If finalwords.Length >= 5 Then
                If Not finalwords(length - 5) = String.Empty Then
                    brwords4 = finalwords(length - 5).Split(New Char() {" "c})
                    If brwords4.Length = 2 Then
                        Label41.Text = brwords4(0)
                        If Label41.Text = "" Then
                            Label41.Text = "Zero"
                        End If
                    Else
                        Label41.Text = brwords4(0) + " " + brwords4(1)
                    End If
                Else
                    Label41.Text = "Zero"
                End If

            End If

        Else

            ' The blank-challan path sets only the units box of each amount row to zero: arr(0) of
            ' the tax, surcharge, cess, interest, penalty, other and total rows. It then selects
            ' the second companies entry.
            TextBox189.Text = 0
            TextBox199.Text = 0
            TextBox209.Text = 0
            TextBox229.Text = 0
            TextBox239.Text = 0
            TextBox249.Text = 0
            TextBox2.Text = 0
            txtcompanies.SelectedIndex = 1

        End If

        ' The form size is set last, after the boxes are filled, whichever path ran.
        Me.Width = 1015
        Me.Height = 765

    End Sub

End Class
