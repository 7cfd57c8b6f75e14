' Builds the revised quarterly return text file for the current organization, passes it to
' ClsDLFilling.FillingProcess, and then writes the 27A report. generatefilenew first loads the
' organization, responsible-person and TDS detail rows, falling back across record flags in three
' steps. For 24Q fourth-quarter returns it also gathers Chapter VI-A deduction totals. It then
' checks for Java, shows the acknowledgement dialog and gets a CSI file either by hand or by
' download. Cancellation returns go to GenrateOrganizationCancelFile; other returns get a header
' line and one GenrateFile_ call per batch code in strArr, all using the StreamWriter field sr,
' the counter ilno and the folder in sCreatedtextfile. The writer is closed before FillingProcess
' reads the file, and an err.html next to the output opens the viewer and stops the run before the
' zip and 27A steps.
Option Compare Text

Imports System.Resources
Imports System.io
Imports CrystalDecisions.Shared

Imports System.Threading
Imports System.Data.SqlClient
Imports DataAccessLayer

Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Takes no parameters and returns nothing. Everything it needs comes from fields and globals
    ''' set earlier: GenFlagContinue, RevisedQtr, strArr, the DTC tables, drive, OrgTanrrr and the
    ''' current year, quarter and form. Results reach the user only through message boxes,
    ''' FrmFileShow and files on disk.
    ''' </summary>
    Sub generatefilenew()
        ' A False GenFlagContinue stops the run before any query, dialog or file is touched.
        If GlobalRevisedFunction.GenFlagContinue = False Then
            Exit Sub
        End If
        ' Shown only for 24Q, quarter 4, financial year 2018. It is a notice only, and generation
        ' goes on after OK.
        If gCurrentFormCode = "24Q" And gCurrentQuarter = 4 And gCurrentFinyear = 2018 Then
            ShowMessage("You are requested to check exemption details and other than salary income details" & vbNewLine & "(House property income and other income details) for these changes in Annexure II" & vbNewLine & "before generating TDS return.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
        End If
        ilno = 0
        iBHno = 0
        ' Clears rows left from an earlier run. ReturnDT replaces dtOrg with a new table shortly
        ' after anyway.
        If dtOrg.Rows.Count > 0 Then
            dtOrg.Rows.Clear()
        End If
        ' First attempt: join the organization master, authorised person and TDS detail rows for
        ' this org, financial year and revised quarter, all matched to OMR's RecordFlag of 'U'.
        ' The iif columns turn the two change indicators into the text 'False' when zero and
        ' 'True' otherwise.
        sStr = ""
        sStr += " Select OMR.OrgId,OMR.OrgName,OMR.OrgStatus,OMR.OrgType,OMR.OrgHeld,OMR.Finyear,OMR.FlatNo,OMR.Premises,OMR.PostOffice,OMR.Area, "
        sStr += " OMR.City,OMR.State,OMR.Pincode,OMR.RecState,OMR.ResidentialStatus,OMR.PAOCode,OMR.DDOCode,OMR.MinistryName,OMR.MinistryNameOther, "
        sStr += " OMR.PAORegistrationNo,OMR.DDORegistrationNo,OMR.CitAddrress,OMR.CitCity,OMR.CitPinCode,OMR.RecordFlag, OMR.EmailId ,"
        sStr += " OPR.PRId , OPR.NameSignatory ,OPR.ResponPerson ,OPR.PRDesignation ,OPR.PRFlatNo ,OPR.PRPremises ,OPR.PRRoad ,OPR.PRArea ,OPR.PRCity ,"
        sStr += " OPR.PRState, OPR.PRPin, OPR.PRFatherName, OPR.PRPhone, OPR.PRFax ,OPR.PREmail ,OPR.PRStdCOde , OPR.prmobileno,"
        sStr += " TR.Pan ,TR.STDCode as OSTDCode,TR.PhNo as OPhno , iif(TR.ChanAddResPerson=0,'False','True') as ChanAddResPerson ,iif(TR.ChangedAddLastRet=0,'False','True') as ChangedAddLastRet, "
        sStr += " OMR.AinCode,OPR.PRAltStdCode,OPR.PRAltPhone,OPR.PRAltEmail,TR.Altstdcode,TR.AltPhno,TR.AltEmailId,TR.TANReg, OPR.PRPan ,OMR.Gstinno, "
        sStr += " OMR.CountryName,OPR.CountryName AS PRCountryName FROM OrganizationMasterRevised OMR , OrgAuthorisedPersonsRevised OPR, OrgTDSDetailRevised TR "
        sStr += " where  TR.orgid=OMR.OrgID and OPR.orgid=OMR.OrgID and OPR.Finyear=OMR.Finyear and OPR.Quarter=OMR.Quarter and OPR.Recordflag=OMR.RecordFlag"
        sStr += " and TR.Finyear=OMR.Finyear and TR.Quarter=OMR.Quarter and TR.Recordflag=OMR.RecordFlag "
        ' The org ID goes into the SQL as quoted text, while Finyear and Quarter go in unquoted as
        ' numbers.
        sStr += " And OMR.orgid= '" & My.Settings.gCurrentOrgID.ToString & "' and OMR.RecordFlag='U'"
        sStr += " And OMR.Finyear=" & gCurrentFinyear & " and OMR.Quarter=" & GlobalRevisedFunction.RevisedQtr & " "
        dtOrg = ClsDLDataManager.ReturnDT(sStr)
        ' With no 'U' rows, the same join is tried with RecordFlag 'O', and orgTypeRev and oPan
        ' are read from the 'O' rows.
        If dtOrg.Rows.Count <= 0 Then
            sStr = ""
            sStr += " Select OMR.OrgId,OMR.OrgName,OMR.OrgStatus,OMR.OrgType,OMR.OrgHeld,OMR.Finyear,OMR.FlatNo,OMR.Premises,OMR.PostOffice,OMR.Area, "
            sStr += " OMR.City,OMR.State,OMR.Pincode,OMR.RecState,OMR.ResidentialStatus,OMR.PAOCode,OMR.DDOCode,OMR.MinistryName,OMR.MinistryNameOther, "
            sStr += " OMR.PAORegistrationNo,OMR.DDORegistrationNo,OMR.CitAddrress,OMR.CitCity,OMR.CitPinCode,OMR.RecordFlag, OMR.EmailId ,"
            sStr += " OPR.PRId , OPR.NameSignatory ,OPR.ResponPerson ,OPR.PRDesignation ,OPR.PRFlatNo ,OPR.PRPremises ,OPR.PRRoad ,OPR.PRArea ,OPR.PRCity ,"
            sStr += " OPR.PRState, OPR.PRPin, OPR.PRFatherName, OPR.PRPhone, OPR.PRFax ,OPR.PREmail ,OPR.PRStdCOde , OPR.prmobileno,"
            sStr += " TR.Pan ,TR.STDCode as OSTDCode,TR.PhNo as OPhno , iif(TR.ChanAddResPerson=0,'False','True') as ChanAddResPerson ,iif(TR.ChangedAddLastRet=0,'False','True') as ChangedAddLastRet ,"
            sStr += " OMR.AinCode,OPR.PRAltStdCode,OPR.PRAltPhone,OPR.PRAltEmail,TR.Altstdcode,TR.AltPhno,TR.AltEmailId,TR.TANReg, OPR.PRPan ,OMR.Gstinno, "
            sStr += " OMR.CountryName,OPR.CountryName AS PRCountryName from OrganizationMasterRevised OMR , OrgAuthorisedPersonsRevised OPR, OrgTDSDetailRevised TR "
            sStr += " where  TR.orgid=OMR.OrgID and OPR.orgid=OMR.OrgID and OPR.Finyear=OMR.Finyear and OPR.Quarter=OMR.Quarter and OPR.Recordflag=OMR.RecordFlag"
            sStr += " and TR.Finyear=OMR.Finyear and TR.Quarter=OMR.Quarter and TR.Recordflag=OMR.RecordFlag "
            sStr += " And OMR.orgid= '" & My.Settings.gCurrentOrgID.ToString & "' and OMR.RecordFlag='O'"
            sStr += " And OMR.Finyear=" & gCurrentFinyear & " and OMR.Quarter=" & GlobalRevisedFunction.RevisedQtr & " "
            dtOrg = ClsDLDataManager.ReturnDT(sStr)
            orgTypeRev = ClsDLDataManager.GetScalarValue("Select orgtype from OrganizationMasterRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and RecordFlag='O' and Finyear=" & gCurrentFinyear & " and Quarter=" & GlobalRevisedFunction.RevisedQtr & " ")
            oPan = ClsDLDataManager.GetScalarValue("Select Pan from OrgTDSDetailRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and RecordFlag='O' and Finyear=" & gCurrentFinyear & " and Quarter=" & GlobalRevisedFunction.RevisedQtr & "")
        Else
            ' 'U' rows exist, so the organization type and PAN are read from the 'U' rows of the
            ' master and TDS tables.
            orgTypeRev = ClsDLDataManager.GetScalarValue("Select orgtype from OrganizationMasterRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and RecordFlag='U' and Finyear=" & gCurrentFinyear & " and Quarter=" & GlobalRevisedFunction.RevisedQtr & "")
            oPan = ClsDLDataManager.GetScalarValue("Select Pan from OrgTDSDetailRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and RecordFlag='U' and Finyear=" & gCurrentFinyear & " and Quarter=" & GlobalRevisedFunction.RevisedQtr & "")
        End If
        ' Runs again whatever query sStr now holds: the 'U' query if it matched, otherwise the 'O'
        ' query.
        dtOrg = ClsDLDataManager.ReturnDT(sStr)
        ' If that is still empty, the master row may carry 'O' while the person and TDS rows carry
        ' 'U'. This third query therefore sets each table's flag on its own and does not require
        ' the flags to be equal. Example: master 'O', person 'U' and TDS 'U' match neither earlier
        ' query but do match this one.
        If dtOrg.Rows.Count <= 0 Then
            sStr = ""
            sStr += " Select OMR.OrgId,OMR.OrgName,OMR.OrgStatus,OMR.OrgType,OMR.OrgHeld,OMR.Finyear,OMR.FlatNo,OMR.Premises,OMR.PostOffice,OMR.Area, "
            sStr += " OMR.City,OMR.State,OMR.Pincode,OMR.RecState,OMR.ResidentialStatus,OMR.PAOCode,OMR.DDOCode,OMR.MinistryName,OMR.MinistryNameOther, "
            sStr += " OMR.PAORegistrationNo,OMR.DDORegistrationNo,OMR.CitAddrress,OMR.CitCity,OMR.CitPinCode,OMR.RecordFlag, OMR.EmailId ,"
            sStr += " OPR.PRId , OPR.NameSignatory ,OPR.ResponPerson ,OPR.PRDesignation ,OPR.PRFlatNo ,OPR.PRPremises ,OPR.PRRoad ,OPR.PRArea ,OPR.PRCity ,"
            sStr += " OPR.PRState, OPR.PRPin, OPR.PRFatherName, OPR.PRPhone, OPR.PRFax ,OPR.PREmail ,OPR.PRStdCOde , OPR.prmobileno,"
            sStr += " TR.Pan ,TR.STDCode as OSTDCode,TR.PhNo as OPhno , iif(TR.ChanAddResPerson=0,'False','True') as ChanAddResPerson ,iif(TR.ChangedAddLastRet=0,'False','True') as ChangedAddLastRet ,"
            sStr += " OMR.AinCode,OPR.PRAltStdCode,OPR.PRAltPhone,OPR.PRAltEmail,TR.Altstdcode,TR.AltPhno,TR.AltEmailId,TR.TANReg, OPR.PRPan ,OMR.Gstinno, "
            sStr += " OMR.CountryName, OPR.CountryName AS PRCountryName "
            sStr += " from OrganizationMasterRevised OMR , OrgAuthorisedPersonsRevised OPR, OrgTDSDetailRevised TR "
            sStr += " where  TR.orgid=OMR.OrgID and OPR.orgid=OMR.OrgID and OPR.Finyear=OMR.Finyear and OPR.Quarter=OMR.Quarter "
            sStr += " and TR.Finyear=OMR.Finyear and TR.Quarter=OMR.Quarter "
            sStr += " And OMR.orgid= '" & My.Settings.gCurrentOrgID.ToString & "' and OMR.RecordFlag='O' AND OPR.RecordFlag='U' AND TR.RecordFlag='U' "
            sStr += " And OMR.Finyear=" & gCurrentFinyear & " and OMR.Quarter=" & GlobalRevisedFunction.RevisedQtr & " "
            dtOrg = ClsDLDataManager.ReturnDT(sStr)
            ' In this fallback the organization type and PAN are read from the 'O' master and TDS
            ' rows.
            orgTypeRev = ClsDLDataManager.GetScalarValue("Select orgtype from OrganizationMasterRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and RecordFlag='O' and Finyear=" & gCurrentFinyear & " and Quarter=" & GlobalRevisedFunction.RevisedQtr & " ")
            oPan = ClsDLDataManager.GetScalarValue("Select Pan from OrgTDSDetailRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and RecordFlag='O' and Finyear=" & gCurrentFinyear & " and Quarter=" & GlobalRevisedFunction.RevisedQtr & "")
        Else
            orgTypeRev = ClsDLDataManager.GetScalarValue("Select orgtype from OrganizationMasterRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and RecordFlag='U' and Finyear=" & gCurrentFinyear & " and Quarter=" & GlobalRevisedFunction.RevisedQtr & "")
            oPan = ClsDLDataManager.GetScalarValue("Select Pan from OrgTDSDetailRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and RecordFlag='U' and Finyear=" & gCurrentFinyear & " and Quarter=" & GlobalRevisedFunction.RevisedQtr & "")
        End If
        ' A blank organization type falls back to any master row for this org, year and quarter,
        ' whatever its RecordFlag.
        If orgTypeRev.Trim = "" Then
            orgTypeRev = ClsDLDataManager.GetScalarValue("Select orgtype from OrganizationMasterRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and Finyear=" & gCurrentFinyear & " and Quarter=" & GlobalRevisedFunction.RevisedQtr & "")
        End If
        ' The placeholder PAN PANNOTAVBL blocks generation. The value is upper-cased before
        ' comparing, so any letter case is caught.
        If (oPan.ToString.ToUpper = "PANNOTAVBL") Then
            ShowMessage("Organization Pan no. can not be " & oPan.ToString.ToUpper, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
            Exit Sub
        Else
            ' Chapter VI-A tables are loaded only for 24Q in quarter 4. Other forms and quarters
            ' leave ChapviaDetailsRevised and ChapviaCCFDetailsRevised unchanged. DoEvents lets
            ' the window repaint before the queries run.
            If gCurrentFormCode = "24Q" And gCurrentQuarter = 4 Then
                Application.DoEvents()
                ' For years after 2017, each employee gets one row per deduction group, ordered by
                ' Salaryid and then Order1. The order values are: 0 for 80CCG, 1 for the remaining
                ' 'Others' total, 2 to 4 for 80C, 80CCC and 80CCD(1), and 5 to 10 for the listed
                ' descriptions, with 80TTA and 80TTB both taking 10. Only amounts above zero are
                ' summed. Example: an employee with 80C 150000 and 80D 25000 gets two rows, order
                ' 2 and then order 7.
                If gCurrentFinyear > 2017 Then
                    Dim sSQL20171 As String
                    sSQL20171 = String.Empty
                    sSQL20171 = "Select A.Salaryid as Salid ,A.DeductibleAmt1 As DeductibleAmtSec, A.[section1] As Sec , A.Order1 From ("
                    sSQL20171 = sSQL20171 & "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1, [Description] As [Section1] , 0 as Order1 "
                    sSQL20171 = sSQL20171 & "from EmployeeChapVIADetailsRevised where DeductibleAmt > 0 AND [Section]='Others' "
                    sSQL20171 = sSQL20171 & "AND [Description] = 'Deduction under section 80CCG' Group by [Salaryid],[Description] "
                    sSQL20171 = sSQL20171 & "Union All "
                    sSQL20171 = sSQL20171 & "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1,[section] AS [Section1] , IIF([Section]='80C',2,IIF([Section]='80CCC',3,4)) as Order1 "
                    sSQL20171 = sSQL20171 & "from EmployeeChapVIADetailsRevised where  DeductibleAmt > 0 AND [Section] in ('80C','80CCC','80CCD(1)') Group by [Salaryid], [Section] "
                    sSQL20171 = sSQL20171 & "Union All "
                    sSQL20171 = sSQL20171 & "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1, [Description] As [Section1] , IIF([Description]='Deduction under section 80CCD(1B)',5,IIF([Description]='Any other including 80CCD(2) [Employer''s cont. to NPS]',6,IIF([Description]='Deduction under section 80D',7,IIF([Description]='Deduction under section 80E',8,IIF([Description]='Deduction under section 80G',9,10))))) as Order1 "
                    sSQL20171 = sSQL20171 & "from EmployeeChapVIADetailsRevised where DeductibleAmt > 0 "
                    sSQL20171 = sSQL20171 & "AND [Description] in ('Any other including 80CCD(2) [Employer''s cont. to NPS]','Deduction under section 80CCD(1B)','Deduction under section 80D','Deduction under section 80E','Deduction under section 80G','Deduction under section 80TTA','Deduction under section 80TTB') Group by Salaryid,Description "
                    sSQL20171 = sSQL20171 & "Union All "
                    sSQL20171 = sSQL20171 & "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1, [Section] As [Section1] , 1 as Order1 "
                    sSQL20171 = sSQL20171 & "from EmployeeChapVIADetailsRevised where DeductibleAmt > 0 AND [Section]='Others' "
                    ' The 'Others' total leaves out 80CCF and every description that has its own
                    ' row above, so those amounts are not counted again inside it.
                    sSQL20171 = sSQL20171 & "AND [Description] not in ('Deduction under section 80CCF','Deduction under section 80CCG','Any other including 80CCD(2) [Employer''s cont. to NPS]','Deduction under section 80CCD(1B)','Deduction under section 80D','Deduction under section 80E','Deduction under section 80G','Deduction under section 80TTA','Deduction under section 80TTB') Group by [Salaryid],[Section] "
                    sSQL20171 = sSQL20171 & ") A Order by A.Salaryid,A.Order1 "
                    ChapviaDetailsRevised = ClsDLDataManager.ReturnDT(sSQL20171)
                Else
                    ' Earlier years keep one row per employee and section, with a count of rows,
                    ' and leave 80CCF out.
                    ChapviaDetailsRevised = ClsDLDataManager.ReturnDT("select count( rowid) as fld339count,Salaryid as Salid,sum (DeductibleAmt) as DeductibleAmtSec,[section] as Sec from EmployeeChapVIADetailsRevised where DeductibleAmt > 0 AND [Description]<>'Deduction under section 80CCF' GROUP BY SALARYID ,[Section] ")
                End If
                ' For 24Q quarter 4, 80CCF amounts always go into a separate table, grouped by
                ' employee, section and description.
                ChapviaCCFDetailsRevised = ClsDLDataManager.ReturnDT("select count( rowid) as fld339count,Salaryid as Salid,sum (DeductibleAmt) as DeductibleAmtSec,[section] as Sec,[Description] as detail from EmployeeChapVIADetailsRevised where DeductibleAmt > 0 and [Description]='Deduction under section 80CCF'  GROUP BY SALARYID ,[Section],[Description]  ")
            End If
            ' orgupdate is 1 when DTC1 holds any rows and 0 otherwise.
            If GlobalRevisedFunction.DTC1.Rows.Count > 0 Then
                orgupdate = 1
            Else
                orgupdate = 0
            End If
            ' If FindJava returns False, the run ends before any dialog is shown.
            If FindJava() = False Then
                Exit Sub
            End If
            ' Isauto copies AutoCSI. It decides whether the CSI file is picked by hand or
            ' downloaded.
            If AutoCSI = True Then
                Isauto = True
            ElseIf AutoCSI = False Then
                Isauto = False
            End If
            ' The acknowledgement dialog is modal. The run goes on only if AcknowledgePassed is
            ' True once the dialog closes.
            FrmAcknowledgementNo.ShowDialog(Me)
            If AcknowledgePassed = False Then
                Exit Sub
            End If
            Dim csifile As String
            csifile = ""
            ' The condition reads as (Isauto = False) = True, so this manual branch runs when
            ' Isauto is False.
            If Isauto = False = True Then
                Dim Msg As String
                ' Answering No leaves csifile empty, and generation continues without a CSI file.
                Msg = ShowMessage("Do you wish to choose CSI file", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None)
                If Msg = System.Windows.Forms.DialogResult.Yes Then
                    Dim dlg As Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
                    dlg.Filter = "Csi Files(*.csi)|*.csi"
                    ' Starts the dialog with a name made of the current TAN plus the .csi
                    ' wildcard.
                    dlg.FileName = gCurrentTaNNo & "*.csi"
                    ' Cancelling the dialog leaves csifile empty, and generation continues.
                    If System.Windows.Forms.DialogResult.OK = dlg.ShowDialog() Then
                        ' A name without ".csi" goes to the error branch, and an empty name ends
                        ' quietly. IndexOf here ignores case, like the Option Compare
                        ' Text comparisons.
                        If dlg.FileName.IndexOf(".csi", StringComparison.OrdinalIgnoreCase) < 1 Then
                            If dlg.FileName = "" Then
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            Else
                                Msg = ShowMessage("Wrong file selected, Please select Correct file with .csi extension", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                ' RadPageViewPage1 is enabled again before leaving after the
                                ' wrong-file message.
                                RadPageViewPage1.Enabled = True
                                Exit Sub
                            End If
                        Else
                            csifile = dlg.FileName
                        End If

                    Else
                        ''Cancelled
                    End If
                Else
                    csifile = ""
                End If
            Else
                ' In the automatic path, frmCSIDownload is shown modally for the current quarter.
                ' The downloaded path is then read through frmCSIDownload.CSIFileName, not through
                ' dl.
                Dim dl As New frmCSIDownload(Me.Name, "CSI", "Q" & gCurrentQuarter, 0)
                dl.ShowDialog(Me)
                Dim PdfPath As String = frmCSIDownload.CSIFileName
                ' A path that lacks the lowercase text csi counts as a failed download, because
                ' this IndexOf is case-sensitive. Yes carries on with an empty csifile, No ends
                ' the run, and both set Isauto to False.
                If PdfPath.IndexOf("csi") < 0 Then
                    Dim msg As String
                    msg = ShowMessage("Csi file not get retrived successfully as internet is not connected or some Other problem in CSI file(You may have selected future date)" & vbNewLine & "Do you wish to Generate filing Manually", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None)
                    If msg = System.Windows.Forms.DialogResult.Yes Then
                        Isauto = False
                    Else
                        Isauto = False
                        Exit Sub
                    End If
                Else
                    csifile = PdfPath
                End If
            End If
            ' AcknowledgePassed is checked before the CSI step and again here.
            If AcknowledgePassed = False Then
                Exit Sub
            End If
            sCreatedtextfile = My.Application.Info.DirectoryPath
            ' Output folder layout: drive, then \Return\Revised\<year>\Q<quarter>\<org name after
            ' TrimSpecialChars>_<OrgTanrrr>\<form code>. Example: year 2019, quarter 2 and form
            ' 26Q give a path ending in \Revised\2019\Q2\<name>_<TAN>\26Q.
            sCreatedtextfile = drive & ":\Return\Revised\" & gCurrentFinyear & "\Q" & gCurrentQuarter & "\" & GlobalRevisedFunction.TrimSpecialChars(gCurrentOrgName) & "_" & OrgTanrrr & "\" & gCurrentFormCode
            Dim ftype As String
            ftype = ""
            ' ftype and RetType depend only on the form code. An unlisted code leaves ftype empty
            ' and RetType at its earlier value. ftype names the source file from financial year
            ' 2026 on, and RetType goes into the header line.
            Select Case gCurrentFormCode
                Case "24Q"
                    ftype = "138"
                    RetType = "SL1"
                Case "26Q"
                    ftype = "140"
                    RetType = "NS1"
                Case "27Q"
                    ftype = "144"
                    RetType = "NS1"
                Case "27EQ"
                    ftype = "143"
                    RetType = "TC1"
            End Select
            ' CreateDirectory creates every missing level of the path in one call.
            If Not Directory.Exists(sCreatedtextfile) Then
                Directory.CreateDirectory(sCreatedtextfile)
            End If
            ' Cancellation returns take their own path. GenrateOrganizationCancelFile runs first;
            ' then sr is closed and sSourcefile and the Filename field are passed to
            ' FillingProcess, so those fields must hold the cancellation file's values by then. No
            ' zip is made here, and the 27A report gets only zeros and empty flags.
            If GlobalRevisedFunction.CancelFlagRevised = "Y" Then
                GenrateOrganizationCancelFile()
                Dim sFile27A As String
                Dim C1RecordCount, C1ChallanTax, C1DeducteeTax, C1PaidAmount As Double
                Dim C2RecordCount, C2ChallanTax, C2DeducteeTax, C2PaidAmount As Double
                Dim C5RecordCount, C5ChallanTax, C5DeducteeTax, C5PaidAmount As Double
                Dim C3RecordCount, C3ChallanTax, C3DeducteeTax, C3PaidAmount As Double
                Dim C4RecordCount, C4ChallanTax, C4DeducteeTax, C4PaidAmount As Double
                Dim C9RecordCount, C9ChallanTax, C9DeducteeTax, C9PaidAmount As Double
                Try
                    Application.DoEvents()
                    sr.Close()
                    sr.Dispose()
                    ' The old output and its err.html are removed first, so the err.html check
                    ' below reflects only this run.
                    GlobalRevisedFunction.RemoveExistingFile(sCreatedtextfile, Filename)
                    GlobalRevisedFunction.RemoveExistingFile(sCreatedtextfile, Filename & "err.html")
                    ' FillingProcess receives, in order: the source text, the output folder, the
                    ' output name, the CSI path, an empty argument, the mode 'Revised', the return
                    ' version and CompareFilePath. Only a True result leads to the viewer and the
                    ' 27A report.
                    If ClsDLFilling.FillingProcess(sSourcefile, sCreatedtextfile, Filename, csifile, "", "Revised", GlobalRevisedFunction.VersionRevised, GlobalRevisedFunction.CompareFilePath) = True Then
                        Thread.Sleep(2000)
                        Application.DoEvents()
                        ReclaimMemory()
                        Application.DoEvents()
                        ' An err.html next to the output is treated as a failed run. The viewer
                        ' opens and the method returns without writing a 27A report.
                        If File.Exists(sCreatedtextfile & "\" & Filename & "err.html") Then
                            ShowMyForm(FrmFileShow, True)
                            ReclaimMemory()
                            ' FrmFileShow is minimised, paused for a second, then maximised and
                            ' invalidated, so it ends up redrawn at full size.
                            FrmFileShow.WindowState = FormWindowState.Minimized
                            Thread.Sleep(1000)
                            FrmFileShow.WindowState = FormWindowState.Maximized
                            FrmFileShow.Invalidate()
                            Exit Sub
                        End If
                        ShowMyForm(FrmFileShow, True)
                        ReclaimMemory()
                        FrmFileShow.WindowState = FormWindowState.Minimized
                        Thread.Sleep(1000)
                        FrmFileShow.WindowState = FormWindowState.Maximized
                        FrmFileShow.Invalidate()
                        Dim C1Flag As String = ""
                        Dim C5Fag As String = ""
                        Dim C2Flag As String = ""
                        Dim C3Flag As String = ""
                        Dim C4Flag As String = ""
                        Dim C9Flag As String = ""
                        C1RecordCount = 0
                        C1ChallanTax = 0
                        C1DeducteeTax = 0
                        C1PaidAmount = 0
                        C5RecordCount = 0
                        C5ChallanTax = 0
                        C5DeducteeTax = 0
                        C5PaidAmount = 0
                        C2RecordCount = 0
                        C2ChallanTax = 0
                        C2DeducteeTax = 0
                        C2PaidAmount = 0
                        C3RecordCount = 0
                        C3ChallanTax = 0
                        C3DeducteeTax = 0
                        C3PaidAmount = 0
                        C4RecordCount = 0
                        C4ChallanTax = 0
                        C4DeducteeTax = 0
                        C4PaidAmount = 0
                        C9RecordCount = 0
                        C9ChallanTax = 0
                        C9DeducteeTax = 0
                        C9PaidAmount = 0
                        sFile27A = sCreatedtextfile & "\27A.doc"
                        Create27AReports(sFile27A, C1RecordCount, C1ChallanTax, C1DeducteeTax, C1PaidAmount, C2RecordCount, C2ChallanTax, C2DeducteeTax, C2PaidAmount, C5RecordCount, C5ChallanTax, C5DeducteeTax, C5PaidAmount, C3RecordCount, C3ChallanTax, C3DeducteeTax, C3PaidAmount, C4RecordCount, C4ChallanTax, C4DeducteeTax, C4PaidAmount, C9RecordCount, C9ChallanTax, C9DeducteeTax, C9PaidAmount, C1Flag, C5Fag, C2Flag, C3Flag, C4Flag, C9Flag)
                    End If
                Catch ex As Exception
                    ' Any exception in this branch becomes the same generic message; the details
                    ' in ex are not shown.
                    ShowMessage("Errorr in file genration....")
                End Try
            Else
                ' Source file name: before financial year 2026 it is <form code>CQ<quarter>.txt,
                ' for example 24QCQ4.txt. From 2026 on ftype replaces the form code, for example
                ' 138CQ4.txt for 24Q.
                If gCurrentFinyear < 2026 Then
                    sSourcefile = sCreatedtextfile & "\" & gCurrentFormCode & "CQ" & gCurrentQuarter & ".txt"
                    ' A missing file is created empty and closed at once. The StreamWriter opened
                    ' below overwrites the file in either case.
                    If Not File.Exists(sSourcefile) Then
                        sSourcefile = sCreatedtextfile & "\" & gCurrentFormCode & "CQ" & gCurrentQuarter & ".txt"
                        Dim fs As New FileStream(sSourcefile, FileMode.Create, FileAccess.Write)
                        fs.Close()
                        fs.Dispose()
                    Else
                        sSourcefile = sCreatedtextfile & "\" & gCurrentFormCode & "CQ" & gCurrentQuarter & ".txt"
                    End If
                Else
                    sSourcefile = sCreatedtextfile & "\" & ftype & "CQ" & gCurrentQuarter & ".txt"
                    If Not File.Exists(sSourcefile) Then
                        sSourcefile = sCreatedtextfile & "\" & ftype & "CQ" & gCurrentQuarter & ".txt"
                        Dim fs As New FileStream(sSourcefile, FileMode.Create, FileAccess.Write)
                        fs.Close()
                        fs.Dispose()
                    Else
                        sSourcefile = sCreatedtextfile & "\" & ftype & "CQ" & gCurrentQuarter & ".txt"
                    End If
                End If
                ' sr is a field, not a local, so the writer stays open across the generator calls
                ' until it is closed further down.
                sr = New StreamWriter(sSourcefile)
                'New record Header()============================================
                ilno += 1
                Application.DoEvents()
                ' The header layout depends on VersionRevised: the first group adds
                ' FillingObject.sFillingVersonRS after the batch count, the second does not. 2.132
                ' appears in both lists, and the first list wins. A version in neither list writes
                ' no header. Example, first group, RetType SL1, two codes:
                ' 1^FH^SL1^C^<date>^1^D^<TAN>^2^<filling version>^^^^^^^^<LastColVal>.
                If GlobalRevisedFunction.VersionRevised = "2.128" Or GlobalRevisedFunction.VersionRevised = "2.129" Or GlobalRevisedFunction.VersionRevised = "2.130" Or GlobalRevisedFunction.VersionRevised = "2.132" _
                    Or GlobalRevisedFunction.VersionRevised = "3.0" Or GlobalRevisedFunction.VersionRevised = "3.2" Or GlobalRevisedFunction.VersionRevised = "3.3" Or GlobalRevisedFunction.VersionRevised = "3.4" Or GlobalRevisedFunction.VersionRevised = "3.5" _
                    Or GlobalRevisedFunction.VersionRevised = "3.6" Or GlobalRevisedFunction.VersionRevised = "3.71" Or GlobalRevisedFunction.VersionRevised = "3.8" Or GlobalRevisedFunction.VersionRevised = "3.9" Or GlobalRevisedFunction.VersionRevised = "4.0" _
                    Or GlobalRevisedFunction.VersionRevised = "4.1" Or GlobalRevisedFunction.VersionRevised = "4.2" Or GlobalRevisedFunction.VersionRevised = "4.3" Or GlobalRevisedFunction.VersionRevised = "4.4" Or GlobalRevisedFunction.VersionRevised = "4.5" _
                    Or GlobalRevisedFunction.VersionRevised = "4.6" Or GlobalRevisedFunction.VersionRevised = "4.7" Or GlobalRevisedFunction.VersionRevised = "4.8" Then
                    sr.WriteLine(ilno & "^FH^" & RetType & "^C^" & GlobalRevisedFunction.FormatDate_ddmmyyyyRevised(Now) & "^1^D^" & Convert.ToString(OrgTanrrr) & "^" + strArr.Count.ToString + "^" & FillingObject.sFillingVersonRS.ToString() & "^^^^^^^^" & GlobalRevisedFunction.LastColVal)
                ElseIf GlobalRevisedFunction.VersionRevised = "2.126" Or GlobalRevisedFunction.VersionRevised = "2.132" Or GlobalRevisedFunction.VersionRevised = "2.133" Or GlobalRevisedFunction.VersionRevised = "2.134" _
                    Or GlobalRevisedFunction.VersionRevised = "2.135" Or GlobalRevisedFunction.VersionRevised = "2.136" Or GlobalRevisedFunction.VersionRevised = "2.137" _
                    Or GlobalRevisedFunction.VersionRevised = "2.138" Or GlobalRevisedFunction.VersionRevised = "2.139" Or GlobalRevisedFunction.VersionRevised = "2.140" Or GlobalRevisedFunction.VersionRevised = "2.141" Or GlobalRevisedFunction.VersionRevised = "2.142" Or GlobalRevisedFunction.VersionRevised = "2.143" Or GlobalRevisedFunction.VersionRevised = "2.144" Then
                    sr.WriteLine(ilno & "^FH^" & RetType & "^C^" & GlobalRevisedFunction.FormatDate_ddmmyyyyRevised(Now) & "^1^D^" & Convert.ToString(OrgTanrrr) & "^" + strArr.Count.ToString + "^^^^^^^" & GlobalRevisedFunction.LastColVal)
                End If
                Try
                ' Each non-blank code in strArr calls its generator, in array order. ToUpper makes
                ' the match ignore case, and codes with no matching Case are skipped silently.
                For i As Integer = 0 To strArr.Count - 1
                    If strArr(i).ToString <> "" Then
                        Select Case strArr(i).ToString.ToUpper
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
                            Case "C4P"
                                GenrateFile_C4Penson()
                            Case "C9"
                                GenrateFile_C9()
                        End Select
                    End If
                Next i
                Catch
                    ' On any failure the writer is closed and the exception is rethrown, so the
                    ' file is released before the error leaves this method. The handler further
                    ' down does not cover this loop.
                    sr.Close()
                    sr.Dispose()
                    Throw
                End Try
                Application.DoEvents()
                Try
                    ' The writer is closed before FillingProcess so all text is flushed and the
                    ' file is no longer held open.
                    sr.Close()
                    sr.Dispose()
                    ' The previous output and error page with the same base name are removed, so
                    ' the err.html check below sees only this run's result.
                    If gCurrentFinyear < 2026 Then
                        GlobalRevisedFunction.RemoveExistingFile(sCreatedtextfile, gCurrentFormCode & "CQ" & gCurrentQuarter)
                        GlobalRevisedFunction.RemoveExistingFile(sCreatedtextfile, gCurrentFormCode & "CQ" & gCurrentQuarter & "err.html")
                    Else
                        GlobalRevisedFunction.RemoveExistingFile(sCreatedtextfile, ftype & "CQ" & gCurrentQuarter)
                        GlobalRevisedFunction.RemoveExistingFile(sCreatedtextfile, ftype & "CQ" & gCurrentQuarter & "err.html")
                    End If

                    ' The IIf picks the same base name as the source file, so the text file,
                    ' output and error page names stay aligned.
                    If ClsDLFilling.FillingProcess(sSourcefile, sCreatedtextfile, IIf(gCurrentFinyear < 2026, gCurrentFormCode, ftype) & "CQ" & gCurrentQuarter, csifile, "", "Revised", GlobalRevisedFunction.VersionRevised, GlobalRevisedFunction.CompareFilePath) = True Then
                        Thread.Sleep(2000)
                        Application.DoEvents()
                        ReclaimMemory()
                        Application.DoEvents()
                        ' An error page stops the run here, before the zip file and the 27A report
                        ' are made.
                        If File.Exists(sCreatedtextfile & "\" & IIf(gCurrentFinyear < 2026, gCurrentFormCode, ftype) & "CQ" & gCurrentQuarter & "err.html") Then
                            ShowMyForm(FrmFileShow, True)
                            FrmFileShow.WindowState = FormWindowState.Minimized
                            Thread.Sleep(1000)
                            FrmFileShow.WindowState = FormWindowState.Maximized
                            FrmFileShow.Invalidate()
                            Exit Sub
                        End If
                        'FVU zip file
                        CreateFvuZipFile(sCreatedtextfile, IIf(gCurrentFinyear < 2026, gCurrentFormCode, ftype) & "CQ" & gCurrentQuarter)

                        ShowMyForm(FrmFileShow, True)
                        FrmFileShow.WindowState = FormWindowState.Minimized
                        Thread.Sleep(1000)
                        FrmFileShow.WindowState = FormWindowState.Maximized
                        FrmFileShow.Invalidate()
                        Dim C1RecordCount, C1ChallanTax, C1DeducteeTax, C1PaidAmount As Double
                        Dim C2RecordCount, C2ChallanTax, C2DeducteeTax, C2PaidAmount As Double
                        Dim C5RecordCount, C5ChallanTax, C5DeducteeTax, C5PaidAmount As Double
                        Dim C3RecordCount, C3ChallanTax, C3DeducteeTax, C3PaidAmount As Double
                        Dim C4RecordCount, C4ChallanTax, C4DeducteeTax, C4PaidAmount As Double
                        Dim C9RecordCount, C9ChallanTax, C9DeducteeTax, C9PaidAmount As Double
                        Dim C1Flag As String = ""
                        Dim C5Fag As String = ""
                        Dim C2Flag As String = ""
                        Dim C3Flag As String = ""
                        Dim C4Flag As String = ""
                        Dim C9Flag As String = ""
                        C1RecordCount = 0
                        C1ChallanTax = 0
                        C1DeducteeTax = 0
                        C1PaidAmount = 0
                        C5RecordCount = 0
                        C5ChallanTax = 0
                        C5DeducteeTax = 0
                        C5PaidAmount = 0
                        C2RecordCount = 0
                        C2ChallanTax = 0
                        C2DeducteeTax = 0
                        C2PaidAmount = 0
                        C3RecordCount = 0
                        C3ChallanTax = 0
                        C3DeducteeTax = 0
                        C3PaidAmount = 0
                        C4RecordCount = 0
                        C4ChallanTax = 0
                        C4DeducteeTax = 0
                        C4PaidAmount = 0
                        C9RecordCount = 0
                        C9ChallanTax = 0
                        C9DeducteeTax = 0
                        C9PaidAmount = 0
                        Dim sFile27A As String = sCreatedtextfile & "\27A.doc"
                        ' 27A totals are worked out only when strArr holds exactly one code. With
                        ' two or more codes, every total is zero and every flag is empty.
                        If strArr.Count = 1 Then
                            For i As Integer = 0 To strArr.Count - 1
                                If strArr(i).ToString <> "" Then
                                    Select Case strArr(i).ToString.ToUpper
                                        Case "C1"
                                            ' C1 only sets its flag; its count and amounts stay
                                            ' zero.
                                            C1Flag = "C1"
                                            C1ChallanTax = 0
                                            C1DeducteeTax = 0
                                            C1PaidAmount = 0
                                        Case "C5"
                                            C5Fag = "C5"
                                            C5ChallanTax = 0
                                            C5DeducteeTax = 0
                                            C5PaidAmount = 0
                                            ' For C5 the record count comes from sPanUpdateCount,
                                            ' and its amounts stay zero.
                                            C5RecordCount = GlobalRevisedFunction.sPanUpdateCount
                                        Case "C2"
                                            C2Flag = "C2"
                                            C2ChallanTax = 0
                                            C2DeducteeTax = 0
                                            C2PaidAmount = 0
                                            ' C2 sums TaxActuallyDeposited over DTC2. Each cell is
                                            ' turned into a string and converted back to Double by
                                            ' +=, so a non-numeric cell throws and lands in the
                                            ' generic message below.
                                            If GlobalRevisedFunction.DTC2.Rows.Count > 0 Then
                                                For K As Integer = 0 To GlobalRevisedFunction.DTC2.Rows.Count - 1
                                                    C2ChallanTax += GlobalRevisedFunction.DTC2.Rows(K).Item("TaxActuallyDeposited").ToString
                                                Next
                                            End If
                                        Case "C3"
                                            C3Flag = "C3"
                                            C3ChallanTax = 0
                                            C3DeducteeTax = 0
                                            C3PaidAmount = 0
                                            Dim dtDeducteeCount As New DataTable
                                            ' Selects deductee rows flagged U, D or A whose
                                            ' challan is flagged O or U for this org, year, form
                                            ' and revised quarter. That challan must also have a
                                            ' U, D or A deductee row whose DTAmtflag is blank, TU
                                            ' or null, or whose PanUpdateFlag is blank, PU or
                                            ' null. Rows are ordered by the challan and then
                                            ' deductee sequence numbers.
                                            sStr = "" : sStr = " Select * from ( " : sStr += " Select iif(finyear<2009,iif(RecordFlag = 'U', 1 , IIF(RecordFlag = 'D' ,2 , IIF(RecordFlag = 'A' ,3,''))),iif(RecordFlag = 'D', 1 , IIF(RecordFlag = 'U' ,2 , IIF(RecordFlag = 'A' ,3,'')))) AS [Ord1] ,  *   from "
                                            sStr += " DeducteeTransactionsRevised where challanid in ( "
                                            sStr += " Select challanid from HeadEntryTaxDepositRevised "
                                            sStr += " where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' and  RecordFlag in ('O','U') "
                                            sStr += " and finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "'  and CH_Qtr = " & GlobalRevisedFunction.RevisedQtr & " "
                                            sStr += " and Challanid in (Select Challanid from DeducteeTransactionsRevised  where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                                            sStr += " and  RecordFlag in ('A','U','D') and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "'  "
                                            sStr += " and (DTAmtflag IN ('','TU') Or PanUpdateFlag IN ('','PU') or DTAmtflag is null or PanUpdateFlag is null )) "
                                            sStr += " ) and Recordflag in ('U','D','A') "
                                            sStr += " ) Z order by  DD_FVU_ch_sequenceno , DD_FVU_dd_sequenceno"
                                            dtDeducteeCount = ClsDLDataManager.ReturnDT(sStr)
                                            ' Counts and sums are taken only when DTC3 has rows.
                                            ' Otherwise C3 stays all zero, even if the query found
                                            ' deductee rows.
                                            If GlobalRevisedFunction.DTC3.Rows.Count > 0 Then
                                                C3RecordCount = dtDeducteeCount.Rows.Count
                                                For K As Integer = 0 To GlobalRevisedFunction.DTC3.Rows.Count - 1
                                                    C3ChallanTax += GlobalRevisedFunction.DTC3.Rows(K).Item("TaxActuallyDeposited").ToString
                                                Next
                                                For K As Integer = 0 To dtDeducteeCount.Rows.Count - 1
                                                    ' A 'D' row adds its PaymentAmount and then
                                                    ' subtracts it, so only U and A rows count toward
                                                    ' the paid amount, while tax is summed over every
                                                    ' row. Example: U 1000, D 500, A 200 gives a paid
                                                    ' amount of 1200, with tax taken from all three
                                                    ' rows.
                                                    C3PaidAmount = C3PaidAmount + CDbl(dtDeducteeCount.Rows(K).Item("PaymentAmount").ToString) - CDbl(IIf(dtDeducteeCount.Rows(K).Item("RecordFlag").ToString = "D", dtDeducteeCount.Rows(K).Item("PaymentAmount").ToString, 0))
                                                    C3DeducteeTax += dtDeducteeCount.Rows(K).Item("TotalTaxDeposited").ToString
                                                Next
                                            End If
                                        Case "C4"
                                            ' C4 only sets its flag. C4P has no Case here, so a
                                            ' single C4P batch reports zeros and no flag.
                                            C4Flag = "C4"
                                            C4ChallanTax = 0
                                            C4DeducteeTax = 0
                                            C4PaidAmount = 0
                                        Case "C9"
                                            C9Flag = "C9"
                                            C9ChallanTax = 0
                                            C9DeducteeTax = 0
                                            C9PaidAmount = 0
                                            Dim dtDeducteeCount9 As New DataTable
                                            str = ""
                                            ' C9 takes the deductee rows flagged A that sit in
                                            ' challans flagged A for this org, year, form and
                                            ' revised quarter.
                                            str = "Select * from DeducteeTransactionsRevised where challanid in (select challanid from HeadEntryTaxDepositRevised where Orgid='" & My.Settings.gCurrentOrgID & "'  and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & GlobalRevisedFunction.RevisedQtr & "  and  RecordFlag='A' ) and RecordFlag='A' "
                                            dtDeducteeCount9 = ClsDLDataManager.ReturnDT(str)
                                            ' As with C3, nothing is counted unless DTC9 has rows.
                                            If GlobalRevisedFunction.DTC9.Rows.Count > 0 Then
                                                C9RecordCount = dtDeducteeCount9.Rows.Count
                                                For K As Integer = 0 To GlobalRevisedFunction.DTC9.Rows.Count - 1
                                                    C9ChallanTax += GlobalRevisedFunction.DTC9.Rows(K).Item("TaxActuallyDeposited").ToString
                                                Next
                                                For K As Integer = 0 To dtDeducteeCount9.Rows.Count - 1
                                                    ' Unlike C3, every row's PaymentAmount is added,
                                                    ' because this query returns only 'A' rows.
                                                    C9PaidAmount += dtDeducteeCount9.Rows(K).Item("PaymentAmount").ToString
                                                    C9DeducteeTax += dtDeducteeCount9.Rows(K).Item("TotalTaxDeposited").ToString
                                                Next
                                            End If
                                    End Select
                                End If
                            Next
                            ' 27A.doc is written in the output folder from these totals. Each flag
                            ' holds its batch code when that code was present, and is empty
                            ' otherwise.
                            Create27AReports(sFile27A, C1RecordCount, C1ChallanTax, C1DeducteeTax, C1PaidAmount, C2RecordCount, C2ChallanTax, C2DeducteeTax, C2PaidAmount, C5RecordCount, C5ChallanTax, C5DeducteeTax, C5PaidAmount, C3RecordCount, C3ChallanTax, C3DeducteeTax, C3PaidAmount, C4RecordCount, C4ChallanTax, C4DeducteeTax, C4PaidAmount, C9RecordCount, C9ChallanTax, C9DeducteeTax, C9PaidAmount, C1Flag, C5Fag, C2Flag, C3Flag, C4Flag, C9Flag)
                        Else
                            ' With several batch codes, the 27A report gets all-zero totals and
                            ' empty flags.
                            C1RecordCount = 0
                            C1ChallanTax = 0
                            C1DeducteeTax = 0
                            C1PaidAmount = 0
                            C5RecordCount = 0
                            C5ChallanTax = 0
                            C5DeducteeTax = 0
                            C5PaidAmount = 0
                            C2RecordCount = 0
                            C2ChallanTax = 0
                            C2DeducteeTax = 0
                            C2PaidAmount = 0
                            C3RecordCount = 0
                            C3ChallanTax = 0
                            C3DeducteeTax = 0
                            C3PaidAmount = 0
                            C4RecordCount = 0
                            C4ChallanTax = 0
                            C4DeducteeTax = 0
                            C4PaidAmount = 0
                            C9RecordCount = 0
                            C9ChallanTax = 0
                            C9DeducteeTax = 0
                            C9PaidAmount = 0
                            Create27AReports(sFile27A, C1RecordCount, C1ChallanTax, C1DeducteeTax, C1PaidAmount, C2RecordCount, C2ChallanTax, C2DeducteeTax, C2PaidAmount, C5RecordCount, C5ChallanTax, C5DeducteeTax, C5PaidAmount, C3RecordCount, C3ChallanTax, C3DeducteeTax, C3PaidAmount, C4RecordCount, C4ChallanTax, C4DeducteeTax, C4PaidAmount, C9RecordCount, C9ChallanTax, C9DeducteeTax, C9PaidAmount, C1Flag, C5Fag, C2Flag, C3Flag, C4Flag, C9Flag)
                        End If
                    End If
                Catch ex As Exception
                    ' Errors from closing the writer, from FillingProcess, from the zip and from
                    ' the 27A steps all end in this one generic message.
                    ShowMessage("Errorr in file genration....")
                End Try
            End If
        End If
    End Sub
End Class
