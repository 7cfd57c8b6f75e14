' Lets the user pick a caret-delimited consolidated return file, checks it against the
' organization, TAN, year, form and quarter currently selected, and then opens frmRevisedM on it.
' The OK handler reads the file, requires an "FH^" marker, and calls CheckCompareImportsFileExits.
' Only a False result from that function lets the handler read the batch header, publish the path
' through CompareFilePath and hide the MDI form. The check shares global state (gCurrentFinyear,
' gCurrentFormCode, My.Settings.gCurrentOrgID, OrgTanrrr) with the rest of the program. When the
' user accepts a switch or an import, it rewrites that state and jumps back to LogintoNewOrg to
' check again.
Option Compare Text
Imports System.Data.OleDb
Imports System.IO
Public Class Dialog2
    Dim InvalidFile As Boolean = False
    ''' <summary>
    ''' Filled by the OK handler from the batch header, along with PrnNo;
    ''' CheckCompareImportsFileExits declares its own local TanNo, which hides this field inside
    ''' that function.
    ''' </summary>
    Dim TanNo As String = ""
    Dim PrnNo As String = ""
    ''' <summary>
    ''' MDI parent handed to frmRevisedM and hidden once a file is accepted; it must be assigned
    ''' before OK is clicked, because the OK handler reads its members without a null check.
    ''' </summary>
    Public fTab As FrmMDI

    Public Sub New()
        InitializeComponent()
        ' Reads the current extended style and ORs in WS_EX_COMPOSITED, so the existing bits are
        ' kept and the window paints with composited double buffering.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Label2.Text = ""
        Label2.Refresh()
        Dim strFileName As String = String.Empty
        Dim SLine1 As String = String.Empty
        ' When IsRevised15GH is set, the dialog closes at once and no file is chosen.
        If IsRevised15GH Then
            Me.Close()
            Exit Sub
        End If
        Dim oReader As StreamReader = Nothing
        OpenFileDialog1.Filter = "*.tds|*.TDS|*.Txt|*.txt|*.fvu|*.Fvu"
        ' Prefills the dialog with the current TAN followed by a wildcard, so matching files are
        ' offered first.
        OpenFileDialog1.FileName = gCurrentTaNNo & "*.tds"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        strFileName = OpenFileDialog1.FileName.ToString()
        TextBox3.Text = strFileName
        If TextBox3.Text = "" Then Exit Sub
        Dim Sline As String
        ' The whole text is searched for the "FH^" file-header marker before any structured
        ' parsing.
        Sline = System.IO.File.ReadAllText(strFileName)
        If Sline.Contains("FH^") = False Then
            ShowMessage("Wrong file selected.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        If System.IO.File.Exists(strFileName) = False Then
            ShowMessage("Please enter any valid File", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        LastColVal = ""
        RETURNACKNOWLEDGEMENTNO(strFileName, True)
        ' True means the stored records are missing, the user declined a switch or import, or the
        ' file did not match; clearing CompareFilePath leaves no path from an earlier selection.
        If CheckCompareImportsFileExits(strFileName) = True Then
            CompareFilePath = ""
            Exit Sub
        End If

        oReader = New System.IO.StreamReader(strFileName)

        Dim fs, a
        fs = CreateObject("Scripting.FileSystemObject")
        a = fs.OpenTextFile(strFileName, 1)
        a.ReadAll()
        a.Close()

        Dim ChildFile() As String
        Dim BatchFile() As String

        ' The first line is the file header and the second the batch header; each is split on
        ' carets into fields.
        SLine1 = oReader.ReadLine()
        ChildFile = SLine1.Split("^")

        Select Case SLine1.IndexOf("FH")
            Case Is > 0
                If ChildFile.Length > 17 Then
                End If
        End Select

        SLine1 = oReader.ReadLine
        BatchFile = SLine1.Split("^")
        ' IndexOf > 0 needs "BH" after the first character, as in "2^BH^...", where it is at index
        ' 2. Field 12 is taken as the TAN; PrnNo uses field 8 unless that field is blank after
        ' trimming, in which case it uses field 7.
        Select Case SLine1.IndexOf("BH")
            Case Is > 0
                TanNo = BatchFile(12).ToString
                If Len(BatchFile(8).ToString.Trim) = 0 Then
                    PrnNo = BatchFile(7).ToString
                Else
                    PrnNo = BatchFile(8).ToString
                End If
        End Select

        oReader.Close()
        InvalidFile = False

        ' The path is handed over through the shared CompareFilePath, and fTab is passed before
        ' frmRevisedM is shown; this dialog then closes and focus moves to the revised form.
        CompareFilePath = strFileName
        frmRevisedM.fTab = fTab
        fTab.Visible = False
        fTab.MaximizeBox = True
        frmRevisedM.Show()
        Me.Close()
        frmRevisedM.Focus()

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        ' Closes only when DialogResult already equals Cancel at the moment of the click.
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Clears the status label, hides the import panel and gives TextBox1 the form's background
    ''' colour.
    ''' </summary>
    Private Sub Dialog1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        Label2.Text = ""
        pnlImportFVU.Visible = False
        Label2.Refresh()
        TextBox1.BackColor = Me.BackColor
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            ' Checks for a connection before launching the portal page in the default browser; any
            ' exception is reported through getErrorMsg and logged.
            If IsConnectionAvailable() = False Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            System.Diagnostics.Process.Start("https://www.tdscpc.gov.in/en/deductor-home.html")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True to stop the opening (no stored records, user declined, wrong file) and False
    ''' when the file matches the selection and its acknowledgement row is found.
    ''' </summary>
    Private Function CheckCompareImportsFileExits(strFileName As String) As Boolean
        pnlImportFVU.Visible = False
        Dim IsChange As Boolean = False
        Dim CheckData As DataTable = New DataTable
        Dim query As String = "select * from TDSRevisedDataFile"
        CheckData = DataAccessLayer.ClsDLDataManager.getTable(query, True, False)
        ' An empty TDSRevisedDataFile table ends the check at once with True.
        If CheckData.Rows.Count <= 0 Then ShowMessage("Please import your .TDS file again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing) : Return True
' Jump target: after the globals change, the filter query is rebuilt from the new values before
' comparing again.
LogintoNewOrg:
        Dim sSQL As String = ""
        sSQL = " Select OrgDate, PrevDate, RegularAcknowNo, PreviousAcknowNO, Quarter FROM TDSRevisedDataFile  "
        ' Single quotes are doubled inside string literals; FinYear is numeric and unquoted, and
        ' the quarter is prefixed with "Q", so a QuarterARR of 3 becomes 'Q3'.
        sSQL += " where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and FinYear =" & gCurrentFinyear & " and Quarter = 'Q" & QuarterARR & "' "
        sSQL += " and FormCode='" & Replace(gCurrentFormCode, "'", "''") & "' and TanNo='" & OrgTanrrr.ToString.Replace("'", "''") & "' "
        ' The reader is only opened and closed here; the same sSQL is run again further down when
        ' the acknowledgement numbers are needed.
        Dim reader As OleDbDataReader = DataAccessLayer.ClsDLDataManager.getDataReader(sSQL)
        If reader IsNot Nothing Then reader.Close()

        Dim OrgName As String = ""
        Dim OrgId As String = ""
        Dim Quarter As String = ""
        Dim FileDate As String = ""
        Dim TanNo As String = ""
        Dim FormCode As String = ""
        Dim strCurrentConso As String = ""
        Dim strSeletedConso As String = ""

        Dim oReader As Object
        Dim Sline As Object = New StreamReader(strFileName)
        oReader = Sline.ReadLine
        Dim ChildFile() As String = oReader.Split("^")
        If oReader.IndexOf("FH") > 0 Then
            oReader = Sline.ReadLine
            Dim BatchFile() As String = oReader.Split("^")
            If oReader.IndexOf("BH") > 0 Then
                ' Batch header fields used: 18 organization name, 4 numeric form code, 16 file
                ' date, 17 quarter, 12 TAN.
                OrgName = BatchFile(18)
                FormCode = BatchFile(4)
                FileDate = BatchFile(16)
                Quarter = BatchFile(17)
                TanNo = BatchFile(12)
                Dim sForm_Code As String = FormCode
                ' Maps numeric form codes to form names, so "140" becomes "26Q"; any other code is
                ' kept as it is.
                Select Case sForm_Code
                    Case "138"
                        FormCode = "24Q"
                    Case "140"
                        FormCode = "26Q"
                    Case "144"
                        FormCode = "27Q"
                    Case "143"
                        FormCode = "27EQ"
                End Select
                ' The first four characters of the file date serve as the year in both the summary
                ' text and the queries.
                strSeletedConso = "Selected Conso : " & OrgName & " - " & FileDate.Substring(0, 4) & " - " & FormCode & " - " & Quarter
                strCurrentConso = "Selected Options : " & gCurrentOrgName & " - " & gCurrentFinyear & " - " & gCurrentFormCode & " - Q" & gCurrentQuarter
            End If
        End If
        Sline.Close()
        Try
            Dim sOrgIdSQL As String = " Select TOP 1 OrgID from TDSRevisedDataFile  "
            sOrgIdSQL += " where OrgName='" & OrgName.Replace("'", "''") & "' and FinYear =" & Val(FileDate.Substring(0, 4)) & " and Quarter = '" & Quarter.Replace("'", "''") & "' "
            sOrgIdSQL += " and FormCode='" & FormCode.Replace("'", "''") & "' and TanNo='" & TanNo.Replace("'", "''") & "'"
            ' Looks up the file's organization by name, year, quarter, form and TAN. Any failure
            ' falls back to "": no row (ToString on Nothing) or a file date shorter than four
            ' characters.
            OrgId = DataAccessLayer.ClsDLDataManager.GetScalarValue(sOrgIdSQL).ToString
        Catch ex As Exception
            OrgId = ""
        End Try

        Dim msg As String = ""
        Dim IsCheckReImport As Integer = Selectquarter()
        ' A different organization ID, a different TAN, or a ticked re-import box leads to the
        ' import or switch prompts.
        If My.Settings.gCurrentOrgID <> OrgId Or TanNo <> OrgTanrrr.ToString.Trim Or ReturnType.chkReImportConso.Checked = True Then
            IsChange = True
            '' Consolidated FIle Not Import in Database
            If OrgId.Trim = "" Or ReturnType.chkReImportConso.Checked = True Then
                msg = "Selected Conso Organization data is not in Databse." & vbNewLine & "Do you want to import selected Conoso file?" & vbNewLine & "This may take some time to import data"
                If ReturnType.chkReImportConso.Checked = True Then
                    msg = "Selected Conso data will be re-import in Databse." & vbNewLine & "Do you want to import selected Conoso file?" & vbNewLine & "This may take some time to import data"
                End If
                If ShowMessage(strSeletedConso & vbNewLine & strCurrentConso & vbNewLine & vbNewLine & msg, MessageBoxButtons.YesNo, "Different Conso File Selection ... ", MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    Dim ObjImportFVU As New FrmFVUImport
                    ObjImportFVU.BtnFileBrowseImportProcess(strFileName)
                    ObjImportFVU.Button1_Click(ObjImportFVU.Button1, Nothing)
                    fillRaddataGridView(FrmMDI.DgvOrg, "", "", False, "")
                    FrmMDI.Refresh()

                    ReturnType.chkReImportConso.Checked = False
                    gCurrentFinyear = CheckNumericValue(FileDate.Substring(0, 4))
                    gCurrentFormCode = FormCode
                    ' GQuarter is stored zero-based, so "Q3" in the file gives 2, while
                    ' gCurrentQuarter keeps 3.
                    My.Settings.GQuarter = CheckNumericValue(Quarter.Replace("Q", "")) - 1
                    My.Settings.Save()
                    gCurrentQuarter = CheckNumericValue(Quarter.Replace("Q", ""))
                    Try
                        ' After the import, OrgID is looked up again by name and TAN only, because
                        ' the import may have just created the row.
                        OrgId = DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT TOP 1 OrgID from TDSRevisedDataFile where OrgName='" & OrgName.Replace("'", "''") & "' AND TanNo='" & TanNo.Replace("'", "''") & "'").ToString
                    Catch ex As Exception
                        OrgId = ""
                    End Try

                    My.Settings.gCurrentOrgID = OrgId
                    My.Settings.Save()
                    OrgTanrrr = TanNo
                    GoTo LogintoNewOrg
                Else
                    Return IsChange
                End If
            Else
                ' The organization is stored but differs from the selection; Yes adopts the file's
                ' year, form, quarter, organization and TAN and checks again.
                msg = "Selected Conso Organization is different." & vbNewLine & "Do you want to change your selection and continue open as Conoso slected?"
                If ShowMessage(strSeletedConso & vbNewLine & strCurrentConso & vbNewLine & vbNewLine & msg, MessageBoxButtons.YesNo, "Different Conso File Selection ... ", MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    gCurrentFinyear = CheckNumericValue(FileDate.Substring(0, 4))
                    gCurrentFormCode = FormCode
                    My.Settings.GQuarter = CheckNumericValue(Quarter.Replace("Q", "")) - 1
                    My.Settings.Save()
                    gCurrentQuarter = CheckNumericValue(Quarter.Replace("Q", ""))
                    My.Settings.gCurrentOrgID = OrgId
                    My.Settings.Save()
                    OrgTanrrr = TanNo
                    GoTo LogintoNewOrg
                Else
                    Return IsChange
                End If
            End If
        Else
            ' Same organization: the quarter from Selectquarter, the year and the form must also
            ' match before the acknowledgement row is read.
            If IsCheckReImport = QuarterARR And gCurrentFinyear = sRFinyear And gCurrentFormCode = SFormCode Then
15:             Label2.ForeColor = Color.Maroon
                gCurrentFinyear = sRFinyear
                StrCmbFormCode = SFormCode
                RevisedQtr = QuarterARR
                Try
                    reader = DataAccessLayer.ClsDLDataManager.getDataReader(sSQL)
                    reader.Read()
                    If reader.HasRows Then
                        StrCmbFormCode = SFormCode
                        RevisedQtr = QuarterARR
                        ' Item indexes follow the column order of sSQL: 2 is RegularAcknowNo and 3
                        ' is PreviousAcknowNO.
                        sRevisedAckno = reader.Item(2).ToString
                        sPreviousAckno = reader.Item(3).ToString
                        Dim sQtrNo As String = ""
                        sQtrNo = "Q" & QuarterARR
                        sRevisedAckno = reader.Item(2).ToString
                        Label2.Text = "Consolidated TDS/TCS file is as on " & Trim(sOFilingDate) & " "
                        Label2.Refresh()
                        IsChange = False
                        ' A match closes this dialog and returns False, so the OK handler goes on
                        ' to open the revised form.
                        Me.Close()
                    Else
                        Label2.Text = ""
                        ' No matching acknowledgement row means the file does not belong to the
                        ' stored return, so True is returned.
                        ShowMessage("Wrong File Selection ... ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Label2.Refresh()
                        IsChange = True
                    End If
                Catch ex As Exception
                    ' IsChange is still False when this path runs, so the caller continues after
                    ' the message.
                    ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Finally
                    If reader IsNot Nothing Then reader.Close()
                End Try
            Else
                ' Year, form or quarter differ for the same organization; Yes adopts the file's
                ' values and checks again, No returns True.
                Label2.Text = ""
                Label2.Refresh()
                IsChange = True
                msg = "Do you want to change your selection and continue open as Conoso slected?"
                If ShowMessage(strSeletedConso & vbNewLine & strCurrentConso & vbNewLine & vbNewLine & msg, MessageBoxButtons.YesNo, "Different Conso File Selection ... ", MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    gCurrentFinyear = CheckNumericValue(FileDate.Substring(0, 4))
                    gCurrentFormCode = FormCode
                    My.Settings.GQuarter = CheckNumericValue(Quarter.Replace("Q", "")) - 1
                    My.Settings.Save()
                    gCurrentQuarter = CheckNumericValue(Quarter.Replace("Q", ""))
                    My.Settings.gCurrentOrgID = OrgId
                    My.Settings.Save()
                    OrgTanrrr = TanNo
                    GoTo LogintoNewOrg
                Else
                    Return IsChange
                End If

            End If
        End If

        Return IsChange
    End Function
End Class
