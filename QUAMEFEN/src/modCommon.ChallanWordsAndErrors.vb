' Turns an amount string into the English words a tax challan prints in lakh and crore groups,
' with ";" marking each printed place, and checks text boxes against a format rule chosen by their
' Tag, showing the result through Windows Forms ErrorProviders. CurrencyToWordE_Challan splits off
' the paisa and the last three rupee digits and passes the pieces to ConvertHundredsE_Challan,
' ConvertTensE_Challan and ConvertDigitE_Challan. It then reads the module-level Result1 that
' ConvertHundredsE_Challan leaves behind, so those calls must keep their order. AddErrorProvider1
' stores each control as its provider's DataSource, which is how ErrorFlag and ClearError later
' reach the control. Option Compare Text makes the Tag matches and other string comparisons here
' case-insensitive.
Option Compare Text
Imports System.Net.Mail

Imports Microsoft.Office.Interop
Imports DataAccessLayer
Imports GenricClass
Imports GenerateSelectionQuary
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports Telerik.WinControls.UI
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.[Shared]
Partial Module modCommon


    ''' <summary>
    ''' Builds the words from right to left: the last three digits become the hundreds part, then
    ''' each two-digit group is named by Word(Multiplier). For "1234567", "567" gives "Five
    ''' Hundreds; Sixty Seven", "34" gives "Thirty Four Thousand" and "12" gives "Twelve Lakh;", so
    ''' the result is "Twelve Lakh;Thirty Four Thousand;Five Hundreds; Sixty Seven".
    ''' </summary>
    Public Function CurrencyToWordE_Challan(ByVal MyNumber As String) As String
        Dim lsOutput As String
        ' wordsval is module-level: it is cleared on every call and set True only when the rupee
        ' part is a single digit.
        wordsval = False

        Dim DecimalPlace, Dig, Multiplier As Object
        Dim RtnWord As String = ""
        Dim DecimalWord As String = ""
        Dim Hundreds As String = ""
        ' Only the even indexes are filled, because Multiplier steps by 2 for each two-digit
        ' group; index 0 is the first group left of the hundreds.
        Dim Word(0 To 9) As String

        Word(0) = " Thousand"
        Word(2) = " Lakh;"
        Word(4) = " Crore;"
        ' Arab and Kharab take no space or ";": they stay in the crore place, the highest one
        ' that TaxChallan prints (its Crores box), e.g. "TwoArabFourteen".
        Word(6) = "Arab"
        Word(8) = "Kharab"
        ' From here on, runtime errors are not raised to the caller; execution resumes with the
        ' next statement.
        On Error Resume Next
        MyNumber = MyNumber.Trim()
        DecimalPlace = InStr(MyNumber, ".")
        If DecimalPlace > 0 Then
            '************ To print paisa or 0 paisa only ************
            Dig = Left(Mid(MyNumber, DecimalPlace + 1) & "00", 2)
            ' Dig is always two characters, the first two paisa digits padded with zeros: "12.5"
            ' gives "50" and "Fifty ", "12.05" gives "05" and "Five". Any digits after the second
            ' are dropped.
            DecimalWord = " and " & ConvertTensE_Challan(Dig) & " Paisa "
            MyNumber = Trim(Left(MyNumber, DecimalPlace - 1))
        End If
        ' An input with no rupee digits, such as ".50", returns an empty string here, without the
        ' paisa words.
        If MyNumber = "" Then Return ""
        ' A String compared with a number is converted and compared numerically, so Option Compare
        ' Text plays no part in this test.
        If MyNumber >= 100 Then
            ' This call also clears and sets Result1, which is read after the loop, so
            ' ConvertHundredsE_Challan must not run again in between.
            Hundreds = ConvertHundredsE_Challan(Right(MyNumber, 3))
            MyNumber = Left(MyNumber, Len(MyNumber) - 3)
            Multiplier = 0
            While MyNumber <> ""
                Dig = Right(MyNumber, 2)
                ' An odd count of leading digits leaves one digit for the top group: "123456"
                ' leaves "123", so "23" becomes "Twenty Three Thousand" and the lone "1" becomes
                ' "One Lakh;".
                If Len(MyNumber) = 1 Then
                    '    '----- Condition for Odd Number with 3 digit ---'
                    RtnWord = ConvertDigitE_Challan(Dig) & Word(Multiplier) & RtnWord
                    MyNumber = Left(MyNumber, Len(MyNumber) - 1)
                Else
                    ' An all-zero pair keeps its group word (" Thousand", " Lakh;"): TaxChallan reads
                    ' the words by their ";" places and shows Zero in that place's box.
                    RtnWord = ConvertTensE_Challan(Dig) & Word(Multiplier) & RtnWord
                    MyNumber = Left(MyNumber, Len(MyNumber) - 2)
                End If
                ' Each two-digit group moves up one place: Thousand, Lakh, Crore, Arab, Kharab.
                Multiplier = Multiplier + 2
            End While
            If Hundreds <> String.Empty Then
                If Result1 <> String.Empty Then
                    ' The hundreds word already ends in "; ", so one separator is enough: 250
                    ' leaves RtnWord empty and gives ";Two Hundreds; Fifty ".
                    lsOutput = RtnWord & ";" & Hundreds & DecimalWord
                Else
                    ' 1067 has no hundreds digit, so Result1 is empty and the output is "One
                    ' Thousand;;Sixty Seven"; the extra ";" stands for the empty hundreds place.
                    lsOutput = RtnWord & ";;" & Hundreds & DecimalWord
                End If
            Else
                ' Reached when the last three digits are all zero: 5000 gives "Five Thousand;;"
                ' followed by any paisa words.
                If wordsval = False Then
                    lsOutput = RtnWord & ";;" & Hundreds & DecimalWord
                Else
                    lsOutput = RtnWord
                End If
            End If
        Else
            ' Below 100, two characters go through the tens converter ("05" gives "Five") and
            ' anything else through the single-digit one, which gives an empty word for "0".
            If Len(MyNumber) = 2 Then
                lsOutput = ConvertTensE_Challan(Mid(MyNumber, 1)) & DecimalWord
            Else
                lsOutput = ConvertDigitE_Challan(MyNumber) & DecimalWord
                wordsval = True
            End If
        End If
        Return lsOutput
    End Function

    ''' <summary>
    ''' Result1 is module-level: it is cleared first and ends up holding the hundreds word, such as
    ''' "Five Hundreds; ", or nothing, and CurrencyToWordE_Challan reads it after this call returns.
    ''' A value of zero returns an empty string; anything else is padded to three digits, so "67" is
    ''' read as "067".
    ''' </summary>
    Public Function ConvertHundredsE_Challan(ByVal MyNumber As String) As String
        Dim Result As String = ""
        Result1 = ""
        If Val(MyNumber) = 0 Then Return Result
        MyNumber = Right("000" & MyNumber, 3)
        '    ' Convert the hundreds place.
        If Left(MyNumber, 1) <> "0" Then
            Result1 = ConvertDigitE_Challan(Left(MyNumber, 1)) & " Hundreds; "
        End If
        '    ' Convert the tens and ones place.
        If Mid(MyNumber, 2, 1) <> "0" Then
            Result = Result1 & ConvertTensE_Challan(Mid(MyNumber, 2))
        Else
            ' A zero tens digit passes on only the units digit, so "507" gives "Five Hundreds;
            ' Seven" with no tens word.
            Result = Result1 & ConvertDigitE_Challan(Mid(MyNumber, 3))
        End If

        ConvertHundredsE_Challan = Result
    End Function

    ''' <summary>
    ''' Expects exactly two characters, which every caller here passes. A leading 1 picks a teen
    ''' word from the whole value; any other first digit gives a tens word with a trailing space,
    ''' joined to the units word. A leading 0 gives no tens word, so "05" yields "Five" and "00"
    ''' yields an empty string.
    ''' </summary>
    Public Function ConvertTensE_Challan(ByVal TensText As String) As String
        Dim Result As String = ""

        If Val(Left(TensText, 1)) = 1 Then
            '    ' If value between 10-19...
            Select Case Val(TensText)
                Case 10 : Result = "Ten"
                Case 11 : Result = "Eleven"
                Case 12 : Result = "Twelve"
                Case 13 : Result = "Thirteen"
                Case 14 : Result = "Fourteen"
                Case 15 : Result = "Fifteen"
                Case 16 : Result = "Sixteen"
                Case 17 : Result = "Seventeen"
                Case 18 : Result = "Eighteen"
                Case 19 : Result = "Nineteen"
                Case Else
            End Select
        Else
            '    ' If value between 20-99...
            Select Case Val(Left(TensText, 1))
                Case 2 : Result = "Twenty "
                Case 3 : Result = "Thirty "
                Case 4 : Result = "Fourty "
                Case 5 : Result = "Fifty "
                Case 6 : Result = "Sixty "
                Case 7 : Result = "Seventy "
                Case 8 : Result = "Eighty "
                Case 9 : Result = "Ninety "
                Case Else
            End Select
            Result = Result & ConvertDigitE_Challan(Right(TensText, 1))
        End If

        ConvertTensE_Challan = Result
    End Function

    ''' <summary>
    ''' Val reads the leading number, so "0", an empty string or any value outside 1–9 gives an
    ''' empty word, and the callers rely on that for zero digits.
    ''' </summary>
    Public Function ConvertDigitE_Challan(ByVal MyDigit As String) As String
        Select Case Val(MyDigit)
            Case 1 : Return "One"
            Case 2 : Return "Two"
            Case 3 : Return "Three"
            Case 4 : Return "Four"
            Case 5 : Return "Five"
            Case 6 : Return "Six"
            Case 7 : Return "Seven"
            Case 8 : Return "Eight"
            Case 9 : Return "Nine"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Creates a new provider at errprovider(ind), a slot that must already exist in the array, and
    ''' stores the control itself in DataSource. ErrorFlag and ClearError hand that DataSource back
    ''' to GetError and SetError to reach the control.
    ''' </summary>
    Sub AddErrorProvider1(ByRef xObj As Object, ByRef errprovider() As ErrorProvider, ByVal ind As Integer)
        errprovider(ind) = New ErrorProvider
        errprovider(ind).SetIconAlignment(xObj, ErrorIconAlignment.MiddleRight)
        errprovider(ind).SetIconPadding(xObj, 2)
        errprovider(ind).BlinkRate = 500
        errprovider(ind).BlinkStyle = ErrorBlinkStyle.AlwaysBlink
        errprovider(ind).DataSource = xObj
    End Sub

    ''' <summary>
    ''' Returns True when the rule for the Tag fails and an error text was set; when the rule
    ''' passes, the text is cleared. OptionFlag is reassigned so it is True only when the caller
    ''' passed True and the box is blank, which lets a blank optional field pass the format checks;
    ''' the mandatory checks ignore it. The Tag must not be Nothing, since ToString is called on it.
    ''' </summary>
    Public Function SetControlerror(ByRef xObj As RadTextBox, ByRef ErrProv As ErrorProvider, Optional OptionFlag As Boolean = False) As Boolean

        Dim flag As Boolean
        Dim tagvalue As String

        flag = False
        OptionFlag = IIf(Trim(xObj.Text) = "" And OptionFlag = True, True, False)
        tagvalue = xObj.Tag.ToString

        ' Under Option Compare Text these matches ignore case, so "pan" or "MAILID" also match. A
        ' Tag with no case here returns False and leaves the provider untouched.
        Select Case tagvalue
            Case Is = "PAN"
                Dim xValidObj As New GenricClass.PAN
                ' Or evaluates both sides, so the PAN validator runs even when a blank optional
                ' field is let through.
                If Not (xValidObj.Panformatcheck(xObj.Text) Or CBool(IIf(Trim(xObj.Text) = "" And OptionFlag = True, True, False))) Then
                    ErrProv.SetError(xObj, "Invalid PAN Format,enter PAN in correct format eg:-ASDFG1234A")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If
            Case Is = "PANDED"
                Dim xValidObj As New GenricClass.PANDeductee
                If Not (xValidObj.Panformatcheck(xObj.Text) Or CBool(IIf(Trim(xObj.Text) = "" And OptionFlag = True, True, False))) Then
                    ErrProv.SetError(xObj, "Invalid PAN Format,enter PAN in correct format eg:-ASDFG1234A")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If

            Case Is = "TAN"
                Dim xValidObj As New GenricClass.TAN
                If Not (xValidObj.Tanformatcheck(xObj.Text) Or OptionFlag = True) Then
                    ErrProv.SetError(xObj, "Invalid TAN Format,enter TAN in correct format eg:-ASDF12345A")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If
            Case Is = "PIN"
                Dim xValidObj As New GenricClass.PINNO
                If Not (xValidObj.PINformatcheck(xObj.Text) Or OptionFlag = True) Then
                    ErrProv.SetError(xObj, "Invalid Pincode format,enter 6 digit Pincode eg:-123456")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If

            Case Is = "mailid"
                Dim xMandatoryValidObj As New GenricClass.Mandatory
                If xMandatoryValidObj.MandatoryFormatcheck(xObj.Text) = False Then
                    ErrProv.SetError(xObj, "The Field is Mandatory and could not left Blank")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If
                Dim xValidObj As New GenricClass.eMailid
                If Not (xValidObj.mailformatcheck(xObj.Text) Or OptionFlag = True) Then
                    ErrProv.SetError(xObj, "Invalid emailid Format,enter emailid in correct format eg:-mail@mail.com")
                    flag = True
                ElseIf flag = False Then
                    ErrProv.SetError(xObj, "")
                End If
            Case Is = "mailid1"
                Dim xValidObj As New GenricClass.eMailid
                If Not (xValidObj.mailformatcheck(xObj.Text) Or OptionFlag = True) Then
                    ErrProv.SetError(xObj, "Invalid emailid Format,enter emailid in correct format eg:-mail@mail.com")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If
            Case Is = "BSRCode"
                Dim xValidObj As New GenricClass.BSRCode
                If Not (xValidObj.BSRCodeformatcheck(xObj.Text) Or OptionFlag = True) Then
                    ErrProv.SetError(xObj, "Invalid BSR code format,enter 7 digit Pincodeeg:-0001077")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If

            Case Is = "AlphaNumeric"
                Dim xValidObj As New GenricClass.AlphaNumvalid
                If Not (xValidObj.AlphaNumericeformatcheck(xObj.Text, -1) Or OptionFlag = True) Then
                    ErrProv.SetError(xObj, "eg:-qw87a9a")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If

            Case Is = "DateFor"
                Dim xValidObj As New GenricClass.DateFormat
                Dim str As String = xObj.Text
                Try
                    ' CDate parses using the current culture; if it fails, the raw text is checked
                    ' as typed. The format puts spaces around the separators, so 11/12/1900
                    ' becomes "11 / 12 / 1900", and "/" is replaced by the culture's date
                    ' separator.
                    str = Format(CDate(xObj.Text), "dd / MM / yyyy")
                Catch ex As Exception

                End Try
                If Not (xValidObj.Dateformatcheck(str) Or OptionFlag = True) Then
                    ErrProv.SetError(xObj, "Invalid Date Format ,enter Date in correct format[dd/mm/yyyy] eg:-11/12/1900")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                    ' On success the box text is rewritten in the same layout; the type-name test
                    ' matches only those exact names, so a derived control keeps its typed text.
                    If (xObj.GetType().Name = "TextBox" Or xObj.GetType().Name = "RadTextBox") And Trim(xObj.Text) <> "" Then
                        xObj.Text = Format(CDate(xObj.Text), "dd / MM / yyyy")
                    End If
                End If
            Case Is = "Mandatory", "Challan No."
                Dim xMandatoryValidObj As New GenricClass.Mandatory
                If xMandatoryValidObj.MandatoryFormatcheck(xObj.Text) = False Then
                    ErrProv.SetError(xObj, "The Field is Mandatory and could not left Blank")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If
            Case Is = "Cheque"
                Dim xValidObj As New GenricClass.chequeValid
                If Not (xValidObj.ChequeNoformatcheck(xObj.Text) Or OptionFlag = True) Then
                    ' A cheque number the validator rejects is still accepted when the text is
                    ' numeric; only non-numeric text raises the error.
                    If (IsNumeric(xObj.Text) = False) Then
                        ErrProv.SetError(xObj, "Please Verify Cheque Number")
                        flag = True
                    Else
                        ErrProv.SetError(xObj, "")
                    End If
                Else
                    ErrProv.SetError(xObj, "")
                End If
            Case Is = "NUMBERONLY1"
                Dim xMandatoryValidObj As New GenricClass.Mandatory
                If xMandatoryValidObj.MandatoryFormatcheck(xObj.Text) = False Then
                    ErrProv.SetError(xObj, "The Field is Mandatory and could not left Blank")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If
            Case Is = "countryname"
                Dim xMandatoryValidObj As New GenricClass.Mandatory
                If xMandatoryValidObj.MandatoryFormatcheck(xObj.Text) = False Then
                    ErrProv.SetError(xObj, "The Country Name is Mandatory and could not left Blank")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If
            Case Else
        End Select
        Return flag

    End Function


    ''' <summary>
    ''' Keeps the same rules as the RadTextBox overload, which the compiler picks by the caller's
    ''' declared control type, but handles fewer tags. Here mailid checks the format only, with no
    ''' mandatory step, and the tags Challan No., mailid1, NUMBERONLY1 and countryname match no
    ''' case, so they return False with nothing set.
    ''' </summary>
    Public Function SetControlerror(ByRef xObj As TextBox, ByRef ErrProv As ErrorProvider, Optional OptionFlag As Boolean = False) As Boolean

        Dim flag As Boolean
        Dim tagvalue As String

        flag = False
        OptionFlag = IIf(Trim(xObj.Text) = "" And OptionFlag = True, True, False)
        tagvalue = xObj.Tag.ToString

        Select Case tagvalue
            Case Is = "PAN"
                Dim xValidObj As New GenricClass.PAN
                If Not (xValidObj.Panformatcheck(xObj.Text) Or CBool(IIf(Trim(xObj.Text) = "" And OptionFlag = True, True, False))) Then
                    ErrProv.SetError(xObj, "Invalid PAN Format,enter PAN in correct format eg:-ASDFG1234A")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If
            Case Is = "PANDED"
                Dim xValidObj As New GenricClass.PANDeductee
                If Not (xValidObj.Panformatcheck(xObj.Text) Or CBool(IIf(Trim(xObj.Text) = "" And OptionFlag = True, True, False))) Then
                    ErrProv.SetError(xObj, "Invalid PAN Format,enter PAN in correct format eg:-ASDFG1234A")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If

            Case Is = "TAN"
                Dim xValidObj As New GenricClass.TAN
                If Not (xValidObj.Tanformatcheck(xObj.Text) Or OptionFlag = True) Then
                    ErrProv.SetError(xObj, "Invalid TAN Format,enter TAN in correct format eg:-ASDF12345A")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If
            Case Is = "PIN"
                Dim xValidObj As New GenricClass.PINNO
                If Not (xValidObj.PINformatcheck(xObj.Text) Or OptionFlag = True) Then
                    ErrProv.SetError(xObj, "Invalid Pincode format,enter 6 digit Pincode eg:-123456")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If

            Case Is = "mailid"

                Dim xValidObj As New GenricClass.eMailid
                If Not (xValidObj.mailformatcheck(xObj.Text) Or OptionFlag = True) Then
                    ErrProv.SetError(xObj, "Invalid emailid Format,enter emailid in correct format eg:-mail@mail.com")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If
            Case Is = "BSRCode"
                Dim xValidObj As New GenricClass.BSRCode
                If Not (xValidObj.BSRCodeformatcheck(xObj.Text) Or OptionFlag = True) Then
                    ErrProv.SetError(xObj, "Invalid BSR code format,enter 7 digit Pincodeeg:-0001077")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If

            Case Is = "AlphaNumeric"
                Dim xValidObj As New GenricClass.AlphaNumvalid

                If Not (xValidObj.AlphaNumericeformatcheck(xObj.Text, -1) Or OptionFlag = True) Then
                    ErrProv.SetError(xObj, "eg:-qw87a9a")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If

            Case Is = "DateFor"
                Dim xValidObj As New GenricClass.DateFormat
                Dim str As String = xObj.Text
                Try
                    str = Format(CDate(xObj.Text), "dd / MM / yyyy")
                Catch ex As Exception

                End Try

                If Not (xValidObj.Dateformatcheck(str) Or OptionFlag = True) Then
                    ErrProv.SetError(xObj, "Invalid Date Format ,enter Date in correct format[dd/mm/yyyy] eg:-11/12/1900")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                    ' Only a control whose runtime type is exactly TextBox has its text rewritten.
                    If xObj.GetType().Name = "TextBox" And Trim(xObj.Text) <> "" Then
                        xObj.Text = Format(CDate(xObj.Text), "dd / MM / yyyy")
                    End If
                End If
            Case Is = "Mandatory"
                Dim xMandatoryValidObj As New GenricClass.Mandatory

                If xMandatoryValidObj.MandatoryFormatcheck(xObj.Text) = False Then
                    ErrProv.SetError(xObj, "The Field is Mandatory and could not left Blank")
                    flag = True
                Else
                    ErrProv.SetError(xObj, "")
                End If
            Case Is = "Cheque"
                Dim xValidObj As New GenricClass.chequeValid

                If Not (xValidObj.ChequeNoformatcheck(xObj.Text) Or OptionFlag = True) Then
                    If (IsNumeric(xObj.Text) = False) Then
                        ErrProv.SetError(xObj, "Please Verify Cheque Number")
                        flag = True
                    Else
                        ErrProv.SetError(xObj, "")
                    End If
                Else
                    ErrProv.SetError(xObj, "")
                End If
        End Select
        Return flag

    End Function


    ''' <summary>
    ''' Returns True at the first provider that holds a message for its stored control and stops
    ''' there; an empty array gives False. An entry that throws, such as a Nothing slot, is skipped
    ''' and counts as having no error.
    ''' </summary>
    Public Function ErrorFlag(ByVal ErrProv() As ErrorProvider) As Boolean
        Dim flag As Boolean = False
        For i As Integer = 0 To ErrProv.Length - 1
            Try
                If ErrProv(i).GetError(ErrProv(i).DataSource) <> "" Then
                    flag = True
                    Exit For
                End If
            Catch ex As Exception

            End Try
        Next
        Return flag
    End Function

    ''' <summary>
    ''' Returns True only if every provider was cleared. The first exception ends the loop, so the
    ''' providers after it keep their messages and False is returned.
    ''' </summary>
    Public Function ClearError(ByRef ErrProv() As ErrorProvider) As Boolean
        Dim flag As Boolean = False
        Try
            For i As Integer = 0 To ErrProv.Length - 1
                ErrProv(i).SetError(ErrProv(i).DataSource, "")
            Next
            flag = True
        Catch ex As Exception
        End Try
        Return flag
    End Function
    ''' <summary>
    ''' Passes a key code through when it is a top-row digit or Backspace and returns 0 otherwise.
    ''' Keys.D0–D9 are 48–57 and Keys.Back is 8, the same numbers as the characters '0'–'9' and
    ''' backspace; number-pad key codes are not listed and return 0.
    ''' </summary>
    Public Function integeronly(ByVal keypress As Integer) As Integer

        Select Case keypress

            Case Keys.D1, Keys.D2, Keys.D3, Keys.D4, Keys.D5, Keys.D6, Keys.D7, Keys.D8, Keys.D9, Keys.D0, Keys.Back

                Return keypress

            Case Else


        End Select

        Return 0

    End Function

End Module
