' Serves as a help and resources window: each link label opens a local manual, tutorial or help
' page, a web page, a mail address, the updater program or another dialog. Most web and mail links
' first call IsConnectionAvailable and show an information message instead of launching when it
' reports no connection, while the local PDFs in the TDSManual folder are gated by Option1. A
' failure inside a handler goes to getErrorMsg, to a shown and logged message, or to a prompt to
' install a viewer, depending on the handler. When the form is shown, it writes the version text
' into Label15 and starts a background thread that flashes that label while the shared Blinklabel
' flag is True. The Escape key, the Close link and FormClosing all clear that flag so the thread
' can end.
Imports DataAccessLayer.ModCommon

Public Class frmTDSUserGuide

    ''' <summary>
    ''' Starts the updater executable from the startup folder, but only when the connection check
    ''' passes. Unlike most handlers here, an exception is shown with its own message and also
    ''' logged through Clslogger instead of being passed to getErrorMsg.
    ''' </summary>
    Private Sub LinkLabelLiveUpdate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelLiveUpdate.LinkClicked
        Try
            If IsConnectionAvailable() Then
                System.Diagnostics.Process.Start(Application.StartupPath & "\eTdsLiveUpdate.exe")
            Else
                ShowMessage("Internet connection is required to Start Live update.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the downloads page with the default browser. The early Exit Sub keeps Process.Start
    ''' from running at all when IsConnectionAvailable returns False, so the user sees only the
    ''' information message.
    ''' </summary>
    Private Sub LinkLabelServicePack_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelServicePack.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.vendor.example/downloads/software-updates")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    Private Sub LinkLabelLaw_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelLaw.LinkClicked
        ' When Option1 returns False, nothing happens and no message is shown. A Try guards this
        ' Process.Start, as in the other handlers.
        Try
        If Option1() Then
            ' Gapplicationpath is shared state that several handlers reassign. Each handler sets
            ' it immediately before building its own path, so a value left by an earlier click
            ' never reaches this one.
            Gapplicationpath = My.Application.Info.DirectoryPath
            System.Diagnostics.Process.Start(Gapplicationpath & "\TDSManual\tdsprovisions.pdf")
        End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the provisions link, for the tax rates PDF in the TDSManual
    ''' subfolder.
    ''' </summary>
    Private Sub LinkLabelTaxRate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelTaxRate.LinkClicked
        Try
        If Option1() Then
            Gapplicationpath = My.Application.Info.DirectoryPath
            System.Diagnostics.Process.Start(Gapplicationpath & "\TDSManual\Taxrates.pdf")
        End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the calculator page after the usual connection check. An exception from Process.Start,
    ''' such as one raised when no program can open the link, goes to getErrorMsg.
    ''' </summary>
    Private Sub LinkLabelTaxCalculator_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelTaxCalculator.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.vendor.example/tools/income-tax-calculator-2025")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' ShowDialog is modal, so this handler waits until FilingDates is closed, and BringToFront
    ''' runs only after that.
    ''' </summary>
    Private Sub LinkLabelFilingDate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelFilingDate.LinkClicked
        FilingDates.ShowDialog()
        FilingDates.BringToFront()
    End Sub

    ''' <summary>
    ''' Uses the same modal pattern as the filing dates link, here for FilingFees.
    ''' </summary>
    Private Sub LinkLabelFilingFees_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelFilingFees.LinkClicked
        FilingFees.ShowDialog()
        FilingFees.BringToFront()
    End Sub

    ''' <summary>
    ''' Opens the external center-locator page after the connection check.
    ''' </summary>
    Private Sub LinkLabelTinCenter_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelTinCenter.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.protean-tinpan.com/tin-pan-center.html")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the quarterly statement status page on the TDS portal, behind the same connection
    ''' check.
    ''' </summary>
    Private Sub LinkLabelQuaterlyStatementStatus_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelQuaterlyStatementStatus.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.tdscpc.gov.in/app/ded/stmtstatus.xhtml")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the challan status query page on the TDS portal, behind the same connection check.
    ''' </summary>
    Private Sub LinkLabelChallanStatusEnquiry_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelChallanStatusEnquiry.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.tdscpc.gov.in/app/ded/challanstatusquery.xhtml")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' The part of the link after the # is a route the portal page handles itself, so the whole
    ''' string goes to the browser unchanged.
    ''' </summary>
    Private Sub LinkLabelPANVerification_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPANVerification.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://eportal.incometax.gov.in/iec/foservices/#/pre-login/verifyYourPAN")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the portal's know-your-TAN page after the connection check, in the same way as the PAN
    ''' link above.
    ''' </summary>
    Private Sub LinkLabelTANVerification_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelTANVerification.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://eportal.incometax.gov.in/iec/foservices/#/pre-login/knowYourTAN")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' This handler has no IsConnectionAvailable check, so it launches the browser whether or not a
    ''' connection is reported. Only a failure of Process.Start itself reaches getErrorMsg.
    ''' </summary>
    Private Sub LinkLabelRevisedReturn_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelRevisedReturn.LinkClicked
        Try
            System.Diagnostics.Process.Start("https://www.tdscpc.gov.in/en/user-manual.html")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the FAQ page on revised returns after the connection check.
    ''' </summary>
    Private Sub LinkLabelRevisedReturnFAQs_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelRevisedReturnFAQs.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.tin-nsdl.com/faqs/e-tds/faq-etdrevised.html")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the consolidated file page on the TDS portal after the connection check.
    ''' </summary>
    Private Sub LinkLabelTanRegestrationConsolidatedtdsfile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelTanRegestrationConsolidatedtdsfile.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.tdscpc.gov.in/app/ded/nsdlconsofile.xhtml")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' The help page is a local file in the application folder and is opened with the default
    ''' handler for .htm files. No connection check is made because the target is on disk.
    ''' </summary>
    Private Sub LinkLabelHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelHelp.LinkClicked
        Try
            Dim ApplicationPath As String  ' Path for the Application
            ApplicationPath = My.Application.Info.DirectoryPath & "\RevisedHelp.htm"
            System.Diagnostics.Process.Start(ApplicationPath)
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' The mail links use the same connection check as the web links before handing a mailto
    ''' address to the default mail client.
    ''' </summary>
    Private Sub LinkLabelsalesvalrelixcom_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelsalesvalrelixcom.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("mailto:support@vendor.example")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens a mailto address through the same connection check.
    ''' </summary>
    Private Sub LinkLabelsalesmumbaivalrelixcom_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelsalesmumbaivalrelixcom.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("mailto:sales.mumbai@vendor.example")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens a mailto address through the same connection check.
    ''' </summary>
    Private Sub LinkLabelsalesahmedabadvalrelixcom_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelsalesahmedabadvalrelixcom.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("mailto:sales.ahmedabad@vendor.example")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' CreateChatHtml is called first and SupportChatlinkUrl is opened after it returns. Both calls
    ''' happen only when the connection check passes.
    ''' </summary>
    Private Sub LinkLabelSupportchat_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSupportchat.LinkClicked
        Try
            If IsConnectionAvailable() Then
                CreateChatHtml()
                System.Diagnostics.Process.Start(SupportChatlinkUrl)
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens a mailto address through the same connection check.
    ''' </summary>
    Private Sub LinkLabeltininfonsdlcoin_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabeltininfonsdlcoin.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("mailto:tininfo@nsdl.co.in")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    ''' <summary>
    ''' Builds a rounded-rectangle window region from four quarter-circle arcs, one per corner, and
    ''' assigns it to Me.Region, so anything outside the curves is neither painted nor clickable. It
    ''' reads Width and Height when it is called, from Load; nothing shown here rebuilds the region
    ''' after a resize.
    ''' </summary>
    Private Sub makeCurveInForm2()
        Dim RecPath As New Drawing2D.GraphicsPath()
        Dim RecForm As New Rectangle(0, 0, Me.Width, Me.Height)
        Dim CurveRadius As Double = 5
        ' A radius of 5 gives a 10-pixel diameter, which is the width and height of the box each
        ' corner arc is drawn in.
        Dim CurveDiameter As Integer = CInt(2 * CurveRadius)
        Dim RecCurve As New Rectangle(RecForm.Location, New Size(CurveDiameter, CurveDiameter))

        '1st Curve (Top left)'
        RecPath.AddArc(RecCurve, 180, 90)

        '2nd Curve (Top right)'
        RecCurve.X = RecForm.Right - CurveDiameter
        ' For a 400x300 form, X becomes 400 - 10 = 390, giving the box (390,0,10,10). The sweep
        ' from 270 to 360 degrees, measured clockwise from the x-axis, draws the top-right corner.
        RecPath.AddArc(RecCurve, 270, 90)

        '3rd Curve (Bottom right)'
        RecCurve.Y = RecForm.Bottom - CurveDiameter
        ' Y becomes 300 - 10 = 290, so for the same form the box is (390,290,10,10), and the arc
        ' from 0 to 90 degrees rounds the bottom-right corner.
        RecPath.AddArc(RecCurve, 0, 90)

        '4th Curve (Bottom left)'
        RecCurve.X = RecForm.Left
        ' X goes back to Left, giving (0,290,10,10). GraphicsPath joins each arc to the previous
        ' one with a straight line, and filling the path closes the figure, which produces the
        ' four edges.
        RecPath.AddArc(RecCurve, 90, 90)

        'Draw the region'
        Me.Region = New Region(RecPath)

    End Sub
    ''' <summary>
    ''' Escape clears Blinklabel before closing, so the flashing thread leaves its loop instead of
    ''' invoking on a closed form.
    ''' </summary>
    Private Sub frmTDSUserGuide_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Blinklabel = False
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' The shared constructor runs once, before the first instance is created, so this resolver
    ''' setting is in place before InitializeComponent builds any of the form's Telerik controls.
    ''' </summary>
    Shared Sub New()
        Telerik.WinControls.RadTypeResolver.Instance.ResolveTypesInCurrentAssembly = True
    End Sub
    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before the window style and theme
    ''' are changed. Reading Me.Handle creates the window handle if it does not exist yet.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim cp As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' WS_EX_COMPOSITED makes Windows paint the window and its child controls together
        ' off-screen, which reduces flicker when many labels redraw. The OR keeps every extended
        ' style bit that was already set.
        cp = cp Or NativeWinAPI.WS_EX_COMPOSITED
        ' The combined value is written back. Without this call, the OR above would have no effect
        ' on the window.
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, cp)
        'Sprint-2 Theme color 30-11-2012
        Telerik.WinControls.ThemeResolutionService.LoadPackageFile(Application.StartupPath & "\ValrelixETDS.tssp")
        ' The theme name is set after the package file is loaded and before ChangeTheme uses the
        ' same name. The load depends on ValrelixETDS.tssp being in the startup folder.
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"
        ChangeTheme("ValrelixETDS")
        '----------
    End Sub
    ''' <summary>
    ''' The background image is changed before the rounded region is built. The region uses the
    ''' form's size at this moment.
    ''' </summary>
    Private Sub frmTDSUserGuide_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        makeCurveInForm2()
    End Sub
    ''' <summary>
    ''' Opens the home page with the default browser after the connection check.
    ''' </summary>
    Private Sub LinkLabelwwwvalrelixcom_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelwwwvalrelixcom.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.vendor.example")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the site's home page with the default browser after the connection check.
    ''' </summary>
    Private Sub LinkLabelwwwtinnsdlcom_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelwwwtinnsdlcom.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://tin-nsdl.com")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' The tutorial file is opened through the program registered for its type. Any exception,
    ''' including one for a missing file, shows the install prompt rather than going to getErrorMsg.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\e-Tutorial_Form_16A.ppt")
        Catch ex As Exception
            ShowMessage("Please Install The MS PowerPont", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the circular PDF from the application folder. Any failure shows the install prompt, as
    ''' in the tutorial link above.
    ''' </summary>
    Private Sub LinkLabelForm16Circular_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelForm16Circular.LinkClicked
        Try
            Gapplicationpath = My.Application.Info.DirectoryPath
            System.Diagnostics.Process.Start(Gapplicationpath & "\FINAL_16A_CIRCULAR.pdf")
        Catch ex As Exception
            ShowMessage("Please Install The MS Words", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Blinklabel is cleared before closing so the flashing thread stops. Dispose(True) then
    ''' releases the form and its controls right after Close.
    ''' </summary>
    Private Sub CloseLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CloseLink.LinkClicked
        Blinklabel = False
        Me.Close()
        Me.Dispose(True)
    End Sub

    ''' <summary>
    ''' Opens the FAQ PDF from the Help_eTDS_files subfolder with the explicit "open" verb, so the
    ''' shell uses the default action of the program registered for PDF files. Any failure shows the
    ''' viewer install prompt.
    ''' </summary>
    Private Sub LinkLabelFAQ_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelFAQ.LinkClicked
        Try
            Gapplicationpath = My.Application.Info.DirectoryPath & "\Help_eTDS_files"
            Dim proc As New Process()
            proc.StartInfo.Verb = "open"
            proc.StartInfo.FileName = Gapplicationpath & "\faqs_for_etds.pdf"
            proc.Start()
        Catch ex As Exception
            ShowMessage("Please install the Acrobate..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the same mailto address as the Ahmedabad sales link, through the same connection
    ''' check.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("mailto:sales.ahmedabad@vendor.example")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' LinkLabel4 and LinkLabel5 open the same mailto address, each behind the connection check.
    ''' </summary>
    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("mailto:rep.one@vendor.example")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("mailto:rep.one@vendor.example")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens another mailto address after the connection check.
    ''' </summary>
    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("mailto:rep.two@vendor.example")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the TDS portal contact address in the mail client after the connection check.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("mailto:contactus@tdscpc.gov.in")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the TDS portal home page after the connection check.
    ''' </summary>
    Private Sub LinkLabelwebsite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelwebsite.LinkClicked
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.tdscpc.gov.in")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the what's-new PDF from the TDSManual folder only when Option1 returns True, like the
    ''' other manual links.
    ''' </summary>
    Private Sub LinkLabelWhatsNew_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelWhatsNew.LinkClicked
        Try
        If Option1() Then
            Gapplicationpath = My.Application.Info.DirectoryPath
            System.Diagnostics.Process.Start(Gapplicationpath & "\TDSManual\whatsnew.pdf")
        End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Shown runs after the form is first displayed. The resolution notice therefore appears over
    ''' the visible form, and the version label starts flashing only once it can be seen.
    ''' </summary>
    Private Sub frmTDSUserGuide_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The check compares only the working area height, which excludes the taskbar. For
        ' example, a usable height of 680 shows the notice, but the handler still continues and
        ' fills in the version.
        If My.Computer.Screen.WorkingArea.Height < 700 Then
            ShowMessage("Your screen resolution is not meet our requirements." & vbNewLine & _
            "So kindly press the [Esc] key to comtinue OR change your screen resolution.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
        Try
            Dim sver As Integer
            sver = GetVersion()
            ' If GetVersion returns 42, the label reads "Version: 42 , " followed by the text
            ' GetVersionDescription returns for "42". Space(1) adds the blank before the comma.
            Label15.Text = "Version: " & sver & Space(1) & ", " & GetVersionDescription(CStr(sver))
            ' The flag is set before the thread starts, so the loop's first check in FlashLabel
            ' already sees True.
            Blinklabel = True
            Dim NewThread As New Threading.Thread(AddressOf FlashLabel)
            ' As a background thread, it does not keep the process alive after the last foreground
            ' thread ends.
            NewThread.IsBackground = True
            NewThread.Start()
            ' The same version string is written to the log as well as to the label.
            Clslogger.LogInfo("Version : " & sver & Space(1) & ", " & GetVersionDescription(CStr(sver)))
        Catch ex As Exception
            ' Clearing the flag here makes a thread that did start leave its loop, for example
            ' when the failure happened at the log call after Start.
            Blinklabel = False
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the worker thread started in the Shown handler and flips Label15 between dark green
    ''' and dark red every 500 ms. The loop checks Blinklabel only once per pass, so it stops up to
    ''' half a second after the flag is cleared. The Escape key, the Close link and closing the
    ''' form clear the flag.
    ''' </summary>
    Private Sub FlashLabel()
        While Blinklabel
            Try
                ' Label15 belongs to the UI thread, so the color change is marshalled there with
                ' Invoke. An InvalidOperationException, such as one raised when the label has no
                ' window handle, ends the loop at once.
                Label15.Invoke(New MethodInvoker(AddressOf ToggleLabel15Color))
            Catch ex As InvalidOperationException
                Exit While
            End Try

            ' The pause sets the blink rate of one color change every half second, and it is also
            ' the longest delay before a cleared flag is noticed.
            System.Threading.Thread.Sleep(500)
        End While
    End Sub
    ''' <summary>
    ''' Any color other than DarkGreen becomes DarkGreen, and DarkGreen becomes DarkRed. A label
    ''' that starts in a designer color therefore goes to green, then red, then green, and so on.
    ''' </summary>
    Private Sub ToggleLabel15Color()
        Dim t As Color
        t = Color.DarkGreen
        If Label15.ForeColor.Equals(t) Then
            Label15.ForeColor = Color.DarkRed
        Else
            Label15.ForeColor = Color.DarkGreen
        End If
    End Sub
    ''' <summary>
    ''' Covers every way the form can close, including the title bar, so the flashing thread does
    ''' not keep invoking on a form that is going away.
    ''' </summary>
    Private Sub frmTDSUserGuide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Blinklabel = False
    End Sub
    Private Sub Label16_Click(sender As System.Object, e As System.EventArgs) Handles Label16.Click
    End Sub
End Class
