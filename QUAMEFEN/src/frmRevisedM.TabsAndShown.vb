' Handlers for a results form: three momentary toggle buttons that open a saved PDF or print one
' of two browser views, left-hand page changes that close the form or launch a helper program, and
' restyling of toggle buttons to show their on or off state. Each toggle handler acts only on the
' switch to On, then sets the button back to Off. `ChangeButtonThemeColor` is called again after
' actions so the button colours follow the new states. The small helpers at the end build year
' strings and recipient type codes. `Option Compare Text` makes the string comparisons here
' case-insensitive.
Option Compare Text

Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.PdfViewer
Imports GLOBALREVISEDFUNCTION.GlobalRevisedFunction
Imports Telerik.WinControls.Data
Imports Telerik.WinControls

Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm

#Region "Button Option Events"
    ''' <summary>
    ''' Opens the saved PDF for the current year, quarter, organisation and form code, if it exists.
    ''' Setting the state back to Off raises this event again, but the On check makes that second
    ''' call do nothing.
    ''' </summary>
    Private Sub RadToggleButton9_ToggleStateChanged(ByVal sender As System.Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles AToolStripMenuItem1.ToggleStateChanged
        If AToolStripMenuItem1.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            ChangeButtonThemeColor()
            Try
                Dim ftpAddress As String = ""

                ' The folder is on the drive the application runs from. For example, an
                ' application under D:\App gives a folder under
                ' D:\Return\Revised\<year>\Q<quarter>\<org>_<id>\<form code>.
                ftpAddress = My.Application.Info.DirectoryPath.Substring(0, 1) & ":" & "\" & "Return" & "\" & "Revised" & "\" & gCurrentFinyear & "\" & "Q" & gCurrentQuarter & "\" & GlobalRevisedFunction.TrimSpecialChars(gCurrentOrgName) & "_" & OrgTanrrr & "\" & gCurrentFormCode
                ' Joins the year with the last two digits of the next year. For example, 2024
                ' gives "202425".
                Dim strofyear As String = gCurrentFinyear & Strings.Right(CStr(gCurrentFinyear + 1), 2)
                ftpAddress = ftpAddress & "\" & "27A" & "_" & Convert.ToString(OrgTanrrr).Trim() & "_" & gCurrentFormCode & "_" & "Q" & gCurrentQuarter & "_" & strofyear & ".pdf"

                ' A missing file turns the button off and leaves without any message.
                If IO.File.Exists(ftpAddress) = False Then
                    AToolStripMenuItem1.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
                    Exit Sub
                End If

                ' The file is opened only when `Option1` returns True. A failure to open it, such
                ' as having no program for PDF files, shows a message instead of the general
                ' error.
                If Option1() = True Then
                    Try
                        Process.Start(ftpAddress)
                    Catch ex1 As Exception
                        ShowMessage("Please install a valid application for these type of files.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    End Try
                End If

            Catch ex As Exception
                getErrorMsg()
            End Try
            AToolStripMenuItem1.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
        End If
    End Sub
    ''' <summary>
    ''' Opens the print dialog of the browser on `FrmFileShow` that holds the main file, then turns
    ''' the button off again.
    ''' </summary>
    Private Sub RadToggleButton10_ToggleStateChanged(ByVal sender As System.Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles MnuPrintFVUFile.ToggleStateChanged
        If MnuPrintFVUFile.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            Try
                ChangeButtonThemeColor()
                FrmFileShow.WebBrowser1.ShowPrintDialog()
                Exit Try
            Catch ex As Exception
                getErrorMsg()
            Finally
            End Try
            MnuPrintFVUFile.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
        End If

    End Sub
    ''' <summary>
    ''' Does the same as the previous handler, using the warning browser on `FrmFileShow`.
    ''' </summary>
    Private Sub RadToggleButton11_ToggleStateChanged(ByVal sender As System.Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles MnuPrintWarningFile.ToggleStateChanged
        If MnuPrintWarningFile.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            Try
                ChangeButtonThemeColor()
                FrmFileShow.WBWarning.ShowPrintDialog()
                Exit Try
            Catch ex As Exception
                getErrorMsg()
            Finally
            End Try
            MnuPrintWarningFile.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
        End If
    End Sub
#End Region

#Region "Left Tab Page Change"
    Private Sub RadPageView2_SelectedPageChanging(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.RadPageViewCancelEventArgs) Handles RadPageView2.SelectedPageChanging
        ' Some pages act as commands rather than destinations. Cancelling the change keeps the
        ' current page selected.
        Select Case (e.Page.Name)
            Case "PageExit"
                e.Cancel = True
                Me.Close()
            Case "RadOnlineSupport"
                e.Cancel = True
                Try
                    ' Runs the support program from the application folder. If it fails to start,
                    ' an error message shows the reason.
                    Process.Start(Application.StartupPath & "\ValrelixSupport.exe")
                Catch ex As Exception
                    ShowMessage("Unable to start the online support application." & vbCrLf & ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                End Try
            Case "RadPageViewPage2"
                ' For this page the change goes ahead, and the toggle handler is called with no
                ' event arguments.
                RadToggleButton8_ToggleStateChanged(sender, Nothing)
        End Select
    End Sub
    ''' <summary>
    ''' When a child form is removed from the main panel, `ClosePrvForms` runs, except for the bulk
    ''' update form and the two calculation forms, whose removal leaves the others in place.
    ''' </summary>
    Private Sub PnlMain_ControlRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles PnlMain.ControlRemoved

        If TypeOf (e.Control) Is RadForm Then

            If CType(e.Control, RadForm).Name.ToString = "FrmBulkUpdate" Then

                Exit Sub
            ElseIf CType(e.Control, RadForm).Name.ToString <> "frmOtherSectionCalculation2026" And CType(e.Control, RadForm).Name.ToString <> "frmOtherSectionCalculation2026Revised" Then
                ClosePrvForms("")
            End If
        End If

    End Sub
#End Region

    ''' <summary>
    ''' The `DoEvents` calls let pending layout finish before the current size is read. That size
    ''' then becomes the minimum, so the user cannot shrink the form below the size it opened at.
    ''' </summary>
    Private Sub frmRevisedM_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Application.DoEvents()
        Me.MaximizeBox = False
        Application.DoEvents()
        Me.MinimumSize = Me.Size
        ChangeButtonThemeColor()
        ReclaimMemory()
    End Sub

    ''' <summary>
    ''' Any exception thrown while styling is caught and ignored. It ends the pass, so buttons not
    ''' yet reached keep their old look.
    ''' </summary>
    Sub ChangeButtonThemeColor()
        Try
            Dim ctl As Control
            For Each ctl In RadPageView2.Controls
                GetChildPanel(ctl)
            Next ctl
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Descends only through panels and page view pages, recursing into nested panels at any depth.
    ''' The text colour is reached through a fixed element path, so the cast depends on the button's
    ''' element tree having that shape. Buttons that are off get a solid light-blue fill and no
    ''' image. Buttons that are on get `PictureBox1`'s image stretched, a transparent fill and white
    ''' text.
    ''' </summary>
    Sub GetChildPanel(ByVal ctl As Control)
        If TypeOf (ctl) Is Telerik.WinControls.UI.RadPanel Or TypeOf (ctl) Is Telerik.WinControls.UI.RadPageViewPage Then
            Dim Ctl_Child As Control
            For Each Ctl_Child In ctl.Controls
                If TypeOf (Ctl_Child) Is Telerik.WinControls.UI.RadPanel Then
                    GetChildPanel(Ctl_Child)
                End If
                If TypeOf (Ctl_Child) Is Telerik.WinControls.UI.RadToggleButton Then
                    Ctl_Child.Cursor = Cursors.Hand
                    CType(CType(Ctl_Child, Telerik.WinControls.UI.RadToggleButton).GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.Primitives.TextPrimitive).ForeColor = Color.Black
                    If CType(Ctl_Child, Telerik.WinControls.UI.RadToggleButton).ToggleState <> Telerik.WinControls.Enumerations.ToggleState.On Then
                        CType(CType(Ctl_Child, Telerik.WinControls.UI.RadToggleButton).ButtonElement, Telerik.WinControls.UI.RadButtonElement).ButtonFillElement.BackColor = Color.FromArgb(190, 220, 250)
                        CType(CType(Ctl_Child, Telerik.WinControls.UI.RadToggleButton).ButtonElement, Telerik.WinControls.UI.RadButtonElement).ButtonFillElement.GradientStyle = Telerik.WinControls.GradientStyles.Solid
                        CType(Ctl_Child, Telerik.WinControls.UI.RadToggleButton).BackgroundImage = Nothing
                    Else
                        CType(Ctl_Child, Telerik.WinControls.UI.RadToggleButton).BackgroundImage = PictureBox1.BackgroundImage
                        CType(Ctl_Child, Telerik.WinControls.UI.RadToggleButton).BackgroundImageLayout = ImageLayout.Stretch
                        CType(CType(Ctl_Child, Telerik.WinControls.UI.RadToggleButton).ButtonElement, Telerik.WinControls.UI.RadButtonElement).ButtonFillElement.GradientStyle = Telerik.WinControls.GradientStyles.Solid
                        CType(CType(Ctl_Child, Telerik.WinControls.UI.RadToggleButton).ButtonElement, Telerik.WinControls.UI.RadButtonElement).ButtonFillElement.BackColor = Color.Transparent
                        CType(CType(Ctl_Child, Telerik.WinControls.UI.RadToggleButton).GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.Primitives.TextPrimitive).ForeColor = Color.White
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' From 2023 onward, when a PAN is given and the form code is 27Q or 27EQ, the code comes from
    ''' `General.RecipientTypeCode`. It is turned into an Integer and then back into a String.
    ''' Otherwise, types 2 and 9 map to "1" and every other type to "2". For example, rtype 5 gives
    ''' "2".
    ''' </summary>
    Function getrecpttype(rtype As Integer, Optional PAN As String = "") As String
        If gCurrentFinyear >= 2023 And PAN <> "" And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
            getrecpttype = CInt(General.RecipientTypeCode(rtype))
        Else
            Select Case (rtype)
                Case 2, 9
                    Return "1"
                Case Else
                    Return "2"
            End Select
        End If

    End Function


    ''' <summary>
    ''' For example, 2024 gives "2025" &amp; "26", which is "202526".
    ''' </summary>
    Private Function FormatedTaxYear() As String
        FormatedTaxYear = Convert.ToString(gCurrentFinyear + 1) & Mid(Convert.ToString(gCurrentFinyear + 2), 3, 2)
    End Function

    ''' <summary>
    ''' For example, 2024 gives "2024" &amp; "25", which is "202425". This is the same value as
    ''' `strofyear` in the PDF path.
    ''' </summary>
    Private Function FormatedFinancialTaxYear() As String
        FormatedFinancialTaxYear = Convert.ToString(gCurrentFinyear) & Mid(Convert.ToString(gCurrentFinyear + 1), 3, 2)
    End Function

End Class
