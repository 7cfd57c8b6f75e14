' Provides a fixed list of state names with conversions between names, 1-based positions and a
' second table of numeric strings, plus checks for PAN numbers, required text and numeric input.
' State and StateRevised fill their lists in the constructor, so every position depends on the
' order of the Add calls, and both map one special position to 99. Most validators write a pattern
' into the shared Spatternname variable and then test the input with Regex.IsMatch, returning a
' Boolean.
Imports System.Text.RegularExpressions
Public Class State
    ''' <summary>
    ''' Holds 37 names in a fixed order; a name's 1-based position here is the state index used by
    ''' every other member of State.
    ''' </summary>
    Dim StateArray As New ArrayList
    Public Function FillState(ByRef cmbstate As Object) As Boolean
        Dim ret As Boolean = False
        Try

            ' Binds the combo to this list, so the combo's Items keep the same order and the
            ' combo-based overloads below return matching positions; any failure is swallowed and
            ' reported as False.
            cmbstate.DataSource = StateArray
            ret = True

        Catch ex As Exception

        End Try


        Return ret
    End Function

    Public Function Getstate(cmbstate As Object, ind As Integer) As String
        Dim ret As String = ""
        Try

            ' ind is 1-based, so 1 returns the first item; an out-of-range index or an unbound
            ' combo leaves the empty string.
            ret = cmbstate.Items.Item(ind - 1)

        Catch ex As Exception

        End Try


        Return ret
    End Function
    Public Function Getstate(ind As Integer) As String
        Dim ret As String = ""
        Try

            ' Same 1-based lookup against the list itself; an out-of-range index is caught and
            ' returns the empty string.
            ret = Convert.ToString(StateArray(ind - 1))

        Catch ex As Exception

        End Try


        Return ret
    End Function


    Public Function GetStateIndex(ByVal cmbstate As Object, ByVal Stname As String) As Integer
        Dim ret As Integer = 0
        Try

            ' IndexOf gives -1 for a name not in the Items, so the result is 0; the match is on
            ' the exact text, unlike the overload below.
            ret = ((cmbstate.Items).IndexOf(Stname)) + 1
            ' Position 37 is "FOREIGN COUNTRY", reported as 99; for example "ASSAM" is at index 3
            ' and gives 4.
            If ret = 37 Then ret = 99
        Catch ex As Exception

        End Try


        Return ret
    End Function

    Public Function GetStateIndex(Stname As String) As Integer
        Dim ret As Integer = 0
        Try

            ' Upper-cases the name first, so "assam" gives 4 just like "ASSAM"; unknown names give
            ' 0 and position 37 becomes 99.
            ret = (StateArray.IndexOf(UCase(Stname))) + 1
            If ret = 37 Then ret = 99
        Catch ex As Exception

        End Try


        Return ret
    End Function
    Sub New()

        StateArray.Add("ANDAMAN AND NICOBAR ISLANDS")
        StateArray.Add("ANDHRA PRADESH")
        StateArray.Add("ARUNACHAL PRADESH")
        StateArray.Add("ASSAM")
        StateArray.Add("BIHAR")
        StateArray.Add("CHANDIGARH")
        StateArray.Add("DADRA & NAGAR HAVELI AND DAMAN & DIU")
        StateArray.Add("DELHI")
        StateArray.Add("GOA")
        StateArray.Add("GUJARAT")
        StateArray.Add("HARYANA")
        StateArray.Add("HIMACHAL PRADESH")
        StateArray.Add("JAMMU AND KASHMIR")
        StateArray.Add("KARNATAKA")
        StateArray.Add("KERALA")
        StateArray.Add("LAKHSWADEEP")
        StateArray.Add("MADHYA PRADESH")
        StateArray.Add("MAHARASHTRA")
        StateArray.Add("MANIPUR")
        StateArray.Add("MEGHALAYA")
        StateArray.Add("MIZORAM")
        StateArray.Add("NAGALAND")
        StateArray.Add("ORISSA")
        StateArray.Add("PONDICHERRY")
        StateArray.Add("PUNJAB")
        StateArray.Add("RAJASTHAN")
        StateArray.Add("SIKKIM")
        StateArray.Add("TAMILNADU")
        StateArray.Add("TRIPURA")
        StateArray.Add("UTTAR PRADESH")
        StateArray.Add("WEST BENGAL")
        StateArray.Add("CHHATISHGARH")
        StateArray.Add("UTTARANCHAL")
        StateArray.Add("JHARKHAND")
        StateArray.Add("TELANGANA")
        StateArray.Add("LADAKH")
        StateArray.Add("FOREIGN COUNTRY")

    End Sub
End Class

