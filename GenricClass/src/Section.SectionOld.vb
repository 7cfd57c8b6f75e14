' Holds a private logging helper for Section and the SectionOld class, which keeps a fixed
' in-memory table of form and section rows. The SectionOld constructor fills that table once, and
' every other member of the class either binds it (whole or filtered by FormNo) to a combo-like
' control through late binding, or looks up one column by another. Late binding means the controls
' are passed as Object and their DataSource, DisplayMember, ValueMember or ComboBox members are
' resolved at run time. Failures are swallowed: fill methods return False, lookups return an empty
' string, and the log helper falls back to Trace output.
Imports System.IO

Partial Public Class Section
    ''' <summary>
    ''' Appends a timestamped line to Errorlog\Genericlog.txt under the application directory,
    ''' creating the folder and file when the file is missing. Passing the string "ClearLog" while
    ''' the file exists deletes it first, so the File.Exists check below is then False and the
    ''' create branch starts a fresh file whose first line is that "ClearLog" entry. Nothing as info
    ''' fails the Equals test and then throws at ToString inside a Try, where the generic catch
    ''' sends the exception to Trace.
    ''' </summary>
    Private Shared Sub LogInfo(ByVal info As Object)
        Dim LogDirectoryPath As String = My.Application.Info.DirectoryPath & "\Errorlog"
        Dim LogFilePath As String = My.Application.Info.DirectoryPath & "\Errorlog\Genericlog.txt"
        Dim dirInfo As New DirectoryInfo(LogDirectoryPath)
        ' "ClearLog".Equals(info) compares the string with the object, so only a String argument
        ' with exactly that text triggers the delete.
        If File.Exists(LogFilePath) AndAlso "ClearLog".Equals(info) Then
            Try
                File.Delete(LogFilePath)
            Catch ex As FileNotFoundException
                ' A failed delete re-enters LogInfo with the exception object, so the failure is
                ' written through the same append-or-create path below.
                LogInfo(ex)
            Catch ex1 As DirectoryNotFoundException
                LogInfo(ex1)
            Catch ex2 As Exception
                LogInfo(ex2)
            End Try
        End If
        ' This check runs after any delete above, so it sees the file's current state, not its
        ' state on entry.
        If File.Exists(LogFilePath) Then
            Try
                ' FileMode.Append opens at the end of the existing file, so earlier entries are
                ' kept.
                Using fs1 As New FileStream(LogFilePath, FileMode.Append, FileAccess.Write)
                    Dim sw As StreamWriter = New StreamWriter(fs1)
                    sw.WriteLine(DateTime.Now & " " & info.ToString())
                    ' Closing the writer flushes its buffer into the stream. The Using block
                    ' disposes only the FileStream, so without this the buffered line could be
                    ' lost. The extra fs1.Close and the later Dispose are repeated closes on an
                    ' already closed stream, which FileStream accepts.
                    sw.Close()
                    fs1.Close()
                End Using
            Catch e As DirectoryNotFoundException
                ' A missing directory here re-enters LogInfo, which then takes the create branch.
                ' The create branch only writes to Trace, so the chain ends there.
                LogInfo(e)
            Catch ex As FileNotFoundException
                LogInfo(ex)
            Catch ex1 As Exception
                System.Diagnostics.Trace.WriteLine(ex1)
            End Try
        Else
            Try
                ' CreateDirectory returns the existing directory when it is already present, so
                ' this is needed only when the Errorlog folder is absent, but it runs every time.
                dirInfo = Directory.CreateDirectory(dirInfo.FullName)
                ' File.Create truncates or creates the file. It is reached only when File.Exists
                ' was False just above.
                Using fs As FileStream = File.Create(LogFilePath)
                    Dim sw As StreamWriter = New StreamWriter(fs)
                    sw.WriteLine(DateTime.Now & " " & info.ToString())
                    sw.Close()
                    fs.Close()
                End Using
            Catch ex As FileNotFoundException
                ' The create branch never calls LogInfo again. If it did, a failure to create the
                ' file could repeat the same failing path.
                System.Diagnostics.Trace.WriteLine(ex)
            Catch e As DirectoryNotFoundException
                System.Diagnostics.Trace.WriteLine(e)
            Catch ex2 As Exception
                System.Diagnostics.Trace.WriteLine(ex2)
            End Try
        End If

    End Sub
