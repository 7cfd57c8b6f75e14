' Writes the batch-header line, marked C1, of a revised return through the shared writer sr,
' building it from the first row of DTC1. GenrateFile_C1 advances the shared counters ilno and
' iBHno, then picks one of two field layouts by versionRevised and joins the fields with "^".
' Option Compare Text makes every "=" and Select Case string test here case-insensitive. Option
' Strict Off allows the late-bound comparisons of raw DataRow items against "".
Option Compare Text
Option Strict Off
Option Explicit On

Imports DataAccessLayer.clsDataUpload
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine

Imports System.Data.SqlClient

Imports DataAccessLayer.clsloggerDAL

Partial Public Class frmRevisedMaster
  Inherits Telerik.WinControls.UI.RadForm

  ''' <summary>
  ''' DTC1 must hold at least one row, since every field reads Rows(0). An empty table throws inside
  ''' the Try, so the error is logged and no line is written. The fields pan and EmplrType belong to
  ''' the class, and the older branch overwrites them.
  ''' </summary>
  Private Sub GenrateFile_C1()
    Try

      ' Both counters advance before any field is read. A failed write, or a versionRevised that
      ' matches neither Case, still leaves them one higher, and the next line is numbered from
      ' there.
      ilno = ilno + 1
      iBHno = iBHno + 1
      ' Select Case takes the first matching Case, so "2.132" is handled by this branch and not
      ' the older layout below.
      Select Case versionRevised
        Case "2.128", "2.129", "2.130", _
             "2.132", "3.0", "3.2", "3.3" _
             , "3.4", "3.5", "3.6", _
             "3.71", "3.8"
          Dim tempOrgtype As String = String.Empty
          Dim tempAltstdcode As String = String.Empty
          Dim TempAltphno As String = String.Empty
          Dim TempAltEmail As String = String.Empty
          Dim TempTAN As String = String.Empty
          Dim TempPRAltStdCode As String = String.Empty
          Dim TempPRAltPhone As String = String.Empty
          Dim TempPRAltEmail As String = String.Empty
          Dim TempAINCode As String = String.Empty

          ' Option Compare Text makes this value match the Case labels below in either letter
          ' case, so "a" is treated like "A".
          tempOrgtype = Trim(DTC1.Rows(0).Item("OrgType").ToString)

          ' The alternate contact fields, the TAN registration and the AIN code are filled only
          ' from financial year 2013. Before that they stay empty here, and the write below also
          ' forces them empty.
          If gCurrentFinyear >= 2013 Then
            ' A stored "0" or an empty value becomes an empty field. For example, an Altstdcode of
            ' "0" is written as nothing between its two carets, not as 0.
            If IsDBNull(DTC1.Rows(0).Item("Altstdcode").ToString) = True Or DTC1.Rows(0).Item("Altstdcode").ToString = "0" Or DTC1.Rows(0).Item("Altstdcode").ToString = "" Then
              tempAltstdcode = ""
            Else
              tempAltstdcode = Trim(DTC1.Rows(0).Item("Altstdcode").ToString)
            End If
            If IsDBNull(DTC1.Rows(0).Item("AltPhno").ToString) = True Or DTC1.Rows(0).Item("AltPhno").ToString = "0" Or DTC1.Rows(0).Item("AltPhno").ToString = "" Then
              TempAltphno = ""
            Else
              TempAltphno = Trim(DTC1.Rows(0).Item("AltPhno").ToString)
            End If
            ' Email fields check only for an empty value, not for "0".
            If IsDBNull(DTC1.Rows(0).Item("AltEmailId").ToString) = True Or DTC1.Rows(0).Item("AltEmailId").ToString = "" Then
              TempAltEmail = ""
            Else
              TempAltEmail = Trim(DTC1.Rows(0).Item("AltEmailId").ToString)
            End If
            If IsDBNull(DTC1.Rows(0).Item("PRAltStdCode").ToString) = True Or DTC1.Rows(0).Item("PRAltStdCode").ToString = "0" Or DTC1.Rows(0).Item("PRAltStdCode").ToString = "" Then
              TempPRAltStdCode = ""
            Else
              TempPRAltStdCode = Trim(DTC1.Rows(0).Item("PRAltStdCode").ToString)
            End If

            If IsDBNull(DTC1.Rows(0).Item("PRAltPhone").ToString) = True Or DTC1.Rows(0).Item("PRAltPhone").ToString = "0" Or DTC1.Rows(0).Item("PRAltPhone").ToString = "" Then
              TempPRAltPhone = ""
            Else
              TempPRAltPhone = Trim(DTC1.Rows(0).Item("PRAltPhone").ToString)
            End If
            If IsDBNull(DTC1.Rows(0).Item("PRAltEmail").ToString) = True Or DTC1.Rows(0).Item("PRAltEmail").ToString = "" Then
              TempPRAltEmail = ""
            Else
              TempPRAltEmail = Trim(DTC1.Rows(0).Item("PRAltEmail").ToString)
            End If
            If IsDBNull(DTC1.Rows(0).Item("TANReg").ToString) = True Or DTC1.Rows(0).Item("TANReg").ToString = "" Then
              TempTAN = ""
            Else
              TempTAN = Trim(DTC1.Rows(0).Item("TANReg").ToString)
            End If

            ' The AIN code is taken only for organisation types A, S, D, E, G, H, L and N. Every
            ' other type gets an empty field.
            Select Case tempOrgtype
              Case "A", "S", "D", "E", "G", "H", "L", "N"
                If IsDBNull(DTC1.Rows(0).Item("AINCode").ToString) = True Or DTC1.Rows(0).Item("AINCode").ToString = "" Then
                  TempAINCode = ""
                Else
                  TempAINCode = Trim(DTC1.Rows(0).Item("AINCode").ToString)
                End If

              Case Else
                TempAINCode = ""
            End Select
          End If

          ' The responsible person's mobile number is sent only for layouts 3.2 to 3.8. The 2.x
          ' versions in this branch write an empty field in its place.
          Dim tmppramounmobno As String = String.Empty
          Select Case versionRevised
            Case "3.2", "3.3" _
                 , "3.4", "3.5", "3.6", _
                 "3.71", "3.8"
              tmppramounmobno = Trim(DTC1.Rows(0).Item("prmobileno").ToString)
            Case Else
              tmppramounmobno = ""

          End Select

          ' Field order matters to the file layout. The TAN and the organisation name each appear
          ' twice. A one-character state code from getstatecode is left-padded, so "7" becomes
          ' "07". An empty or null STD code becomes "0". Address-change flags read "TRUE" as Y and
          ' anything else as N. After "^^^^^N^^" come the fields for specific organisation types.
          ' The state code for types E, S, H and N is written as getstatecode returns it, without
          ' padding. PAO and DDO codes go to all eight types. Ministry name goes to those types
          ' except S, and MinistryNameOther appears only when the ministry is "99". A PAO
          ' registration of "0" becomes empty. The fields from 2013 on end the line with a
          ' trailing caret.
          sr.WriteLine(ilno & "^BH^" & iBHno & "^^" & gCurrentFormCode & "^C1" & "^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & OrgTanrrr & "^" & OrgTanrrr & "^^" & DTC1.Rows(0).Item("Pan").ToString & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^" & "Q" & gCurrentQuarter & "^" & DTC1.Rows(0).Item("OrgName").ToString & "^" & DTC1.Rows(0).Item("OrgName").ToString & "^" & Trim(DTC1.Rows(0).Item("FlatNo").ToString) & "^" & Trim(DTC1.Rows(0).Item("Premises").ToString) & "^" & Trim(DTC1.Rows(0).Item("PostOffice").ToString) & "^" & Trim(DTC1.Rows(0).Item("Area").ToString) & "^" & Trim(DTC1.Rows(0).Item("City").ToString) & "^" & IIf(Len(stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("State").ToString)))) = 1, "0" & stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("State").ToString))), stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("State").ToString)))) & "^" & Trim(DTC1.Rows(0).Item("Pincode").ToString) & "^" & Trim(DTC1.Rows(0).Item("EmailId").ToString) & "^" & Trim(IIf(IsDBNull(DTC1.Rows(0).Item("Ostdcode")) = True OrElse DTC1.Rows(0).Item("Ostdcode") = "", "0", DTC1.Rows(0).Item("Ostdcode").ToString)) & "^" & Trim(DTC1.Rows(0).Item("OPhno").ToString) & "^" & IIf(Trim(DTC1.Rows(0).Item("ChangedAddLastRet").ToString).ToUpper = "TRUE", "Y", "N") & "^" & Trim(tempOrgtype) & "^" & Trim(DTC1.Rows(0).Item("ResponPerson").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRDesignation").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRFlatNo").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRPremises").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRRoad").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRArea").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRCity").ToString) & "^" & IIf(Len(stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("PRState").ToString)))) = 1, "0" & stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("PRState").ToString))), stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("PRState").ToString)))) & "^" & Trim(DTC1.Rows(0).Item("PRPin").ToString) & "^" & Trim(DTC1.Rows(0).Item("PREmail").ToString) & "^" & Trim(tmppramounmobno) & "^" & Trim(IIf(IsDBNull(DTC1.Rows(0).Item("PRStdCOde")) = True OrElse DTC1.Rows(0).Item("PRStdCOde") = "", "0", DTC1.Rows(0).Item("PRStdCOde").ToString)) & "^" & Trim(DTC1.Rows(0).Item("PRPhone").ToString) & "^" & IIf(Trim(DTC1.Rows(0).Item("ChanAddResPerson").ToString).ToUpper = "TRUE", "Y", "N") & "^^^^^" & "N" & "^^" & Trim(tempOrgtype) & "^" & IIf(UCase(tempOrgtype) = "E" Or UCase(tempOrgtype) = "S" Or UCase(tempOrgtype) = "H" Or UCase(tempOrgtype) = "N", stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("State").ToString))), "") & "^" & IIf(UCase(tempOrgtype) = "A" Or UCase(tempOrgtype) = "S" Or UCase(tempOrgtype) = "D" Or UCase(tempOrgtype) = "E" Or UCase(tempOrgtype) = "G" Or UCase(tempOrgtype) = "H" Or UCase(tempOrgtype) = "L" Or UCase(tempOrgtype) = "N", Trim(DTC1.Rows(0).Item("PAOCode").ToString), "") & "^" & (IIf(UCase(tempOrgtype) = "A" Or UCase(tempOrgtype) = "S" Or UCase(tempOrgtype) = "D" Or UCase(tempOrgtype) = "E" Or UCase(tempOrgtype) = "G" Or UCase(tempOrgtype) = "H" Or UCase(tempOrgtype) = "L" Or UCase(tempOrgtype) = "N", Trim(DTC1.Rows(0).Item("DDOCode").ToString), "")) & "^" & IIf(UCase(tempOrgtype) = "A" Or UCase(tempOrgtype) = "D" Or UCase(tempOrgtype) = "G" Or UCase(tempOrgtype) = "E" Or UCase(tempOrgtype) = "H" Or UCase(tempOrgtype) = "L" Or UCase(tempOrgtype) = "N", Trim(DTC1.Rows(0).Item("MinistryName").ToString), "") & "^" & (IIf(Trim(DTC1.Rows(0).Item("MinistryName").ToString) = "99", Trim(DTC1.Rows(0).Item("MinistryNameOther").ToString), "")) & "^" & (IIf(gCurrentFinyear < 2013, "", TempTAN)) & "^" & (IIf(Trim(DTC1.Rows(0).Item("PAORegistrationNo").ToString) = "0", "", (Trim(DTC1.Rows(0).Item("PAORegistrationNo").ToString)))) & "^" & Trim(DTC1.Rows(0).Item("DDORegistrationNo").ToString) & "^" & (IIf(gCurrentFinyear < 2013, "", Trim(tempAltstdcode))) & "^" & (IIf(gCurrentFinyear < 2013, "", Trim(TempAltphno))) & "^" & (IIf(gCurrentFinyear < 2013, "", Trim(TempAltEmail))) & "^" & (IIf(gCurrentFinyear < 2013, "", Trim(TempPRAltStdCode))) & "^" & (IIf(gCurrentFinyear < 2013, "", Trim(TempPRAltPhone))) & "^" & (IIf(gCurrentFinyear < 2013, "", Trim(TempPRAltEmail))) & "^" & (IIf(gCurrentFinyear < 2013, "", Trim(TempAINCode))) & "^")

        ' The older layout repeats the common fields up to the "^^^^^N^^" block. It adds none of
        ' the fields for specific organisation types or the fields from 2013 on. It uses a
        ' filtered PAN and a one-letter employer type in place of the raw PAN and organisation
        ' type.
        Case "2.126", "2.132", "2.133", "2.134"
          'To convert Employer Type to C/O

          pan = "" : EmplrType = ""


          ' The placeholder "PANNOTREQD", in any letter case, is written as an empty PAN. Any
          ' other value is written in upper case.
          If Convert.ToString(DTC1.Rows(0).Item("Pan").ToString).ToUpper = "PANNOTREQD" Then
            pan = ""
          Else
            pan = Convert.ToString(DTC1.Rows(0).Item("Pan").ToString).ToUpper
          End If

          ' Only organisation types A and S map to "C". Everything else, including an empty type,
          ' becomes "O".
          Dim tmpEmplr As String = Convert.ToString(DTC1.Rows(0).Item("OrgType").ToString).ToUpper

          Select Case tmpEmplr
            Case "A", "S"
              EmplrType = "C"
            Case Else
              EmplrType = "O"
          End Select

          ' Unlike the newer layout, this line puts EmplrType in the organisation-type position
          ' and ends right after the fixed "^^^^^N^^" block.
          sr.WriteLine(ilno & "^BH^" & iBHno & "^^" & gCurrentFormCode & "^C1" & "^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & OrgTanrrr & "^" & OrgTanrrr & "^^" & pan & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^" & "Q" & gCurrentQuarter & "^" & DTC1.Rows(0).Item("OrgName").ToString & "^" & DTC1.Rows(0).Item("OrgName").ToString & "^" & Trim(DTC1.Rows(0).Item("FlatNo").ToString) & "^" & Trim(DTC1.Rows(0).Item("Premises").ToString) & "^" & Trim(DTC1.Rows(0).Item("PostOffice").ToString) & "^" & Trim(DTC1.Rows(0).Item("Area").ToString) & "^" & Trim(DTC1.Rows(0).Item("City").ToString) & "^" & IIf(Len(stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("State").ToString)))) = 1, "0" & stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("State").ToString))), stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("State").ToString)))) & "^" & Trim(DTC1.Rows(0).Item("Pincode").ToString) & "^" & Trim(DTC1.Rows(0).Item("EmailId").ToString) & "^" & Trim(IIf(IsDBNull(DTC1.Rows(0).Item("Ostdcode")) = True OrElse DTC1.Rows(0).Item("Ostdcode") = "", "0", DTC1.Rows(0).Item("Ostdcode").ToString)) & "^" & Trim(DTC1.Rows(0).Item("OPhno").ToString) & "^" & IIf(Trim(DTC1.Rows(0).Item("ChangedAddLastRet").ToString).ToUpper = "TRUE", "Y", "N") & "^" & EmplrType & "^" & Trim(DTC1.Rows(0).Item("ResponPerson").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRDesignation").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRFlatNo").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRPremises").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRRoad").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRArea").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRCity").ToString) & "^" & IIf(Len(stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("PRState").ToString)))) = 1, "0" & stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("PRState").ToString))), stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("PRState").ToString)))) & "^" & Trim(DTC1.Rows(0).Item("PRPin").ToString) & "^" & Trim(DTC1.Rows(0).Item("PREmail").ToString) & "^" & Trim(IIf(IsDBNull(DTC1.Rows(0).Item("PRStdCOde")) = True OrElse DTC1.Rows(0).Item("PRStdCOde") = "", "0", DTC1.Rows(0).Item("PRStdCOde").ToString)) & "^" & Trim(DTC1.Rows(0).Item("PRPhone").ToString) & "^" & IIf(Trim(DTC1.Rows(0).Item("ChanAddResPerson").ToString).ToUpper = "TRUE", "Y", "N") & "^^^^^" & "N" & "^^")
      End Select

    Catch ex As Exception
      ' Any exception, including a missing column or an empty DTC1, is logged and swallowed. The
      ' caller gets no signal, and a line may be missing from the file.
      DataAccessLayer.clsloggerDAL.getErrorMsg(ex)
    End Try
  End Sub

End Class
