' Builds and writes the caret-delimited header records of a return file and derives two small
' values used when filling it. GetOrgLinePANUPDATE assembles the organization batch line from its
' arguments and the shared FillingOrganizationObject, using one of two layouts chosen by the
' version string. RevisedForCancel writes a file holding only a file header and an organization
' line, both built by other methods of the class. countSECTION16 reads salary attributes, and
' SetFVUVersion sets shared version strings from the current financial year.
Imports GenricClass
Imports System.IO
Imports System.Windows.Forms

Partial Public Class ClsDLFilling

    ''' <summary>
    ''' Returns an empty string when version matches neither branch. Every field is joined by "^",
    ''' so each run of carets holds the positions of blank fields and must keep its exact length.
    ''' </summary>
    Public Function GetOrgLinePANUPDATE(ByVal challanYesNo As Boolean, ByVal SalaryYesNo As Boolean, _
                             ByVal Filetype As String, ByVal prindex As Integer, ByVal RegularAckNo As String, _
                             ByVal PreviousAckNo As String, ByVal gCurrentFormCode1 As String, ByVal gCurrentQuarter As String, ByVal Orgflag As String, Optional ByVal ChallanCount As Integer = 0, Optional ByVal totamount As Double = 0, Optional ByVal SalaryCount As Integer = 0 _
                             , Optional ByVal Deducteecount As Integer = 0, Optional ByVal version As String = "3.2") As String

        Dim tempstr As String = ""


        If version = "3.0" Or version = "2.129" Or version = "3.2" Or version = "2.130" Then


            ' When Deducteecount is zero or less, ChallanCount is reset to 0, so a count passed in
            ' is written as 0.
            If Deducteecount > 0 Then

            Else
                ChallanCount = 0
            End If


            Dim sb As New System.Text.StringBuilder
            sb.Append("2^BH^1^")
            ' With challanYesNo the count is written as a whole number. Otherwise the field is
            ' "0", or empty when Filetype is "Y". Example: challanYesNo False with Filetype "C1"
            ' gives "0".
            sb.Append(IIf(challanYesNo, Format(ChallanCount, "0"), IIf(Filetype <> "Y", 0, "")))
            ' The field after Filetype is "0" only for types C2 and C3 and blank otherwise.
            sb.Append("^" + gCurrentFormCode1 + "^" & Filetype & "^" & CStr(IIf(Filetype = "C2" Or Filetype = "C3", "0", "")) & "^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(FillingOrganizationObject.OTan) & "^^^^")
            ' The quarter is written with a "Q" prefix, so quarter "3" becomes "Q3". The trimmed
            ' employee type fills its field as it stands.
            sb.Append(FormatedAssessmentYear() & "^" & FormatedFinancialYear() & "^" & "Q" & gCurrentQuarter & "^" _
                      & Convert.ToString(FillingOrganizationObject.Oname) & "^^^^^^^^^^^^^" & Trim(FillingOrganizationObject.GetEmployeeType) & "^^^^^^^^^^^^^^^")

            ' Only form 24Q writes a salary count, and a count of zero or less becomes "0".
            ' Example: SalaryCount 5 gives "^^5^^N" followed by the blank fields.
            If gCurrentFormCode1 = "24Q" Then
                If SalaryCount > 0 Then
                    sb.Append("^^" & SalaryCount & "^^N^^^^^^^^^^^")
                Else
                    sb.Append("^^0^^N^^^^^^^^^^^")
                End If
            Else
                sb.Append("^^^^N^^^^^^^^^^^")
            End If
            tempstr = sb.ToString()

        ElseIf version = "2.126" Then


            Dim Str26QAtt11 As String = ""

            If Convert.ToString(FillingOrganizationObject.OPan) = "PANNOTREQD" Then
                Str26QAtt11 = ""
            Else
                Str26QAtt11 = Convert.ToString(FillingOrganizationObject.OPan)
            End If

            Dim Str26QAtt12 As String = ""

            ' This layout writes "C" for employee types A and S and "O" for any other type, in the
            ' place where the other layout writes the raw type.
            If Trim(FillingOrganizationObject.GetEmployeeType) = "A" Or Trim(FillingOrganizationObject.GetEmployeeType) = "S" Then
                Str26QAtt12 = "C"
            Else
                Str26QAtt12 = "O"
            End If


            If Deducteecount > 0 Then

            Else
                ChallanCount = 0
            End If


            Dim sb As New System.Text.StringBuilder
            sb.Append("2^BH^1^")
            sb.Append(IIf(challanYesNo, Format(ChallanCount, "0"), IIf(Filetype <> "Y", 0, "")))
            sb.Append("^" + gCurrentFormCode1 + "^" & Filetype & "^" & CStr(IIf(Filetype = "C2" Or Filetype = "C3", "0", "")) & "^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(FillingOrganizationObject.OTan) & "^^^^")
            sb.Append(FormatedAssessmentYear() & "^" & FormatedFinancialYear() & "^" & "Q" & gCurrentQuarter & "^" _
                      & Convert.ToString(FillingOrganizationObject.Oname) & "^^^^^^^^^^^^^" & Str26QAtt12 & "^^^^^^^^^^^^^^^")

            ' This layout ends with a shorter tail of blank fields after "N" than the other
            ' branch.
            If gCurrentFormCode1 = "24Q" Then
                If SalaryCount > 0 Then
                    sb.Append("^^" & SalaryCount & "^^N^^")
                Else
                    sb.Append("^^0^^N^^")
                End If
            Else
                sb.Append("^^^^N^^")
            End If
            tempstr = sb.ToString()

        End If


        Return tempstr
    End Function


    ''' <summary>
    ''' Returns True only after both lines are written and the writer is closed. Any exception is
    ''' logged and the result stays False.
    ''' </summary>
    Public Function RevisedForCancel(ByVal gCurrentQuarter As String, ByVal gCurrentFormCode As String, ByVal ssourcefile As String, _
                          ByVal prindex As Integer, ByVal RegularAckNo As String, ByVal PreviousAckNo As String, ByVal Orgflag As String, ByVal OrgBatchIndicator As String, Optional ByVal version As String = "3.2") As Boolean

        Dim sw As System.IO.StreamWriter = Nothing
        Dim ln As String
        RevisedForCancel = False
        Dim FileForm As String = ""
        Select Case gCurrentFormCode
            Case "24Q"
                FileForm = "SL1"
            Case "26Q", "27Q"
                FileForm = "NS1"
            Case "27EQ"
                FileForm = "TC1"
            Case Else

        End Select

        Try

            If Not (File.Exists(ssourcefile)) Then
                Dim fs As New FileStream(ssourcefile, FileMode.Create, FileAccess.Write)
                fs.Close()
                fs.Dispose()
            Else
            End If
            ' file header
            sw = New StreamWriter(ssourcefile)
            ' The header is written first and the organization line second, so the file holds
            ' exactly these two lines.
            ln = GetFileHeader(gCurrentFormCode, version)
            sw.WriteLine(ln)

            ' organization line
            ln = GetOrgLine(False, False, "Y", prindex, RegularAckNo, PreviousAckNo, gCurrentFormCode, _
                                gCurrentQuarter, Orgflag, OrgBatchIndicator, 0, 0, True, version)
            sw.WriteLine(ln)


            sw.Close()
            RevisedForCancel = True


        Catch ex As Exception
            ' The writer is closed on failure so the file handle is released before the error is
            ' logged.
            If sw IsNot Nothing Then
                sw.Close()
            End If
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

    ''' <summary>
    ''' Counts how many of the checked salary fields hold a positive number, from 0 to 3. Val turns
    ''' text that is not numeric into 0. Example: Fld4b "2500", Fld4c "0" and fld337A "100" in 2019
    ''' give 2.
    ''' </summary>
    Public ReadOnly Property countSECTION16(ByVal saldetind As Integer) As Integer
        Get
            Dim tempres As Integer = 0
            Dim val1 As Integer = 0
            Dim val2 As Integer = 0
            Dim val3 As Integer = 0

            If Val(getSalaryAttribute(saldetind, "Fld4b")) > 0 Then
                val1 = 1
            End If

            If Val(getSalaryAttribute(saldetind, "Fld4c")) > 0 Then
                val2 = 1
            End If
            ' The third field counts only from financial year 2018 on, so earlier years give at
            ' most 2.
            If financialyearFilling >= 2018 Then
                If Val(getSalaryAttribute(saldetind, "fld337A")) > 0 Then
                    val3 = 1
                End If
            End If

            tempres = val1 + val2 + val3

            Return tempres
        End Get
    End Property

    Public Shared Sub SetFVUVersion()
        ' From year 2026 on the new version becomes "1.2", and the old version stays "2.191" in
        ' every year.
        FvuVersionNew = "9.5"
        FvuVersionOld = "2.191"
        If ClsDLDataManager.gCurrentFinyear >= 2026 Then
            FvuVersionNew = "1.2"
        End If

    End Sub


End Class
