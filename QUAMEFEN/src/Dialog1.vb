' A dialog that hosts a WebBrowser and treats clicked links as commands rather than pages. Links
' containing "http" go to the system's default handler. Other links are split on colons into a
' command name and data, which open deductee, transaction or challan forms, either modally or
' docked inside FrmRegular's main panel. Before a command runs, the forms in that panel are
' closed, except one named Frmfiling, and an open-by-another-user check runs. Users with auth
' level 2 get no form. With Option Compare Text, string comparisons here such as title.Trim <> ""
' and itm.Name <> "Frmfiling" ignore case.
Option Compare Text
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class Dialog1

    ''' <summary>
    ''' When this is non-blank after trimming, the load handler uses it as the caption; otherwise
    ''' the designer caption stays.
    ''' </summary>
    Public title As String = ""
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Callers of ShowDialog read this result after Close.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)
        If title.Trim <> "" Then
            Me.Text = title
        End If

        ' Matching the form's colour makes the text box blend into the background set just above.
        TextBox1.BackColor = Me.BackColor
        Me.Refresh()
        ' Pumps pending messages so the repaint finishes before loading completes.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Sub New()
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim extendedStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' The flag is ORed into the existing extended style so other bits are kept;
        ' WS_EX_COMPOSITED makes Windows paint the window and its children double-buffered.
        extendedStyle = extendedStyle Or NativeWinAPI.WS_EX_COMPOSITED

        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, extendedStyle)
        Me.Refresh()
    End Sub


    Private Sub WebBrowser1_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        ' The blank page is let through so the browser can load its initial content.
        If e.Url.AbsoluteUri = "about:blank" Then
            Exit Sub
        End If
        Me.BringToFront()
        ' Every other navigation is cancelled, so the browser stays on its current page and the
        ' link acts only as a command.
        e.Cancel = True
        ' "http" is matched anywhere in the lowercased URL, so any link containing it is opened
        ' externally instead of parsed.
        If e.Url.ToString().ToLower.Contains("http") = False Then
            Try
                ' ToList takes a snapshot because closing a form removes it from Controls during
                ' the loop; any exception while closing is ignored.
                For Each itm As Form In FrmRegular.PnlMain.Controls.OfType(Of Form)().ToList()
                    If itm.Name <> "Frmfiling" Then
                        itm.Close()
                    End If
                Next
            Catch ex As Exception

            End Try
            ' The quarter is prefixed, e.g. quarter 3 becomes "Q3"; if the record is already open,
            ' nothing is shown.
            If ChkOpenUser(My.Settings.gCurrentOrgID.ToString(), strUser, gCurrentFinyear, "Q" & gCurrentQuarter, gCurrentFormCode) = True Then
                ShowMessage("Already Open by another user", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Exit Sub
            End If
            If UserAuthLevel <> 2 Then


                ' Element 0 is the command name; the data is read from a later colon segment and
                ' split on semicolons.
                Dim urlsp As String() = e.Url.AbsoluteUri.Split(":"c)
                Dim strbookname As String = urlsp(0).ToString.ToLower()
                Select Case strbookname
                    Case "deducteeid"
                        ' Needs at least three colon segments; only the text before the first
                        ' semicolon of segment 2 is kept.
                        My.Settings.G_DeducteeID = urlsp(2).ToString.Trim().Split(";"c)(0).ToString()
                        My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString()
                        My.Settings.Save()
                        ' Modal, and disposed once it closes.
                        Dim frm As New FrmDeducteeMaster
                        frm.ShowDialog(Me)
                        frm.Dispose()

                    Case "transactionid"

                        ' Uses the last colon segment, e.g. "T5;D9;x;2" gives transaction "T5",
                        ' deductee "D9" and challan serial "2"; it needs at least four semicolon
                        ' fields.
                        gCurrentTransaction = urlsp(urlsp.Length - 1).ToString.Trim().Split(";"c)(0).ToString()
                        My.Settings.G_DeducteeID = urlsp(urlsp.Length - 1).ToString.Trim().Split(";"c)(1).ToString()
                        My.Settings.Save()
                        ' Financial year 2026 or later picks the 2026 form, earlier years the 2013
                        ' form.
                        If gCurrentFinyear >= 2026 Then
                            Dim VarOtherSection2026 As New frmOtherSectionCalculation2026
                            ' TopLevel must be False before the form can be added as a child of
                            ' the panel.
                            VarOtherSection2026.TopLevel = False
                            VarOtherSection2026.ShowInTaskbar = False
                            FrmRegular.PnlMain.Controls.Add(VarOtherSection2026)
                            VarOtherSection2026.Dock = DockStyle.Fill
                            If Len(gCurrentTransaction) > 0 Then
                                ' The section code is set before the form is shown, and only when
                                ' a transaction id was parsed.
                                Call FrmTransactionParameter.SetSectionCode(gCurrentTransaction, gCurrentFinyear)
                            End If
                            VarOtherSection2026.ChallanSerial = urlsp(urlsp.Length - 1).ToString.Trim().Split(";"c)(3).ToString()
                            VarOtherSection2026.tlsBtnSaveNext.Enabled = False
                            VarOtherSection2026.SectionFromEdit = True
                            VarOtherSection2026.Newtransation = False
                            VarOtherSection2026.Show()
                            VarOtherSection2026.BringToFront()
                        Else
                            Dim VarOtherSection2013 As New frmOtherSectionCalculation2013
                            VarOtherSection2013.TopLevel = False
                            VarOtherSection2013.ShowInTaskbar = False
                            FrmRegular.PnlMain.Controls.Add(VarOtherSection2013)
                            VarOtherSection2013.Dock = DockStyle.Fill
                            If Len(gCurrentTransaction) > 0 Then
                                Call FrmTransactionParameter.SetSectionCode(gCurrentTransaction, gCurrentFinyear)
                            End If
                            VarOtherSection2013.ChallanSerial = urlsp(urlsp.Length - 1).ToString.Trim().Split(";"c)(3).ToString()
                            VarOtherSection2013.tlsBtnSaveNext.Enabled = False
                            VarOtherSection2013.SectionFromEdit = True
                            VarOtherSection2013.Newtransation = False
                            VarOtherSection2013.Show()
                            VarOtherSection2013.BringToFront()
                        End If

                        ' Minimizing lets the docked form in the main window be seen.
                        Me.WindowState = FormWindowState.Minimized

                    Case "challanid"
                        gCurrentChallan = urlsp(2).ToString.Trim().Split(";"c)(0).ToString()
                        If gCurrentFinyear >= 2026 Then
                            ' Disposing the default instance makes the next use of this form name
                            ' create a new instance, so the edit below starts fresh.
                            If FrmTaxDepositTrial2026.IsDisposed = False Then
                                FrmTaxDepositTrial2026.Dispose()
                            End If
                            FrmTaxDepositTrial2026.Close()
                        Else
                            If FrmTaxDepositTrial2013.IsDisposed = False Then
                                FrmTaxDepositTrial2013.Dispose()
                            End If
                            FrmTaxDepositTrial2013.Close()
                        End If

                        gCurrentChallan = Convert.ToString(gCurrentChallan)
                        My.Settings.gCurrentOrgID = Convert.ToString(My.Settings.gCurrentOrgID)
                        gCurrentFinyear = gCurrentFinyear
                        ' Set before the form is shown, so it opens in edit mode.
                        ChallanEdit = True
                        If gCurrentFinyear >= 2026 Then
                            ' The OK button is hidden while editing an existing challan.
                            FrmTaxDepositTrial2026.tlsBtnTaxDtOk.VisibleInStrip = False
                            FrmTaxDepositTrial2026.ShowInTaskbar = False
                            FrmTaxDepositTrial2026.TopLevel = False
                            FrmRegular.PnlMain.Controls.Add(FrmTaxDepositTrial2026)
                            FrmTaxDepositTrial2026.Dock = DockStyle.Fill
                            FrmTaxDepositTrial2026.BringToFront()
                            FrmTaxDepositTrial2026.Show()
                        Else
                            FrmTaxDepositTrial2013.tlsBtnTaxDtOk.VisibleInStrip = False
                            FrmTaxDepositTrial2013.ShowInTaskbar = False
                            FrmTaxDepositTrial2013.TopLevel = False
                            FrmRegular.PnlMain.Controls.Add(FrmTaxDepositTrial2013)
                            FrmTaxDepositTrial2013.Dock = DockStyle.Fill
                            FrmTaxDepositTrial2013.BringToFront()
                            FrmTaxDepositTrial2013.Show()
                        End If

                        Me.WindowState = FormWindowState.Minimized
                        Exit Select
                    ' Unknown command names do nothing apart from the restacking at the end.
                    Case Else
                        Exit Select


                End Select
            End If
        Else
            e.Cancel = True
            ' Passes the URL to the shell, which opens it with the default handler.
            System.Diagnostics.Process.Start(e.Url.ToString())
        End If
        Me.Refresh()
        ' Sending the dialog back, pumping messages and bringing it forward again forces it to
        ' redraw on top of the other windows.
        Me.SendToBack()
        System.Windows.Forms.Application.DoEvents()
        Me.BringToFront()
        System.Windows.Forms.Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Runs the same repaint and restack sequence after each page finishes loading.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Me.Refresh()

        Me.SendToBack()

        System.Windows.Forms.Application.DoEvents()
        Me.BringToFront()
        System.Windows.Forms.Application.DoEvents()
    End Sub
End Class
