' Writes a challan filing text file with a file header line, then a batch header line, then one
' caret-delimited detail line for each DataTable row, with detail lines numbered from 3.
' GetFileHeader builds the first line from the form code, today's date,
' FillingOrganizationObject.OTan and sFillingVersonRS. The batch header also gets the row count
' and the rounded total of column 7. filingChallan returns True only after every line is written
' and the writer is closed. Any exception is logged, the writer is disposed and False is returned.
Imports System.IO
Imports System.Text

Partial Public Class ClsDLFilling
#Region "Method to filling challan"

    ''' <summary>
    ''' DtchallanR is read by column index up to 18 and also needs a column named "Column16".
    ''' prindex, the acknowledgement numbers, the quarter and the two flags go unchanged to
    ''' GetOrgLine, and version goes to both header builders.
    ''' </summary>
    Public Function filingChallan(ssourcefile As String, DtchallanR As DataTable, prindex As Integer, RegularAckNo As String, PreviousAckNo As String, gCurrentFormCode1 As String, gCurrentQuarter As String, Orgflag As String, OrgBatchIndicator As String, Optional version As String = "3.2") As Boolean
        Dim FH As StreamWriter = Nothing
        Try
            filingChallan = False
            Dim Cfriveri As Boolean = False

            'declarations
            Dim l_BACH As Integer = 0
            Dim l_line As Integer = 0
            Dim objChallan As ClsDLChallan
            Dim finStr As FileStream

            If Not File.Exists(ssourcefile) Then
                finStr = New FileStream(ssourcefile, FileMode.Create, FileAccess.Write)
                finStr.Close()
                finStr.Dispose()
            End If
            ' StreamWriter(path) replaces any existing contents rather than appending.
            FH = New StreamWriter(ssourcefile)
            l_BACH = 0
            l_line = 0
            'Returns the file header as string
            FH.WriteLine(Me.GetFileHeader(gCurrentFormCode1, version))

            Dim TotalAmountPaidOrclParty As Double = 0
            ' CInt rounds this total for the batch header. For example, rows of 100.5 and 200.25
            ' give 300.75, which is written as 301.
            For ichallan As Integer = 0 To DtchallanR.Rows.Count - 1
                ' Val reads only the leading number, so text such as "12abc" adds 12 and
                ' non-numeric text adds 0.
                TotalAmountPaidOrclParty += CDbl(Val(DtchallanR.Rows(ichallan).Item(7)))
            Next
            'Write the batch header line
            FH.WriteLine(Me.GetOrgLine(True, False, "C2", prindex, RegularAckNo, PreviousAckNo, gCurrentFormCode1, gCurrentQuarter, Orgflag, OrgBatchIndicator, DtchallanR.Rows.Count, CInt(TotalAmountPaidOrclParty), False, version))
            l_line = 2

            ' When Item(12) is "N", the line uses Items 15, 11 and 9, with Item 9 padded to seven
            ' digits, so 42 becomes 0000042. Otherwise it uses Column16 and Item 11. A section of
            ' "94LA" is written as "94L". Items 2 to 7 and 17 are written with two decimals, and
            ' Items 5 and 6 are repeated at the end of the line.
            For l_i As Integer = 0 To DtchallanR.Rows.Count - 1
                objChallan = New ClsDLChallan(Convert.ToString(DtchallanR.Rows(l_i).Item(13)), False, 0)
                l_line += 1
                l_BACH += 1
                Dim d_d As String = ""
                ' A non-empty Item(16) must parse as a date. If CDate throws, the catch ends the
                ' whole file and the function returns False.
                If Len(DtchallanR.Rows(l_i).Item(16)) > 0 Then
                    d_d = FormatDate_ddmmyyyy(CDate(DtchallanR.Rows(l_i).Item(16)))
                Else
                    d_d = ""
                End If

                Dim d_allat As String = ""
                ' Item(10) follows the same rule: an empty value leaves its date field blank, and
                ' a value that is not a date makes the whole filing fail.
                If Len(DtchallanR.Rows(l_i).Item(10)) > 0 Then
                    d_allat = FormatDate_ddmmyyyy(CDate(DtchallanR.Rows(l_i).Item(10)))
                Else
                    d_allat = ""
                End If

                'Write Challan details a/c to UTF
                FH.Write(CStr(l_line) & "^CD^1^" & DtchallanR.Rows(l_i).Item(18).ToString() & "^^N^^^^^" & CStr(IIf(DtchallanR.Rows(l_i).Item(12) = "N", CStr(DtchallanR.Rows(l_i).Item(15)), "")) & "^" & CStr(IIf(DtchallanR.Rows(l_i).Item(12) = "N", CStr(DtchallanR.Rows(l_i).Item(11)), "")) & "^" & CStr(IIf(DtchallanR.Rows(l_i).Item(12) = "Y", CStr(DtchallanR.Rows(l_i).Item("Column16")), "")) & "^" & CStr(IIf(DtchallanR.Rows(l_i).Item(12) = "Y", CStr(DtchallanR.Rows(l_i).Item(11)), "")) & "^" & Trim(CStr(DtchallanR.Rows(l_i).Item(14))) & "^" & CStr(IIf(DtchallanR.Rows(l_i).Item(12) = "N", Format(Val(DtchallanR.Rows(l_i).Item(9)), "0000000"), "")) & "^" & d_d & "^" & d_allat & "^^^" & IIf(CStr(DtchallanR.Rows(l_i).Item(1)) = "94LA", "94L", CStr(DtchallanR.Rows(l_i).Item(1))) & "^" & Format(Val(DtchallanR.Rows(l_i).Item(2)), "0.00") & "^" & Format(Val(DtchallanR.Rows(l_i).Item(3)), "0.00") & "^" & Format(Val(DtchallanR.Rows(l_i).Item(4)), "0.00") & "^" & Format(Val(DtchallanR.Rows(l_i).Item(5)), "0.00") & "^" & Format(Val(DtchallanR.Rows(l_i).Item(6)), "0.00") & "^" & Format(Val(DtchallanR.Rows(l_i).Item(7)), "0.00") & "^" & Format(Val(DtchallanR.Rows(l_i).Item(17)), "0.00") & "^^^^^" & "^" & Format(Val(DtchallanR.Rows(l_i).Item(5)), "0.00") & "^" & Format(Val(DtchallanR.Rows(l_i).Item(6)), "0.00"))
                ' For bank rows, an Item(8) shorter than two characters is written as "0".
                ' Book-entry rows leave this field empty.
                If Len(CStr(DtchallanR.Rows(l_i).Item(8))) < 2 Then
                    FH.Write("^" & CStr(IIf(DtchallanR.Rows(l_i).Item(12) = "N", "0", "")))
                Else
                    FH.Write("^" & CStr(IIf(DtchallanR.Rows(l_i).Item(12) = "N", CStr(DtchallanR.Rows(l_i).Item(8)), "")))
                End If
                ' Any Item(12) value other than exactly "N" is flagged "Y".
                FH.WriteLine("^" & CStr(IIf(DtchallanR.Rows(l_i).Item(12) = "N", "N", "Y")) & "^^")

            Next

            ' Close flushes the buffered lines to disk before the function reports success.
            FH.Close()
            FH.Dispose()
            Return True
        Catch ex As Exception
            ' Disposing here flushes whatever was already buffered, so a failed run can leave a
            ' partly written file behind.
            If FH IsNot Nothing Then FH.Dispose()
            filingChallan = False
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

#End Region

#Region "Method to Create file Header Line (Unless specified, return value is file header as string)"

    Public Function GetFileHeader(gCurrentFormCode As String, Optional version As String = "3.2") As String
        Try
            GetFileHeader = ""
            Dim l_BSR_CODE As String = ""
            ' Any other form code leaves the third header field empty.
            Select Case gCurrentFormCode
                Case "24Q"
                    l_BSR_CODE = "SL1"
                Case "26Q", "27Q"
                    l_BSR_CODE = "NS1"
                Case "27EQ"
                    l_BSR_CODE = "TC1"

            End Select
            Dim sbGetFileHeader As New StringBuilder
            ' The date field is the current system date in ddMMyyyy form. A Nothing OTan becomes
            ' an empty field through Convert.ToString.
            sbGetFileHeader.Append("1^FH^" & l_BSR_CODE & "^C^" & Format(Now, "ddMMyyyy") & "^1^D^" & Convert.ToString(FillingOrganizationObject.OTan) & "^1^" & sFillingVersonRS & "^^^^^^^")
            GetFileHeader = sbGetFileHeader.ToString()
        Catch ex As Exception
            ' Any failure, such as FillingOrganizationObject being Nothing, returns an empty
            ' header.
            GetFileHeader = ""
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
#End Region


End Class
