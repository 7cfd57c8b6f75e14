' Fills the four "Act" rate boxes on the transaction form (TDS, surcharge, education cess and
' SHEC) for the selected other-section code. It builds an option key from form state and looks up
' the matching MasterOtherTaxRate row for that section, key and financial year. The routine reads
' shared form fields (CheckSectionLoad, FinY, monthcheck, RecptType1, SelectOption, SelectOption1,
' SelectOption2) and writes several of them back, so values left by one call can feed the next.
' For most sections the TDS rate comes from the table, and the other three boxes take OtherSC,
' OtherEC and OtherSHEC, read right after CalcSurECSHEC is given that rate. When no row is found,
' all four boxes are set to zero. Option Compare Text makes every string Select Case here
' case-insensitive, so "194a" takes the "194A" branch and "b" counts as one of the lettered codes.
Option Compare Text

Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls.UI
Imports Telerik.WinControls

Partial Public Class frmTransactionCalRevised
    Inherits RadForm

    ''' <summary>
    ''' Does nothing until CheckSectionLoad is True. After that it sets the base key, runs
    ''' SurchargeCalcCheck1, copies the receipt type and branches on the section text. Codes that
    ''' match no case, including Case Else text outside A to I, leave every box as it was. Each
    ''' branch that opens a reader closes it before leaving the branch, and only the first row of a
    ''' result is ever used.
    ''' </summary>
    Public Sub OtherSectionTaxChange()
        ' This guard lets callers fire the routine during form setup without touching the boxes or
        ' the database before the section list is ready.
        If CheckSectionLoad = False Then Exit Sub
        ' Declare Variale
        Dim rstCalDeducte As OleDbDataReader
        ' SelectOption1 is the base option key: "A" when the surcharge box is ticked, "1"
        ' otherwise. Most fixed-key sections query with it directly, and the 196 sections use it
        ' as a prefix.
        If chkSurchargeCheck.Checked = True Then
            SelectOption1 = "A"
        Else
            SelectOption1 = "1"
        End If
        ' This runs after SelectOption1 is set and before any rate lookup in the branches below.
        SurchargeCalcCheck1()
        ' RecptType1 is a snapshot of the receipt type. The 194A, 194C, 194D and 194I branches
        ' choose their option key from it.
        RecptType1 = txtRecptType.Text

        Select Case cmbOtherSectionCode.Text
            Case "193"
                ' Section 193 is handled only from FinY 2009 on. For earlier years the boxes keep
                ' their previous values and no query runs.
                If FinY >= 2009 Then
                    SelectOption2 = SelectOption1
                    ' SelectOption2 holds the key actually sent to the query, so after this call
                    ' it reflects the most recent lookup.
                    rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "193", SelectOption2, FinY, "", "", False, ""))
                    ' Read moves to the first row so that the column reads below succeed. HasRows
                    ' then decides between the table rate and zeros, so a missing rate shows as 0
                    ' rather than raising an error.
                    rstCalDeducte.Read()
                    If rstCalDeducte.HasRows = True Then
                        txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                        ' CalcSurECSHEC must run before OtherSC, OtherEC and OtherSHEC are copied,
                        ' because those fields are read straight after it with the rate just
                        ' placed in the box.
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = Convert.ToString(OtherSC)
                        ' In this branch EC and SHEC are written only when their flags are True;
                        ' otherwise those boxes keep their earlier text. The no-row path below
                        ' still zeroes all four.
                        If EcessFlag = True Then txtOtherRateECAct.Text = CStr(OtherEC)
                        If SHECFlag = True Then txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                    Else
                        txtOtherRateTDSAct.Text = CStr(0)
                        txtOtherRateSurchargeAct.Text = CStr(0)
                        txtOtherRateECAct.Text = CStr(0)
                        txtOtherRateSHECAct.Text = CStr(0)
                    End If
                    rstCalDeducte.Close()
                End If
            Case "194"
                ' The 194 branch and the fixed-key branches below set boolradiocheck. The 193,
                ' 194A, 194C, 194D, 194H, 194I and 194J branches leave it unchanged.
                boolradiocheck = True
                SelectOption2 = SelectOption1
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    ' A user "Oth" rate of 1 or more blocks the table rate. Val of a blank box is
                    ' 0, so blank lets the rate through. For example, "2" blocks it, while "0.5"
                    ' or "" apply it. When it is blocked, the Act boxes keep their prior values
                    ' even though a row was found.
                    If Val(txtOtherRateTDSOth.Text) < 1 Then
                        txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                        If EcessFlag = True Then txtOtherRateECAct.Text = CStr(OtherEC)
                        If SHECFlag = True Then txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                    End If
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "194A"
                Select Case RecptType1
                    ' Receipt types split into key "1" (this list) or "2" (next list). A receipt
                    ' type in neither list leaves SelectOption with whatever an earlier branch or
                    ' call left there.
                    Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Non-Resident HUF", "Offshore Fund", "Co-operative Society", "Local Authority"
                        SelectOption = "1"
                    Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Foreign Institution", "Non-Domestic Company"
                        SelectOption = "2"
                End Select
                SelectOption2 = SelectOption
                ' The key here is "1" or "2" from the receipt type, not the surcharge-based
                ' SelectOption1.
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194A", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    ' This is the same "Oth" guard as section 194: a user rate of 1 or more keeps
                    ' the existing Act values.
                    If Val(txtOtherRateTDSOth.Text) < 1 Then
                        txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                        ' Unlike 193 and 194, this branch writes EC and SHEC unconditionally.
                        txtOtherRateECAct.Text = CStr(OtherEC)
                        txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                    End If
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)

                End If
                rstCalDeducte.Close()
            Case "194B"
                boolradiocheck = True
                ' 194B, 194BA, 194BB, 194BP, 194BAP, 194E, 194EE, 194F, 194G and 194LA share this
                ' shape and differ only in the section string. The key is SelectOption1, so a
                ' ticked surcharge box queries the "A" row and an unticked one the "1" row, and
                ' there is no "Oth" guard.
                SelectOption2 = SelectOption1
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194B", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "194BA"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BA", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "194BB"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BB", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "194BP"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BP", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "194BAP"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194BAP", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "194C"
                ' Both tests are evaluated because And does not short-circuit. For example, FinY
                ' 2009 with a date of 15 Sep 2009 fails the date test, so the option button is
                ' shown and no lookup runs.
                If FinY >= 2009 And DateTimePicker1.Value >= CDate("01-oct-2009") Then
                    ' The option button is hidden because the key is chosen automatically from the
                    ' receipt type.
                    btnOtherSelOption.Visible = False
                    Select Case RecptType1
                        ' Individual and HUF map to key "4". Every other receipt type, including a
                        ' blank one, maps to "5".
                        Case "Individual", "HUF"
                            SelectOption = "4"
                        Case Else
                            SelectOption = "5"  ' Company
                    End Select
                    SelectOption2 = SelectOption
                    rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194C", SelectOption2, FinY, "", "", False, ""))
                    rstCalDeducte.Read()
                    If rstCalDeducte.HasRows = True Then
                        txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                        txtOtherRateECAct.Text = CStr(OtherEC)
                        txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                    Else
                        txtOtherRateTDSAct.Text = CStr(0)
                        txtOtherRateSurchargeAct.Text = CStr(0)
                        txtOtherRateECAct.Text = CStr(0)
                        txtOtherRateSHECAct.Text = CStr(0)
                    End If
                    rstCalDeducte.Close()
                Else
                    ' Before the cut-off the user chooses via the option button. The Act boxes are
                    ' left untouched here.
                    btnOtherSelOption.Visible = True
                End If
            Case "194D"
                ' This is the same receipt-type mapping as 194A, with the same fall-through when a
                ' type is in neither list.
                Select Case RecptType1
                    Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Non-Resident HUF", "Offshore Fund", "Co-operative Society", "Local Authority"
                        SelectOption = "1"
                    Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Foreign Institution", "Non-Domestic Company"
                        SelectOption = "2"
                End Select

                SelectOption2 = SelectOption
                ' The lookup uses the 194A section string with the chosen key, so 194D shows the
                ' rate row stored under 194A for that key. There is no "Oth" guard here.
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194A", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "194E"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194E", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    ' Only 194E formats the computed values to two decimals; for example, 2.5
                    ' becomes "2.50", where other branches would show "2.5".
                    txtOtherRateSurchargeAct.Text = Format(OtherSC, "0.00")
                    txtOtherRateECAct.Text = Format(OtherEC, "0.00")
                    txtOtherRateSHECAct.Text = Format(OtherSHEC, "0.00")
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "194EE"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194EE", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "194F"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194F", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "194G"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194G", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "194H"
                ' Thing are chage in FY 08-09
                Select Case FinY
                    ' For FinY 2007 to 2009, monthcheck 4 or 5 selects key "1" and any other value
                    ' from 1 to 13 selects "2". A monthcheck outside 1 to 13 leaves SelectOption
                    ' unchanged before the lookup.
                    Case "2007", "2008", "2009"
                        Select Case monthcheck
                            Case 4, 5
                                SelectOption = "1"
                            Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                SelectOption = "2"
                        End Select
                    Case Else
                        ' Every later year uses key "2", whatever monthcheck holds.
                        SelectOption = "2"
                End Select
                SelectOption2 = SelectOption
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194H", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "194I"
                Select Case FinY
                    Case "2007", "2008"
                        ' Only FinY 2007 or 2008 with monthcheck 4 or 5 reaches the rate lookup
                        ' below.
                        Select Case monthcheck
                            Case 4, 5
                                btnOtherSelOption.Visible = False
                                Select Case RecptType1
                                    ' These receipt types get key "1" and all others get "2".
                                    Case "Individual", "Resident Non-Corporate", "Non-Resident", "Non-Resident HUF"
                                        SelectOption = "1"
                                    Case Else
                                        SelectOption = "2"
                                End Select
                            Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                btnOtherSelOption.Visible = True
                                ' For the other monthcheck values, the method shows the option
                                ' button, runs CalcCheckbox and leaves without a lookup, so the
                                ' Act boxes keep their values.
                                Call CalcCheckbox()
                                Exit Sub
                        End Select
                    Case Else
                        ' For any other year it shows the button and leaves at once, without
                        ' calling CalcCheckbox.
                        btnOtherSelOption.Visible = True
                        Exit Sub
                End Select

                SelectOption2 = SelectOption
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194I", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "194J"
                ' 194J ignores the year: monthcheck 4 or 5 selects "1" and the rest of 1 to 13
                ' select "2".
                Select Case monthcheck
                    Case 4, 5
                        SelectOption = "1"
                    Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                        SelectOption = "2"
                End Select
                SelectOption2 = SelectOption
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194J", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()

            Case "194LA"
                boolradiocheck = True
                SelectOption2 = SelectOption1
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194LA", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()

            Case "196B"
                boolradiocheck = True
                ' The 196 sections add "B" to the key when the non-domestic box is ticked, and add
                ' nothing otherwise.
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                ' Combined keys: ticked surcharge with non-domestic gives "AB", ticked alone gives
                ' "A", non-domestic alone gives "1B" and neither gives "1". Each combination must
                ' exist as a row or the boxes are zeroed.
                SelectOption2 = SelectOption1 & SelectOption
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196B", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "196C"
                boolradiocheck = True
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                SelectOption2 = SelectOption1 & SelectOption
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196C", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "196D"
                boolradiocheck = True
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                SelectOption2 = SelectOption1 & SelectOption
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196D", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()
            Case "196D(1A)"
                boolradiocheck = True
                If chkNonDomesticCheck.Checked = True Then
                    SelectOption = "B"
                Else
                    SelectOption = ""
                End If
                SelectOption2 = SelectOption1 & SelectOption
                rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "196D(1A)", SelectOption2, FinY, "", "", False, ""))
                rstCalDeducte.Read()
                If rstCalDeducte.HasRows = True Then
                    txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = CStr(0)
                    txtOtherRateSurchargeAct.Text = CStr(0)
                    txtOtherRateECAct.Text = CStr(0)
                    txtOtherRateSHECAct.Text = CStr(0)
                End If
                rstCalDeducte.Close()


            Case Else
                If (cmbOtherSectionCode.Text = "A") Or (cmbOtherSectionCode.Text = "B") Or (cmbOtherSectionCode.Text = "C") Or (cmbOtherSectionCode.Text = "D") Or (cmbOtherSectionCode.Text = "E") Or (cmbOtherSectionCode.Text = "F") Or (cmbOtherSectionCode.Text = "G") Or (cmbOtherSectionCode.Text = "H") Or (cmbOtherSectionCode.Text = "I") Then

                    ' Len returns 0 for an empty or Nothing string. So a new transaction reads
                    ' rates from the table, while an existing one shows the rates saved on
                    ' transactionObject.
                    If Len(gCurrentTransaction) < 1 Then

                        boolradiocheck = True
                        ' The "A" base key becomes "1A" and "1" stays "1"; these are the keys the
                        ' lettered codes are stored under.
                        If SelectOption1 = "A" Then
                            SelectOption2 = "1A"
                        Else
                            SelectOption2 = "1"
                        End If
                        rstCalDeducte = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rstCalDeducte.Read()
                        If rstCalDeducte.HasRows = True Then
                            ' With no selected deductee value, the table's four columns are shown
                            ' as stored and CalcSurECSHEC is not called.
                            If Not IsNothing(CboDeDeducteeName.SelectedValue) Then
                                Select Case Val(CboDeDeducteeName.SelectedValue)
                                    ' Val turns the selected value into a number. Values 8 to 12
                                    ' take the computed path, and non-numeric text gives 0, which
                                    ' goes to Case Else.
                                    Case 9, 10, 11, 8, 12
                                        txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                        txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                                        txtOtherRateECAct.Text = CStr(OtherEC)
                                        txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                                    Case Else
                                        ' Here the stored Surcharge, EducationCess and SHEC
                                        ' columns fill the boxes. CalcSurECSHEC runs after them,
                                        ' so its outputs are not copied into the boxes on this
                                        ' path.
                                        txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                                        txtOtherRateSurchargeAct.Text = CStr(rstCalDeducte("Surcharge"))
                                        txtOtherRateECAct.Text = CStr(rstCalDeducte("EducationCess"))
                                        txtOtherRateSHECAct.Text = CStr(rstCalDeducte("SHEC"))
                                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                End Select
                            Else
                                txtOtherRateTDSAct.Text = CStr(rstCalDeducte("TaxRate"))
                                txtOtherRateSurchargeAct.Text = CStr(rstCalDeducte("Surcharge"))
                                txtOtherRateECAct.Text = CStr(rstCalDeducte("EducationCess"))
                                txtOtherRateSHECAct.Text = CStr(rstCalDeducte("SHEC"))
                            End If

                        Else
                            ' If no row exists for the letter and key, all four boxes show 0.
                            txtOtherRateTDSAct.Text = CStr(0)
                            txtOtherRateSurchargeAct.Text = CStr(0)
                            txtOtherRateECAct.Text = CStr(0)
                            txtOtherRateSHECAct.Text = CStr(0)
                        End If
                        rstCalDeducte.Close()
                    Else
                        ' An existing transaction shows the user rates saved on transactionObject
                        ' and does not query the table.
                        txtOtherRateTDSAct.Text = CStr(transactionObject.TDSRateUser)
                        txtOtherRateSurchargeAct.Text = CStr(transactionObject.SurchargeRateUser)
                        txtOtherRateECAct.Text = CStr(transactionObject.ECRateUser)
                        txtOtherRateSHECAct.Text = CStr(transactionObject.SHECRateUser)

                        ' The Act boxes are both disabled and read-only, so the saved rates cannot
                        ' be edited from this form while the transaction is loaded.
                        txtOtherRateTDSAct.Enabled = False
                        txtOtherRateSurchargeAct.Enabled = False
                        txtOtherRateECAct.Enabled = False
                        txtOtherRateSHECAct.Enabled = False

                        txtOtherRateTDSAct.ReadOnly = True
                        txtOtherRateSurchargeAct.ReadOnly = True
                        txtOtherRateECAct.ReadOnly = True
                        txtOtherRateSHECAct.ReadOnly = True

                        ' The surcharge, EC and SHEC "Oth" boxes are disabled; the TDS "Oth" box
                        ' is not touched here.
                        txtOtherRateSurchargeOth.Enabled = False
                        txtOtherRateECOth.Enabled = False
                        txtOtherRateSHECOth.Enabled = False

                        ' ReadOnly is set to False, so if other code re-enables these boxes they
                        ' become editable with no further change.
                        txtOtherRateSurchargeOth.ReadOnly = False
                        txtOtherRateECOth.ReadOnly = False
                        txtOtherRateSHECOth.ReadOnly = False

                    End If

                End If
        End Select
    End Sub
End Class
