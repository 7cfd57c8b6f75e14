' Builds a correction statement for a revised quarterly return and hands it to the filing process.
' Organisation, responsible-person and TDS-detail rows are read first with RecordFlag 'U', and
' with 'O' only when no 'U' rows exist. The PAN check, the acknowledgement dialog and the CSI file
' choice (picked by hand or downloaded) can each end the run early. It then either calls
' GenrateOrganizationCancelFile or writes a header line plus one section per code in strArr
' through the shared StreamWriter sr, which is closed before ClsDLFilling.FillingProcess reads the
' text file. When filing succeeds and no err.html appears, FrmFileShow is shown and a 27A.doc is
' produced; its totals are filled in only when strArr holds exactly one code.
Option Compare Text

Imports System
Imports System.IO
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports DataAccessLayer
Imports System.IO.Compression
Imports QUAMEFEN.GlobalRevisedFunction


Partial Public Class frmRevisedMaster
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Takes no arguments and returns nothing. All inputs come from form and settings fields such
    ''' as the current org id, gCurrentFinyear, RevisedQtr, gCurrentFormCode and strArr. The outcome
    ''' is files in the output folder and the forms shown to the user.
    ''' </summary>
    Public Sub generatefilenew()

        ' GenFlagContinue is a precondition set outside this method. When it is False, nothing is
        ' read, shown or written.
        If GenFlagContinue = False Then
            Exit Sub
        End If

        ilno = 0
        iBHno = 0


        If dtOrg.Rows.Count > 0 Then
            dtOrg.Rows.Clear()
        End If

        sStr = ""
        ' The three tables are joined on OrgId. The authorised-person and TDS-detail rows must
        ' also match the master's Finyear, Quarter and RecordFlag, so only rows from the same
        ' revision set combine. This first pass asks for RecordFlag 'U' for the current org, year
        ' and revised quarter.
        sStr = sStr & " Select OMR.OrgId,OMR.OrgName,OMR.OrgStatus,OMR.OrgType,OMR.OrgHeld,OMR.Finyear,OMR.FlatNo,OMR.Premises,OMR.PostOffice,OMR.Area, "
        sStr = sStr & " OMR.City,OMR.State,OMR.Pincode,OMR.RecState,OMR.ResidentialStatus,OMR.PAOCode,OMR.DDOCode,OMR.MinistryName,OMR.MinistryNameOther, "
        sStr = sStr & " OMR.PAORegistrationNo,OMR.DDORegistrationNo,OMR.CitAddrress,OMR.CitCity,OMR.CitPinCode,OMR.RecordFlag, OMR.EmailId ,"
        sStr = sStr & " OPR.PRId , OPR.NameSignatory ,OPR.ResponPerson ,OPR.PRDesignation ,OPR.PRFlatNo ,OPR.PRPremises ,OPR.PRRoad ,OPR.PRArea ,OPR.PRCity ,"
        sStr = sStr & " OPR.PRState, OPR.PRPin, OPR.PRFatherName, OPR.PRPhone, OPR.PRFax ,OPR.PREmail ,OPR.PRStdCOde , OPR.prmobileno,"
        sStr = sStr & " TR.Pan ,TR.STDCode as OSTDCode,TR.PhNo as OPhno , iif(TR.ChanAddResPerson=0,'False','True') as ChanAddResPerson ,iif(TR.ChangedAddLastRet=0,'False','True') as ChangedAddLastRet, "
        sStr = sStr & " OMR.AinCode,OPR.PRAltStdCode,OPR.PRAltPhone,OPR.PRAltEmail,TR.Altstdcode,TR.AltPhno,TR.AltEmailId,TR.TANReg "
        sStr = sStr & " from OrganizationMasterRevised OMR , OrgAuthorisedPersonsRevised OPR, OrgTDSDetailRevised TR "
        sStr = sStr & " where  TR.orgid=OMR.OrgID and OPR.orgid=OMR.OrgID and OPR.Finyear=OMR.Finyear and OPR.Quarter=OMR.Quarter and OPR.Recordflag=OMR.RecordFlag"
        sStr = sStr & " and TR.Finyear=OMR.Finyear and TR.Quarter=OMR.Quarter and TR.Recordflag=OMR.RecordFlag "
        sStr = sStr & " And OMR.orgid= '" & My.Settings.gCurrentOrgID.ToString() & "' and OMR.RecordFlag='U'"
        sStr = sStr & " And OMR.Finyear=" & gCurrentFinyear & " and OMR.Quarter=" & RevisedQtr & " "


        dtOrg = ClsDLDataManager.ReturnDT(sStr)
        ' With no 'U' rows, the same query is rerun with RecordFlag 'O'. orgTypeRev and oPan are
        ' then also read with 'O', so all three values come from the same flag. If neither pass
        ' finds rows, dtOrg stays empty and the method carries on.
        If dtOrg.Rows.Count <= 0 Then

            sStr = ""
            sStr = sStr & " Select OMR.OrgId,OMR.OrgName,OMR.OrgStatus,OMR.OrgType,OMR.OrgHeld,OMR.Finyear,OMR.FlatNo,OMR.Premises,OMR.PostOffice,OMR.Area, "
            sStr = sStr & " OMR.City,OMR.State,OMR.Pincode,OMR.RecState,OMR.ResidentialStatus,OMR.PAOCode,OMR.DDOCode,OMR.MinistryName,OMR.MinistryNameOther, "
            sStr = sStr & " OMR.PAORegistrationNo,OMR.DDORegistrationNo,OMR.CitAddrress,OMR.CitCity,OMR.CitPinCode,OMR.RecordFlag, OMR.EmailId ,"
            sStr = sStr & " OPR.PRId , OPR.NameSignatory ,OPR.ResponPerson ,OPR.PRDesignation ,OPR.PRFlatNo ,OPR.PRPremises ,OPR.PRRoad ,OPR.PRArea ,OPR.PRCity ,"
            sStr = sStr & " OPR.PRState, OPR.PRPin, OPR.PRFatherName, OPR.PRPhone, OPR.PRFax ,OPR.PREmail ,OPR.PRStdCOde , OPR.prmobileno,"
            sStr = sStr & " TR.Pan ,TR.STDCode as OSTDCode,TR.PhNo as OPhno , iif(TR.ChanAddResPerson=0,'False','True') as ChanAddResPerson ,iif(TR.ChangedAddLastRet=0,'False','True') as ChangedAddLastRet ,"
            sStr = sStr & " OMR.AinCode,OPR.PRAltStdCode,OPR.PRAltPhone,OPR.PRAltEmail,TR.Altstdcode,TR.AltPhno,TR.AltEmailId,TR.TANReg "
            sStr = sStr & " from OrganizationMasterRevised OMR , OrgAuthorisedPersonsRevised OPR, OrgTDSDetailRevised TR "
            sStr = sStr & " where  TR.orgid=OMR.OrgID and OPR.orgid=OMR.OrgID and OPR.Finyear=OMR.Finyear and OPR.Quarter=OMR.Quarter and OPR.Recordflag=OMR.RecordFlag"
            sStr = sStr & " and TR.Finyear=OMR.Finyear and TR.Quarter=OMR.Quarter and TR.Recordflag=OMR.RecordFlag "
            sStr = sStr & " And OMR.orgid= '" & My.Settings.gCurrentOrgID.ToString() & "' and OMR.RecordFlag='O'"
            sStr = sStr & " And OMR.Finyear=" & gCurrentFinyear & " and OMR.Quarter=" & RevisedQtr & " "
            dtOrg = ClsDLDataManager.ReturnDT(sStr)
            orgTypeRev = ClsDLDataManager.GetScalarValue("Select orgtype from OrganizationMasterRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and RecordFlag='O' and Finyear=" & gCurrentFinyear & " and Quarter=" & RevisedQtr & " ")
            oPan = ClsDLDataManager.GetScalarValue("Select Pan from OrgTDSDetailRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and RecordFlag='O' and Finyear=" & gCurrentFinyear & " and Quarter=" & RevisedQtr)


        Else
            ' In this branch, org type and PAN are read from the 'U' rows, the same set dtOrg was
            ' filled from.
            orgTypeRev = ClsDLDataManager.GetScalarValue("Select orgtype from OrganizationMasterRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and RecordFlag='U' and Finyear=" & gCurrentFinyear & " and Quarter=" & RevisedQtr)
            oPan = ClsDLDataManager.GetScalarValue("Select Pan from OrgTDSDetailRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and RecordFlag='U' and Finyear=" & gCurrentFinyear & " and Quarter=" & RevisedQtr)


        End If


        ' Under Option Compare Text this equality already ignores case. This PAN value stops
        ' generation with a message before any dialog or file work.
        If oPan.ToString().ToUpper() = "PANNOTAVBL" Then
            Call ShowMessage("Organization Pan no. can not be " + oPan.ToString().ToUpper() + "", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' For form 24Q in quarter 4 only, Chapter VI-A rows with a positive deductible amount are
        ' grouped per salary id and section into two form-level tables. One excludes the
        ' description 'Deduction under section 80CCF' and the other holds only that description,
        ' so no row is counted in both. Nothing later in this method reads them.
        If gCurrentFormCode = "24Q" And gCurrentQuarter = 4 Then
            Application.DoEvents()
            ChapviaDetailsRevised = ClsDLDataManager.ReturnDT("select count( rowid) as fld339count,Salaryid as Salid,sum (DeductibleAmt) as DeductibleAmtSec,[section] as Sec from EmployeeChapVIADetailsRevised where DeductibleAmt > 0 AND [Description]<>'Deduction under section 80CCF' GROUP BY SALARYID ,[Section] ")
            ChapviaCCFDetailsRevised = ClsDLDataManager.ReturnDT("select count( rowid) as fld339count,Salaryid as Salid,sum (DeductibleAmt) as DeductibleAmtSec,[section] as Sec,[Description] as detail from EmployeeChapVIADetailsRevised where DeductibleAmt > 0 and [Description]='Deduction under section 80CCF'  GROUP BY SALARYID ,[Section],[Description]  ")

        End If

        ' orgupdate becomes 1 when DTC1 holds any rows and 0 otherwise. It is a form field and is
        ' not read again in this method.
        If DTC1.Rows.Count > 0 Then
            orgupdate = 1
        Else
            orgupdate = 0
        End If

        ' A False result from FindJava ends the run before any dialog. The Tab keystroke is then
        ' sent to whichever window has focus, and the call waits until it is processed.
        If (FindJava() = False) Then Exit Sub
        My.Computer.Keyboard.SendKeys(vbTab, True)


        ' Isauto mirrors AutoCSI. True selects the download path below, and False selects the
        ' manual choice.
        If AutoCSI Then
            Isauto = True
        Else
            If AutoCSI = False Then
                Isauto = False
            End If
        End If


        ' A failed acknowledgement ends the run before the CSI file is picked or downloaded.
        FrmAcknowledgementNo.ShowDialog()
        If AcknowledgePassed = False Then
            Exit Sub
        End If

        Dim ofile As String

        ofile = ""

        ' On the manual path, answering No or cancelling the file dialog leaves ofile empty, and
        ' generation continues without a CSI file.
        If (Isauto = False) Then

            If (ShowMessage("Do you wish to choose CSI file", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes) Then

                Dim ofd As New OpenFileDialog()

                ofd.Filter = "Csi Files(*.csi)|*.csi"

                ' Pre-fills the name box with the TAN followed by a wildcard, so the initial
                ' listing shows only files that start with the TAN.
                ofd.FileName = gCurrentTaNNo + "*"

                If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' Any name without ".csi" after its first character is rejected and the method
                    ' exits. IndexOf here ignores case, like the Option Compare Text
                    ' comparisons.
                    If ofd.FileName.IndexOf(".csi", StringComparison.OrdinalIgnoreCase) < 1 Then
                        ' An empty name exits quietly and restores the default cursor. Any other
                        ' name without the extension gets a message first.
                        If ofd.FileName = "" Then
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                        Call ShowMessage("Wrong file selected, Please select Correct file with .csi extension", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    Else
                        ofile = ofd.FileName
                    End If
                Else
                End If
            Else
                ofile = ""
            End If
        Else
            ' On the download path the dialog is modal. Its result is read afterwards from the
            ' shared member frmCSIDownload.CSIFileName, not from the Frm instance.
            Dim Frm As New frmCSIDownload(Me.Name, "CSI", "Q" & gCurrentQuarter, 0)
            Frm.ShowDialog(Me)

            Dim csfileName As String
            csfileName = frmCSIDownload.CSIFileName

            ' String.IndexOf with one argument is case-sensitive and culture-based, so only a
            ' lowercase 'csi' anywhere in the name counts as success. On failure either answer
            ' clears Isauto: Yes continues with ofile empty, and No ends the run.
            If (csfileName.IndexOf("csi") < 0) Then
                If (ShowMessage("Csi file not get retrived successfully as internet is not connected or some Other problem in CSI file(You may have selected future date)" & vbCrLf & "Do you wish to Generate filing Manually", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes) Then
                    Isauto = False
                Else
                    Isauto = False
                    Exit Sub
                End If

            Else
                ofile = csfileName
            End If
        End If

        ' Checks the acknowledgement again before anything is written to disk.
        If AcknowledgePassed = True Then
        Else
            Exit Sub
        End If

        sCreatedtextfile = My.Application.Info.DirectoryPath

        ' Example: drive C, year 2015, quarter 2 and form 26Q give
        ' C:\Return\Revised\2015\Q2\<cleaned org name>_<OrgTanrrr>\26Q. The form code is the last
        ' folder, so each form gets its own output folder.
        sCreatedtextfile = drive & ":\" & "Return" & "\" & "Revised" & "\" & gCurrentFinyear & "\Q" & gCurrentQuarter & "\" & TrimSpecialChars(gCurrentOrgName) & "_" & OrgTanrrr & "\" & gCurrentFormCode


        ' Form codes not listed here leave RetType holding whatever value it had before this call,
        ' and that value then goes into the header.
        Dim Retyp As String = gCurrentFormCode
        Select Case Retyp
            Case "24Q"
                RetType = "SL1"
            Case "26Q", "27Q"
                RetType = "NS1"
            Case "27EQ"
                RetType = "TC1"
        End Select

        ' CreateDirectory builds every missing level of the path, so the first run for an org and
        ' quarter creates the whole tree.
        If Directory.Exists(sCreatedtextfile) = False Then
            Directory.CreateDirectory(sCreatedtextfile)
        End If

        ' Cancel branch: GenrateOrganizationCancelFile runs first. sr and Filename are used right
        ' after it returns, so the close and the output names depend on the state that call leaves
        ' behind.
        If CancelFlagRevised = "Y" Then

            GenrateOrganizationCancelFile()
            Try
                Application.DoEvents()
                sr.Close()
                sr.Dispose()
                ' Earlier output and its err.html are deleted first, so the existence check after
                ' filing sees only what this run produced.
                RemoveExistingFile(sCreatedtextfile, Filename)
                RemoveExistingFile(sCreatedtextfile, Filename & "err.html")
                ' FillingProcess receives the source text, the output folder, the base name, the
                ' CSI path (empty when none was chosen), the 'Revised' mode, the version and
                ' CompareFilePath. A False result skips every step below, and no message is shown.
                If ClsDLFilling.FillingProcess(sSourcefile, sCreatedtextfile, Filename, ofile, "", "Revised", VersionRevised, CompareFilePath) = True Then
                    ' When an err.html is present, the result form is shown and the method ends
                    ' without building a 27A document.
                    If (File.Exists(sCreatedtextfile & "\" & Filename & "err.html")) Then
                        ShowMyForm(My.Forms.FrmFileShow)
                        Exit Sub
                    Else
                        ShowMyForm(My.Forms.FrmFileShow)

                        ' In the cancel case, the 27A document is built from zero counts and sums,
                        ' and every section label is empty.
                        Dim str1, str2, str3, str4, str5, str6 As String
                        str1 = ""
                        str2 = ""
                        str3 = ""
                        str4 = ""
                        str5 = ""
                        str6 = ""
                        Dim C1aCount, C1aSumChallanTax, C1aSumDeducteeTax, C1aSumPaidAmt, C2aCount, C2aSumChallanTax, C2aSumDeducteeTax, C2aSumPaidAmt As Double
                        Dim C3aCount, C3aSumChallanTax, C3aSumDeducteeTax, C3aSumPaidAmt, C4aCount, C4aSumChallanTax, C4aSumDeducteeTax, C4aSumPaidAmt As Double
                        Dim C5aCount, C5aSumChallanTax, C5aSumDeducteeTax, C5aSumPaidAmt, C9aCount, C9aSumChallanTax, C9aSumDeducteeTax, C9aSumPaidAmt As Double

                        C1aCount = 0
                        C1aSumChallanTax = 0
                        C1aSumDeducteeTax = 0
                        C1aSumPaidAmt = 0
                        C5aCount = 0
                        C5aSumChallanTax = 0
                        C5aSumDeducteeTax = 0
                        C5aSumPaidAmt = 0
                        C2aCount = 0
                        C2aSumChallanTax = 0
                        C2aSumDeducteeTax = 0
                        C2aSumPaidAmt = 0
                        C3aCount = 0
                        C3aSumChallanTax = 0
                        C3aSumDeducteeTax = 0
                        C3aSumPaidAmt = 0
                        C4aCount = 0
                        C4aSumChallanTax = 0
                        C4aSumDeducteeTax = 0
                        C4aSumPaidAmt = 0
                        C9aCount = 0
                        C9aSumChallanTax = 0
                        C9aSumDeducteeTax = 0
                        C9aSumPaidAmt = 0
                        Dim dtfolder As String
                        dtfolder = sCreatedtextfile & "\" & "27A.doc"


                        Create27AReports(dtfolder, C1aCount, C1aSumChallanTax, C1aSumDeducteeTax, C1aSumPaidAmt, C2aCount, C2aSumChallanTax, C2aSumDeducteeTax, C2aSumPaidAmt,
                                                  C5aCount, C5aSumChallanTax, C5aSumDeducteeTax, C5aSumPaidAmt, C3aCount, C3aSumChallanTax, C3aSumDeducteeTax, C3aSumPaidAmt,
                                                  C4aCount, C4aSumChallanTax, C4aSumDeducteeTax, C4aSumPaidAmt, C9aCount, C9aSumChallanTax, C9aSumDeducteeTax, C9aSumPaidAmt, str1, str2, str3, str4, str5, str6)

                    End If
                End If
            Catch ex As Exception
                ' Any exception from closing, filing or report creation ends up here. Only a
                ' generic message is shown, and the exception itself is not kept.
                ShowMessage("Errorr in file genration....", MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End Try
        Else

            ' The source file name is the form code, 'CQ' and the quarter; for example, 26Q in
            ' quarter 3 gives 26QCQ3.txt. A missing file is created empty, and the StreamWriter
            ' opened next overwrites any existing content.
            sSourcefile = sCreatedtextfile & "\" & gCurrentFormCode & "CQ" & gCurrentQuarter & ".txt"

            If File.Exists(sSourcefile) = False Then
                sSourcefile = sCreatedtextfile & "\" & gCurrentFormCode & "CQ" & gCurrentQuarter & ".txt"
                Dim fs As New FileStream(sSourcefile, FileMode.Create, FileAccess.Write)
                fs.Close()
                fs.Dispose()
            Else
                sSourcefile = sCreatedtextfile & "\" & gCurrentFormCode & "CQ" & gCurrentQuarter & ".txt"
            End If

            ' The header below is written through this form-level writer. It stays open across the
            ' section generator calls and is closed only after the loop.
            sr = New StreamWriter(sSourcefile)

            ilno += 1
            Application.DoEvents()
            Select Case VersionRevised
                Case "2.128", "2.129", "2.130", "2.132", "3.0", "3.2", "3.3", "3.4", "3.5", "3.6", "3.71", "3.8"
                    sr.WriteLine(ilno & "^FH^" & RetType & "^C^" & FormatDate_ddmmyyyyRevised(Now) & "^1^D^" & OrgTanrrr & "^" & strArr.Count.ToString() & "^" & FillingObject.sFillingVersonRS.ToString() & "^^^^^^^^" & LastColVal)
                ' This group leaves out the filling version value and has fewer empty fields
                ' before LastColVal.
                Case "2.126", "2.132", "2.133", "2.134"
                    sr.WriteLine(ilno & "^FH^" & RetType & "^C^" & FormatDate_ddmmyyyyRevised(Now) & "^1^D^" & OrgTanrrr & "^" & strArr.Count.ToString() & "^^^^^^^" & LastColVal)
            End Select

            ' Sections are produced in strArr order. Empty entries are skipped and unknown codes
            ' produce nothing, but both still count toward the header's entry count.
            For oi As Integer = 0 To strArr.Count - 1
                If strArr(oi).ToString <> "" Then
                    Select Case strArr(oi).ToString.ToUpper()
                        Case "C1"
                            GenrateFile_C1()
                        Case "C5"
                            GenrateFile_C5()
                        Case "C2"
                            GenrateFile_C2()
                        Case "C3"
                            GenrateFile_C3()
                        Case "C4"
                            GenrateFile_C4()
                        Case "C9"
                            GenrateFile_C9()
                    End Select
                End If
            Next
            Application.DoEvents()
            Try
                ' Closing flushes the writer, so FillingProcess reads the complete text file. The
                ' removals then clear earlier outputs for this base name.
                sr.Close()
                sr.Dispose()
                RemoveExistingFile(sCreatedtextfile, gCurrentFormCode & "CQ" & gCurrentQuarter)
                RemoveExistingFile(sCreatedtextfile, gCurrentFormCode & "CQ" & gCurrentQuarter & "err.html")
                ' Same flow as the cancel branch, using the base name form code + 'CQ' + quarter.
                If ClsDLFilling.FillingProcess(sSourcefile, sCreatedtextfile, gCurrentFormCode & "CQ" & gCurrentQuarter, ofile, "", "Revised", VersionRevised, CompareFilePath) = True Then

                    If (File.Exists(sCreatedtextfile & "\" & gCurrentFormCode & "CQ" & gCurrentQuarter & "err.html")) Then
                        ShowMyForm(My.Forms.FrmFileShow)
                        Exit Sub
                    Else
                        ShowMyForm(My.Forms.FrmFileShow)

                        Dim C1aCount, C1aSumChallanTax, C1aSumDeducteeTax, C1aSumPaidAmt, C2aCount, C2aSumChallanTax, C2aSumDeducteeTax, C2aSumPaidAmt As Double
                        Dim C3aCount, C3aSumChallanTax, C3aSumDeducteeTax, C3aSumPaidAmt, C4aCount, C4aSumChallanTax, C4aSumDeducteeTax, C4aSumPaidAmt As Double
                        Dim C5aCount, C5aSumChallanTax, C5aSumDeducteeTax, C5aSumPaidAmt, C9aCount, C9aSumChallanTax, C9aSumDeducteeTax, C9aSumPaidAmt As Double
                        Dim strrender As String = ""
                        Dim strrender2 As String = ""
                        Dim strrender3 As String = ""
                        Dim strrender4 As String = ""
                        Dim strrender5 As String = ""
                        Dim strrender6 As String = ""

                        C1aCount = 0
                        C1aSumChallanTax = 0
                        C1aSumDeducteeTax = 0
                        C1aSumPaidAmt = 0
                        C5aCount = 0
                        C5aSumChallanTax = 0
                        C5aSumDeducteeTax = 0
                        C5aSumPaidAmt = 0
                        C2aCount = 0
                        C2aSumChallanTax = 0
                        C2aSumDeducteeTax = 0
                        C2aSumPaidAmt = 0
                        C3aCount = 0
                        C3aSumChallanTax = 0
                        C3aSumDeducteeTax = 0
                        C3aSumPaidAmt = 0
                        C4aCount = 0
                        C4aSumChallanTax = 0
                        C4aSumDeducteeTax = 0
                        C4aSumPaidAmt = 0
                        C9aCount = 0
                        C9aSumChallanTax = 0
                        C9aSumDeducteeTax = 0
                        C9aSumPaidAmt = 0
                        Dim dtfolder As String
                        dtfolder = sCreatedtextfile & "\" & "27A.doc"

                        ' Totals for the 27A document are computed only when strArr has exactly
                        ' one entry; with several entries, the Else branch passes all zeros. Each
                        ' case sets its own label variable, and that variable goes to
                        ' Create27AReports in a fixed position.
                        If strArr.Count = 1 Then
                            For oi As Integer = 0 To strArr.Count - 1
                                If strArr(oi).ToString <> "" Then
                                    Select Case strArr(oi).ToString.ToUpper()
                                        Case "C1"
                                            strrender = "C1"
                                            C1aSumChallanTax = 0
                                            C1aSumDeducteeTax = 0
                                            C1aSumPaidAmt = 0

                                        ' C5 takes its count from sPanUpdateCount, and its sums
                                        ' stay zero.
                                        Case "C5"
                                            strrender2 = "C5"
                                            C5aSumChallanTax = 0
                                            C5aSumDeducteeTax = 0
                                            C5aSumPaidAmt = 0
                                            C5aCount = sPanUpdateCount

                                        Case "C2"
                                            strrender3 = "C2"
                                            C2aSumChallanTax = 0
                                            C2aSumDeducteeTax = 0
                                            C2aSumPaidAmt = 0
                                            ' C2 sums TaxActuallyDeposited over DTC2, and its
                                            ' count stays 0. Each text value is converted to
                                            ' Double implicitly, so a blank or non-numeric cell
                                            ' throws, and the exception is caught below.
                                            If DTC2.Rows.Count > 0 Then
                                                For oi1 As Integer = 0 To DTC2.Rows.Count - 1
                                                    C2aSumChallanTax += DTC2.Rows(oi1).Item("TaxActuallyDeposited").ToString()

                                                Next
                                            End If

                                        Case "C3"
                                            strrender4 = "C3"
                                            C3aSumChallanTax = 0
                                            C3aSumDeducteeTax = 0
                                            C3aSumPaidAmt = 0
                                            Dim I As Integer
                                            Dim dtc1b As New DataTable
                                            sStr = ""
                                            ' Picks deductee rows flagged U, D or A under this
                                            ' quarter's challans flagged O or U. Those challans
                                            ' must have at least one U/D/A deductee row where
                                            ' DTAmtflag is empty or 'TU', PanUpdateFlag is empty
                                            ' or 'PU', or either is null. Ord1 ranks the flags (U,
                                            ' D, A before 2009, otherwise D, U, A), but the outer
                                            ' query orders only by the challan and deductee
                                            ' sequence numbers.
                                            sStr = " Select * from ( "
                                            sStr += " Select iif(finyear<2009,iif(RecordFlag = 'U', 1 , IIF(RecordFlag = 'D' ,2 , IIF(RecordFlag = 'A' ,3,''))),iif(RecordFlag = 'D', 1 , IIF(RecordFlag = 'U' ,2 , IIF(RecordFlag = 'A' ,3,'')))) AS [Ord1] ,  *   from "
                                            sStr += " DeducteeTransactionsRevised where challanid in ( "
                                            sStr += " Select challanid from HeadEntryTaxDepositRevised "
                                            sStr += " where orgid= '" & My.Settings.gCurrentOrgID.ToString() & "' and  RecordFlag in ('O','U') "
                                            sStr += " and finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "'  and ChallanMonth in " & GetQtrMonth(RevisedQtr) & " "
                                            sStr += " and Challanid in (Select Challanid from DeducteeTransactionsRevised  where orgid= '" & My.Settings.gCurrentOrgID.ToString() & "' "
                                            sStr += " and  RecordFlag in ('A','U','D') and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "'  "
                                            sStr += " and (DTAmtflag IN ('','TU') Or PanUpdateFlag IN ('','PU') or DTAmtflag is null or PanUpdateFlag is null )) "
                                            sStr += " ) and Recordflag in ('U','D','A') "
                                            sStr += " ) Z order by  DD_FVU_ch_sequenceno , DD_FVU_dd_sequenceno"

                                            dtc1b = ClsDLDataManager.ReturnDT(sStr)


                                            ' C3 totals are filled only when DTC3 has rows;
                                            ' otherwise they stay zero even though the C3 label is
                                            ' set. The count comes from the query rows, and the
                                            ' challan tax comes from DTC3.
                                            If DTC3.Rows.Count > 0 Then
                                                C3aCount = dtc1b.Rows.Count
                                                For I = 0 To DTC3.Rows.Count - 1
                                                    C3aSumChallanTax += DTC3.Rows(I).Item("TaxActuallyDeposited").ToString()
                                                Next
                                                For I = 0 To dtc1b.Rows.Count - 1
                                                    ' A row flagged D adds its payment and subtracts it
                                                    ' again, so deleted rows drop out of the paid amount
                                                    ' but still add to the deductee tax. Example: rows U
                                                    ' 1000, D 500 and A 200 give a paid amount of 1200;
                                                    ' if each row's tax is 100, the deductee tax is 300.
                                                    C3aSumPaidAmt = C3aSumPaidAmt + dtc1b.Rows(I).Item("PaymentAmount").ToString() - CDbl(IIf(dtc1b.Rows(I).Item("RecordFlag").ToString() = "D", dtc1b.Rows(I).Item("PaymentAmount").ToString(), 0))
                                                    C3aSumDeducteeTax += dtc1b.Rows(I).Item("TotalTaxDeposited").ToString()

                                                Next

                                            End If

                                        ' C4 gets only its label. Like C1, its count and sums stay
                                        ' zero.
                                        Case "C4"
                                            strrender5 = "C4"
                                            C4aSumChallanTax = 0
                                            C4aSumDeducteeTax = 0
                                            C4aSumPaidAmt = 0


                                        Case "C9"
                                            strrender6 = "C9"
                                            C9aSumChallanTax = 0
                                            C9aSumDeducteeTax = 0
                                            C9aSumPaidAmt = 0
                                            Dim dtHead As New DataTable

                                            ' C9 reads deductee rows flagged A under this
                                            ' quarter's challans that are themselves flagged A.
                                            str = ""
                                            str = "Select * from DeducteeTransactionsRevised where challanid in (" _
                                                   & "select challanid from HeadEntryTaxDepositRevised " _
                                                   & "where Orgid='" & My.Settings.gCurrentOrgID & "' " _
                                                   & " and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "  and  RecordFlag='A' " _
                                                   & ") and RecordFlag='A' "

                                            dtHead = ClsDLDataManager.ReturnDT(str)

                                            ' As with C3, totals are filled only when DTC9 has
                                            ' rows. The count and deductee sums come from dtHead
                                            ' and the challan tax from DTC9, with no exclusion,
                                            ' since every row is flagged A.
                                            If DTC9.Rows.Count > 0 Then
                                                C9aCount = dtHead.Rows.Count
                                                Dim I As Integer
                                                For I = 0 To DTC9.Rows.Count - 1
                                                    C9aSumChallanTax = C9aSumChallanTax + DTC9.Rows.Item(I).Item("TaxActuallyDeposited").ToString()
                                                Next
                                                For I = 0 To dtHead.Rows.Count - 1

                                                    C9aSumPaidAmt = C9aSumPaidAmt + dtHead.Rows(I).Item("PaymentAmount").ToString()
                                                    C9aSumDeducteeTax += dtHead.Rows(I).Item("TotalTaxDeposited").ToString()

                                                Next

                                            End If
                                    End Select

                                End If

                            Next
                            Create27AReports(dtfolder, C1aCount, C1aSumChallanTax, C1aSumDeducteeTax, C1aSumPaidAmt, C2aCount, C2aSumChallanTax, C2aSumDeducteeTax, C2aSumPaidAmt,
                                                      C5aCount, C5aSumChallanTax, C5aSumDeducteeTax, C5aSumPaidAmt, C3aCount, C3aSumChallanTax, C3aSumDeducteeTax, C3aSumPaidAmt,
                                                      C4aCount, C4aSumChallanTax, C4aSumDeducteeTax, C4aSumPaidAmt, C9aCount, C9aSumChallanTax, C9aSumDeducteeTax, C9aSumPaidAmt, strrender, strrender2, strrender3, strrender4, strrender5, strrender6)
                        Else


                            ' With several strArr entries, all totals are zeroed again and every
                            ' label stays empty.
                            C1aCount = 0
                            C1aSumChallanTax = 0
                            C1aSumDeducteeTax = 0
                            C1aSumPaidAmt = 0
                            C5aCount = 0
                            C5aSumChallanTax = 0
                            C5aSumDeducteeTax = 0
                            C5aSumPaidAmt = 0
                            C2aCount = 0
                            C2aSumChallanTax = 0
                            C2aSumDeducteeTax = 0
                            C2aSumPaidAmt = 0
                            C3aCount = 0
                            C3aSumChallanTax = 0
                            C3aSumDeducteeTax = 0
                            C3aSumPaidAmt = 0
                            C4aCount = 0
                            C4aSumChallanTax = 0
                            C4aSumDeducteeTax = 0
                            C4aSumPaidAmt = 0
                            C9aCount = 0
                            C9aSumChallanTax = 0
                            C9aSumDeducteeTax = 0
                            C9aSumPaidAmt = 0
                            Create27AReports(dtfolder, C1aCount, C1aSumChallanTax, C1aSumDeducteeTax, C1aSumPaidAmt, C2aCount, C2aSumChallanTax, C2aSumDeducteeTax, C2aSumPaidAmt,
                                                      C5aCount, C5aSumChallanTax, C5aSumDeducteeTax, C5aSumPaidAmt, C3aCount, C3aSumChallanTax, C3aSumDeducteeTax, C3aSumPaidAmt,
                                                      C4aCount, C4aSumChallanTax, C4aSumDeducteeTax, C4aSumPaidAmt, C9aCount, C9aSumChallanTax, C9aSumDeducteeTax, C9aSumPaidAmt, strrender, strrender2, strrender3, strrender4, strrender5, strrender6)
                        End If


                    End If


                End If

            Catch ex As Exception
                ' Same generic handling as in the cancel branch.
                ShowMessage("Errorr in file genration....", MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End Try

        End If
    End Sub

End Class
