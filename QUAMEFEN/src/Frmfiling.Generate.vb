' Handles the generate command: it checks registration, asks for the person responsible, resets
' the result tabs and builds the return files through FillingObject.GenerateFiles, either with a
' CSI file the user picks (manual mode) or one reused from the startup folder or fetched through
' the download dialog (auto mode). The later steps treat screatedtextfile as the output folder and
' look in it for HTML named after sreturnform: a valid page, an error page or a warning page. For
' later financial years, the error page is rewritten first so each error description becomes a
' link carrying record details parsed from the generated .txt file. A valid result is zipped, and
' it can open the review form when auto-review is on. Auto mode falls back to manual mode by
' jumping back to the ReDownload label.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.OleDb
Imports System.IO
Imports GenricClass.Clispl
Imports LicenseModule.LicenseValidation
Imports Newtonsoft.Json
Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text.RegularExpressions
Imports System.ComponentModel

Partial Public Class Frmfiling
    Inherits Telerik.WinControls.UI.RadForm

#Region "Variable"

#End Region

    Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        If bRegisteredUser = False Then
            frmDemo.ShowDialog()
            Exit Sub
        End If

        UpdatePanRefNo()

        If bRegisteredUser = False And Not ToolStripComboBoxQuarter.Text = "Q1" And gCurrentFinyear = 2020 Then
            ShowMessage("Generation is not available for other than Q1.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        If ToolStripComboBoxQuarter.Text = "Q4" And gCurrentFinyear = 2019 And gCurrentFormCode = "24Q" Then
            ShowMessage("You are requested to check exemption details and other than salary income details" & vbCrLf & _
        "(House property income and other income details) for these changes in Annexure II" & vbCrLf & _
        "before generating TDS return.", System.Windows.Forms.MessageBoxButtons.OK, sProdName, _
        System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        End If

        Dim csifile As String
        csifile = ""

        ' FromFVU is set back to False only at the very end of the handler, after the result loop
        ' has finished.
        FromFVU = True 'when form validation is clicked then Selection of persone responsible shows first then validation happens
        If FindJava() = False Then Exit Sub
        Dim id As String = ""
        SelectPersonResponsible.oid = Orgid
        CloseJavaUtility()
        ' Two jar files in the startup folder are deleted if present before generation starts.
        If System.IO.File.Exists(Application.StartupPath & "\bcprov-jdk14-141.jar") Then
            System.IO.File.Delete(Application.StartupPath & "\bcprov-jdk14-141.jar")
        End If
        If System.IO.File.Exists(Application.StartupPath & "\pdfbox-app-1.8.8.jar") Then
            System.IO.File.Delete(Application.StartupPath & "\pdfbox-app-1.8.8.jar")
        End If
        ' PRID is read right after the modal dialog closes. An empty value is caught at the auth
        ' check below, after the result tabs have been cleared.
        SelectPersonResponsible.ShowDialog(Me)
        id = SelectPersonResponsible.PRID

        auth = id

        ' The setting decides the branch below. Isauto can later be forced to False when no usable
        ' CSI file is obtained.
        AutoCSI = My.Settings.GsAutoCsi
        If AutoCSI = True Then
            Isauto = True
        Else
            Isauto = False
        End If
        ConfigureODBC()

' Jump target used by auto mode when no CSI file path was obtained. Coming back here with Isauto
' False re-runs the tab and button reset and then takes the manual branch.
ReDownload:
        LblValidIndicator.Text = ""
        If TabControl1.Pages.Contains(TabPage1) Then
            TabControl1.Pages.Remove(TabPage1)
        End If
        If TabControl1.Pages.Contains(TbPageWarning) Then
            TabControl1.Pages.Remove(TbPageWarning)
        End If
        If TabControl1.Pages.Contains(TbPageReview) Then
            TabControl1.Pages.Remove(TbPageReview)
        End If

        ' Navigating to an empty address clears the previous result page before a new run.
        WebBrowser1.Navigate("")
        ToolStripButton4.Enabled = False
        ToolStripButton5.Enabled = False
        TstrPrintWarningPage.Enabled = False

        ' Exits when no person responsible was chosen. This happens before the command bar is
        ' disabled, so the bar stays usable.
        If Trim(auth) = "" Then
            Exit Sub
        End If
        ' The command bar stays disabled while files are generated. Each manual exit path and both
        ' branch ends turn it back on.
        RadCommandBar1.Enabled = False
        WebBrowser1.Visible = False
        screatedtextfile = ""


        If Isauto = False Then
            Try



                ' The filing object is rebuilt on every run from the current organisation, year,
                ' quarter and form, so earlier runs leave no state in it.
                FillingObject = New DataAccessLayer.ClsDLFilling(Orgid, finyear, qtr, sreturnform, False)


                If ShowMessage("Do you wish to choose CSI file", System.Windows.Forms.MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then

                    Using op As OpenFileDialog = New OpenFileDialog

                    op.Filter = "Csi Files(*.csi)|*.csi"
                    ' Pre-fills the dialog with the current TAN followed by a wildcard, so
                    ' matching CSI files are listed first.
                    op.FileName = gCurrentTaNNo & "*"
                    If op.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        ' IndexOf returns -1 when ".csi" is absent, so a name such as
                        ' "C:\data\x.txt" gives -1 and is rejected with a message. A name starting
                        ' with ".csi" gives 0 and is rejected too.
                        If op.FileName.IndexOf(".csi", StringComparison.OrdinalIgnoreCase) < 1 Then
                            If op.FileName = "" Then
                                Cursor = Cursors.Default
                                RadCommandBar1.Enabled = True
                                Exit Sub
                            Else
                                Cursor = Cursors.Default
                                ShowMessage("Wrong file selected, Please select Correct file with .csi extension", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                                RadCommandBar1.Enabled = True
                                Exit Sub
                            End If
                        End If
                        ' Kept in csifilename2 so the review form opened later receives the same
                        ' CSI path.
                        csifilename2 = op.FileName
                        ' If the user cancels the file dialog, nothing is generated and
                        ' screatedtextfile stays empty, so the result loop exits at once.
                        FillingObject.GenerateFiles(id, screatedtextfile, op.FileName, "")
                        filepath = screatedtextfile
                    End If
                    End Using
                Else
                    ' Choosing No generates without a CSI file. A failure here is shown three
                    ' times (full text, message, stack trace) and is not rethrown.
                    Try
                        FillingObject.GenerateFiles(id, screatedtextfile, "", "")
                        filepath = screatedtextfile
                    Catch ex As Exception
                        ShowMessage(ex.ToString, System.Windows.Forms.MessageBoxButtons.OK, "", MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                        ShowMessage(ex.Message, System.Windows.Forms.MessageBoxButtons.OK, "", MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                        ShowMessage(ex.StackTrace, System.Windows.Forms.MessageBoxButtons.OK, "", MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                    End Try
                End If

                ' A one-second pause and message pumping around ReclaimMemory let the UI repaint
                ' after generation.
                Threading.Thread.Sleep(1000)
                System.Windows.Forms.Application.DoEvents()
                ReclaimMemory()
                System.Windows.Forms.Application.DoEvents()
                RadCommandBar1.Enabled = True

            Catch ex As Exception
                ShowMessage("Error in genarating Files", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                Clslogger.LogInfo(ex)
                ' The extra log entry is written only when the exception text matches this exact
                ' path-format message.
                If ex.Message.ToString() = "The given path's format is not supported." Then

                    Clslogger.LogInfo("Organization Name may contain special character,Special character should not be there, Kindly Check")
                End If
            End Try
            RadCommandBar1.Enabled = True
        ElseIf Isauto = True Then
RedAuto:
            Try

                Try

                    FillingObject = New DataAccessLayer.ClsDLFilling(Orgid, finyear, qtr, sreturnform, False)
                    Dim newstTime As Integer
                    If FrmMDI.CmbFinYear.SelectedIndex = 0 Then
                        newstTime = 0
                    ElseIf FrmMDI.CmbFinYear.SelectedIndex = 1 Then
                        newstTime = 0
                    ElseIf FrmMDI.CmbFinYear.SelectedIndex = 2 Then
                        newstTime = 1
                    ElseIf FrmMDI.CmbFinYear.SelectedIndex = 3 Then
                        newstTime = 2
                    End If
                    Dim csifilename As System.String = ""
                    ' The TAN is looked up for the organisation stored in settings. It names the
                    ' cached CSI file, so TAN value T gives "<startup>\T.csi".
                    Dim Str As String = ReturnQueryStr("TAN", My.Settings.gCurrentOrgID, "", "", "", "", False, "")
                    Dim sTAN As String = GetScalarValue(Str)

                    ' A cached CSI file is reused and the download dialog is skipped, but only
                    ' when its text does not contain "Error".
                    If System.IO.File.Exists(String.Format("{0}\{1}.csi", Application.StartupPath.ToString, sTAN)) Then
                        csifilename = String.Format("{0}\{1}.csi", Application.StartupPath.ToString, sTAN)
                        Dim newcontent As String = System.IO.File.ReadAllText(csifilename)
                        If newcontent.Contains("Error") = False Then
                            GoTo CsiSelected
                        End If
                    End If
' The download dialog reopens as long as it reports a non-empty fromdateReSet, with a 200 ms pause
' between tries. The values are read from frmCSIDownload's shared members, not from the csiForm
' instance.
GoToFROMDATE:
                    Dim csiForm As New frmCSIDownload(Me.Name, "CSI", ToolStripComboBoxQuarter.Text.Trim, 0)
                    Dim fromdateReSet As String
                    Dim todateReSet As String
                    csiForm.ShowDialog(Me)
                    csifilename = frmCSIDownload.CSIFileName
                    fromdateReSet = frmCSIDownload.fromdateReSet
                    todateReSet = frmCSIDownload.todateReSet
                    csiForm.Dispose()
                    If fromdateReSet <> "" Then
                        System.Threading.Thread.Sleep(200)
                        GoTo GoToFROMDATE
                    End If
' Reached both from the cached-file path and after the download dialog. csifile is recorded here
' so the catch below can delete it.
CsiSelected:
                    csifile = csifilename
                    csifilename2 = csifilename

                    ' The check is case-sensitive and finds "csi" anywhere in the path. An empty
                    ' name gives -1, which shows the notice, re-enables the buttons, switches to
                    ' manual mode and restarts at ReDownload.
                    If csifilename.IndexOf("csi") < 1 Then
                        FrmCsiMsg.ShowDialog()
                        ToolStripButton4.Enabled = True
                        ToolStripButton5.Enabled = True
                        ToolStripButton6.Enabled = True
                        TstrPrintWarningPage.Enabled = True
                        RadCommandBar1.Enabled = True
                        Isauto = False
                        GoTo ReDownload
                    End If

                    FillingObject.GenerateFiles(id, screatedtextfile, csifilename, "")
                    filepath = screatedtextfile
                    Threading.Thread.Sleep(1000)
                    System.Windows.Forms.Application.DoEvents()
                    ReclaimMemory()
                    System.Windows.Forms.Application.DoEvents()
                    RadCommandBar1.Enabled = True
                Catch ex As Exception
                    ShowMessage("Error in genarating Files", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                    Clslogger.LogInfo(ex)
                    ' On failure the CSI file in use is deleted, so a bad cached file is not
                    ' reused on the next run. If the failure came before csifile was set, it is
                    ' still empty and no file is deleted.
                    Try
                        If IO.File.Exists(csifile) Then
                            IO.File.Delete(csifile)
                        End If
                    Catch ex1 As Exception
                        Clslogger.LogInfo(ex1)
                    End Try
                End Try

            Finally
            End Try
            Application.DoEvents()
            RadCommandBar1.Enabled = True
        End If
EndofFunc:

        ' For later financial years sreturnform is overwritten with a numeric code, and the result
        ' file names below use that code. On a later run the code already stored matches no Case
        ' and stays as it is.
        If gCurrentFinyear >= 2026 Then

            Select Case sreturnform
                Case "24Q"
                    sreturnform = "138"
                Case "26Q"
                    sreturnform = "140"
                Case "27Q"
                    sreturnform = "144"
                Case "27EQ"
                    sreturnform = "143"
            End Select

        End If

        Dim isValidated As Boolean = False

        ' Polls the output folder. If none of the three result pages exists, isValidated stays
        ' False and the loop repeats, pumping events, until a page appears or IsPageClose is set.
        Do

            ' An empty output folder means generation produced nothing, so the handler ends
            ' without showing any result.
            If screatedtextfile = "" Then

                Exit Sub

            ElseIf System.IO.File.Exists(screatedtextfile & "\" & sreturnform & ".html") Then

                Try
                    isValidated = True
                    If TabControl1.Pages.Contains(TabPage1) = False Then
                        TabControl1.Pages.Add(TabPage1)
                    End If
                    LblValidIndicator.ForeColor = Color.Black
                    LblValidIndicator.Text = "Valid File Generated"
                    ReclaimMemory()
                    WebBrowser1.Visible = True
                    ToolStripButton4.Enabled = True
                    ToolStripButton5.Enabled = True
                    ToolStripButton6.Enabled = True
                    WebBrowser1.Navigate(screatedtextfile & "\" & sreturnform & ".html")
                    If Isauto = True Then
                        filepath = screatedtextfile
                    End If
                    ' Layout and display errors are swallowed, so they never stop the zip step
                    ' that follows.
                    Try

                        TabControl1.SelectedPage = TabPage1
                        TabControl1.SelectedPage.BringToFront()
                        TabControl1.SelectedPage.Focus()

                        Application.DoEvents()
                        WebBrowser1.PerformLayout()
                        WebBrowser1.BringToFront()
                        WebBrowser1.ResumeLayout()
                        Application.DoEvents()
                        TabControl1.SelectedPage.ResumeLayout(True)

                        Application.DoEvents()

                        Threading.Thread.Sleep(1000)
                        Me.Invalidate()
                        Application.DoEvents()
                    Catch ex As Exception

                    End Try

                Catch ex As Exception

                End Try
                ' The FVU zip is created only for a valid result, never for the error-only case.
                Call CreateFvuZipFile(screatedtextfile, sreturnform)

            ElseIf System.IO.File.Exists(screatedtextfile & "\" & sreturnform & "err.html") Then

                Try

                    ' The rewrite is done only for later financial years. If it fails anywhere,
                    ' the original error page is shown unchanged.
                    If gCurrentFinyear >= 2026 Then

                        Try

                            Dim FvuText As String = ""
                            Dim enumLine As New List(Of String)
                            ' The .txt file is optional. Without it FvuText is empty, the record
                            ' lookups match nothing and every link field is empty.
                            If System.IO.File.Exists(screatedtextfile & "\" & sreturnform & ".txt") = True Then
                                FvuText = System.IO.File.ReadAllText(screatedtextfile & "\" & sreturnform & ".txt")
                            End If
                            Dim ErrorHtml As String = System.IO.File.ReadAllText(screatedtextfile & "\" & sreturnform & "err.html")

                            ' Each match is one table row made of seven consecutive cells: line
                            ' number, record type, statement type, field name, record number,
                            ' detail number and description. With ExplicitCapture, only these
                            ' named groups are captured.
                            Dim mcFvuError As MatchCollection = Regex.Matches(ErrorHtml, _
                                "(<td.[^>]*?>(?<LineNo>.[^>]*)(</td>))(<td.[^>]*?>(?<RecordType>.[^>]*)(</td>))(<td.[^>]*?>(?<StatementType>.[^>]*)(</td>))(<td.[^>]*?>(?<FieldName>.[^>]*)(</td>))(<td.[^>]*?>(?<RecordNumber>.[^>]*)(</td>))(<td.[^>]*?>(?<DetailNo>.[^>]*)(</td>))(<td.[^>]*?>(?<Description>.[^>]*)(</td>))", _
                                RegexOptions.ExplicitCapture Or RegexOptions.IgnoreCase)

                            Dim LineNo As String = ""
                            Dim regSeq As String = ""
                            Dim sDate As String = ""
                            Dim AmountPaid As String = ""
                            Dim PAN As String = ""
                            Dim TType As String = ""
                            Dim reg As String = ""
                            Dim DDNAme As String = ""

                            For Each dataError As Match In mcFvuError
                                Try
                                    LineNo = dataError.Groups("LineNo").Value
                                    ' Finds the caret-separated text record starting with the
                                    ' reported line number, then a two-letter type, the sequence,
                                    ' line and challan numbers, an optional PAN-shaped value, a
                                    ' name between carets, an eight-digit or PAN-shaped date and a
                                    ' trailing amount of digits and dots. The line number is
                                    ' inserted without escaping.
                                    reg = "((?<Line>" & LineNo.Trim() & ")\^(?<Type>[A-Z]{2})\^(?<Seq>\d+)\^(?<LineNum>\d+)\^(?<ChallanNum>\d+)(.*?(\^\^|\d)+)(?<PAN>(\w{5}\d{4}\w{1}|\w{4}\d{5}\w{1})|\w{10}|)(\^(?<DDName>.*?)\^.*?\^)(?<date>(\d{8}|\w{5}\d{4}\w{1}))(.*?)(?<Amt>(\d|\.)+))"
                                    ' Each field is taken from a fresh match of the same pattern.
                                    ' When nothing matches, Groups returns empty values, so the
                                    ' field becomes an empty string.
                                    regSeq = Regex.Match(FvuText, reg, RegexOptions.ExplicitCapture Or RegexOptions.IgnorePatternWhitespace).Groups("Seq").Value.Trim

                                    PAN = Regex.Match(FvuText, reg, RegexOptions.ExplicitCapture Or RegexOptions.IgnorePatternWhitespace).Groups("PAN").Value.Trim
                                    TType = Regex.Match(FvuText, reg, RegexOptions.ExplicitCapture Or RegexOptions.IgnorePatternWhitespace).Groups("Type").Value.Trim
                                    sDate = Regex.Match(FvuText, reg, RegexOptions.ExplicitCapture Or RegexOptions.IgnorePatternWhitespace).Groups("date").Value.Trim
                                    AmountPaid = Regex.Match(FvuText, reg, RegexOptions.ExplicitCapture Or RegexOptions.IgnorePatternWhitespace).Groups("Amt").Value.Trim
                                    DDNAme = Regex.Match(FvuText, reg, RegexOptions.ExplicitCapture Or RegexOptions.IgnorePatternWhitespace).Groups("DDName").Value.Trim
                                    ' Captures the error table row from its opening cell through
                                    ' the description text. Regex.Escape turns spaces into "\ ",
                                    ' and the Replace restores plain spaces.
                                    Dim occurance As String = Regex.Match(ErrorHtml, "(?<val>(<tr><td .[^>]*?>( |)" & LineNo.Trim() & ".*?" & Regex.Escape(dataError.Groups("Description").Value.Trim()).Replace("\ ", " ") & ")( |)+</td>)", RegexOptions.IgnoreCase Or RegexOptions.ExplicitCapture).Groups("val").Value

                                    ' The record type read from the text is overridden: the add
                                    ' deductee/collectee message gives DD, an employee field gives
                                    ' DB, and a batch record type gives BH.
                                    If occurance.Trim() <> "" Then
                                        If occurance.Contains("add deductee/collectee") Then
                                            TType = "DD"
                                        Else
                                            If dataError.Groups("FieldName").Value.ToLower().Contains("employee") = True Then
                                                TType = "DB"
                                            ElseIf dataError.Groups("RecordType").Value.ToLower().Contains(" batch ") Then
                                                TType = "BH"
                                            End If

                                        End If

                                        ' The description is wrapped in a javascript:void link
                                        ' carrying colon-separated key;value pairs. For example,
                                        ' type DD and PAN X give "Type;DD:PanTanChallan;X:Date;…"
                                        ' and so on through ChlnNum and DDName.
                                        Dim rec As String = occurance.Replace(dataError.Groups("Description").Value.Trim(), "<a href=javascript:void('Type;" & TType & ":PanTanChallan;" & PAN & ":Date;" & sDate & ":Amt;" & AmountPaid & ":ChlnNum;" & regSeq & ":DDName;" & DDNAme & "')>" + dataError.Groups("Description").Value.Trim() & "</a>")
                                        ' String.Replace changes every identical copy of this row
                                        ' in the page, not just the first.
                                        ErrorHtml = ErrorHtml.Replace(occurance, rec)

                                    End If
                                Catch ex As Exception

                                End Try
                            Next
                            ' The page is written back before it is displayed, so the browser
                            ' shows the linked version.
                            System.IO.File.WriteAllText(screatedtextfile & "\" & sreturnform & "err.html", ErrorHtml, System.Text.Encoding.GetEncoding("windows-1252"))
                        Catch ex As Exception

                        End Try

                    End If

                    ' An error page also counts as a finished run, so the polling loop ends. The
                    ' red label keeps auto-review from starting.
                    isValidated = True
                    If TabControl1.Pages.Contains(TabPage1) = False Then
                        TabControl1.Pages.Add(TabPage1)
                    End If
                    LblValidIndicator.ForeColor = Color.Red
                    LblValidIndicator.Text = "File not validated"
                    ReclaimMemory()
                    WebBrowser1.Visible = True
                    ToolStripButton4.Enabled = True
                    ToolStripButton5.Enabled = True
                    ToolStripButton6.Enabled = True

                    WebBrowser1.Navigate(screatedtextfile & "\" & sreturnform & "err.html")
                    Try
                        TabControl1.SelectedPage = TabPage1
                        TabControl1.SelectedPage.BringToFront()
                        TabControl1.SelectedPage.Focus()
                        WebBrowser1.PerformLayout()
                        WebBrowser1.BringToFront()
                        WebBrowser1.ResumeLayout()
                        TabControl1.SelectedPage.ResumeLayout(True)
                        Threading.Thread.Sleep(1000)
                    Catch ex As Exception
                    End Try

                    Me.Invalidate()

                Catch ex As Exception
                End Try

            End If

            ' The warning page is checked separately from the other two. It can appear alongside a
            ' valid or error result and adds its own tab.
            If System.IO.File.Exists(screatedtextfile & "\" & sreturnform & "_Electronic_Statement_Warning_File.html") Then

                Try
                    isValidated = True
                    ReclaimMemory()
                    WebBrowser1.Visible = True
                    ToolStripButton4.Enabled = True
                    ToolStripButton5.Enabled = True
                    ToolStripButton6.Enabled = True
                    TstrPrintWarningPage.Enabled = True

                    Try
                        WBWarning.Navigate(screatedtextfile & "\" & sreturnform & "_Electronic_Statement_Warning_File.html")
                        TabControl1.SelectedPage = TabPage1
                        TabControl1.SelectedPage.BringToFront()
                        TabControl1.SelectedPage.Focus()
                    Catch ex As Exception
                    End Try

                    If TabControl1.Pages.Contains(TbPageWarning) = False Then
                        TabControl1.Pages.Add(TbPageWarning)
                    End If

                    Application.DoEvents()
                    WebBrowser1.PerformLayout()
                    WebBrowser1.BringToFront()
                    WebBrowser1.ResumeLayout()
                    Application.DoEvents()
                    Try
                        TabControl1.SelectedPage.ResumeLayout(True)
                    Catch ex As Exception

                    End Try

                    Application.DoEvents()
                    Threading.Thread.Sleep(1000)
                    Me.Invalidate()
                    Application.DoEvents()
                Catch ex As Exception

                End Try

            End If

            Application.DoEvents()

            ' Leaves the handler if the form is being closed while the loop is still polling.
            If IsPageClose Then Exit Sub
            If isValidated = False Then
                Continue Do
            End If
            ' Auto-review runs only for a valid file with the setting on. The form gets copies of
            ' the challan and annexure tables, plus the annexure II table for 24Q quarter 4.
            If LblValidIndicator.Text = "Valid File Generated" And My.Settings.GsAutoReview = True Then

                Dim FrmReviewObject As frmReview
                FrmReviewObject = New frmReview
                FrmReviewObject.ded = Nothing
                FrmReviewObject.dt1 = Nothing
                FrmReviewObject.dt1 = DtChallan.Copy
                FrmReviewObject.ded = DtAnx.Copy
                If (gCurrentFormCode = "24Q" And gCurrentQuarter = 4) Then
                    FrmReviewObject.dt1Sly = DtAnxII.Copy     ' Added For standard deduction
                End If

                FrmReviewObject.Orgid = Orgid.ToString()
                FrmReviewObject.csifilename2 = Convert.ToString(csifilename2)
                FrmReviewObject.BringToFront()
                FrmReviewObject.ShowDialog(Me)
                FrmReviewObject.Close()
                FrmReviewObject.Dispose()
                ' After the review dialog closes, AutoCheckDefault runs and the review tab is
                ' added if it is not already shown.
                AutoCheckDefault()

                If TabControl1.Pages.Contains(TbPageReview) = False Then
                    TabControl1.Pages.Add(TbPageReview)
                End If

            End If
            ' Once any result page has been handled, the Java utility is closed and the loop runs
            ' no further.
            CloseJavaUtility()
            Exit Do
        Loop

        FromFVU = False

    End Sub

End Class 'End of Frmfiling Class
