' Shared helpers for WinForms screens built on Telerik controls: themed message boxes, theme
' loading, and checks on PAN and TAN text. It also fills new table rows with GUID keys, escapes
' text for filter expressions, and normalises dates. ConvertDateForSQL relies on CheckNumericValue
' to spot month/day order and on ShowMessage to report bad input. ReclaimMemory uses the kernel32
' import declared at the top of the module.
Imports System.Runtime.InteropServices
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports System.Text.RegularExpressions


Public Module ModCommon
        ''' <summary>
        ''' ReclaimMemory passes -1 for both sizes, which asks Windows to trim the process working
        ''' set as far as it can.
        ''' </summary>
        Public Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal hProcess As IntPtr, ByVal dwMinimumWorkingSetSize As Integer, ByVal dwMaximumWorkingSetSize As Integer) As Integer

#Region "Check PAN Format"
        ''' <summary>
        ''' Converts a WinForms MessageBoxIcon to the nearest RadMessageIcon, falling back to None,
        ''' and returns the button the user pressed.
        ''' </summary>
        Public Function ShowMessage(ByVal MsgString As String,
                                    Optional ByVal iBtn As MessageBoxButtons = MessageBoxButtons.OK,
                                    Optional ByVal iTitle As String = "",
                                    Optional ByVal iCon As MessageBoxIcon = MessageBoxIcon.None,
                                    Optional ByVal DefButt As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
        Dim mIcon As RadMessageIcon
        Select Case iCon
                Case MessageBoxIcon.Error, MessageBoxIcon.Hand
                    mIcon = RadMessageIcon.[Error]
                Case MessageBoxIcon.Warning, MessageBoxIcon.Exclamation
                    mIcon = RadMessageIcon.Exclamation
                Case MessageBoxIcon.Information, MessageBoxIcon.Asterisk
                    mIcon = RadMessageIcon.Info
                Case MessageBoxIcon.None
                    mIcon = RadMessageIcon.None
                Case MessageBoxIcon.Question
                    mIcon = RadMessageIcon.Question
                Case Else
                    mIcon = RadMessageIcon.None
            End Select
        RadMessageBox.Instance.MinimumSize = New System.Drawing.Size(100, 100)
        Dim ret As DialogResult = RadMessageBox.Show(MsgString, iTitle, iBtn, mIcon, DefButt)
        ' The shared box instance is disposed after every show, so the minimum size is set again
        ' on each call.
        RadMessageBox.Instance.Dispose()
        Return ret
    End Function
    Public Sub ChangeTheme(ThemeName As String)

        ' The .tssp package must be loaded before the theme name is assigned; it is read from the
        ' application start folder, e.g. "Office2019" becomes StartupPath\Office2019.tssp.
        ThemeResolutionService.LoadPackageFile(Application.StartupPath + "\" + ThemeName + ".tssp")
        ThemeResolutionService.ApplicationThemeName = ThemeName
    End Sub

    Public Function isPan(ByVal val As String) As Boolean
        Try
            ' Five word characters, four digits, then one word character, e.g. "ABCDE1234F".
            ' IsMatch finds the pattern anywhere in the text. When neither branch matches, the
            ' function returns its default False.
            Dim RegS As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("\w{5}\d{4}\w{1}")
            If (RegS.IsMatch(val)) Then
                isPan = True
                Exit Function
            ElseIf (val = "OTHERVALUE" Or val = "GOVERNMENT" Or val = "NONRESDENT") Then
                ' other than pan 
                isPan = True
                Exit Function
            End If
        Catch ex As Exception
            isPan = False
        End Try
    End Function
    Public Function isTAN(ByVal val As String) As Boolean
        Try
            ' Four word characters, five digits, then one word character, e.g. "ABCD12345E";
            ' otherwise the result stays False.
            Dim RegS As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("\w{4}\d{5}\w{1}")
            If (RegS.IsMatch(val)) Then
                isTAN = True
                Exit Function
            End If
        Catch ex As Exception
            isTAN = False
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Every comma-separated column name gets its own new GUID string, and all other columns keep
    ''' their defaults. Names are not trimmed, so "A, B" looks for a column named " B". On error the
    ''' message is shown and the row is not added. The same table instance is returned.
    ''' </summary>
    Public Function AddRowWithPrimaryKey(Dt As DataTable, ByVal primaryKeyColumn As String) As DataTable

        Try
            'AddRowWithPrimaryKey
            If primaryKeyColumn.Contains(",") Then
                Dim pkCols() As String = primaryKeyColumn.Split(",")
                Dim newRow As DataRow = Dt.NewRow()
                For Each pkCol As String In pkCols
                    newRow(pkCol) = System.Guid.NewGuid().ToString()
                Next
                Dt.Rows.Add(newRow)
            Else
                Dim newRow As DataRow = Dt.NewRow()
                newRow(primaryKeyColumn) = System.Guid.NewGuid().ToString()
                Dt.Rows.Add(newRow)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return Dt
    End Function

    ''' <summary>
    ''' Bracket-wraps %, *, [ and ] and doubles single quotes for filter text, e.g. "50%'s" becomes
    ''' "50[%]''s".
    ''' </summary>
    Public Function ReplaceSpecialCharacter(value As String) As String
        Dim builder As New System.Text.StringBuilder(value.Length)

        For i As Integer = 0 To value.Length - 1
            Dim c As Char = value.Chars(i)
            Select Case c
                Case "%"c, "*"c, "["c, "]"c
                    builder.Append("[").Append(c).Append("]")
                Case "'"c
                    builder.Append("''")
                Case Else
                    builder.Append(c)
            End Select
        Next
        Return builder.ToString()
    End Function
    ''' <summary>
    ''' Doubles quotes, collapses each run of whitespace to one space, and trims the ends, e.g. "a
    ''' b  'c" becomes "a b ''c".
    ''' </summary>
    Public Function ReplaceExtraSpaces(ByVal strString As Object) As String
        Try
            strString = strString.ToString().Replace("'", "''")
            Return Regex.Replace(CStr(strString), "\s+", " ").ToString().Trim()
        Catch ex As Exception
            Return CStr(strString)
        End Try

    End Function

#Region "Date Format Check"
    ''' <summary>
    ''' Returns day, month name and year, joined by the input's own separator, e.g. "05/03/2024"
    ''' becomes "05/march/2024". Rejected input is returned as it stands after the user has been
    ''' shown a message.
    ''' </summary>
    Public Function ConvertDateForSQL(ByVal strDate As String) As String
        Dim strTmpString As String
        Dim bDateValid As Boolean = True


        ' Try to remove any characters not desired at start
        If (strDate.Contains(", ")) Then
            Try
                ' Text such as a long date is reparsed into the culture's short date. If parsing
                ' fails, the empty result then fails the pattern check below.
                strDate = CDate(strDate).ToShortDateString()
            Catch ex As Exception
                strDate = ""
            End Try
        End If

        ' SomeTimes Date time is comming 
        Try
            ' To avoid time part
            strDate = strDate.Substring(0, strDate.IndexOf(" "))
        Catch ex As Exception

        End Try

        ' Spaces are not allowed
        If (strDate.Contains(" ")) Then bDateValid = False

        ' Check for proper date formats
        If Not (Regex.IsMatch(strDate, "\d{1,2}(-|/)(\d{1,2}|\w{3,8})(-|/)(\d{2,4})", RegexOptions.IgnoreCase)) Then
            bDateValid = False
        End If

        ' Determine return value
        If (bDateValid = False) Then
            ShowMessage("Please check date format, it should be DD/MM/YYYY", MessageBoxButtons.OK, "Valrelix's e-TDS Returns")
            Return strDate
        End If


        ' Checks if separators are "-" or "/" to determine seperator value
        Dim cSeparator As String = "-"
        If strDate.Contains("/") Then cSeparator = "/"
        Dim strArr() As String = strDate.Split(cSeparator)

        ' date with value more than 12 in second part is in mm/dd/yyyy, swap to dd/mm/yyyy
        Try
            ' A second part above 12 can only be a day, so it is swapped, e.g. "03/25/2024"
            ' becomes "25/03/2024". A month name counts as 0 and is never swapped.
            If CheckNumericValue(strArr(1)) > 12 Then
                strDate = (strArr(1) + (cSeparator + (strArr(0) + (cSeparator + strArr(2)))))
            End If
        Catch ex As Exception

        End Try

        strArr = strDate.Split(cSeparator)
        Dim months() As String = {"january", "february", "march", "april", "may", "june", "july", "august", "september", "october", "november", "december"}

        Try
            ' A numeric month is turned into its full name. A month name makes CInt throw, and the
            ' Catch maps it to a number and back, e.g. "Mar" gives index 2, then "3", then
            ' "march".
            strArr(1) = months(CInt(strArr(1)) - 1)
        Catch ex As Exception
            Dim mon1() As String = {"january", "february", "march", "april", "may", "june", "july", "august", "september", "october", "november", "december"}

            If strArr(1).Length > 3 Then
                mon1 = {"january", "february", "march", "april", "may", "june", "july", "august", "september", "october", "november", "december"}
            ElseIf strArr(1).Length = 3 Then
                mon1 = {"jan", "feb", "mar", "apr", "may", "jun", "jul", "aug", "sep", "oct", "nov", "dec"}
            End If

            ' An unknown name gives 0 here, and the format message is shown instead.
            strArr(1) = CStr(Array.IndexOf(mon1, strArr(1).ToLower()) + 1)
            If strArr(1) = "0" Then
                ShowMessage("Please check date format, it should be DD/MM/YYYY", MessageBoxButtons.OK, "Valrelix's e-TDS Returns")
                Return strDate
            End If
            strArr(1) = months(CInt(strArr(1)) - 1)
        End Try

        Dim strOutput As String = String.Join(cSeparator, strArr)
        Try
            ' The parse only validates the date. The warning is shown just when the error text
            ' contains that phrase, and strOutput is returned either way.
            Dim strChk As String = CDate(strOutput).ToShortDateString()
        Catch ex As Exception
            If ex.Message.ToString().Contains("'Date' is not valid.") Then
                MsgBox("Not a valid date " + strOutput + ". Please check date.", MsgBoxStyle.Critical)
            End If
        End Try


        Return strOutput
    End Function
    ''' <summary>
    ''' Collects garbage and waits for finalizers before trimming the working set, so pages freed by
    ''' the collection can be released.
    ''' </summary>
    Public Sub ReclaimMemory()
        ''Added For Releasing the memory used by the application
        GC.Collect()
        GC.WaitForPendingFinalizers()

        Call SetProcessWorkingSetSize(System.Diagnostics.Process.GetCurrentProcess.Handle, -1, -1)


    End Sub

#End Region

    Public Function CheckNumericValue(ByVal strValue) As Double
        ' Untyped parameter; any value that IsNumeric rejects becomes 0.
        CheckNumericValue = CDbl(IIf(IsNumeric(strValue), strValue, 0))
    End Function


    ''' <summary>
    ''' Builds a clause that leaves out deductees marked active for the organisation in that year,
    ''' doubling quotes in the org id. An Integer always converts to non-empty text, so the clause
    ''' is always returned.
    ''' </summary>
    Public Function GetDeActiveUserQuery(ByVal gCurrentOrgID As String, ByVal CurrentFinyear As Integer) As String
        If System.Convert.ToString(CurrentFinyear) <> "" Then
            Return " AND DeducteeID NOT IN(SELECT DISTINCT DeduteeId from DeducteeActive WHERE OrgId='" + Replace(gCurrentOrgID, "'", "''") + "' and ActiveYear=" & CurrentFinyear & ") "
        Else
            Return ""
        End If
    End Function

End Module
