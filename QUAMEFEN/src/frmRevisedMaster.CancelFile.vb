' Writes a caret-delimited cancellation text file for a revised return, or, when no cancellation
' is flagged, runs the ordinary filing process instead. On the cancellation path it derives the
' file name from form code, flag and quarter, advances the shared counters ilno and iBHno, and
' writes a file header (FH) line. It then writes one batch header (BH) line whose field layout
' depends on VersionRevised. Option Compare Text makes the = and Select Case string tests below
' case-insensitive, so "true" matches "TRUE" and "pannotreqd" matches "PANNOTREQD".
Option Compare Text

Imports DataAccessLayer
Imports System.IO
Imports System.IO.Compression
Imports Telerik.WinControls.Data
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography

Partial Public Class frmRevisedMaster
  Inherits Telerik.WinControls.UI.RadForm

#Region "Variable Declaration for generate Zip file"
#End Region

#Region "Generate Organization File"
  ''' <summary>
  ''' Reads the form-level state CancelFlagRevised, VersionRevised, dtOrg row 0, OrgTanrrr and the
  ''' acknowledgement numbers, so these must be set before the call.
  ''' </summary>
  Private Sub GenrateOrganizationCancelFile()
    If (CancelFlagRevised = "Y") Then
      ' For example, form code "ABC" with flag "Y" and quarter 2 gives "ABCYQ2".
      Filename = gCurrentFormCode & CancelFlagRevised & "Q" & gCurrentQuarter
      RegularAckNo = sRevisedAckno
      PreviousAckNo = sPreviousAckno
      ' A negative ilno resets iBHno to 0 before both counters advance, so iBHno becomes 1 and
      ' ilno -1 becomes 0; otherwise both simply advance, so the FH line takes the next number.
      If ilno >= 0 Then
        ilno += 1
        iBHno += 1
      Else
        iBHno = 0
        ilno += 1
        iBHno += 1
      End If
      ' The same path is produced whether or not the file already exists.
      sSourcefile = sCreatedtextfile & "\" & Filename & ".txt"
      If (File.Exists(sSourcefile)) = False Then
        sSourcefile = sCreatedtextfile & "\" & Filename & ".txt"
      End If

      ' A StreamWriter built from a path alone creates the file or overwrites an existing one.
      sr = New StreamWriter(sSourcefile)

      Try
        ' The FH fields are line number, "FH", RetType, "C", today's date as ddMMyyyy, "1", "D",
        ' the TAN, "1", the filing version, seven empty fields and LastColVal.
        sr.WriteLine(ilno & "^" & "FH" & "^" & RetType & "^" & "C" & "^" & Format(Now, "ddMMyyyy") & "^" & "1" & "^" & "D" & "^" & Convert.ToString(OrgTanrrr) & "^" & "1" & "^" & FillingObject.sFillingVersonRS & "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^" & LastColVal)
        ' The BH line below is numbered one higher than the FH line.
        ilno += 1
        ' A version in neither Case list gets no BH line. "2.132" appears in both lists and takes
        ' the first branch, because Select Case uses the first match.
        Select Case VersionRevised
          Case "2.128", "2.129", "2.130", "2.132", "3.0", "3.2", "3.3", "3.4", "3.5", "3.6"
            mobilienumb = ""
            ' Only version "3.2" carries the responsible person's mobile number.
            If VersionRevised = "3.2" Then
              mobilienumb = Trim(dtOrg.Rows(0)("prmobileno").ToString())
            Else
              mobilienumb = ""
            End If
            Dim onGLines As String = Trim(dtOrg.Rows(0)("OrgType").ToString())
            ' Most organisation and responsible-person fields are filled only for "3.2" and are
            ' empty otherwise. Because IIf evaluates both arguments, every dtOrg column is still
            ' read for all versions, so a missing column throws into the Catch.
            sr.WriteLine(ilno & "^" & "BH" & "^" & "1" & "^" & "" & "^" & gCurrentFormCode & "^" & "Y" & "^" & "" & "^" & RegularAckNo & "^" & PreviousAckNo & "^" & "" & "^" & "" & "^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^" & "" & "^" & IIf(VersionRevised = "3.2", Convert.ToString(dtOrg.Rows(0)("Pan").ToString()), "") & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^" & "Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString()) & "^" & IIf(VersionRevised = "3.2", Convert.ToString(dtOrg.Rows(0)("OrgName").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(Convert.ToString(dtOrg.Rows(0)("FlatNo").ToString())), "") & "^" & IIf(VersionRevised = "3.2", Trim(Convert.ToString(dtOrg.Rows(0)("Premises").ToString())), "") & "^" & IIf(VersionRevised = "3.2", Trim(Convert.ToString(dtOrg.Rows(0)("PostOffice").ToString())), "") & "^" & IIf(VersionRevised = "3.2", Trim(Convert.ToString(dtOrg.Rows(0)("Area").ToString())), "") & "^" & IIf(VersionRevised = "3.2", Trim(Convert.ToString(dtOrg.Rows(0)("City").ToString())), "") & "^" & IIf(VersionRevised = "3.2", stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString()))), "") & "^" & IIf(VersionRevised = "3.2", Trim(Convert.ToString(dtOrg.Rows(0)("Pincode").ToString())), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("EmailId").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("Ostdcode").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("OPhno").ToString()), "") & "^" & IIf(VersionRevised = "3.2", IIf(Trim(dtOrg.Rows(0)("ChangedAddLastRet").ToString()).ToUpper = "TRUE", "Y", "N"), "") & "^" & Trim(dtOrg.Rows(0)("OrgType").ToString()) & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("ResponPerson").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("PRDesignation").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("PRFlatNo").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("PRPremises").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("PRRoad").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("PRArea").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("PRCity").ToString()), "") & "^" & IIf(VersionRevised = "3.2", stt.getstatecode(Val(Trim(dtOrg.Rows(0)("PRState").ToString()))), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("PRPin").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("PREmail").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(mobilienumb), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("PRStdCOde").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("PRPhone").ToString()), "") & "^" & IIf(VersionRevised = "3.2", IIf(UCase(Trim(dtOrg.Rows(0)("ChanAddResPerson").ToString())) = "TRUE", "Y", "N"), "") & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "N" & "^" & "" & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0)("OrgType").ToString()), "") & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^")
          Case "2.126", "2.132", "2.133"

            pan = ""
            EmplrType = ""

            ' A PAN stored as the marker "PANNOTREQD" is written as an empty field.
            If Convert.ToString(dtOrg.Rows(0)("Pan").ToString()).ToUpper = "PANNOTREQD" Then
              pan = ""
            Else
              pan = Convert.ToString(dtOrg.Rows(0)("Pan").ToString()).ToUpper
            End If

            Dim OrgType1 As String = Convert.ToString(dtOrg.Rows(0)("OrgType").ToString()).ToUpper
            ' Organisation type "A" or "S" gives employer type "C"; any other value, blank
            ' included, gives "O".
            If OrgType1 = "A" OrElse OrgType1 = "S" Then
              EmplrType = "C"
            Else
              EmplrType = "O" 'Other
            End If
            ' Unlike the first branch, this layout always fills the address and responsible-person
            ' fields, writes 0 and "1" in the fourth and seventh fields, and converts OrgType to
            ' EmplrType.
            sr.WriteLine(ilno & "^" & "BH" & "^" & "1" & "^" & 0 & "^" & gCurrentFormCode & "^" & "Y" & "^" & "1" & "^" & RegularAckNo & "^" & PreviousAckNo & "^" & "" & "^" & "" & "^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^" & "" & "^" & pan & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^" & "Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString()) & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString()) & "^" & Trim(Convert.ToString(dtOrg.Rows(0)("FlatNo").ToString())) & "^" & Trim(Convert.ToString(dtOrg.Rows(0)("Premises").ToString())) & "^" & Trim(Convert.ToString(dtOrg.Rows(0)("PostOffice").ToString())) & "^" & Trim(Convert.ToString(dtOrg.Rows(0)("Area").ToString())) & "^" & Trim(Convert.ToString(dtOrg.Rows(0)("City").ToString())) & "^" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString()))) & "^" & Trim(Convert.ToString(dtOrg.Rows(0)("Pincode").ToString())) & "^" & Trim(dtOrg.Rows(0)("EmailId").ToString()) & "^" & Trim(dtOrg.Rows(0)("Ostdcode").ToString()) & "^" & Trim(dtOrg.Rows(0)("OPhno").ToString()) & "^" & IIf(Trim(dtOrg.Rows(0)("ChangedAddLastRet").ToString()).ToUpper = "TRUE", "Y", "N") & "^" & EmplrType & "^" & Trim(dtOrg.Rows(0)("ResponPerson").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRDesignation").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRFlatNo").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRPremises").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRRoad").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRArea").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRCity").ToString()) & "^" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("PRState").ToString()))) & "^" & Trim(dtOrg.Rows(0)("PRPin").ToString()) & "^" & Trim(dtOrg.Rows(0)("PREmail").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRStdCOde").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRPhone").ToString()) & "^" & IIf(UCase(Trim(dtOrg.Rows(0)("ChanAddResPerson").ToString())) = "TRUE", "Y", "N") & "^^^^^N^^")

        End Select
      Catch ex As Exception
        ' Any lines already written stay in the file; the error only shows a message.
        ShowMessage("Error in generating file ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
      End Try


    Else
      ' Filename here still holds its earlier value, because only the cancellation branch assigns
      ' it.
      RemoveExistingFile(sCreatedtextfile, Filename)
      ' Passes "Revised" and VersionRevised so the regular filing process builds the output from
      ' sSourcefile into sCreatedtextfile.
      ClsDLFilling.FillingProcess(sSourcefile, sCreatedtextfile, Filename, "", "", "Revised", VersionRevised, "")
      ' The filing object is rebuilt for the current organisation and financial year with the
      ' quarter one lower, so quarter 3 passes 2.
      FillingObject = New ClsDLFilling(My.Settings.gCurrentOrgID, gCurrentFinyear, gCurrentQuarter - 1, gCurrentFormCode, True)
    End If


  End Sub

#End Region


End Class
