''' <summary>
''' Provides a fixed list of ministry and department names with two-digit codes, for binding to a
''' list control and for looking names up by code. The constructor fills the array a and builds dt
''' from it. Row i gets the name a(i) and the code i padded to two digits, except the last row,
''' Others, whose code is 99. FillMinister binds that table, and the Get methods read back either
''' from a bound control or straight from the array.
''' </summary>
Public Class Ministry
    Dim MinistryArray As ArrayList
    Dim dt As New DataTable
    ''' <summary>
    ''' Declares 59 elements, indices 0 to 58. The dt row positions and the codes 00 to 57 line up
    ''' with these indices.
    ''' </summary>
    Dim a(58) As String
    Public Sub New()
        MinistryArray = New ArrayList

        a(0) = ""
        a(1) = "Agriculture"
        a(2) = "Atomic Energy"
        a(3) = "Fertilizers"
        a(4) = "Chemicals and Petrochemicals"
        a(5) = "Civil Aviation and Tourism"
        a(6) = "Coal"
        a(7) = "Consumer Affairs, Food and Public Distribution"
        a(8) = "Commerce and Textiles"
        a(9) = "Environment and Forests and Ministry of Earth Science"
        a(10) = "External Affairs and Overseas Indian Affairs"
        a(11) = "Finance"
        a(12) = "Central Board of Direct Taxes"
        a(13) = "Central Board of Excise and Customs"
        a(14) = "Controller of Aid Accounts and Audit"
        a(15) = "Central Pension Accounting Office"
        a(16) = "Food Processing Industries"
        a(17) = "Health and Family Welfare"
        a(18) = "Home Affairs and Development of North Eastern Region"
        a(19) = "Human Resource Development"
        a(20) = "Industry"
        a(21) = "Information and Broadcasting"
        a(22) = "Telecommunication and Information Technology"
        a(23) = "Labour"
        a(24) = "Law and Justice and Company Affairs"
        a(25) = "Personnel, Public Grievances and Pensions"
        a(26) = "Petroleum and Natural Gas"
        a(27) = "Statistics and Programme Implementation"
        a(28) = "Power"
        a(29) = "New and Renewable Energy"
        a(30) = "Rural Development and Panchayati Raj"
        a(31) = "Science And Technology"
        a(32) = "Space"
        a(33) = "Steel"
        a(34) = "Mines"
        a(35) = "Social Justice and Empowerment"
        a(36) = "Tribal Affairs"
        a(37) = "D/o Commerce (Supply Division)"
        a(38) = "Shipping and Road Transport and Highways"
        a(39) = "Urban Development, Urban Employment and Poverty Alleviation"
        a(40) = "Water Resources"
        a(41) = "President's Secretariat"
        a(42) = "Lok Sabha Secretariat"
        a(43) = "Rajya Sabha Secretariat"
        a(44) = "Election Commission"
        a(45) = "Ministry of Defence (Controller General of Defence Accounts)"
        a(46) = "Ministry of Railways"
        a(47) = "Department of Posts"
        a(48) = "Department of Telecommunications"
        a(49) = "Andaman and Nicobar Islands Administration   "
        a(50) = "Chandigarh Administration"
        a(51) = "Dadra and Nagar Haveli"
        a(52) = "Goa, Daman and Diu"
        a(53) = "Lakshadweep"
        a(54) = "Pondicherry Administration"
        a(55) = "Pay and Accounts Officers (Audit)"
        a(56) = "Ministry of Non-conventional energy sources "
        a(57) = "Government Of NCT of Delhi "
        a(58) = "Others"

        dt = New DataTable("MinistryData")
        With dt.Columns
            .Add("Ministery")
            .Add("Code")
        End With

        ' a.Length is 59, one past the last index, so the loop is ended by the Exit For at i = 58
        ' rather than by its bound, and a(59) is never read.
        For i As Integer = 0 To a.Length

            dt.NewRow()
            dt.Rows.Add()

            dt.Rows(i).Item(0) = a(i).ToString()
            ' Pads single-digit positions with a leading zero: i = 7 gives Len("7") = 1, so the
            ' code is "07", while i = 12 stays "12".
            dt.Rows(i).Item(1) = IIf(Len(Convert.ToString(i)) < 2, "0" + Convert.ToString(i), Convert.ToString(i))
            If i = 58 Then
                ' Row 58, Others, first gets "58", which is then overwritten with 99 and stored as
                ' the text "99" in the untyped column.
                dt.Rows(i).Item(1) = 99
                Exit For
            End If
        Next

    End Sub

    Public Function FillMinister(ByRef cmbMinister As Object) As Boolean
        Dim blnRes As Boolean = False
        Try
            cmbMinister.DataSource = dt
            cmbMinister.DisplayMember = "Ministery"
            cmbMinister.ValueMember = "Code"

            blnRes = True
        Catch ex As Exception

        End Try

        Return blnRes
    End Function

    ''' <summary>
    ''' ind is one-based, so ind = 1 reads the control's first item. An ind of 0 or past the end
    ''' throws inside the Try, and the method then returns an empty string.
    ''' </summary>
    Public Function GetMinister(ByVal cmbMinister As Object, ByVal ind As Integer) As String
        Dim stname As String = ""
        Try
            stname = cmbMinister.Items.Item(ind - 1)
        Catch ex As Exception

        End Try

        Return stname
    End Function

    Public Function GetMinisterName(ByVal ind As Integer) As String
        Dim stname As String = ""
        Try
            ' Code 99 is the only code that differs from its array position, so it is mapped back
            ' to index 58. Any ind outside 0 to 58 fails inside the Try and gives an empty string.
            If ind = 99 Then
                ind = 58
            End If
            stname = a(ind)
        Catch ex As Exception

        End Try

        Return stname
    End Function

    Public Function GetMinisterValue(ByVal cmbMinister As Object, ByVal ind As Integer) As String
        Dim stname As String = ""
        Try
            ' After FillMinister, the selected value is the Code text of the chosen row, such as
            ' "07" or "99".
            stname = cmbMinister.SelectedValue
        Catch ex As Exception

        End Try

        Return stname
    End Function
End Class
