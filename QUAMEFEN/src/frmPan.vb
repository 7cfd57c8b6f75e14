' Looks up a PAN by driving an embedded WebBrowser through an online search page, then copies the
' number it finds into a deductee master form. Each Submit click moves the lookup forward one
' stage. The first click checks the name and date of birth and opens the page; DocumentCompleted
' then shows the page's captcha; a later click with FinalSubmit set fills the page form and
' submits it. DocType tells DocumentCompleted what a loaded page is for. GetPan then either writes
' the result, shows the captcha again, or switches the form to father's-name fields when the site
' reports several matches. Option Compare Text makes the = string comparisons here ignore case.
Option Compare Text
Partial Public Class frmPan
    ''' <summary>
    ''' A value of -1 means no stage has started, so DocumentCompleted ignores any page that loads
    ''' before the first search click.
    ''' </summary>
    Dim DocType As Integer = -1
    Dim ConnTime As Integer
    Dim ConnSer As Boolean = False
    Public Fistname As String
    Public Middname As String
    Public Lastname As String
    Public DateBirth As String
    ''' <summary>
    ''' False means the next Submit click validates input and navigates; True means it fills and
    ''' submits the page form.
    ''' </summary>
    Dim FinalSubmit As Boolean = False
    ''' <summary>
    ''' GetPan writes the result into mForm or nForm, chosen by IsRev. The caller must set the
    ''' matching one, or the assignment throws and the error goes to getErrorMsg.
    ''' </summary>
    Public mForm As FrmDeducteeMaster
    Public nForm As FrmDeducteeMasterRevised
    ''' <summary>
    ''' Shared, so every instance sees one value, and each new form overwrites it.
    ''' </summary>
    Private Shared IsRev As Boolean
    Private Sub frmPan_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed

    End Sub

    Private Sub frmPan_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    ''' <summary>
    ''' Copies the constructor values into the text boxes and hides the captcha panel until a page
    ''' supplies a captcha.
    ''' </summary>
    Private Sub frmPan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        btnok.Visible = False
        btnsubmit.Enabled = True
        PnlCaptcha.Visible = False
        txtfisrt.Text = Fistname
        txtmiddle.Text = Middname
        txtLast.Text = Lastname
        txtdob.Text = DateBirth
        plswait.Visible = False
    End Sub

    Private Sub WB_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WB.DocumentCompleted
        Try
            ' A 404 title only stops Timer1; the DocType handling below still runs.
            If WB.DocumentTitle.Contains("404 Not Found") Then
                Timer1.Enabled = False
            End If
            Select Case DocType

                ' A search page has just opened. DocType moves to 1 first, so the page that loads
                ' after the submit goes to GetPan.
                Case 0
                    DocType = 1
                    LoadImgData()
                Case 1
                    Timer1.Enabled = True
                    GetPan()
            End Select
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the father-name fields of the multiple-record form, with no date of birth, and submits
    ''' that form with the typed captcha.
    ''' </summary>
    Private Sub SetDataFather()
        Try
            DocType = 1
            Timer1.Enabled = True
            WB.Document.All("userFatherNameDetails.firstName").SetAttribute("value", Trim(txtfisrt.Text))
            ' An empty middle name leaves the page field as it is instead of writing an empty
            ' value.
            If txtmiddle.Text = "" Then
            Else
                WB.Document.All("userFatherNameDetails.middleName").SetAttribute("value", Trim(txtmiddle.Text))
            End If
            WB.Document.All("userFatherNameDetails.surName").SetAttribute("value", Trim(txtLast.Text))
            WB.Document.All("captchaCode").SetAttribute("value", Trim(txtcaptcha.Text))

            ' Submitting starts a navigation; DocType is already 1, so its completion runs GetPan.
            WB.Document.All("KnowYourPanDtls").InvokeMember("submit")

        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    Private Sub SetData()
        Try
            DocType = 1
            ConnTime = 0
            Timer1.Enabled = True
            WB.Document.All("userNameDetails.firstName").SetAttribute("value", Trim(txtfisrt.Text))
            If txtmiddle.Text = "" Then
            Else
                WB.Document.All("userNameDetails.middleName").SetAttribute("value", Trim(txtmiddle.Text))
            End If

            WB.Document.All("userNameDetails.surName").SetAttribute("value", Trim(txtLast.Text))
            ' The separators are made uniform, so "01-02-1990" or "01.02.1990" becomes
            ' "01/02/1990". The text box itself is rewritten too.
            txtdob.Text = Replace(txtdob.Text, "-", "/")
            txtdob.Text = Replace(txtdob.Text, ".", "/")
            txtdob.Text = Replace(txtdob.Text, "\", "/")
            WB.Document.All("dateOfBirth").SetAttribute("value", Trim(txtdob.Text))
            WB.Document.All("captchaCode").SetAttribute("value", Trim(txtcaptcha.Text))

            WB.Document.All("KnowYourPan").InvokeMember("submit")

            ConnTime = 0
            ConnSer = True
            Timer1.Enabled = True
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    ''' <summary>
    ''' Releases the picture box image, then deletes the Temp folder under the startup path with all
    ''' its contents. Errors are swallowed so that cancelling still closes the form.
    ''' </summary>
    Private Sub DeleteCaptcha()
        Try
            Dim img As Image
            img = PictureBox1.Image
            PictureBox1.Image = Nothing
            If System.IO.Directory.Exists(Application.StartupPath & "\Temp") = True Then
                System.IO.Directory.Delete(Application.StartupPath & "\Temp", True)
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub GetPan()
        Try

            ' No-record is checked before multi-record because ChkNoRecord also treats a
            ' multiple-record message on a page without forms as no record.
            If ChkNoRecord() = True Then
                ShowMessage("No record found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Me.Close()
                Exit Sub
            End If
            If chkMultiRecord() = True Then
                FillfatherDetail()
                StopProgress()
                PnlCaptcha.Visible = False
                ShowMessage("There are multiple record please fill father details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' i counts TD elements. Only the first TD in document order is read as the result
            ' cell, and only if its InnerText is not Nothing. For TDs [Nothing, "X"], the first
            ' raises i to 1, so "X" is skipped.
            Dim i = 0

            For Each WBEL As HtmlElement In WB.Document.All
                If UCase(WBEL.TagName.ToString).Contains("TD") Then
                    If WBEL.InnerText Is Nothing Then
                        i += 1
                    Else
                        If i = 0 Then
                            ' A single space in the result cell is taken as a rejected captcha. A
                            ' new captcha is shown from the current page, and FinalSubmit stays
                            ' True, so the next click resubmits.
                            If WBEL.InnerText = " " Then
                                ShowMessage("Please enter correct captcah code ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                LoadImgData()
                                StopProgress()
                                Exit Sub
                            End If
                            If Not IsRev Then
                                mForm.TextBoxPANNo.Text = Trim(WBEL.InnerText)
                            Else
                                nForm.TextBoxPANNo.Text = Trim(WBEL.InnerText)

                            End If
                            StopProgress()
                            PictureBox1.Image = Nothing
                            ' Close does not leave the loop, but every later TD sees i above 0, so
                            ' nothing else is written.
                            Me.Close()
                        End If
                        i += 1
                    End If
                End If
            Next
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub


    ''' <summary>
    ''' Scans TH elements for the site's messages. Contains on the upper-cased tag name also matches
    ''' THEAD.
    ''' </summary>
    Private Function ChkNoRecord() As Boolean
        Dim noRecord = False
        For Each WBEL As HtmlElement In WB.Document.All
            If UCase(WBEL.TagName.ToString).Contains("TH") Then
                If WBEL.InnerText = "No record found" Then
                    noRecord = True
                    Exit For
                Else
                    ' A multiple-records message with no form on the page leaves no father-name
                    ' form to continue with, so it counts as no record.
                    If WBEL.InnerText IsNot Nothing AndAlso WBEL.InnerText.Contains("There are multiple records for this query") Then
                        If WB.Document.Forms.Count = 0 Then
                            noRecord = True
                        End If
                    End If
                End If
            End If
        Next
        Return noRecord
    End Function

    ''' <summary>
    ''' True only when a document is loaded and its first form is named KnowYourPanDtls, the
    ''' father-details form. It is false before any navigation.
    ''' </summary>
    Private Function chkMultiRecord() As Boolean
        chkMultiRecord = False
        If IsNothing(WB.Document) Then
            Exit Function
        End If

        If WB.Document.Forms.Count = 0 Then
            chkMultiRecord = False
        Else
            If WB.Document.Forms(0).Name = "KnowYourPanDtls" Then
                chkMultiRecord = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Relabels the inputs for the father's name and hides the date of birth. Resetting FinalSubmit
    ''' makes the next click go through validatefather and a new captcha first.
    ''' </summary>
    Private Sub FillfatherDetail()
        lblfirst.Text = "Father's First Name"
        lblmiddle.Text = "Father's Middle Name"
        lbllast.Text = "Father's SurName"
        lbldob.Visible = False
        txtdob.Visible = False
        btnsubmit.Enabled = True
        FinalSubmit = False
        txtfisrt.Text = ""
        txtmiddle.Text = ""
        txtLast.Text = ""
        txtcaptcha.Text = ""
    End Sub
    ''' <summary>
    ''' The captcha is released and the browser navigated away before it is disposed and the form
    ''' closes.
    ''' </summary>
    Private Sub btncancel_Click(sender As Object, e As EventArgs) Handles btncancel.Click
        DeleteCaptcha()
        WB.Navigate("http://www.google.com/")
        WB.Dispose()
        PictureBox1.Image = Nothing
        Me.Close()
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btnsubmit.Click
        Try
            ' Second stage: the captcha must be typed before anything is sent.
            If FinalSubmit = True Then
                StartProgress()
                If txtcaptcha.Text = "" Then
                    ShowMessage("Please enter Captcha code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    StopProgress()
                    Exit Sub
                End If
                ' The form on the current page decides which fields get filled.
                If chkMultiRecord() = True Then
                    Call SetDataFather()
                Else
                    Call SetData()
                End If
            Else

                ' On the father-details page the name and date checks are skipped, since the date
                ' field is hidden there.
                If chkMultiRecord() = True Then
                Else
                    If txtfisrt.Text = "" Then
                        ShowMessage("Please enter first name ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)

                        Exit Sub
                    End If
                    If txtLast.Text = "" Then
                        ShowMessage("Please enter surname ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If

                    If txtdob.Text = "" Then
                        ShowMessage("Please enter date of birth", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                    ' Set before navigating so that the page's completion shows the captcha.
                    DocType = 0
                    If IsConnectionAvailable() Then
                        WB.Navigate("https://incometaxindiaefiling.gov.in/e-Filing/Services/KnowYourPanLinkGS.html")
                        StartProgress()
                    Else
                        ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If
                'fill father name
                If chkMultiRecord() = True Then
                    ' validatefather only shows a message; the re-check on the next line is what
                    ' stops the click.
                    Call validatefather()
                    If txtfisrt.Text = "" Or txtLast.Text = "" Then Exit Sub
                    StartProgress()
                    LoadImgData()
                    ' This is the only place FinalSubmit becomes True.
                    FinalSubmit = True
                Else
                    StartProgress()
                End If

            End If

        Catch ex As Exception
            getErrorMsg()
        End Try

    End Sub
    Private Sub validatefather()
        If txtfisrt.Text = "" Then
            ShowMessage("Please enter Father's First Name ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        Else
            If txtLast.Text = "" Then
                ShowMessage("Please enter Father's surname ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the bar to 0–100 and starts Timer2 to animate it.
    ''' </summary>
    Private Sub StartProgress()
        ConnTime = 0
        pg1.Visible = True
        pg1.Maximum = 100
        pg1.Minimum = 0
        pg1.Value = 0
        Timer2.Enabled = True
        plswait.Visible = True
        Try
            Timer2.Start()
        Catch ex As Exception
            getErrorMsg()
        End Try
        ' DoEvents runs pending window messages so the bar and the wait label paint at once.
        Application.DoEvents()
        Refresh()
        Timer2.Enabled = True
    End Sub
    Private Sub StopProgress()
        pg1.Visible = False
        Timer2.Enabled = False
        plswait.Visible = False
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Steps of 2 from 0 reach 100 after 50 ticks and wrap to 0 on the next tick, giving a
        ' looping bar rather than measured progress.
        If pg1.Value = pg1.Maximum Then
            pg1.Value = 0
        Else
            pg1.Value = pg1.Value + 2
        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

    End Sub
    Public Sub New(ByVal fname As String, ByVal Mname As String, ByVal Lname As String, ByVal Sdob As String,
                 Optional ByVal iRev As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Fistname = fname
        Middname = Mname
        Lastname = Lname
        DateBirth = Sdob
        IsRev = iRev
        ' WS_EX_COMPOSITED is ORed into the existing extended style, so the other bits are kept.
        ' Reading Me.Handle here creates the window handle early.
        Dim l As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        l = l Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, l)
    End Sub
    Private Sub btnok_Click(sender As Object, e As EventArgs) Handles btnok.Click

    End Sub

    ''' <summary>Shows the search page's captcha picture for the user to type.</summary>
    Private Sub LoadImgData()
        ' Ending the progress display here lets the user see that input is now needed.
        PictureBox1.Image = GetCaptchaImage(WB.Document)
        PnlCaptcha.Visible = True
        StopProgress()
    End Sub

End Class