Public Class StateRevised
    ''' <summary>
    ''' 38 numeric strings in a fixed order; the position of a string in this list links it to a
    ''' state code, and the last entry stands for 99.
    ''' </summary>
    Dim StateHash As New ArrayList

    Sub New()
        StateHash.Add("21")
        StateHash.Add("82")
        StateHash.Add("75")
        StateHash.Add("31")
        StateHash.Add("18")
        StateHash.Add("50")
        StateHash.Add("16")
        StateHash.Add("74")
        StateHash.Add("39")
        StateHash.Add("77")
        StateHash.Add("49")
        StateHash.Add("13")
        StateHash.Add("53")
        StateHash.Add("6")
        StateHash.Add("64")
        StateHash.Add("12")
        StateHash.Add("48")
        StateHash.Add("8")
        StateHash.Add("66")
        StateHash.Add("73")
        StateHash.Add("22")
        StateHash.Add("62")
        StateHash.Add("57")
        StateHash.Add("33")
        StateHash.Add("58")
        StateHash.Add("56")
        StateHash.Add("32")
        StateHash.Add("59")
        StateHash.Add("27")
        StateHash.Add("35")
        StateHash.Add("47")
        StateHash.Add("43")
        StateHash.Add("9")
        StateHash.Add("19")
        StateHash.Add("11")
        StateHash.Add("156")
        StateHash.Add("157")
        StateHash.Add("1")
    End Sub

    Public Function getstatecode(ByVal syscode As String) As Integer
        Try
            getstatecode = 0
            ' IndexOf needs the exact string, so "021" is not found and yields -1; Val and CInt
            ' only turn the Integer index into the result.
            getstatecode = CInt(Val(StateHash.IndexOf(syscode)))

            ' Index 37 is the 38th and last entry and becomes 99; any other index adds 1, so "31"
            ' at index 3 gives 4, and a missing string gives -1 + 1 = 0.
            If getstatecode = 37 Then
                getstatecode = 99 'for others special code="99"
            Else
                getstatecode = getstatecode + 1 'else assign the indexed value +1
            End If

            Return getstatecode

        Catch ex As Exception
            getstatecode = 0
        End Try
    End Function
    Public Function GetSysCode(ByVal Statecode As String) As Integer
        Dim retsyscode As Integer = 0
        Try
            ' Reverses getstatecode: "99" selects index 37 and "4" selects index 3, whose entry
            ' "31" comes back as 31; Statecode is reused to hold the index.
            If CDbl(Statecode) = 99 Then
                Statecode = 37 'special code "99" is the last entry
            Else
                Statecode = CDbl(Statecode) - 1
            End If
            ' A non-numeric code, or a number outside 1 to 38 other than 99, throws inside the
            ' Try, so 0 is returned.
            retsyscode = CInt(Val(StateHash(Statecode)))
        Catch ex As Exception
            retsyscode = 0
        End Try
        Return retsyscode
    End Function




End Class


Public Class Genricfunctions
    Public Function Panformatcheck(ByVal pannumber As String) As Boolean
        ' Accepts exactly five capital letters, four digits and one capital letter, as in
        ' "ABCDE1234F"; lower-case letters or extra characters fail.
        Spatternname = "^[A-Z]{5}[0-9]{4}[A-Z]{1}$"

        If Not System.Text.RegularExpressions.Regex.IsMatch(pannumber, Spatternname) Then
            Return False
        Else
            Return True
        End If
    End Function

End Class

Public Class Mandatory
    Public Function MandatoryFormatcheck(ByVal InputStr As String) As Boolean
        ' Input made only of spaces counts as empty and returns False.
        If Len(Trim(InputStr)) < 1 Then
            Return False
        Else
            Return True
        End If
    End Function
    Public Function MandatoryFormatcheckWithSpecialchar(ByVal InputStr As String, Optional ByVal mandatory As Boolean = False) As Boolean
        ' The pattern is not anchored, so it passes when any substring starts with a character
        ' other than underscore, pipe or whitespace and is followed by at least one word
        ' character; "A1" and "x-y" match, while "A" or "__" alone do not.
        Spatternname = "[^_|\s](.+(\w+(\W+|).*)|(\w+).*)"
        ' Non-empty input gets the same pattern test whether mandatory or not; blank input passes
        ' only when optional and otherwise falls through to False.
        If InputStr.Trim <> "" And mandatory = True Then
            If Not System.Text.RegularExpressions.Regex.IsMatch(InputStr, Spatternname, RegexOptions.IgnoreCase) Then
                Return False
            Else
                Return True
            End If
        ElseIf InputStr.Trim = "" And mandatory = False Then
            Return True
        ElseIf InputStr.Trim <> "" And mandatory = False Then
            If Not System.Text.RegularExpressions.Regex.IsMatch(InputStr, Spatternname, RegexOptions.IgnoreCase) Then
                Return False
            Else
                Return True
            End If
        End If

        Return False
    End Function