End Class

''' <summary>
''' Builds one DataTable of form/section rows in its constructor. Every fill and lookup method reads
''' that table; none of them adds rows to it.
''' </summary>
Public Class SectionOld
    ''' <summary>
    ''' Four string columns, added in this order: FormNo, SectionCode (descriptive text), Value
    ''' (short code) and SectionCode1 (display code). The constructor fills rows by column index, so
    ''' this order must match the column order of its source array.
    ''' </summary>
    Private DTSection As New DataTable
    ''' <summary>
    ''' Binds a fixed code array to the passed object's DataSource. A Nothing argument skips the
    ''' binding but still returns True. A run-time failure, such as an object without a DataSource
    ''' member, leaves the result False.
    ''' </summary>
    Public Function GetSectionObject(ByVal dgvComboCol As Object) As Boolean
        GetSectionObject = False
        Try
            If Not dgvComboCol Is Nothing Then
                ' This list is written out here and is not read from DTSection, so rows added in
                ' the constructor do not appear in it unless it is edited as well.
                dgvComboCol.DataSource = New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "92A", "92B", "92C", "94P", "192A", "193", "194", "194A", "194B", "194BA", "194BB", "194C", "194D", "194DA", "194EE", "194F", "194G", "194H", "194I", "194J", "194LA", "194LB", "194LBA(1)", "194LBA(2)", "194LBA(3)", "194LBA(a)", "194LBA(b)", "194LBA(c)", "194LBB", "194LBC", "194LBC(2)", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "194LD", "194E", "195", "196B", "196C", "196D", "196D(1A)", "194IA", "194IC"}
            End If
            GetSectionObject = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns a new copy of the same fixed code list on each call, so callers may change the array
    ''' they receive without affecting other callers.
    ''' </summary>
    Public Function GetSectionObject() As Object
        Try
            GetSectionObject = New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "92A", "92B", "92C", "94P", "192A", "193", "194", "194A", "194B", "194BA", "194BB", "194C", "194D", "194DA", "194EE", "194F", "194G", "194H", "194I", "194J", "194LA", "194LB", "194LBA(1)", "194LBA(2)", "194LBA(3)", "194LBA(a)", "194LBA(b)", "194LBA(c)", "194LBB", "194LBC", "194LBC(2)", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "194LD", "194E", "195", "196B", "196C", "196D", "196D(1A)", "194IA", "194IC"}

        Catch ex As Exception
            GetSectionObject = Nothing
        End Try
    End Function
    Public Function GetSectionObjectWithBlank() As Object
        Try
            ' Same list as GetSectionObject with "" prepended at index 0, so every other code sits
            ' one position later than in that list.
            GetSectionObjectWithBlank = New Object() {"", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "92A", "92B", "92C", "94P", "192A", "193", "194", "194A", "194B", "194BA", "194BB", "194C", "194D", "194DA", "194EE", "194F", "194G", "194H", "194I", "194J", "194LA", "194LB", "194LBA(1)", "194LBA(2)", "194LBA(3)", "194LBA(a)", "194LBA(b)", "194LBA(c)", "194LBB", "194LBC", "194LBC(2)", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "194LD", "194E", "195", "196B", "196C", "196D", "196D(1A)", "194IA", "194IC"}

        Catch ex As Exception
            GetSectionObjectWithBlank = Nothing
        End Try
    End Function

    ''' <summary>
    ''' With no formcode, binds the shared DTSection itself, so the control and every other
    ''' unfiltered binding use the same table instance. With a formcode, binds a new table that
    ''' holds only that form's rows. In both cases it shows SectionCode1 and uses Value as the
    ''' selected value.
    ''' </summary>
    Public Function FillSection(ByRef ComboSection As Object, Optional ByVal formcode As String = "") As Boolean
        FillSection = False
        Try
            If formcode = "" Then
                ComboSection.DataSource = DTSection
            Else
                ' The filtered copy declares the same four column names. ImportRow matches columns
                ' by name, so a name missing here would leave that field empty in the copy.
                Dim DtSecNew As New DataTable
                DtSecNew.Columns.Add("FormNo")
                DtSecNew.Columns.Add("SectionCode")
                DtSecNew.Columns.Add("Value")
                DtSecNew.Columns.Add("SectionCode1")

                ' Doubling single quotes keeps the code inside the filter's string literal. For
                ' example, O'X becomes FormNo='O''X'. For "24Q" the filter returns the four rows
                ' 92A, 92B, 92C and 94P.
                Dim dr As DataRow() = DTSection.Select("FormNo='" & Replace(formcode, "'", "''") & "'")
                For Each row In dr
                    DtSecNew.ImportRow((row))
                Next
                ComboSection.DataSource = DtSecNew

            End If

            ' For a row such as FormNo 26Q and SectionCode1 192A, the list shows "192A" and
            ' SelectedValue returns "2AA" from the Value column.
            ComboSection.DisplayMember = "SectionCode1"
            ComboSection.ValueMember = "Value"
            FillSection = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Same filtering as FillSection, but the list shows the long SectionCode text, for example
    ''' "194A (Interest other than interest on securities to a resident)", while the value is still
    ''' the short Value code.
    ''' </summary>
    Public Function FillSectionWithText(ByRef ComboSection As Object, Optional ByVal formcode As String = "") As Boolean
        FillSectionWithText = False
        Try
            If formcode = "" Then
                ComboSection.DataSource = DTSection
            Else
                Dim DtSecNew As New DataTable
                DtSecNew.Columns.Add("FormNo")
                DtSecNew.Columns.Add("SectionCode")
                DtSecNew.Columns.Add("Value")
                DtSecNew.Columns.Add("SectionCode1")

                Dim dr As DataRow() = DTSection.Select("FormNo='" & Replace(formcode, "'", "''") & "'")
                For Each row In dr
                    DtSecNew.ImportRow((row))
                Next
                ComboSection.DataSource = DtSecNew

            End If

            ComboSection.DisplayMember = "SectionCode"
            ComboSection.ValueMember = "Value"
            FillSectionWithText = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Same filtering and members as FillSection, applied to the control reached through the passed
    ''' object's ComboBox property rather than to the passed object itself.
    ''' </summary>
    Public Function FillSectionTlsCombo(ByRef ComboSection As Object, Optional ByVal formcode As String = "") As Boolean
        FillSectionTlsCombo = False
        Try
            If formcode = "" Then
                ComboSection.ComboBox.DataSource = DTSection
            Else
                Dim DtSecNew As New DataTable
                DtSecNew.Columns.Add("FormNo")
                DtSecNew.Columns.Add("SectionCode")
                DtSecNew.Columns.Add("Value")
                DtSecNew.Columns.Add("SectionCode1")

                Dim dr As DataRow() = DTSection.Select("FormNo='" & Replace(formcode, "'", "''") & "'")
                For Each row In dr
                    DtSecNew.ImportRow((row))
                Next
                ' The filtered table is bound through the control's ComboBox property, so the
                ' passed control must expose one. The unfiltered branch binds through it as
                ' well.
                ComboSection.ComboBox.DataSource = DtSecNew

            End If

            ' Display and value members are set on the inner ComboBox too, matching where the
            ' DataSource was bound.
            ComboSection.ComboBox.DisplayMember = "SectionCode1"
            ComboSection.ComboBox.ValueMember = "Value"
            FillSectionTlsCombo = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Shows the descriptive SectionCode text with Value as the value, like FillSectionWithText.
    ''' Only the unfiltered branch adds an "All" row at the top. A filtered list has no "All" entry.
    ''' </summary>
    Public Function FillSectionWithAll(ByRef ComboSection As Object, Optional ByVal formcode As String = "") As Boolean
        FillSectionWithAll = False
        Dim DtSec As New DataTable
        Try
            If formcode = "" Then
                ' Copy duplicates both the schema and the rows, so inserting the "All" row changes
                ' only DtSec and leaves the shared DTSection as it was.
                DtSec = DTSection.Copy()
                Dim newrow1 As DataRow = DtSec.NewRow()
                ' In VB, str1(3) declares indexes 0 to 3, which is four elements, one for each
                ' column. Assigning an ItemArray with more values than the table has columns
                ' throws.
                Dim str1(3) As String
                str1(0) = "All"
                str1(1) = "All"
                str1(2) = "All"
                str1(3) = "All"
                newrow1.ItemArray = str1
                ' InsertAt(…, 0) places "All" first, so it is the entry a freshly bound list shows
                ' first, both as text and as value.
                DtSec.Rows.InsertAt(newrow1, 0)
                ComboSection.DataSource = DtSec
            Else
                DtSec.Columns.Add("FormNo")
                DtSec.Columns.Add("SectionCode")
                DtSec.Columns.Add("Value")
                DtSec.Columns.Add("SectionCode1")

                Dim dr As DataRow() = DTSection.Select("FormNo='" & Replace(formcode, "'", "''") & "'")
                For Each row In dr
                    DtSec.ImportRow((row))
                Next
                ComboSection.DataSource = DtSec
            End If

            ComboSection.DisplayMember = "SectionCode"
            ComboSection.ValueMember = "Value"
            FillSectionWithAll = True
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Maps a display code (SectionCode1) to its descriptive SectionCode text. Several codes appear
    ''' under more than one form, and the first match wins. With no primary key, Select returns rows
    ''' in the order they were added, so "194G" returns the 26Q text "(…to a resident)" rather than
    ''' the later 27Q text. No match, an empty input or an error gives "".
    ''' </summary>
    Public Function getTextFormCode(ByVal valSec As String) As String
        getTextFormCode = ""
        Try
            Dim drs As DataRow() = DTSection.Select("SectionCode1 ='" & Replace(valSec, "'", "''") & "'")
            If drs.Length > 0 Then
                getTextFormCode = Convert.ToString(drs(0).Item("SectionCode"))
            End If
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Maps a short Value code to its descriptive text. For example, "94A" gives "194A (Interest
    ''' other than interest on securities to a resident)".
    ''' </summary>
    Public Function getTextFormValue(ByVal valSec As String) As String
        getTextFormValue = ""
        Try
            Dim drs As DataRow() = DTSection.Select("Value ='" & Replace(valSec, "'", "''") & "'")
            If drs.Length > 0 Then
                getTextFormValue = Convert.ToString(drs(0).Item("SectionCode"))
            End If
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' The reverse of getTextFormValue. The input must equal the whole SectionCode text exactly,
    ''' including spacing, or the result is "".
    ''' </summary>
    Public Function getValueFormText(ByVal valSec As String) As String
        getValueFormText = ""
        Try
            Dim drs As DataRow() = DTSection.Select("SectionCode ='" & Replace(valSec, "'", "''") & "'")
            If drs.Length > 0 Then
                getValueFormText = Convert.ToString(drs(0).Item("Value"))
            End If
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Maps a display code to its short Value. For example, "192A" gives "2AA". Both forms that
    ''' list 192A use that same value, so the first-match rule does not change this result.
    ''' </summary>
    Public Function getValueFormCode(ByVal valSec As String) As String
        getValueFormCode = ""
        Try
            Dim drs As DataRow() = DTSection.Select("SectionCode1 ='" & Replace(valSec, "'", "''") & "'")
            If drs.Length > 0 Then
                getValueFormCode = Convert.ToString(drs(0).Item("Value"))
            End If
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Returns the FormNo of the first row with this Value. "2AA" exists under both 26Q and 27Q,
    ''' and the 26Q rows were added first, so the result is "26Q". A caller that needs the other
    ''' form cannot get it from this lookup.
    ''' </summary>
    Public Function getFormCodeFromvalue(ByVal valSec As String) As String
        getFormCodeFromvalue = ""
        Try
            Dim drs As DataRow() = DTSection.Select("Value ='" & Replace(valSec, "'", "''") & "'")
            If drs.Length > 0 Then
                getFormCodeFromvalue = Convert.ToString(drs(0).Item("FormNo"))
            End If
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Maps a Value back to its display code. The parameter name aside, the input is matched
    ''' against the Value column. Shared values resolve to the first row, so "4BA" gives "194LBA(1)"
    ''' and never "194LBA(2)".
    ''' </summary>
    Public Function getDisplayMemFromValue(ByVal DisplayText As String) As String
        getDisplayMemFromValue = ""
        Try
            Dim drs As DataRow() = DTSection.Select("Value ='" & Replace(DisplayText, "'", "''") & "'")
            If drs.Length > 0 Then
                getDisplayMemFromValue = Convert.ToString(drs(0).Item("SectionCode1"))
            End If
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Runs the same filter and reads the same column as getDisplayMemFromValue, so it returns the
    ''' same string for any input.
    ''' </summary>
    Public Function getDisplaySection(ByVal DisplayText As String) As String
        getDisplaySection = ""
        Try
            Dim drs As DataRow() = DTSection.Select("Value ='" & Replace(DisplayText, "'", "''") & "'")
            If drs.Length > 0 Then

                getDisplaySection = Convert.ToString(drs(0).Item("SectionCode1"))

            End If
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Builds the columns first, then copies each row of the array into DTSection. A failure shows
    ''' a message box, and any rows added before it stay in the table.
    ''' </summary>
    Public Sub New()
        Try
            DTSection.Columns.Add("FormNo")
            DTSection.Columns.Add("SectionCode")
            DTSection.Columns.Add("Value")
            DTSection.Columns.Add("SectionCode1")
            Dim dRow As DataRow
            ' Each inner entry lists FormNo, SectionCode, Value and SectionCode1 in that order.
            ' Values and display codes may repeat across forms, and the lookup methods then return
            ' the earliest row.
            Dim MArrayStr(,) As String = {{"27EQ", "A - Alcholic liquor for human consumption", "A", "A"}, {"27EQ", "B - Timber obtained under a forest lease", "B", "B"}, {"27EQ", "C - Timber obtained under any other mode other than under a forest area", "C", "C"}, {"27EQ", "D - Any other forest product not being timber or tendu leaves", "D", "D"}, {"27EQ", "E -Scrap", "E", "E"}, {"27EQ", "F - Parking Lot", "F", "F"}, {"27EQ", "G - Toll Plaza", "G", "G"}, {"27EQ", "H -Mining And Quarrying", "H", "H"}, {"27EQ", "I -Tendu Leaves", "I", "I"}, {"27EQ", "J -Minerals, being coal or lignite or iron ore", "J", "J"}, {"27EQ", "K -Sales of jewelry", "K", "K"}, {"27EQ", "L -Motor vehicle/notified goods", "L", "L"}, {"27EQ", "M -Sale in cash of any goods (other than bullion/jewelry)", "M", "M"}, {"27EQ", "MA -Collection at source on sale of wrist watch", "MA", "MA"}, {"27EQ", "MB -Collection at source on sale of art piece such as antiques, painting, sculpture", "MB", "MB"}, {"27EQ", "MC -Collection at source on sale of collectibles such as coin, stamp", "MC", "MC"}, {"27EQ", "MD -Collection at source on sale of yacht, rowing boat, canoe, helicopter", "MD", "MD"}, {"27EQ", "ME -Collection at source on sale of pair of sunglasses", "ME", "ME"}, {"27EQ", "MF -Collection at source on sale of bag such as handbag, purse", "MF", "MF"}, {"27EQ", "MG -Collection at source on sale of pair of shoes", "MG", "MG"}, {"27EQ", "MH -Collection at source on sale of sportswear and equipment such as golf kit, ski-wear", "MH", "MH"}, {"27EQ", "MI -Collection at source on sale of home theatre system", "MI", "MI"}, {"27EQ", "MJ -Collection at source on sale of horse for horse racing in race clubs and horse for polo", "MJ", "MJ"}, {"27EQ", "N -Providing of any services (other than Ch-XVII-B)", "N", "N"}, {"27EQ", "O -Foreign remittances through LRS(7 lakhs or more)", "O", "O"}, {"27EQ", "P -Selling of overseas tour packages", "P", "P"},
                                                {"27EQ", "Q -Sale of any other goods (value exceeding 50 lakhs or more)", "Q", "Q"},
                                                {"27EQ", "T -Collection at source on remittance under LRS is for the purposes of education or medical treatment and not covered under Code P", "T", "T"},
                                                {"24Q", "92A (Salary payment to Govt. employees)", "92A", "92A"},
                                                {"24Q", "92B (Salary payable to Non-Govt. employees)", "92B", "92B"},
                                                {"24Q", "92C (Payments made to Union Govt. employees)", "92C", "92C"},
                                                {"24Q", "94P (Payment to Specified Senior Citizen)", "94P", "94P"},
                                                {"26Q", "192A (payment of taxable accumulated balance of provident fund)", "2AA", "192A"},
                                                {"26Q", "193 (Interest on securities to a resident)", "193", "193"},
                                                {"26Q", "194 (Dividend to a resident)", "194", "194"},
                                                {"26Q", "194A (Interest other than interest on securities to a resident)", "94A", "194A"},
                                                {"26Q", "194B (Winning from lottery or crossword puzzle or card game or other game of any sort or winning from gambling/betting of any form or nature whatsoever)", "94B", "194B"},
                                                {"26Q", "194BA (Winning from Online gaming)", "9BA", "194BA"},
                                                {"26Q", "194BB (Winning from Horse races to a resident/non-resident)", "4BB", "194BB"},
                                                {"26Q", "194C (Payment to a resident contractor/sub-contractor)", "94C", "194C"},
                                                {"26Q", "194D (Insurance commission to a resident)", "94D", "194D"},
                                                {"26Q", "194DA (Payment in respect of life insurance policy)", "4DA", "194DA"},
                                                {"26Q", "194EE (Payment in respect of deposits under National Savings Scheme, 1987 to a resident/non-resident)", "4EE", "194EE"},
                                                {"26Q", "194F (Payment on account of repurchase of units of MF or UTI to a resident/non-resident)", "94F", "194F"},
                                                {"26Q", "194G (Commission on sale of lottery tickets to a resident)", "94G", "194G"},
                                                {"26Q", "194H (Commission or brokerage to a resident)", "94H", "194H"},
                                                {"26Q", "194I (Rent to a resident)", "94I", "194I"},
                                                {"26Q", "194J (Fees for professional or technical services to a resident)", "94J", "194J"},
                                                {"26Q", "194LA (Payment of compensation to a resident on acquisition of certain immovable property)", "94LA", "194LA"}, {"26Q", "194LBA(1) (Income from units of a business trust)", "4BA", "194LBA(1)"},
                                                {"26Q", "194LBA(a) (Certain income in the form of interest from units of a business trust)", "BA1", "194LBA(a)"},
                                                {"26Q", "194LBA(b) (Certain income in the form of dividend from units of a business trust)", "BA2", "194LBA(b)"},
                                                {"26Q", "194LBB (Income in respect of units of investment fund)", "LBB", "194LBB"},
                                                {"26Q", "194LBC (Income from Investment in specified securitization trust u/s 115TCA)", "LBC", "194LBC"},
                                                {"26Q", "194IA (sale on property)", "9IA", "194IA"},
                                                {"26Q", "194IC (Payment under joint development agreement)", "4IC", "194IC"},
                                                {"27Q", "192A (payment of taxable accumulated balance of provident fund)", "2AA", "192A"},
                                                {"27Q", "194BA (Winning from Online gaming)", "9BA", "194BA"},
                                                {"27Q", "194E (Payment to a non-resident sportsman or sports association)", "94E", "194E"},
                                                {"27Q", "194F (Payment on account of repurchase of units of MF or UTI to a resident/non-resident)", "94F", "194F"},
                                                {"27Q", "194G (Commission on sale of lottery tickets to a resident/non-resident)", "94G", "194G"},
                                                {"27Q", "194LB (194LB (Interest payable to non-resident by an  infrastructure debt bond)", "4LB", "194LB"},
                                                {"27Q", "194LBA(2) (Income from units of a business trust)", "4BA", "194LBA(2)"},
                                                {"27Q", "194LBA(3) (Income from units of a business trust)", "4BA3", "194LBA(3)"},
                                                {"27Q", "194LBA(a) (Income referred to in section 10(23FC)(a) from units of a business trust, 194LBA)", "BA1", "194LBA(a)"},
                                                {"27Q", "194LBA(b) (Income referred to in section 10(23FC)(b) from units of a business trust AND 194LBA)", "BA2", "194LBA(b)"},
                                                {"27Q", "194LBA(c) (Income referred to in section 10(23FCA) from units of a business trust)", "BA3", "194LBA(c)"},
                                                {"27Q", "194LBB (Income in respect of units of investment fund)", "LBB", "194LBB"},
                                                {"27Q", "194LC (Income by way of interest from Indian company engaged in certain business)", "4LC", "194LC"},
                                                {"27Q", "194LC(2)(i) (Income under clause (i) and (ia) of sub-section (2) of section 194LC)", "LC1", "194LC(2)(i)"},
                                                {"27Q", "194LC(2)(ib) (Income under clause (ib) of sub-section (2) of section 194LC)", "LC2", "194LC(2)(ib)"},
                                                {"27Q", "194LC(2)(ic) (Income under clause (ic) of sub-section (2) of section 194LC)", "LC3", "194LC(2)(ic)"},
                                                {"27Q", "194LD (Interest on a rupee denominated bond of an Indian company or government security)", "4LD", "194LD"},
                                                {"27Q", "195 (Payment of other sum to a non-resident)", "195", "195"},
                                                {"27Q", "196B (Income from units (including long-term capital gains on transfer of such units) to an offshore fund)", "96B", "196B"},
                                                {"27Q", "196C (Income from foreign currency bonds or GDR (including long-term capital gains on transfer of such bonds) (not being dividend))", "96C", "196C"},
                                                {"27Q", "196D (Income from Foreign Institutional Investors from securities (not being dividend, short-term or long-term capital gain))", "96D", "196D"},
                                                {"27Q", "Income of specified fund from securities referred to in clause (a) of sub-section (1) of section 115AD (other than interest income referred to in section 194LD)", "6DA", "196D(1A)"},
                                                {"27Q", "194LBC(2) (Income from Investment in specified securitization trust u/s 115TCA)", "LBC", "194LBC(2)"}
                                               }
            ' GetUpperBound(0) is the last row index, so the loop visits every row of the array
            ' once.
            For i As Integer = 0 To MArrayStr.GetUpperBound(0)
                dRow = DTSection.NewRow
                ' The fixed range 0 To 3 assumes exactly four columns both in the array and in
                ' DTSection. A fifth array column would be ignored, and a missing one would throw.
                For j As Integer = 0 To 3
                    dRow(j) = MArrayStr(i, j)
                Next
                DTSection.Rows.Add(dRow)
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same filtering as FillSection, but the control both shows and returns the short Value code.
    ''' For example, the 192A row appears as "2AA", and the 194LBA(a) row appears as "BA1".
    ''' </summary>
    Public Function FillSectionRevised(ByRef ComboSection As Object, Optional ByVal formcode As String = "") As Boolean
        FillSectionRevised = False
        Try
            If formcode = "" Then
                ComboSection.DataSource = DTSection
            Else
                Dim DtSecNew As New DataTable
                DtSecNew.Columns.Add("FormNo")
                DtSecNew.Columns.Add("SectionCode")
                DtSecNew.Columns.Add("Value")
                DtSecNew.Columns.Add("SectionCode1")

                Dim dr As DataRow() = DTSection.Select("FormNo='" & Replace(formcode, "'", "''") & "'")
                For Each row In dr
                    DtSecNew.ImportRow((row))
                Next
                ComboSection.DataSource = DtSecNew

            End If

            ' Both members point at Value, so rows that share a Value look identical in the list
            ' even when their forms or descriptions differ.
            ComboSection.DisplayMember = "Value"
            ComboSection.ValueMember = "Value"
            FillSectionRevised = True
        Catch ex As Exception
        End Try
    End Function
End Class
