' Builds the cancellation text file for a revised return and sets up this form's look. When the
' cancel flag is "Y", GenrateOrganizationCancelFile writes a caret-delimited file: a file header
' line, then a batch header line built from the first row of dtOrg, with the layout chosen by
' VersionRevised. Otherwise it removes any existing file and hands the folder to the data layer's
' filling process. The line counters, path fields and FillingObject are form-level state, so dtOrg
' and sCreatedtextfile must be filled before the method runs. Option Compare Text makes every
' string = and Select Case comparison in this file case-insensitive.
Option Compare Text
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Path
Imports DataAccessLayer.ClsDLFilling
Imports System.Math
Imports DataAccessLayer.ModCommon


Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm

#Region "Class Level Variable"
    Public InvalidFile As Boolean = False
    Private WithEvents myTimer As New System.Windows.Forms.Timer
    Friend AcknowledgePassed As Boolean = True
    ''' <summary>
    ''' Turns the stored state values in dtOrg into the state codes written into the batch header.
    ''' </summary>
    Dim stt As GenricClass.StateRevised = New GenricClass.StateRevised
    ''' <summary>
    ''' Holds the first character of the startup path, e.g. "C:\Apps\Tool" gives "C".
    ''' </summary>
    Private drive As String = Application.StartupPath.Substring(0, 1)
    Dim sCreatedtextfile As String = ""
    Dim sSourcefile As String = ""
    Private Filename As String = ""
    ''' <summary>
    ''' Built with the current quarter minus one, e.g. quarter 3 is passed as 2. Its
    ''' sFillingVersonRS value goes into the file header line.
    ''' </summary>
    Dim FillingObject As DataAccessLayer.ClsDLFilling = New DataAccessLayer.ClsDLFilling(My.Settings.gCurrentOrgID, gCurrentFinyear, gCurrentQuarter - 1, gCurrentFormCode, True)
    Dim dtOrg As New DataTable
    Dim str As String = ""
    Dim RetType As String = ""
    Dim orgTypeRev As String = ""
    Dim pan As String = ""
    Dim oPan As String = ""
    Dim sStr As String = ""
    Dim orgupdate As String = ""
    Dim mobilienumb As String = ""
    Dim EmplrType As String = ""
    ''' <summary>
    ''' Running line number that prefixes each written line. The file header takes the first value
    ''' and the batch header the next.
    ''' </summary>
    Dim ilno As Integer = 0
    ''' <summary>
    ''' Counts batch headers. It is reset only when ilno is negative.
    ''' </summary>
    Dim iBHno As Integer = 0
    Dim iChallanLineNo As Integer = 0
    Dim ChallanCount As Integer = 0
    Dim totamount As Long = 0
    Dim SalaryCount As Integer = 0
    Dim Deducteecount As Integer = 0
    Dim strArr As New ArrayList
    Dim amtDedSuperFund As Decimal = 0.0
#End Region

    Public Sub New()
        Dim cp As Integer
        ' Reading Me.Handle creates the window, so the extended style can be read before the
        ' designer code runs.
        cp = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        cp = cp Or NativeWinAPI.WS_EX_COMPOSITED
        ' This call is required by the designer.
        InitializeComponent()
        ' Adds WS_EX_COMPOSITED to the window's extended style after InitializeComponent. Windows
        ' then paints the window and its child controls together off-screen, which reduces
        ' flicker.
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, cp)
        ' The theme package must sit in the application's startup folder. It is loaded and made
        ' the application theme before ChangeTheme applies it to this form.
        Telerik.WinControls.ThemeResolutionService.LoadPackageFile(Application.StartupPath & "\ValrelixETDS.tssp")
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"
        ChangeTheme("ValrelixETDS")
        ' Add any initialization after the InitializeComponent() call.
    End Sub


#Region "RadRibbonBarBackstageView event"

    Private Sub RadRibbonBarBackstageView1_BackstageViewOpening(ByVal sender As Object, ByVal e As CancelEventArgs)
        ' Cancelling here stops the ribbon's backstage view from ever opening while this handler
        ' is attached.
        e.Cancel = True
    End Sub


#End Region

    ''' <summary>
    ''' Only a cancel flag of "Y" produces a new file. Any other value sends the current path fields
    ''' to the data layer's filling process instead.
    ''' </summary>
    Private Sub GenrateOrganizationCancelFile()
        If CancelFlagRevised = "Y" Then

            'Creating Full path to Save File
            Filename = gCurrentFormCode & CancelFlagRevised & "Q" & gCurrentQuarter
            RegularAckNo = sRevisedAckno
            PreviousAckNo = sPreviousAckno
            'step1 Data From Org
            If ilno >= 0 Then
                ilno = ilno + 1
                iBHno = iBHno + 1
            Else
                iBHno = 0
                ilno = ilno + 1
                iBHno = iBHno + 1
            End If
            ' The file goes into the created-file folder with a .txt extension, e.g.
            ' folder\24QYQ2.txt.
            sSourcefile = sCreatedtextfile + "\" + Filename + ".txt"
            If File.Exists(sSourcefile) = False Then
                sSourcefile = sCreatedtextfile + "\" + Filename + ".txt"
            End If
            ' A StreamWriter opened on a path creates the file or overwrites an existing one, so
            ' any earlier cancel file with this name is replaced.
            sr = New StreamWriter(sSourcefile)

            Try
                ' The file header line carries the return type, "C", today's date as ddMMyyyy, the
                ' TAN, the filing version from FillingObject, empty fields and a final column
                ' value. All fields are joined by "^".
                sr.WriteLine(CStr(ilno) & "^" & "FH" & "^" & RetType & "^" & "C" & "^" & Format(Now(), "ddMMyyyy") & "^" & "1" & "^" & "D" & "^" & Convert.ToString(OrgTanrrr) & "^" & "1" & "^" & FillingObject.sFillingVersonRS & "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^" & LastColVal)

                ' The batch header line takes the next number, e.g. 2 after a header numbered 1.
                ilno = ilno + 1
                Select Case VersionRevised
                    ' In this layout most address and responsible-person fields are filled only
                    ' for version 3.2; other listed versions write empty fields there. Versions in
                    ' neither Case clause get only the file header line.
                    Case "2.128", "2.129", "2.130", "2.132", "3.0", "3.2", "3.3", "3.4", "3.5", "3.6"
                        mobilienumb = ""
                        If VersionRevised = "3.2" Then
                            ' The mobile number is read only for version 3.2. Every other version
                            ' writes it empty.
                            mobilienumb = Trim(dtOrg.Rows(0).Item("prmobileno").ToString())
                        Else
                            mobilienumb = ""
                        End If
                        Dim orgType As String = Trim(dtOrg.Rows(0).Item("OrgType").ToString())

                        ' IIf evaluates both of its branches, so every dtOrg column named here is
                        ' read even when the version is not 3.2. A missing column raises an error
                        ' that is caught below. State codes are left-padded to two digits, e.g. 7
                        ' becomes "07".
                        sr.WriteLine(CStr(ilno) & "^" & "BH" & "^" & "1" & "^" & "" & "^" & gCurrentFormCode & "^" & "Y" & "^" & "" & "^" & RegularAckNo & "^" & PreviousAckNo & "^" & "" & "^" & "" & "^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^" & "" & "^" & IIf(VersionRevised = "3.2", Convert.ToString(dtOrg.Rows(0).Item("Pan").ToString()), "") & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^" & "Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0).Item("OrgName").ToString()) & "^" & IIf(VersionRevised = "3.2", Convert.ToString(dtOrg.Rows(0).Item("OrgName").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(Convert.ToString(dtOrg.Rows(0).Item("FlatNo").ToString())), "") & "^" & IIf(VersionRevised = "3.2", Trim(Convert.ToString(dtOrg.Rows(0).Item("Premises").ToString())), "") & "^" & IIf(VersionRevised = "3.2", Trim(Convert.ToString(dtOrg.Rows(0).Item("PostOffice").ToString())), "") & "^" & IIf(VersionRevised = "3.2", Trim(Convert.ToString(dtOrg.Rows(0).Item("Area").ToString())), "") & "^" & IIf(VersionRevised = "3.2", Trim(Convert.ToString(dtOrg.Rows(0).Item("City").ToString())), "") & "^" & IIf(VersionRevised = "3.2", stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("State").ToString()))).ToString.PadLeft(2, "0"), "") & "^" & IIf(VersionRevised = "3.2", Trim(Convert.ToString(dtOrg.Rows(0).Item("Pincode").ToString())), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("EmailId").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("Ostdcode").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("OPhno").ToString()), "") & "^" & IIf(VersionRevised = "3.2", IIf(Trim(dtOrg.Rows(0).Item("ChangedAddLastRet").ToString()).ToUpper = "TRUE", "Y", "N"), "") & "^" & Trim(dtOrg.Rows(0).Item("OrgType").ToString()) & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("ResponPerson").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("PRDesignation").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("PRFlatNo").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("PRPremises").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("PRRoad").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("PRArea").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("PRCity").ToString()), "") & "^" & IIf(VersionRevised = "3.2", stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("PRState").ToString()))).ToString.PadLeft(2, "0"), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("PRPin").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("PREmail").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(mobilienumb), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("PRStdCOde").ToString()), "") & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("PRPhone").ToString()), "") & "^" & IIf(VersionRevised = "3.2", IIf(UCase(Trim(dtOrg.Rows(0).Item("ChanAddResPerson").ToString())) = "TRUE", "Y", "N"), "") & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "N" & "^" & "" & "^" & IIf(VersionRevised = "3.2", Trim(dtOrg.Rows(0).Item("OrgType").ToString()), "") & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "")
                    ' This layout always writes PAN, full address and responsible-person details,
                    ' and sends "0" in the fourth field.
                    Case "2.126", "2.132", "2.133"
                        pan = ""
                        EmplrType = ""
                        ' Because the comparison ignores case, a stored PAN of "PANNOTREQD" in any
                        ' case is written as an empty field. Any other PAN is written in upper
                        ' case.
                        If Convert.ToString(dtOrg.Rows(0).Item("Pan").ToString()).ToUpper = "PANNOTREQD" Then
                            pan = ""
                        Else
                            pan = Convert.ToString(dtOrg.Rows(0).Item("Pan").ToString()).ToUpper
                        End If
                        ' Organisation types "A" and "S" are written as employer type "C"; every
                        ' other type, including empty, becomes "O".
                        Select Case Convert.ToString(dtOrg.Rows(0).Item("OrgType").ToString()).ToUpper
                            Case "A", "S"
                                EmplrType = "C"
                            Case Else
                                EmplrType = "O"
                        End Select
                        ' Unlike the other layout, state codes here are written without zero
                        ' padding. Val turns non-numeric state text into 0 before the lookup.
                        sr.WriteLine(CStr(ilno) & "^" & "BH" & "^" & "1" & "^" & 0 & "^" & gCurrentFormCode & "^" & "Y" & "^" & "1" & "^" & RegularAckNo & "^" & PreviousAckNo & "^" & "" & "^" & "" & "^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^" & "" & "^" & pan & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^" & "Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0).Item("OrgName").ToString()) & "^" & Convert.ToString(dtOrg.Rows(0).Item("OrgName").ToString()) & "^" & Trim(Convert.ToString(dtOrg.Rows(0).Item("FlatNo").ToString())) & "^" & Trim(Convert.ToString(dtOrg.Rows(0).Item("Premises").ToString())) & "^" & Trim(Convert.ToString(dtOrg.Rows(0).Item("PostOffice").ToString())) & "^" & Trim(Convert.ToString(dtOrg.Rows(0).Item("Area").ToString())) & "^" & Trim(Convert.ToString(dtOrg.Rows(0).Item("City").ToString())) & "^" & stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("State").ToString()))) & "^" & Trim(Convert.ToString(dtOrg.Rows(0).Item("Pincode").ToString())) & "^" & Trim(dtOrg.Rows(0).Item("EmailId").ToString()) & "^" & Trim(dtOrg.Rows(0).Item("Ostdcode").ToString()) & "^" & Trim(dtOrg.Rows(0).Item("OPhno").ToString()) & "^" & IIf(Trim(dtOrg.Rows(0).Item("ChangedAddLastRet").ToString()).ToUpper = "TRUE", "Y", "N") & "^" & EmplrType & "^" & Trim(dtOrg.Rows(0).Item("ResponPerson").ToString()) & "^" & Trim(dtOrg.Rows(0).Item("PRDesignation").ToString()) & "^" & Trim(dtOrg.Rows(0).Item("PRFlatNo").ToString()) & "^" & Trim(dtOrg.Rows(0).Item("PRPremises").ToString()) & "^" & Trim(dtOrg.Rows(0).Item("PRRoad").ToString()) & "^" & Trim(dtOrg.Rows(0).Item("PRArea").ToString()) & "^" & Trim(dtOrg.Rows(0).Item("PRCity").ToString()) & "^" & stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("PRState").ToString()))) & "^" & Trim(dtOrg.Rows(0).Item("PRPin").ToString()) & "^" & Trim(dtOrg.Rows(0).Item("PREmail").ToString()) & "^" & Trim(dtOrg.Rows(0).Item("PRStdCOde").ToString()) & "^" & Trim(dtOrg.Rows(0).Item("PRPhone").ToString()) & "^" & IIf(UCase(Trim(dtOrg.Rows(0).Item("ChanAddResPerson").ToString())) = "TRUE", "Y", "N") & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "N" & "^" & "" & "^" & "" & "^" & "" & "^")
                End Select

            Catch ex As Exception
                ' Reports any failure while building or writing the lines. That includes an empty
                ' dtOrg, whose Rows(0) throws. Lines already written stay in the file.
                ShowMessage("Error in generating file ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)

            End Try
        Else
            ' Clears any file with the current name from the created-file folder before the data
            ' layer runs its revised filling process over that folder.
            GlobalRevisedFunction.RemoveExistingFile(sCreatedtextfile, Filename)
            DataAccessLayer.ClsDLFilling.FillingProcess(sSourcefile, sCreatedtextfile, Filename, "", "", "Revised", VersionRevised, "")
            ' Replaces FillingObject with a new instance built from the same settings as the field
            ' initializer, so later calls read freshly loaded values.
            FillingObject = New DataAccessLayer.ClsDLFilling(My.Settings.gCurrentOrgID, gCurrentFinyear, gCurrentQuarter - 1, gCurrentFormCode, True)
        End If
    End Sub

End Class
