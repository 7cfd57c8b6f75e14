' Imports a Form 15G/15H return into the current organization. The file is either a plain XML file
' or a ZIP whose first XML file is used. GetFileInfoAckNo reads the header (form type, TAN,
' financial year, quarter, filing type) into shared globals and into Import15GHXMLZipObj.
' CheckImportsFile15GHExist uses those values to pick the organization and may clear data imported
' earlier. Get15GHinDataset then fills the preview grids. btnImport is enabled only after that
' load succeeds, and btnImport_Click saves the data and records the acknowledgement number in the
' column for the file's quarter. Option Compare Text makes string equality and Select Case ignore
' case, so ".XML" matches ".xml".
Option Compare Text
Imports System.IO
Imports System.Data.OleDb
Imports System.Xml
Imports System.IO.Compression
Imports System.Xml.Serialization

Imports CrystalDecisions.CrystalReports.Engine
Imports DataAccessLayer
Imports GenricClass
Imports System.ComponentModel

Public Class Frm15GHXMLZIPImport
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Carries the parsed file across both clicks. GetFileInfoAckNo sets tan and Imp15ghFileType,
    ''' the browse step loads the dataset through it, and the import step saves from it and reads
    ''' FileFinYear and imp15ghformtype for the acknowledgement row.
    ''' </summary>
    Friend Import15GHXMLZipObj As New ClsDLImport15GHXMLZipFile
    Private Sub Frm15GHXMLZIPImport_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

    End Sub
#Region "Variables"
    ''' <summary>
    ''' The dataset returned by Get15GHinDataset. Its tables are bound directly to the preview
    ''' grids.
    ''' </summary>
    Private dsShowData As DataSet
    Dim tabSal As New TabPage
    Dim Stt As New StateRevised
    Dim iTime As Long = 0
    Dim CurrOrgId As String = ""
    Dim StCode As String = ""
    Dim EmpType As Integer = 0
    Dim OrgLen As Integer = 0
    Dim TanNo As String = ""
    Dim PrnNo As String = ""
    ''' <summary>
    ''' Set by GetFileInfoAckNo when the header cannot be read. The browse handler checks it
    ''' straight after that call and stops.
    ''' </summary>
    Private bFileInfoError As Boolean = False
    Public fTab As FrmMDI
    Public FormName As String
    ''' <summary>
    ''' Holds "xmlFile" or "zipFile" once the ImportType15GH dialog closes. Any other value ends the
    ''' browse with "No Import Type Found".
    ''' </summary>
    Public ImportGHType As String = ""

#End Region
    ''' <summary>
    ''' The tall header row and wrapped text let long column names show on several lines. Import
    ''' stays disabled until a file has been browsed and loaded.
    ''' </summary>
    Private Sub Frm15GHXMLZIPImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)
        Me.Top = 1
        Me.Left = 1
        Me.DGVMasterDetails.MasterView.TableHeaderRow.Height = 54
        For cnt As Integer = 0 To (DGVMasterDetails.ColumnCount - 1)
            DGVMasterDetails.Columns(cnt).WrapText = True
        Next
        Me.RadPageView1.SelectedPage = Me.PageOrg
        Me.btnImport.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs the whole pre-import path: choose the type, locate the XML, read its header, check the
    ''' organization and any existing acknowledgement, then build and show the preview. Each early
    ''' exit re-enables Close, so the form can still be left after a failure.
    ''' </summary>
    Private Sub BtnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFileBrowse.Click
        Clslogger.LogInfo("Browse Start For Import " & Now)
        Dim filename As String
        Dim sFilename As String
        Try
            Me.BtnClose.Enabled = False
            ' The dialog is modal, so ImportGHType is read only after the user has chosen a type
            ' in it.
            Dim Obj As New ImportType15GH
            Obj.ShowDialog(Me)
            Obj.Dispose()

            Select Case ImportGHType.ToString
                Case "xmlFile"
                    OpenFileDialog1.Filter = "xml File (*.xml)|*.xml"
                    If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        Me.BtnClose.Enabled = True
                        Exit Sub
                    End If

                    filename = OpenFileDialog1.FileName.ToString
                    TextBox1.Text = filename
                    If TextBox1.Text = "" Then
                        Exit Sub
                    End If

                Case "zipFile"
                    OpenFileDialog1.Filter = "ZIP Files (*.zip*)|*.zip"
                    If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        Me.BtnClose.Enabled = True
                        Exit Sub
                    End If
                    filename = OpenFileDialog1.FileName.ToString
                    TextBox1.Text = filename
                    If TextBox1.Text = "" Then
                        Exit Sub
                    End If

                    ' Extracts into a folder named after the ZIP path with its extension removed,
                    ' so C:\data\batch.zip extracts into C:\data\batch.
                    If Directory.Exists(Replace(filename, Path.GetExtension(Path.GetFileName(filename)), "")) = False Then
                        System.IO.Directory.CreateDirectory(Replace(filename, Path.GetExtension(Path.GetFileName(filename)), ""))
                    End If

                    Try
                        Try
                            ' If extraction throws, PolarZIPLight.dll in the startup folder is
                            ' registered silently with regsvr32. Shell waits for that to finish,
                            ' and then extraction is tried once more. A second failure reaches the
                            ' outer Catch, which reports an invalid file and removes the
                            ' extraction folder.
                            ExtractZipFile(filename, True)
                        Catch ex As Exception
                            Clslogger.LogInfo(ex.StackTrace)
                            Try
                                Shell("regsvr32  -s """ & Application.StartupPath & "\PolarZIPLight.dll""", AppWinStyle.MinimizedFocus, True)
                            Catch ex2 As Exception
                                Clslogger.LogInfo(ex2.StackTrace)
                                ShowMessage("We are unable to register some files. So kindly run this application as an administrator.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                                Me.BtnClose.Enabled = True
                                Exit Sub
                            End Try
                            ExtractZipFile(filename, True)
                        End Try
                    Catch
                        ShowMessage("Invalid File !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        Me.BtnClose.Enabled = True
                        System.IO.Directory.Delete(Replace(filename, Path.GetExtension(Path.GetFileName(filename)), ""), True)
                        Exit Sub
                    End Try

                    Try
                        sFilename = Replace(filename, Path.GetExtension(Path.GetFileName(filename)), "")
                        ' Searches every subfolder and keeps the first file with an .xml
                        ' extension. If there is none, filename still names the ZIP, so ReadXml in
                        ' GetFileInfoAckNo fails and the file is reported as invalid.
                        For Each fileSource As String In Directory.GetFiles(sFilename, "*", SearchOption.AllDirectories)
                            Dim str As String = Path.GetExtension(fileSource)
                            If str = ".xml" Then
                                filename = fileSource.ToString
                                Exit For
                            End If
                        Next
                    Catch
                        ShowMessage("Invalid File !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        Me.BtnClose.Enabled = True
                        System.IO.Directory.Delete(Replace(filename, Path.GetExtension(Path.GetFileName(filename)), ""), True)
                        Exit Sub
                    End Try
                Case Else
                    ShowMessage("No Import Type Found !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    Me.BtnClose.Enabled = True
                    Exit Sub
            End Select

            ' Fills s15GHFormType, OrgTanrrr, sRFinyear, QuarterARR and ORIGNALrrr.
            ' CheckImportsFile15GHExist and btnImport_Click both depend on these values.
            Call GetFileInfoAckNo(filename)
            If bFileInfoError Then
                Me.BtnClose.Enabled = True
                Exit Sub
            End If


            ' When IsRevised15GH is false, only files whose FilingType is not "C" are accepted.
            ' When it is true, this check lets both kinds through.
            If IsRevised15GH = False And Import15GHXMLZipObj.Imp15ghFileType <> "Regular" Then
                ShowMessage("Please select as valid regular file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Me.BtnClose.Enabled = True
                Exit Sub
            End If
            Dim currentOrgID As String = ""
            currentOrgID = ""
            currentOrgID = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select Orgid From OrgTDSDetails Where TAN = '" & Import15GHXMLZipObj.tan.ToString.Replace("'", "''") & "'")
            If currentOrgID.Trim.Length > 0 Then
                ' The check uses the organization found for the file's TAN and runs before
                ' CheckImportsFile15GHExist cleans any earlier data.
                If ChkOpenUser(currentOrgID.ToString, strUser, "", "", "") Then
                    ShowMessage("Some users are already working on this organization. So you are able import.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Me.Close()
                    Exit Sub
                End If
            End If
            ' Returns false when the TAN has no organization, when the user declines the
            ' overwrite, or when cleaning fails. In every one of those cases nothing is loaded.
            If CheckImportsFile15GHExist() = False Then
                Me.BtnClose.Enabled = True
                Exit Sub
            End If
            ' The timer runs while the dataset is built and is switched off on each path below: no
            ' dataset, success, or exception.
            Me.Timer1.Enabled = True
            ' A Nothing result means the file could not be loaded. Import then stays disabled.
            Me.dsShowData = Import15GHXMLZipObj.Get15GHinDataset(filename, My.Settings.gCurrentUserID, Me.pbr)

            If dsShowData Is Nothing Then
                Me.BtnClose.Enabled = True
                Me.Timer1.Enabled = False
                Exit Sub
            End If
            Me.btnImport.Enabled = True
            Me.BtnClose.Enabled = True
            DGVOrganization.Rows.Clear()
            ' One summary row describing the organization and period of the file.
            DGVOrganization.Rows.Add(Import15GHXMLZipObj.Orgname.ToString, Import15GHXMLZipObj.FileFinYear.ToString, Import15GHXMLZipObj.FileQuarter.ToString, Import15GHXMLZipObj.tan.ToString)

            Me.DGVMasterDetails.AutoGenerateColumns = True
            Me.DGVMasterDetails.BestFitColumns(CType(62, Telerik.WinControls.UI.BestFitColumnMode))
            ' Hides the key and audit columns, leaving only the data the user needs to check
            ' before importing.
            Me.DGVMasterDetails.DataSource = dsShowData.Tables("DeducteeMaster15GH")
            DGVMasterDetails.Columns("Orgid").IsVisible = False
            DGVMasterDetails.Columns("DeducteeID").IsVisible = False
            DGVMasterDetails.Columns("CreatedBy").IsVisible = False
            DGVMasterDetails.Columns("CreatedOn").IsVisible = False
            DGVMasterDetails.Columns("LastUpdatedBy").IsVisible = False
            DGVMasterDetails.Columns("LastUpdatedOn").IsVisible = False
            DGVMasterDetails.Columns("PanRefNumber").IsVisible = False
            DGVMasterDetails.Columns("AutoNumber").IsVisible = False

            Me.DGVBasicDetails.AutoGenerateColumns = True
            Me.DGVBasicDetails.BestFitColumns(CType(62, Telerik.WinControls.UI.BestFitColumnMode))
            ' The table name depends on the mode: "TableForm15GH" normally, or
            ' "TableForm15GHRevised" when IsRevised15GH is true. The income table follows the same
            ' rule.
            Me.DGVBasicDetails.DataSource = dsShowData.Tables("TableForm15GH" & IIf(IsRevised15GH = True, "Revised", ""))
            DGVBasicDetails.Columns("Orgid").IsVisible = False
            DGVBasicDetails.Columns("DeducteeID").IsVisible = False
            DGVBasicDetails.Columns("Quarter").IsVisible = False
            DGVBasicDetails.Columns("CorrectionType").IsVisible = False
            DGVBasicDetails.Columns("Ifyeslatestassessmentyear").IsVisible = False
            ' The casts assume the dataset typed these columns as dates, so the grid created
            ' date-time columns. The dates then show in the short-date pattern.
            CType(DGVBasicDetails.Columns("DeclarationDate"), Telerik.WinControls.UI.GridViewDateTimeColumn).Format = DateTimePickerFormat.Custom
            CType(DGVBasicDetails.Columns("DeclarationDate"), Telerik.WinControls.UI.GridViewDateTimeColumn).FormatString = "{0:d}"
            CType(DGVBasicDetails.Columns("DeclarationDate"), Telerik.WinControls.UI.GridViewDateTimeColumn).CustomFormat = "d"
            CType(DGVBasicDetails.Columns("IncomePaidDate"), Telerik.WinControls.UI.GridViewDateTimeColumn).Format = DateTimePickerFormat.Custom
            CType(DGVBasicDetails.Columns("IncomePaidDate"), Telerik.WinControls.UI.GridViewDateTimeColumn).FormatString = "{0:d}"
            CType(DGVBasicDetails.Columns("IncomePaidDate"), Telerik.WinControls.UI.GridViewDateTimeColumn).CustomFormat = "d"

            Me.DGVIncomeDetails.AutoGenerateColumns = True
            Me.DGVIncomeDetails.BestFitColumns(CType(62, Telerik.WinControls.UI.BestFitColumnMode))
            Me.DGVIncomeDetails.DataSource = dsShowData.Tables("IncomeDetailsForm15GH" & IIf(IsRevised15GH = True, "Revised", ""))
            DGVIncomeDetails.Columns("Orgid").IsVisible = False
            DGVIncomeDetails.Columns("DeducteeID").IsVisible = False
            DGVIncomeDetails.Columns("DeducteeCode").HeaderText = "DeducteeRefNo"
            DGVIncomeDetails.Columns("FinYear").IsVisible = False
            DGVIncomeDetails.Columns("Quarter").IsVisible = False
            DGVIncomeDetails.Columns("CorrectionType").IsVisible = False
            ' Adds a display-only serial column, numbered 1 to n in the current row order, and
            ' moves it to the first position.
            DGVIncomeDetails.Columns.Add("SrlNo")
            For srlNumber As Int16 = 0 To DGVIncomeDetails.RowCount - 1
                DGVIncomeDetails.Rows.Item(srlNumber).Cells("SrlNo").Value = srlNumber + 1
            Next
            DGVIncomeDetails.Columns.Move(DGVIncomeDetails.Columns("SrlNo").Index, 0)
            pbr.Value = 0
            Me.BtnClose.Enabled = True
            Me.Timer1.Enabled = False
            Clslogger.LogInfo("Browse End For Import " & Now)
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
            Me.btnImport.Enabled = False
            Me.BtnClose.Enabled = True
            Me.Timer1.Enabled = False
        End Try
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the previewed data through Import15GHXMLZipObj. It then writes the file's
    ''' acknowledgement number into AcknowledgementMaster15GH and closes the form.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            Me.BtnClose.Enabled = False
            Clslogger.clearlog()
            Clslogger.LogInfo("Start saving 15GH Import file data --> " & Now)
            If Import15GHXMLZipObj.SaveData(My.Settings.gCurrentUserID, Me.pbr) = True Then
                Dim OrgID As String = ""
                ' This is the organization stored by CheckImportsFile15GHExist during the browse
                ' step.
                OrgID = My.Settings.gCurrentOrgID
                Dim Ackird As String = String.Empty
                If OrgID <> "" Then
                    gCurrentTaNNo = Import15GHXMLZipObj.tan.ToString
                    ' ORIGNALrrr holds the file's AcknowledgeNumber for FilingType "C" and is
                    ' empty otherwise.
                    AckNumber15GH = ORIGNALrrr.ToString
                    Try
                        ' There is one row per organization, financial year and form code, with
                        ' one Acknowledgement column per quarter. When QuarterARR is 3, for
                        ' example, the row's Acknowledgement3 is updated, or a new row with a GUID
                        ' rowid is inserted with only that column filled.
                        Ackird = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select rowid from AcknowledgementMaster15GH where orgid='" & OrgID.ToString.Replace("'", "''") & "' and Finyear=" & CLng(Import15GHXMLZipObj.FileFinYear) & " and FormCode='" & Import15GHXMLZipObj.imp15ghformtype.ToString.Replace("'", "''") & "'")
                        If Ackird.ToString.Trim.Length > 0 Then
                            DataAccessLayer.ClsDLDataManager.executequery("UPDATE AcknowledgementMaster15GH SET Acknowledgement" & QuarterARR & " = '" & Replace(ORIGNALrrr, "'", "''") & "' WHERE orgid='" & OrgID.ToString.Replace("'", "''") & "' and Finyear=" & CLng(Import15GHXMLZipObj.FileFinYear) & " and FormCode='" & Import15GHXMLZipObj.imp15ghformtype.ToString.Replace("'", "''") & "'", True)
                        Else
                            Dim ACKKKKK As String = System.Guid.NewGuid.ToString
                            DataAccessLayer.ClsDLDataManager.executequery("Insert into AcknowledgementMaster15GH (rowid,Orgid,FinYear,FormCode,Acknowledgement" & QuarterARR & ") values('" & ACKKKKK.ToString & "', '" & OrgID.ToString.Replace("'", "''") & "'," & CLng(Import15GHXMLZipObj.FileFinYear) & ",'" & Import15GHXMLZipObj.imp15ghformtype.ToString.Replace("'", "''") & "','" & Replace(ORIGNALrrr, "'", "''") & "')", True)
                        End If
                    Catch exp As Exception
                        ' A failure while writing the acknowledgement is only logged, and the
                        ' success message below is still shown.
                        clsloggerDAL.getErrorMsg(exp)
                    End Try
                Else
                    ShowMessage("Error in Import file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If

                ShowMessage("File has been imported Successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                Me.BtnClose.Enabled = True
                ' Closes and reopens the shared data connection before the form closes.
                DataAccessLayer.ClsDLDataManager.close_connect(True)
                DataAccessLayer.ClsDLDataManager.open_connect()
                Me.pbr.Value = 0
                Me.Close()
                Me.Dispose()
            Else
                ' On a failed save the progress form is closed and the preview form stays open, so
                ' the user can try again or close it.
                My.Forms.FrmProgress.Close()
                ShowMessage("Error in Import", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
            Clslogger.LogInfo("saving completed fvu file data --> " & Now)
            Me.BtnClose.Enabled = True
        Catch ex As Exception
            Me.BtnClose.Enabled = True
            My.Forms.FrmProgress.Close()
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Resolves the organization from the file's TAN and saves it as the current organization in
    ''' settings. It then checks AcknowledgementMaster15GH for the file's year and form code. If a
    ''' row exists, the user must confirm twice before Clean15GHFileDatabase clears the earlier data
    ''' for that quarter. Returns true only when the import may go ahead.
    ''' </summary>
    Private Function CheckImportsFile15GHExist() As Boolean
        Dim resultbool As Boolean = False
        ClsDLImport15GHXMLZipFile.IsOrgExistRevised = False
        Dim result As String = ""
        gCurrentTaNNo = ""
        ' The TAN comes from the file header. Without a match there is no organization to import
        ' into, and false is returned.
        result = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select orgid from OrgTDSDetail where Tan='" & OrgTanrrr.ToString.Replace("'", "''") & "' ")
        If result <> "" Then
            My.Settings.gCurrentOrgID = result.ToString()
            My.Settings.Save()
        ElseIf result = "" Then
            ShowMessage("File TAN is not match selected organization TAN", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            resultbool = False
            Return resultbool
        End If
        gCurrentFinyear = sRFinyear

        RevisedQtr = QuarterARR
        Dim Query As String = ""
        ' When QuarterARR is 2, for example, this selects FinYear, FormCode, Acknowledgement2 and
        ' the literal 'Q2' as Quarter.
        Query = " Select FinYear, FormCode, Acknowledgement" & QuarterARR & " ,'Q" & QuarterARR & "' as [Quarter] "
        Query += " from  AcknowledgementMaster15GH  "
        Query += " where Orgid='" & result.Replace("'", "''") & "' and FinYear =" & CLng(gCurrentFinyear) & " "
        Query += " and FormCode='" & Replace(s15GHFormType, "'", "''") & "' "
        Dim rdr As OleDbDataReader = DataAccessLayer.ClsDLDataManager.getDataReader(Query)
        Try
            rdr.Read()
            Dim quarterSearch As String = ""
            quarterSearch = "Q" & QuarterARR
            If rdr.HasRows Then
                RevisedQtr = QuarterARR
                ' Both acknowledgement globals take the stored number for this quarter, which may
                ' be empty if that quarter was never imported.
                sRevisedAckno = rdr.Item(2).ToString()
                sPreviousAckno = rdr.Item(2).ToString()
                ' Column 3 is the literal built from QuarterARR, so it always equals
                ' quarterSearch. FormCode was already filtered on s15GHFormType, so a found row
                ' passes this test.
                If rdr.Item(3).ToString = quarterSearch And rdr.Item(1).ToString = s15GHFormType Then
                    sRevisedAckno = rdr.Item(2).ToString()
                    If ShowMessage("Your data will be overwrite after import " & vbCrLf & vbCrLf & "do you want to continue?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                        If ShowMessage("It will delete your previous file and import it again", MessageBoxButtons.OKCancel, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.OK Then
                            ' When cleaning returns false, execution falls through to the final
                            ' Return with resultbool still false.
                            If Clean15GHFileDatabase(My.Settings.gCurrentOrgID, quarterSearch, gCurrentFinyear, s15GHFormType) = True Then
                                resultbool = True
                                Return resultbool
                            End If
                        Else
                            ' Declining either prompt closes the whole form and returns false.
                            Me.Close()
                            resultbool = False
                            ClsDLImport15GHXMLZipFile.IsOrgExistRevised = False
                            Return resultbool
                        End If
                    Else
                        Me.Close()
                        resultbool = False
                        ClsDLImport15GHXMLZipFile.IsOrgExistRevised = False
                        Return resultbool
                    End If
                End If
            Else
                ' With no row for this year and form, cleaning is still attempted. Its result is
                ' ignored and the import is allowed.
                If Clean15GHFileDatabase(My.Settings.gCurrentOrgID, quarterSearch, gCurrentFinyear, s15GHFormType) = True Then
                End If
                resultbool = True
            End If
        Catch ex As Exception
            ' An exception shows its message, and the function returns whatever resultbool held at
            ' that point.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Finally
            ' The reader is closed on every path, including the early Returns above.
            If rdr IsNot Nothing Then rdr.Close()
        End Try
        Return resultbool
    End Function

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Adds WS_EX_COMPOSITED to the window's extended style, so Windows paints the form and its
        ' child controls double-buffered, which reduces flicker.
        Dim styleCode As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        styleCode = styleCode Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, styleCode)
    End Sub
    Private Sub DGVBasicDetails_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DGVBasicDetails.ContextMenuOpening
        ' Suppresses the context menu only on row header cells. Data cells keep their normal menu.
        ' The three handlers below do the same for the other grids.
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DGVMasterDetails_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DGVMasterDetails.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DGVOrganization_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DGVOrganization.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DGVIncomeDetails_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DGVIncomeDetails.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the XML into a DataSet whose tables are inferred from element names, and takes the
    ''' header values from the first row of the relevant tables. Any read or lookup failure sets
    ''' bFileInfoError and reports the file as invalid.
    ''' </summary>
    Private Sub GetFileInfoAckNo(ByVal sFileName As String)
        Dim DSx As New DataSet
        bFileInfoError = False
        Try
            DSx.ReadXml(sFileName)
            If DSx.Tables.Count > 0 Then
                For Each dx As DataTable In DSx.Tables
                    Dim str1 As String = ""
                    Select Case dx.TableName.ToString()
                        Case "Form_Details"

                            ' Characters 4 to 6 of FormName become the form code, so a name such
                            ' as "Form15H" gives "15H". This code is used as FormCode in the
                            ' acknowledgement and clean-up queries.
                            s15GHFormType = IIf(dx.Rows(0).Item("FormName").ToString().Length > 0, dx.Rows(0).Item("FormName").ToString().Substring(4, 3), "")
                            FormName = dx.Rows(0).Item("FormName").ToString()

                        ' The 15G and 15H detail tables carry the same header columns, so one
                        ' branch reads both.
                        Case "Form15GDtls", "Form15HDtls"
                            OrgTanrrr = dx.Rows(0).Item("TAN").ToString()
                            Import15GHXMLZipObj.tan = OrgTanrrr
                            sRFinyear = dx.Rows(0).Item("FinancialYr").ToString()


                            ' Maps "Q1" through "Q4" to 1 through 4. QuarterARR names the
                            ' Acknowledgement column and the quarter to clean. Any other value
                            ' leaves QuarterARR as it was before.
                            Select Case dx.Rows(0).Item("Quarter").ToString()
                                Case "Q1"
                                    QuarterARR = 1
                                Case "Q2"
                                    QuarterARR = 2
                                Case "Q3"
                                    QuarterARR = 3
                                Case "Q4"
                                    QuarterARR = 4
                            End Select
                            ' FilingType "C" marks a correction. Its AcknowledgeNumber is kept and
                            ' the file is treated as Revised. Any other filing type is Regular,
                            ' with no acknowledgement carried over.
                            If dx.Rows(0)("FilingType").ToString() = "C" Then
                                ORIGNALrrr = dx.Rows(0).Item("AcknowledgeNumber").ToString()
                                PREVIOUSrrr = dx.Rows(0).Item("AcknowledgeNumber").ToString()

                                Import15GHXMLZipObj.Imp15ghFileType = "Revised"
                                OImp15ghFileType = "Revised"
                            Else
                                ORIGNALrrr = ""
                                Import15GHXMLZipObj.Imp15ghFileType = "Regular"
                                OImp15ghFileType = "Regular"
                            End If
                    End Select
                Next
            End If
        Catch ex As Exception
            ShowMessage("Invalid File !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            bFileInfoError = True
            ' For ZIP imports, deletes the directory named by this path with its extension
            ' removed.
            If ImportGHType = "zipFile" Then
                System.IO.Directory.Delete(Replace(sFileName, Path.GetExtension(Path.GetFileName(sFileName)), ""), True)
            End If
            Exit Sub
        End Try
        DSx = Nothing
    End Sub

End Class