End Class

Public Class Numeric
    Public Function Numericeformatcheck(ByVal Numericval As String) As Boolean
        ' Allows an optional minus sign and parentheses, up to three leading digits, further
        ' three-digit groups with optional commas, and an optional dot with up to four digits;
        ' "-1,234.56" matches, and so does the empty string, since every part is optional.
        Spatternname = "^\-?\(?([0-9]{0,3}(\,?[0-9]{3})*(\.?[0-9]{0,4}))\)?$"


        If Not System.Text.RegularExpressions.Regex.IsMatch(Numericval, Spatternname) Then
            Return False
        Else
            Return True
        End If
    End Function
    Public Function NumericewithoutDecimal(ByVal Numericval As String, Optional ByVal Lengthnum As Integer = -1) As Boolean
        Spatternname = "^[0-9]"
        ' With a length n the pattern becomes "^[0-9]{n}$", so 6 requires exactly six digits; the
        ' default -1 allows any run of digits, including none.
        If Lengthnum <> -1 Then
            Spatternname = Spatternname + "{" + Convert.ToString(Lengthnum) + "}$"
        Else
            Spatternname = "^[0-9]*$"
        End If
        If Not System.Text.RegularExpressions.Regex.IsMatch(Numericval, Spatternname) Then
            Return False
        Else
            Return True
        End If
    End Function
    Public Function NumwithoutDecimalandStrtZero(ByVal Numericval As String, Optional ByVal Lengthnum As Integer = -1) As Boolean
        Spatternname = "^[1-9]{1}$"
        ' For n above 1 the end anchor is replaced, giving "^[1-9]{1}[0-9]{n-1}$", so with 6
        ' "102345" passes and "012345" fails; any n of 1 or less, including the default, accepts
        ' only one digit from 1 to 9.
        If Lengthnum > 1 Then
            Spatternname = Spatternname.Replace("$", "[0-9]{" & Lengthnum - 1 & "}$")
        End If
        If Not System.Text.RegularExpressions.Regex.IsMatch(Numericval, Spatternname) Then
            Return False
        Else
            Return True
        End If
    End Function
End Class
Public Class PAN

    Public Function Panformatcheck(ByVal pannumber As String) As Boolean


        ' The placeholder "PANNOTREQD" is accepted and three other placeholders are rejected
        ' before the format test.
        If pannumber = "PANNOTREQD" Then

            Return True
        ElseIf pannumber = "PANNOTAVBL" Or pannumber = "PANAPPLIED" Or pannumber = "PANINVALID" Then

            Return False
        End If


        Spatternname = "^[A-Z]{5}[0-9]{4}[A-Z]{1}$"

        If Not System.Text.RegularExpressions.Regex.IsMatch(pannumber, Spatternname) Then
            Return False
        Else
            Return True
        End If

    End Function

    Public Function LandLordPanformatcheck(ByVal pannumber As String) As Boolean

        ' Reverses the rule above: "PANNOTREQD" fails here while six other placeholders pass;
        ' anything else must have the standard PAN format.
        If pannumber = "PANNOTREQD" Then

            Return False
        ElseIf pannumber = "PANNOTAVBL" Or pannumber = "PANAPPLIED" Or pannumber = "PANINVALID" _
           Or pannumber = "GOVERNMENT" Or pannumber = "NONRESDENT" Or pannumber = "OTHERVALUE" Then

            Return True
        End If


        Spatternname = "^[A-Z]{5}[0-9]{4}[A-Z]{1}$"

        If Not System.Text.RegularExpressions.Regex.IsMatch(pannumber, Spatternname) Then
            Return False
        Else
            Return True
        End If

    End Function


    Public Function LenderPanformatcheck(ByVal pannumber As String) As Boolean
        ' Only the three placeholders listed here skip the format test; "PANNOTAVBL" and the
        ' others accepted by LandLordPanformatcheck fall through to the pattern and fail it.
        If pannumber = "PANNOTREQD" Then
            Return False
        ElseIf pannumber = "GOVERNMENT" Or pannumber = "NONRESDENT" Or pannumber = "OTHERVALUE" Then
            Return True
        End If


        Spatternname = "^[A-Z]{5}[0-9]{4}[A-Z]{1}$"

        If Not System.Text.RegularExpressions.Regex.IsMatch(pannumber, Spatternname) Then
            Return False
        Else
            Return True
        End If

    End Function
End Class
