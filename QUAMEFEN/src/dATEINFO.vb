''' <summary>
''' Decodes a short code into the module-level actdate and deactdate, which are one year apart,
''' using HexToDec for the single day and year digits.
''' </summary>
Module dATEINFO
    Public Sub encryptdate(ByVal datehexvalue As String)

        Dim mthinhex As Integer = CInt(Left(datehexvalue, 2))
        Dim dayinhex As Integer = CInt(HexToDec(Mid(datehexvalue, 3, 1)))

        Dim yearinhex As Integer = CInt(HexToDec(Right(datehexvalue, 1)))

        ' A year digit of 1 maps to 2009, so "A" (10) gives 2018.
        yearinhex = 2009 + (yearinhex - 1)

        actdate = CDate(mthinhex & "-" & dayinhex & "-" & yearinhex)
        actdate = CDate(Format(actdate, "dd-MM-yyyy"))

        deactdate = CDate(mthinhex & "-" & dayinhex & "-" & (yearinhex + 1))
        deactdate = CDate(Format(deactdate, "dd-MM-yyyy"))

    End Sub

    Public Function HexToDec(ByVal HexValue As String) As Long

        HexToDec = CLng(Val("&H" & HexValue))
    End Function
End Module
