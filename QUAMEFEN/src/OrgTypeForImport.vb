' Collects organisation-type filing details during an import and hands them to whichever import
' form is waiting for them. On load the organisation-type and ministry combos are filled. Choosing
' an organisation type enables or clears the PAO and DDO fields and decides which ministry combo
' is shown. Pressing OK (or Enter) clears old messages, runs the mandatory and format checks, and
' stops if any fail; each failure is listed with its control name so a double-click can return
' focus to it. Otherwise the values go to import_Dialog, FrmFVUImport.FVUImportObj or
' ImportTdsExcel, depending on whether the FVU call succeeds and on ExcImport. Under Option
' Compare Text, = and <> on strings ignore case, but String.Equals stays case-sensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports GenricClass

Public Class OrgTypeForImport
    ''' <summary>
    ''' Used only in Load to fill cmbOrgType; its item order fixes the index numbers tested
    ''' throughout this form.
    ''' </summary>
    Private OrgType As New OrgTypeList
    ''' <summary>
    ''' Used only in Load to fill CmbMinistry, whose SelectedValue is what is passed on as the
    ''' ministry name.
    ''' </summary>
    Private MinsterData As New Ministry
    ''' <summary>
    ''' Cleared by cmdOk1_Click on every path. Inside that method it is set to "import_Dialog" only
    ''' when the FVU import object cannot be called.
    ''' </summary>
    Friend SourceForm As String = ""
    ''' <summary>
    ''' Set by the caller before showing the form. When True and the FVU call succeeds, OK writes
    ''' the values into ImportTdsExcel instead of the FVU import object.
    ''' </summary>
    Public ExcImport As Boolean = False
    

    Private Sub OrgTypeForImport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character 13 is Enter, so Enter acts like clicking OK, including validation.
        If Asc(e.KeyChar) = 13 Then
            Me.cmdOk1.PerformClick()
        End If
    End Sub

    Private Sub OrgTypeForImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Size is fixed at 306 high here; setError grows it to 410 when messages are shown and
        ' clearError shrinks it back.
        ChangeBackGroundImage(Me)
        Try
            Me.Width = 728
            Me.Height = 306
            ' Both combos must be filled before SetMinistryComboForOrgType, which reads the first
            ' character of cmbOrgType.Text and needs that text to be non-empty. Any exception is
            ' reported through getErrorMsg.
            OrgType.FillOrgTypee(cmbOrgType)

            MinsterData.FillMinister(CmbMinistry)
            ' CmbBlnk1 is never enabled in this form; it only stands in visually when CmbMinistry
            ' is hidden.
            CmbBlnk1.Enabled = False
            SetMinistryComboForOrgType()
            cmdOk1.Focus()
        Catch ex As Exception
            Call getErrorMsg()
        End Try


    End Sub
    ''' <summary>
    ''' Returns True for combo indexes 0 to 7 and False for any higher index or for -1 (no
    ''' selection). The combo event uses the result to decide whether the PAO and DDO fields are
    ''' editable.
    ''' </summary>
    Private Function PAO_DDO_Reg() As Boolean
        Dim bValue As Boolean = False
        If cmbOrgType.SelectedIndex = 0 Or cmbOrgType.SelectedIndex = 1 Or cmbOrgType.SelectedIndex = 2 Or cmbOrgType.SelectedIndex = 3 Or cmbOrgType.SelectedIndex = 4 Or cmbOrgType.SelectedIndex = 5 _
          Or cmbOrgType.SelectedIndex = 6 Or cmbOrgType.SelectedIndex = 7 Then
            bValue = True
        Else
            bValue = False
        End If
        Return bValue

    End Function

    ''' <summary>
    ''' Runs on every SelectedValueChanged, including the change caused by filling the combo in
    ''' Load. Disabled fields are also cleared, so values typed under an earlier type are not
    ''' carried into the import.
    ''' </summary>
    Private Sub cmbOrgType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrgType.SelectedValueChanged

        Try
            If PAO_DDO_Reg() Then
                txtPAORegNum.Enabled = True
                txtDDORegNum.Enabled = True
                txtPaoCode.Enabled = True
                txtDDOCode.Enabled = True
            Else

                txtPAORegNum.Enabled = False
                txtDDORegNum.Enabled = False
                txtPaoCode.Enabled = False
                txtDDOCode.Enabled = False
                ' Clearing also resets CmbMinistry to its first item, which in turn fires
                ' CmbMinistry's value-changed handler.
                Call clearFilingDetails()
            End If

            ' Called after the field state is set so the ministry combo's visibility matches the
            ' new type letter.
            SetMinistryComboForOrgType()
            cmdOk1.Focus()
        Catch ex As Exception
            Call getErrorMsg()
        End Try
        cmbOrgType.Select()

    End Sub
    Private Sub clearFilingDetails()
        ' Resetting to index 0 assumes CmbMinistry has at least one item. Assigning an index out
        ' of range throws, and the caller's Catch reports it.
        CmbMinistry.SelectedIndex = 0
        txtMinistryNameOthr.Text = ""
        txtPaoCode.Text = ""
        txtDDOCode.Text = ""
        txtPAORegNum.Text = ""
        txtDDORegNum.Text = ""

    End Sub
    Private Sub CmbMinistry_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbMinistry.SelectedValueChanged
        Try
            ' Compared after UCase on both sides, so any casing of "Others" enables the free-text
            ' ministry box. Any other choice disables it and empties it.
            If UCase(CmbMinistry.Text) = UCase("Others") Then
                txtMinistryNameOthr.Enabled = True
            Else
                txtMinistryNameOthr.Enabled = False
                txtMinistryNameOthr.Text = ""
            End If
        Catch ex As Exception
            Call getErrorMsg()
        End Try


    End Sub

    Private Sub cmdOk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk1.Click
        Try
            ' Old messages must be cleared first. setError only appends rows, so repeated clicks
            ' would otherwise pile up duplicate errors.
            Call clearError()
            ' SetAllErrors returns True when any check failed; the messages are already shown, so
            ' nothing is sent on.
            If SetAllErrors() Then 'call check valiation
                Exit Sub
            End If
            Dim str As Object
            Try
                ' This call doubles as a probe. If it throws for any reason, the form treats its
                ' caller as import_Dialog. If it succeeds, the ministry value has already been
                ' written once, and the branch below writes it again.
                str = FrmFVUImport.FVUImportObj.FillDataWhileImporting("MinistryName", CmbMinistry.SelectedValue)
                SourceForm = ""
            Catch ex As Exception
                SourceForm = "import_Dialog"
            End Try

            If SourceForm = "import_Dialog" Then
                ' Values are stored on import_Dialog's members. Only the PAO registration number
                ' goes through Val, so "123abc" becomes 123 and an empty box becomes 0.
                import_Dialog.OrgType1 = cmbOrgType.SelectedValue

                import_Dialog.PaoCode = txtPaoCode.Text
                import_Dialog.DDoCode = txtDDOCode.Text
                import_Dialog.PaoregisNum = Val(txtPAORegNum.Text)
                import_Dialog.DDoRegisNum = txtDDORegNum.Text
                import_Dialog.MinistryName = CmbMinistry.SelectedValue
                import_Dialog.MinistryNameOther = txtMinistryNameOthr.Text
                SourceForm = ""

                ' Set so import_Dialog can tell that filing details were actually entered before
                ' this form closed.
                import_Dialog.IsFilingEntered = True
                Me.Close()
            Else

                If ExcImport = False Then
                    ' Index 1 is the only one of 0 to 7 that sends an empty ministry name here,
                    ' even though PAO_DDO_Reg still enables its fields.
                    If cmbOrgType.SelectedIndex = 0 Or cmbOrgType.SelectedIndex = 2 Or cmbOrgType.SelectedIndex = 3 Or cmbOrgType.SelectedIndex = 4 Or cmbOrgType.SelectedIndex = 5 Or cmbOrgType.SelectedIndex = 6 _
                    Or cmbOrgType.SelectedIndex = 7 Then
                        FrmFVUImport.FVUImportObj.FillDataWhileImporting("MinistryName", CmbMinistry.SelectedValue)
                    Else
                        FrmFVUImport.FVUImportObj.FillDataWhileImporting("MinistryName", "")
                    End If
                    ' The organisation type is sent as just the first character of the combo text,
                    ' for example "A" for an item whose text starts with A.
                    FrmFVUImport.FVUImportObj.FillDataWhileImporting("OrgType", cmbOrgType.Text.Substring(0, 1))
                    FrmFVUImport.FVUImportObj.FillDataWhileImporting("PAOCode", txtPaoCode.Text.Trim())
                    FrmFVUImport.FVUImportObj.FillDataWhileImporting("DDOCode", txtDDOCode.Text.Trim())
                    FrmFVUImport.FVUImportObj.FillDataWhileImporting("MinistryNameOther", txtMinistryNameOthr.Text.Trim())
                    ' The registration numbers are sent only when their boxes have text, so an
                    ' empty box leaves whatever value the import object already holds.
                    If Len(txtPAORegNum.Text) > 0 Then
                        FrmFVUImport.FVUImportObj.FillDataWhileImporting("PAORegistrationNo", txtPAORegNum.Text.Trim())
                    End If
                    If Len(txtDDORegNum.Text) > 0 Then
                        FrmFVUImport.FVUImportObj.FillDataWhileImporting("DDORegistrationNo", txtDDORegNum.Text.Trim())
                    End If
                    ' Re-enables the FVU form and clears these fields for the next use before
                    ' closing.
                    FrmFVUImport.Enabled = True
                    clearFilingDetails()
                    SourceForm = ""
                Else
                    ' The Excel path takes every value, including empty registration numbers and
                    ' the ministry name for every index.
                    ImportTdsExcel.ExcMinName = CmbMinistry.SelectedValue
                    ImportTdsExcel.ExcOrgType = cmbOrgType.Text.Substring(0, 1)
                    ImportTdsExcel.ExcPaoCode = txtPaoCode.Text.Trim()
                    ImportTdsExcel.ExcDdoCode = txtDDOCode.Text.Trim()
                    ImportTdsExcel.ExcMinNameOth = txtMinistryNameOthr.Text.Trim()
                    ImportTdsExcel.ExcPaoRegNo = txtPAORegNum.Text.Trim()
                    ImportTdsExcel.ExcDdoRegNo = txtDDORegNum.Text.Trim()
                End If
                Me.Close()
            End If


        Catch ex As Exception
            Call getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row per non-empty description. Column 0 holds the text and column 1 the control
    ''' name, which LstError_CellDoubleClick passes to Setfocus. Warnings go to LstWarning the same
    ''' way. The message panel is always shown and the form grown, even when both texts are empty.
    ''' </summary>
    Private Sub setError(ByVal errorDesc As String, ByVal controlName As String, Optional ByVal WarningDesc As String = "")

        If Len(errorDesc) > 0 Then
            LstError.RowCount = LstError.RowCount + 1
            LstError.Rows(LstError.RowCount - 1).Cells(0).Value = errorDesc
            LstError.Rows(LstError.RowCount - 1).Cells(1).Value = controlName
        End If
        If Len(WarningDesc) > 0 Then
            LstWarning.RowCount = LstWarning.RowCount + 1
            LstWarning.Rows(LstWarning.RowCount - 1).Cells(0).Value = WarningDesc
            LstWarning.Rows(LstWarning.RowCount - 1).Cells(1).Value = controlName
        End If
        SplitContainer2.Panel2Collapsed = False
        SplitContainer2.Panel2.Show()
        Me.Height = 410

    End Sub
    ''' <summary>
    ''' Returns True when any rule fails and records each failure both in ErrorProvider1 and in the
    ''' list, so several errors can be reported at once. PAO and DDO codes are required only for
    ''' combo index 0.
    ''' </summary>
    Public Function CheckFilingForMandatory() As Boolean
        CheckFilingForMandatory = False
        If cmbOrgType.SelectedIndex = 0 Then
            If Len(txtPaoCode.Text) < 1 Then
                ErrorProvider1.SetError(txtPaoCode, "PAO code is mandatory for Central Govt")
                setError("PAO code is mandatory for Central Govt", "txtPaoCode")
                CheckFilingForMandatory = True
            Else
                ErrorProvider1.SetError(txtPaoCode, "")
            End If
            If Len(txtDDOCode.Text) < 1 Then
                ErrorProvider1.SetError(txtDDOCode, "DDO code is mandatory for Central Govt")
                CheckFilingForMandatory = True
                setError("DDO code is mandatory for Central Govt", "txtDDOCode")
            Else
                ErrorProvider1.SetError(txtDDOCode, "")
            End If


        End If
        ' Only a length of 1 to 6 is reported here. Longer values are caught by the format check
        ' in SetAllErrors.
        If Len(txtPAORegNum.Text) > 0 Then
            If Len(txtPAORegNum.Text) > 0 And Len(txtPAORegNum.Text) < 7 Then
                ErrorProvider1.SetError(txtPAORegNum, "PAO Registration Num length should be 7")
                CheckFilingForMandatory = True
                setError("PAO Registration Num length should be 7", "txtPAORegNum")
            Else
                ErrorProvider1.SetError(txtPAORegNum, "")
            End If
        End If
        ' Index 57 of CmbMinistry requires the free-text ministry name.
        If CmbMinistry.SelectedIndex = 57 Then
            If Len(txtMinistryNameOthr.Text) < 1 Then
                ErrorProvider1.SetError(txtMinistryNameOthr, "Ministry name Other is Mandatory for Ministry(Others)")
                CheckFilingForMandatory = True
                setError("Ministry name Other is Mandatory for Ministry(Others)", "txtMinistryNameOthr")
            Else
                ErrorProvider1.SetError(txtMinistryNameOthr, "")
            End If
        End If
    End Function

    ''' <summary>
    ''' Runs the mandatory checks, then the format checks, and keeps going after a failure so every
    ''' message is listed. For example, a 3-character PAO number first gets "length should be 7"
    ''' from CheckFilingForMandatory, then "Wrong format", which replaces the ErrorProvider1 text;
    ''' both rows stay in the list.
    ''' </summary>
    Private Function SetAllErrors() As Boolean
        SetAllErrors = False
        If CheckFilingForMandatory() Then
            SetAllErrors = True
        End If


        If Len(txtPAORegNum.Text) > 0 Then
            If PaoRegistrationCheck(txtPAORegNum.Text) Then
                ErrorProvider1.SetError(txtPAORegNum, "Wrong format for PAO registration number")
                setError("Wrong format for PAO registration number", "txtPAORegNum")
                SetAllErrors = True
            Else
                ErrorProvider1.SetError(txtPAORegNum, "")
            End If
        End If
        If Len(txtDDORegNum.Text) > 0 Then
            Dim Str1 As String = ""
            If Convert.ToString(cmbOrgType.Text.Substring(0, 1)) = "A" Or Convert.ToString(cmbOrgType.Text.Substring(0, 1)) = "D" Or Convert.ToString(cmbOrgType.Text.Substring(0, 1)) = "G" Or Convert.ToString(cmbOrgType.Text.Substring(0, 1)) = "L" Then
                Str1 = "CGV"
            ElseIf cmbOrgType.Text.Substring(0, 1) Is "S" Or cmbOrgType.Text.Substring(0, 1) Is "E" Or cmbOrgType.Text.Substring(0, 1) Is "H" Or cmbOrgType.Text.Substring(0, 1) Is "N" Then
                Str1 = "SGV"
            End If

            ' Format checking for DDO numbers is done by checkDDORegis, which picks the required
            ' prefix from the organisation-type letter itself.
            If checkDDORegis(txtDDORegNum.Text) Then
                ErrorProvider1.SetError(txtDDORegNum, "Wrong format for DDO registration number")
                setError("Wrong format for DDO registration number", "txtDDORegNum")
                SetAllErrors = True
            Else
                ErrorProvider1.SetError(txtDDORegNum, "")
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns True when the number is invalid. A valid number is exactly 7 digits whose last digit
    ''' passes isValidRrrNumber. For example, 7654321 fails because 765432 mod 7 is 3, not 1. An
    ''' empty value is invalid for type letters A, S, D, E, G, H, L and N and valid otherwise.
    ''' </summary>
    Private Function PaoRegistrationCheck(ByVal PAORegistrationNo As String) As Boolean
        PaoRegistrationCheck = False
        Dim Pao_Field As String

        If PAORegistrationNo.Trim.Length = 0 Then
            If (cmbOrgType.Text.Substring(0, 1).Equals("A") Or cmbOrgType.Text.Substring(0, 1).Equals("S") Or cmbOrgType.Text.Substring(0, 1).Equals("D") Or cmbOrgType.Text.Substring(0, 1).Equals("E") Or cmbOrgType.Text.Substring(0, 1).Equals("G") Or cmbOrgType.Text.Substring(0, 1).Equals("H") Or cmbOrgType.Text.Substring(0, 1).Equals("L")) Or cmbOrgType.Text.Substring(0, 1).Equals("N") = True Then
                Return True
            End If
        Else
            If PAORegistrationNo.Equals("") = False Then
                If PAORegistrationNo.Equals("^") = False Then
                    If PAORegistrationNo.Trim.Length <> 0 Then

                        If PAORegistrationNo.Length = 7 Then
                            If PAORegistrationNo.Trim.Length = 7 Then

                                ' isInt returns True when the text is not a plain non-negative
                                ' integer, so any letter or sign makes the number invalid.
                                If isInt(PAORegistrationNo) = True Then
                                    Return True
                                Else
                                    If isValidRrrNumber(PAORegistrationNo) = True Then
                                        Return True
                                    Else
                                        'valid PAO code
                                    End If
                                End If
                            Else
                                Return True
                            End If

                        Else
                            Return True
                        End If
                    End If
                Else
                    'blank allowed
                End If
            Else
                'blank allowed
            End If
        End If
    End Function

    ''' <summary>
    ''' Despite the name, returns True for failure: empty text, any character IsNumeric rejects, a
    ''' value Int64 cannot hold, or a negative value. Only an all-digit string that fits in a Long
    ''' returns False.
    ''' </summary>
    Private Function isInt(ByVal field As String) As Boolean
        isInt = False
        If field.Trim = "" Or field.Trim.Length = 0 Then
            Return True
        Else

            For i = 0 To field.Length - 1
                If Not IsNumeric(field.Chars(i)) Then
                    Return True
                End If
            Next

            Try

                Dim number As Long
                ' The parse is repeated outside the Try, so this first conversion exists only to
                ' turn an overflow into a True result.
                number = Convert.ToInt64(field.Trim)

            Catch
                Return True
            End Try
            Return Convert.ToInt64(field.Trim) < 0
        End If
    End Function
    ''' <summary>
    ''' Returns True when invalid. A non-empty number must be exactly 10 characters. Type letters A,
    ''' D, G and L require the prefix "CGV", and S, E, H and N require "SGV". Any other letter is
    ''' always invalid. The empty case follows the same letter rule as PaoRegistrationCheck.
    ''' </summary>
    Private Function checkDDORegis(ByVal DDORegistrationNo As String) As Boolean
        checkDDORegis = False
        If DDORegistrationNo.Trim.Length = 0 Then
            If (cmbOrgType.Text.Substring(0, 1).Equals("A") Or cmbOrgType.Text.Substring(0, 1).Equals("S") Or cmbOrgType.Text.Substring(0, 1).Equals("D") Or cmbOrgType.Text.Substring(0, 1).Equals("E") Or cmbOrgType.Text.Substring(0, 1).Equals("G") Or cmbOrgType.Text.Substring(0, 1).Equals("H") Or cmbOrgType.Text.Substring(0, 1).Equals("L")) Or cmbOrgType.Text.Substring(0, 1).Equals("N") = True Then
                Return True
            End If
        Else
            If DDORegistrationNo.Equals("") = False Then
                If DDORegistrationNo.Equals("^") = False Then
                    If DDORegistrationNo.Trim.Length <> 0 Then
                        If DDORegistrationNo.Length = 10 Then
                            If DDORegistrationNo.Trim.Length = 10 Then

                                Dim DDO_Field As String
                                If cmbOrgType.Text.Substring(0, 1).Equals("A") = True Or cmbOrgType.Text.Substring(0, 1).Equals("D") = True Or cmbOrgType.Text.Substring(0, 1).Equals("G") = True Or cmbOrgType.Text.Substring(0, 1).Equals("L") = True Then
                                    DDO_Field = "CGV"
                                    If checkDDORegistrationNo(DDORegistrationNo, DDO_Field) = True Then
                                        Return True 'Invalid entry
                                    Else
                                        'valid DDO code
                                    End If
                                ElseIf cmbOrgType.Text.Substring(0, 1).Equals("S") = True Or cmbOrgType.Text.Substring(0, 1).Equals("E") = True Or cmbOrgType.Text.Substring(0, 1).Equals("H") = True Or cmbOrgType.Text.Substring(0, 1).Equals("N") = True Then
                                    DDO_Field = "SGV"
                                    If checkDDORegistrationNo(DDORegistrationNo, DDO_Field) = True Then
                                        Return True 'Invalid entry
                                    Else
                                        'valid DDO code
                                    End If
                                Else
                                    Return True
                                End If

                            Else
                                Return True
                            End If

                        Else
                            Return True
                        End If
                    End If
                Else
                    'blank allowed
                End If
            Else
                'blank allowed
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns True when invalid. Character 3 must be a letter or digit, characters 4 to 8 must be
    ''' digits, and character 9 must be a letter from A to G standing for check digit 0 to 6.
    ''' Example: "CGVX12345E" with prefix "CGV" gives rrrNumber "123454". 12345 mod 7 is 4, which
    ''' matches E, and the rebuilt "CGV"+"X12345E" equals the input, so the result is False.
    ''' </summary>
    Private Function checkDDORegistrationNo(ByVal DDONumber As String, ByVal Str As String) As Boolean
        Dim rrrNumber As String = Nothing
        Dim checkDigit As String = Nothing
        Dim expectedNumber As String = Nothing
        checkDDORegistrationNo = True


        If DDONumber.Length = 10 Then
            If DDONumber.Trim.Length = 10 Then

                If Char.IsLetterOrDigit(DDONumber(3)) Then

                    For i As Integer = 4 To 8
                        ' Values strictly between '/' and ':' are exactly the characters 0 to 9.
                        If DDONumber(i) <= "/"c Then
                            Return True
                        ElseIf DDONumber(i) >= ":"c Then
                            Return True
                        End If
                    Next

                    ' Values strictly between '@' and 'H' are the letters A to G, which the If
                    ' blocks below map to 0 to 6.
                    If DDONumber(9) <= "@"c Then
                        Return True
                    ElseIf DDONumber(9) >= "H"c Then
                        Return True
                    End If
                    If DDONumber(9) = "A"c Then
                        checkDigit = "0"
                    End If
                    If DDONumber(9) = "B"c Then
                        checkDigit = "1"
                    End If
                    If DDONumber(9) = "C"c Then
                        checkDigit = "2"
                    End If
                    If DDONumber(9) = "D"c Then
                        checkDigit = "3"
                    End If
                    If DDONumber(9) = "E"c Then
                        checkDigit = "4"
                    End If
                    If DDONumber(9) = "F"c Then
                        checkDigit = "5"
                    End If
                    If DDONumber(9) = "G"c Then
                        checkDigit = "6"
                    End If
                    rrrNumber = DDONumber.Substring(4, 5) + checkDigit.Trim
                    If isValidRrrNumber(rrrNumber) Then
                        Return True
                    Else
                        ' Rebuilding the number with the required prefix and comparing it to the
                        ' input with Equals checks the first three characters case-sensitively.
                        expectedNumber = Str + DDONumber.Substring(3, 7)
                        ' Writes the rebuilt value to the console on every call that reaches this
                        ' point.
                        System.Console.WriteLine("DDOStr" + expectedNumber)
                        If DDONumber.Equals(expectedNumber) = False Then
                            Return True
                        Else

                            Return False
                        End If
                    End If


                Else
                    Return True
                End If
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns True when the number fails, like the other checks here. The last digit must equal
    ''' (rest of the number) mod 7, so valid check digits are 0 to 6. Example: 1234564 gives
    ''' 123456, and 123456 mod 7 = 4, which matches the last 4, so the result
    ''' is False. Zero, including all zeros, always fails.
    ''' </summary>
    Private Function isValidRrrNumber(ByVal RRR_No As String) As Boolean
        Dim RRR As Long
        Dim ModCheck As Long
        Dim CheckDigt As Integer
        Dim RemainderCheck As Integer

        ' Convert.ToInt64 throws on non-numeric or too-large text. The calls here only pass digit
        ' strings: isInt has already checked the PAO number, and the DDO path builds its string
        ' from checked digits.
        If Convert.ToInt64(RRR_No.Trim) = 0 Then
            Return True
        Else
            RRR = Convert.ToInt64(RRR_No)
            ' RRR \ 10 is integer division, so the check digit is dropped before the mod.
            ModCheck = RRR \ 10
            ' Fix is applied to values that are already whole numbers, so it only converts them to
            ' Integer.
            CheckDigt = Fix(RRR Mod 10)
            RemainderCheck = Fix(ModCheck Mod 7)

            If RemainderCheck = CheckDigt Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Takes a control name as stored in column 1 of LstError. Names that match no case are ignored
    ''' without error.
    ''' </summary>
    Private Sub Setfocus(ByVal ObjName As String)
        Select Case ObjName
            Case "txtPAORegNum"
                txtPAORegNum.Focus()
                txtPAORegNum.SelectAll()
            Case "txtDDORegNum"
                txtDDORegNum.Focus()
                txtDDORegNum.SelectAll()
            Case "txtMinistryNameOthr"
                txtMinistryNameOthr.Focus()
                txtMinistryNameOthr.SelectAll()
            Case "txtDDOCode"
                txtDDOCode.Focus()
                txtDDOCode.SelectAll()
            Case "txtPaoCode"
                txtPaoCode.Focus()
                txtPaoCode.SelectAll()
            Case "CmbMinistry"
                CmbMinistry.Focus()
        End Select
    End Sub
    Private Sub clearError()

        ' Clearing and collapsing here is the counterpart of setError; 306 matches the height set
        ' in Load.
        If LstError.RowCount > 0 Then
            LstError.Rows.Clear()
        End If
        If LstWarning.RowCount > 0 Then
            LstWarning.Rows.Clear()
        End If
        SplitContainer2.Panel2Collapsed = True
        SplitContainer2.Panel2.Hide()
        Me.Height = 306

    End Sub
    Private Sub SetMinistryComboForOrgType()
        ' Type letters A, D, G, E, H, L and N show the real ministry combo. Any other letter,
        ' including S, shows the disabled blank combo instead. Under Option Compare Text a
        ' lowercase letter matches too.
        If cmbOrgType.Text.Substring(0, 1) = "A" Or cmbOrgType.Text.Substring(0, 1) = "D" Or cmbOrgType.Text.Substring(0, 1) = "G" Or cmbOrgType.Text.Substring(0, 1) = "E" Or cmbOrgType.Text.Substring(0, 1) = "H" Or cmbOrgType.Text.Substring(0, 1) = "L" Or cmbOrgType.Text.Substring(0, 1) = "N" Then

            CmbMinistry.Visible = True
            CmbBlnk1.Visible = False
        Else

            CmbMinistry.Visible = False
            CmbBlnk1.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Same Enter-to-OK handling as the form's own KeyPress, for keys that reach the split
    ''' container.
    ''' </summary>
    Private Sub SplitContainer1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SplitContainer1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Me.cmdOk1.PerformClick()
        End If
    End Sub

    Private Sub SplitContainer2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SplitContainer2.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Me.cmdOk1.PerformClick()
        End If
    End Sub

    Private Sub BtnProceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnProceed.Click

    End Sub

    Public Sub New()
        InitializeComponent()

        ' Adding WS_EX_COMPOSITED to the extended window style makes Windows paint the form and
        ' its child controls double-buffered, which cuts flicker when panels are shown or hidden.
        ' Reading Me.Handle creates the window handle at this point in the constructor.
        Dim x As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)

        x = x Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, x)

    End Sub

    Private Sub LstError_CellDoubleClick(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles LstError.CellDoubleClick
        ' Column 1 holds the control name written by setError. Setfocus then moves the caret to
        ' that field.
        Setfocus(LstError.Rows(e.RowIndex).Cells(1).Value.ToString())
    End Sub

    Private Sub LstError_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles LstError.ContextMenuOpening
        ' Only the context menu on row header cells is cancelled; other cells keep theirs.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If

    End Sub

    Private Sub LstWarning_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles LstWarning.ContextMenuOpening
        ' Same row-header suppression as LstError.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then e.Cancel = True
    End Sub
End Class
