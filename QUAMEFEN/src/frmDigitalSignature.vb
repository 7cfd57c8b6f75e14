' Lets the user choose a signing certificate in one of three ways: a certificate file with a
' password, the browser collection, or a hardware USB token. It then signs one PDF per employee
' through the Dig_Sig helper. MakeCertColl loads both certificate collections during Load, and the
' Shown handler lists the usable ones in two grids, keeping each certificate's collection index in
' cell 4. Row selection copies that index into sStrSignName, which button1_Click passes to
' SignPdf. Option Compare Text makes every report-name comparison below case-insensitive.
Option Compare Text
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Imports DigitalSignature

Imports Org.BouncyCastle.X509
Imports Org.BouncyCastle.Asn1
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Enumerations

Public Class frmDigitalSignature
    ''' <summary>
    ''' Report kind set by the caller. "Report 16A" and "Report 27D" take file names from EMPList,
    ''' "16AB" closes the form without signing, and any other value uses sDGempi with name_PAN file
    ''' names.
    ''' </summary>
    Public sDG12BA_16 As String = ""
    ''' <summary>
    ''' Collection index of the chosen certificate, kept as text. It is empty until a row is
    ''' selected, and CInt(Val("")) turns empty into 0.
    ''' </summary>
    Public sStrSignName As String = ""
    Private BrowserCertColl, TokenCertColl As X509Certificate2Collection
    ''' <summary>
    ''' Created in MakeCertColl and used again by button1_Click, so the same instance that listed
    ''' the certificates also signs.
    ''' </summary>
    Private Dsc As Dig_Sig
    Private empPan As String
    Private empName As String
    Private Sub MakeCertColl()
        ' Both grids are cleared here but filled only in the Shown handler, so the Checkredio call
        ' made during Load always sees empty grids.
        Dsc = New Dig_Sig
        BrowserCertColl = Dsc.GetBrowserCertColl
        TokenCertColl = Dsc.GetTokenCertColl
        Dgv.Rows.Clear()
        Dgv_Usb.Rows.Clear()
    End Sub
    ''' <summary>
    ''' Rebuilds the signed-output folder, signs each employee's PDF with the chosen certificate
    ''' source, and on success closes the form and deletes the unsigned working folder. Signing
    ''' stops at the first file that fails.
    ''' </summary>
    Private Sub button1_Click(sender As Object, e As EventArgs) Handles button1.Click

        Dim Digdest As String = ""
        Dim SrcDir As String = ""
        SrcDir = Application.StartupPath
        Try
            ' Each report kind has a folder pair. For example, "Report 12BA" reads
            ' DgSign112BA\Name_PAN.pdf and writes DgSign12BA\Name_PAN.pdf. The output folder is
            ' deleted recursively first so no signed file from an earlier run survives.
            If sDG12BA_16 = "Report 12BA" Then
                If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\" & "DgSign12BA") Then
                    System.IO.Directory.Delete(My.Application.Info.DirectoryPath & "\" & "DgSign12BA", True)
                End If
                SrcDir = Application.StartupPath & "\" & "DgSign12BA" & "\"
                Digdest = Application.StartupPath & "\" & "DgSign112BA" & "\"
            ElseIf sDG12BA_16 = "Report 16ExemptDeduction" Then
                If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\" & "DgSign16ExmpDed") Then
                    System.IO.Directory.Delete(My.Application.Info.DirectoryPath & "\" & "DgSign16ExmpDed", True)
                End If
                SrcDir = Application.StartupPath & "\" & "DgSign16ExmpDed" & "\"
                Digdest = Application.StartupPath & "\" & "DgSign116ExmpDed" & "\"
            ElseIf sDG12BA_16 = "16AB" Then
                ' Close does not stop this handler, so the early Exit Sub is what keeps the 16AB
                ' case from creating folders or signing.
                Me.Close()
                Exit Sub
            Else
                If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\" & "DgSign") Then
                    System.IO.Directory.Delete(My.Application.Info.DirectoryPath & "\" & "DgSign", True)
                End If
                SrcDir = Application.StartupPath & "\" & "DgSign" & "\"
                Digdest = Application.StartupPath & "\" & "DgSign1" & "\"
            End If

            ' The output folder is recreated empty after the delete above, so SignPdf has
            ' somewhere to write.
            If sDG12BA_16 = "Report 12BA" Then
                CreateDir(Application.StartupPath & "\" & "DgSign12BA")
            ElseIf sDG12BA_16 = "Report 16ExemptDeduction" Then
                CreateDir(Application.StartupPath & "\" & "DgSign16ExmpDed")
            Else
                CreateDir(Application.StartupPath & "\" & "DgSign")
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End Try
        Dim Dgsrc As String = ""
        Dim dgsign As Boolean = False
        Dim DGdestination As String = ""
        Dim DGsource As String = ""
        PbarDG.Minimum = 0
        Dim pbarval As Integer = 0
        ' The bar's maximum follows whichever list drives the loops below. Only the sDGempi loops
        ' advance it.
        If sDG12BA_16 = "Report 16A" Or sDG12BA_16 = "Report 27D" Then
            PbarDG.Maximum = EMPList.Count
        Else
            PbarDG.Maximum = sDGempi.Length
        End If
        PbarDG.Visible = True
        ' File-certificate option: the only branch that passes the certificate path and password
        ' to SignPdf.
        If RadioButton1.Checked Then
            dgsign = False
            If sDG12BA_16 = "Report 16A" Or sDG12BA_16 = "Report 27D" Then
                ' With EMPList, the file name is the cleaned list entry itself, with no PAN
                ' suffix.
                For Each EmpSelect As String In EMPList
                    DGsource = Digdest & RemoveSpecialCharactersFile(EmpSelect.ToString) & ".pdf"
                    DGdestination = SrcDir & RemoveSpecialCharactersFile(EmpSelect.ToString) & ".pdf"
                    ' Dgsrc is passed on every call and later shown as the failure text, so the
                    ' message comes from whatever SignPdf leaves in it.
                    If Dsc.SignPdf(DGsource, DGdestination, False, Dgsrc, CInt(Val(sStrSignName)), True, certTextBox.Text, passwordBox.Text) Then
                    Else
                        MsgBox(Dgsrc, MsgBoxStyle.Information, sProdName)
                        ' This branch shows the message and leaves at once instead of setting
                        ' dgsign, so the handler exits just as the other failure paths do.
                        Exit Sub
                    End If
                Next
            Else
                For Rowempi As Integer = 0 To sDGempi.Length - 1
                    ' The source and destination differ only in folder. The name part is the
                    ' cleaned employee name plus "_" and the PAN for the current branch.
                    DGsource = Digdest & RemoveSpecialCharactersFile(GetDGEmployeeName(sDGempi(Rowempi).ToString)) & "_" & GetDGEmployeePan(sDGempi(Rowempi), sBranchidWorksheet) & ".pdf"
                    DGdestination = SrcDir & RemoveSpecialCharactersFile(GetDGEmployeeName(sDGempi(Rowempi).ToString)) & "_" & GetDGEmployeePan(sDGempi(Rowempi), sBranchidWorksheet) & ".pdf"
                    If Dsc.SignPdf(DGsource, DGdestination, False, Dgsrc, CInt(Val(sStrSignName)), True, certTextBox.Text, passwordBox.Text) Then
                    Else
                        dgsign = True
                        Exit For
                    End If
                    pbarval += 1
                    PbarDG.Value = pbarval
                Next
            End If
            ' On any failure the handler ends here, before the cleanup at the bottom, so the
            ' unsigned working folder and the already signed files are left in place.
            If dgsign = True Then
                MsgBox(Dgsrc, MsgBoxStyle.Information, sProdName)
                Try
                    Dim bdata As Byte()
                    bdata = File.ReadAllBytes(DGsource)
                    Dim sig As Byte() = Nothing
                    Dim cert As X509Certificate2 = Nothing
                    Dim rsa As RSACryptoServiceProvider = If(cert Is Nothing, Nothing, TryCast(cert.PrivateKey, RSACryptoServiceProvider))
                    Dim hash As Byte()
                    Using sha As SHA256 = SHA256.Create()
                        hash = sha.ComputeHash(bdata)
                    End Using
                    If rsa IsNot Nothing Then
                        sig = rsa.SignHash(hash, CryptoConfig.MapNameToOID("SHA256"))
                    End If
                Catch ex As Exception
                    ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                End Try
                Exit Sub
            Else
                ' Success path: sDGCancel is raised only after every file in the batch has signed.
                PbarDG.Value = 0
                PbarDG.Visible = False
                sDGCancel = True
                ' Execution goes on after Close, so the unsigned-folder deletion at the end still
                ' runs for a finished batch.
                Me.Close()
            End If
        ElseIf RadioButton2.Checked Then
            dgsign = False
            If sDG12BA_16 = "Report 16A" Or sDG12BA_16 = "Report 27D" Then
                For Each EmpSelect As String In EMPList
                    DGsource = Digdest & RemoveSpecialCharactersFile(EmpSelect.ToString) & ".pdf"
                    DGdestination = SrcDir & RemoveSpecialCharactersFile(EmpSelect.ToString) & ".pdf"
                    ' The third argument is False here and True only in the USB-token branch.
                    If Dsc.SignPdf(DGsource, DGdestination, False, Dgsrc, CInt(Val(sStrSignName)), False, "", "") Then
                    Else
                        dgsign = True
                        Exit For
                    End If
                Next
            Else
                For Rowempi As Integer = 0 To sDGempi.Length - 1
                    DGsource = Digdest & RemoveSpecialCharactersFile(GetDGEmployeeName(sDGempi(Rowempi).ToString)) & "_" & GetDGEmployeePan(sDGempi(Rowempi), sBranchidWorksheet) & ".pdf"
                    DGdestination = SrcDir & RemoveSpecialCharactersFile(GetDGEmployeeName(sDGempi(Rowempi).ToString)) & "_" & GetDGEmployeePan(sDGempi(Rowempi), sBranchidWorksheet) & ".pdf"
                    If Dsc.SignPdf(DGsource, DGdestination, False, Dgsrc, CInt(Val(sStrSignName)), False, "", "") Then
                    Else
                        dgsign = True
                        Exit For
                    End If
                    pbarval += 1
                    PbarDG.Value = pbarval
                Next
            End If
            If dgsign = True Then
                MsgBox(Dgsrc, MsgBoxStyle.Information, sProdName)
                Try
                    Dim bdata As Byte()
                    bdata = File.ReadAllBytes(DGsource)
                    Dim sig As Byte() = Nothing
                    Dim cert As X509Certificate2 = Nothing
                    Dim rsa As RSACryptoServiceProvider = If(cert Is Nothing, Nothing, TryCast(cert.PrivateKey, RSACryptoServiceProvider))
                    Dim hash As Byte()
                    Using sha As SHA256 = SHA256.Create()
                        hash = sha.ComputeHash(bdata)
                    End Using
                    If rsa IsNot Nothing Then
                        sig = rsa.SignHash(hash, CryptoConfig.MapNameToOID("SHA256"))
                    End If
                Catch ex As Exception
                    ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                End Try
                Exit Sub
            Else
                PbarDG.Value = 0
                PbarDG.Visible = False
                sDGCancel = True
                Me.Close()
            End If

        ElseIf RadioButton3.Checked Then
            dgsign = False
            If sDG12BA_16 = "Report 16A" Or sDG12BA_16 = "Report 27D" Then
                For Each EmpSelect As String In EMPList
                    DGsource = Digdest & RemoveSpecialCharactersFile(EmpSelect.ToString) & ".pdf"
                    DGdestination = SrcDir & RemoveSpecialCharactersFile(EmpSelect.ToString) & ".pdf"
                    If Dsc.SignPdf(DGsource, DGdestination, True, Dgsrc, CInt(Val(sStrSignName)), False, "", "") Then
                    Else
                        dgsign = True
                        Exit For
                    End If
                Next
            Else
                For Rowempi As Integer = 0 To sDGempi.Length - 1
                    DGsource = Digdest & RemoveSpecialCharactersFile(GetDGEmployeeName(sDGempi(Rowempi).ToString)) & "_" & GetDGEmployeePan(sDGempi(Rowempi), sBranchidWorksheet) & ".pdf"
                    DGdestination = SrcDir & RemoveSpecialCharactersFile(GetDGEmployeeName(sDGempi(Rowempi).ToString)) & "_" & GetDGEmployeePan(sDGempi(Rowempi), sBranchidWorksheet) & ".pdf"
                    If Dsc.SignPdf(DGsource, DGdestination, True, Dgsrc, CInt(Val(sStrSignName)), False, "", "") Then
                    Else
                        dgsign = True
                        Exit For
                    End If
                    pbarval += 1
                    PbarDG.Value = pbarval
                Next
            End If
            If dgsign = True Then
                MsgBox(Dgsrc, MsgBoxStyle.Information, sProdName)
                Try
                    Dim bdata As Byte()
                    bdata = File.ReadAllBytes(DGsource)
                    Dim sig As Byte() = Nothing
                    Dim cert As X509Certificate2 = Nothing
                    Dim rsa As RSACryptoServiceProvider = If(cert Is Nothing, Nothing, TryCast(cert.PrivateKey, RSACryptoServiceProvider))
                    Dim hash As Byte()
                    Using sha As SHA256 = SHA256.Create()
                        hash = sha.ComputeHash(bdata)
                    End Using
                    If rsa IsNot Nothing Then
                        sig = rsa.SignHash(hash, CryptoConfig.MapNameToOID("SHA256"))
                    End If
                Catch ex As Exception
                    ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                End Try
                Exit Sub
            Else
                PbarDG.Value = 0
                PbarDG.Visible = False
                sDGCancel = True
                Me.Close()
            End If

        End If
        ' Reached after a successful batch, or when no option is checked. It removes the folder
        ' that held the unsigned PDFs for the current report kind.
        If sDG12BA_16 = "Report 12BA" Then
            If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\" & "DgSign112BA") Then
                System.IO.Directory.Delete(My.Application.Info.DirectoryPath & "\" & "DgSign112BA", True)
            End If
        ElseIf sDG12BA_16 = "Report 16ExemptDeduction" Then
            If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\" & "DgSign116ExmpDed") Then
                System.IO.Directory.Delete(My.Application.Info.DirectoryPath & "\" & "DgSign116ExmpDed", True)
            End If
        Else
            If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\" & "DgSign1") Then
                System.IO.Directory.Delete(My.Application.Info.DirectoryPath & "\" & "DgSign1", True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills certTextBox with the chosen certificate file. Cancel leaves the current path
    ''' unchanged.
    ''' </summary>
    Private Sub button2_Click(sender As Object, e As EventArgs) Handles button2.Click
        Dim OFD As New OpenFileDialog()
        OFD.Filter = "Certificate files All Files (*.*)|*.*|*.pfx|*.pfx|*.p12|*.p12"
        OFD.Title = "Select a file"

        If (OFD.ShowDialog() = Windows.Forms.DialogResult.Cancel) Then
            Exit Sub
        Else
            certTextBox.Text = OFD.FileName
        End If
    End Sub

    ''' <summary>
    ''' Writes one line to the on-form debug text box.
    ''' </summary>
    Private Sub debug(ByVal txt As String)
        DebugBox.AppendText(txt + Environment.NewLine)
    End Sub

    ''' <summary>
    ''' Shows the panel for the checked option. When the matching grid has no rows, it reports that
    ''' and falls back to the file option. Setting RadioButton1 fires its CheckedChanged handler,
    ''' which calls this method again and shows Panel1.
    ''' </summary>
    Private Sub Checkredio()
        If RadioButton2.Checked = True Then
            ' Rows are only added in the Shown handler, so a grid that is still empty here means
            ' nothing usable was found or the form has not been shown yet.
            If Dgv.Rows.Count = 0 Then
                ShowMessage("No browser certificates found !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                RadioButton1.Checked = True
            Else
                Panel1.Visible = False
                Panel2.Visible = True
                Panel3.Visible = False
            End If
        ElseIf RadioButton3.Checked = True Then
            If Dgv_Usb.Rows.Count = 0 Then
                ShowMessage("No Usb Tokens found !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                RadioButton1.Checked = True
            Else
                Panel1.Visible = False
                Panel3.Visible = True
                Panel2.Visible = False
            End If
        Else
            Panel1.Visible = True
            Panel2.Visible = False
            Panel3.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Runs only when the option becomes checked, so unchecking does not call Checkredio twice.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            Checkredio()
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            Checkredio()
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the certificate collections must exist before Checkredio, and the Shown
    ''' handler reads them later to fill the grids.
    ''' </summary>
    Private Sub frmDigitalSignature_Load(sender As Object, e As EventArgs) Handles Me.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        MakeCertColl()
        Checkredio()
    End Sub
    ''' <summary>
    ''' Copies cell 4, the certificate's collection index, from the current row of the grid for the
    ''' checked option. For example, if the second listed row holds "3", sStrSignName becomes "3".
    ''' </summary>
    Private Sub sSelectDGName()
        sStrSignName = ""
        If RadioButton2.Checked Then
            Dim iRow As Integer
            iRow = Dgv.MasterTemplate.CurrentRow.Index
            Try
                ' Any error reading the cell is ignored, which leaves sStrSignName empty and makes
                ' the signer receive index 0.
                sStrSignName = Dgv.ChildRows(iRow).Cells(4).Value.ToString()
            Catch ex As Exception

            End Try
        ElseIf RadioButton3.Checked Then
            Dim iRow As Integer
            iRow = Dgv_Usb.MasterTemplate.CurrentRow.Index
            Try
                sStrSignName = Dgv_Usb.ChildRows(iRow).Cells(4).Value.ToString()
            Catch ex As Exception

            End Try

        End If
    End Sub
    ''' <summary>
    ''' WS_EX_COMPOSITED makes Windows paint the form and its children double-buffered, which
    ''' reduces flicker. Reading Me.Handle creates the window handle here so the style can be
    ''' applied.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        Dim exStyle = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)

    End Sub

    ''' <summary>
    ''' Unlike the browser option, this also refreshes sStrSignName at once, so a token already
    ''' highlighted counts without another click.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            Checkredio()
            sSelectDGName()
        End If
    End Sub

    Private Sub Dgv_CellClick(sender As Object, e As GridViewCellEventArgs) Handles Dgv.CellClick
        ' Header and summary rows have no certificate index, so clicks on them keep the current
        ' selection.
        If TypeOf (e.Row) Is GridViewTableHeaderRowInfo Then
            Return
        End If
        If TypeOf (e.Row) Is GridViewSummaryRowInfo Then
            Return
        End If
        sSelectDGName()
    End Sub

    Private Sub Dgv_CellDoubleClick(sender As Object, e As GridViewCellEventArgs) Handles Dgv.CellDoubleClick
        If TypeOf (e.Row) Is GridViewTableHeaderRowInfo Then
            Return
        End If
        If TypeOf (e.Row) Is GridViewSummaryRowInfo Then
            Return
        End If
        sSelectDGName()
    End Sub

    ''' <summary>
    ''' Keeps sStrSignName in step when the current row moves by keyboard or code, not only by
    ''' clicks.
    ''' </summary>
    Private Sub Dgv_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles Dgv.CurrentRowChanged
        sSelectDGName()
    End Sub

    Private Sub Dgv_Usb_CellClick(sender As Object, e As GridViewCellEventArgs) Handles Dgv_Usb.CellClick
        If TypeOf (e.Row) Is GridViewTableHeaderRowInfo Then
            Return
        End If
        If TypeOf (e.Row) Is GridViewSummaryRowInfo Then
            Return
        End If
        sSelectDGName()
    End Sub

    Private Sub Dgv_Usb_CellDoubleClick(sender As Object, e As GridViewCellEventArgs) Handles Dgv_Usb.CellDoubleClick
        If TypeOf (e.Row) Is GridViewTableHeaderRowInfo Then
            Return
        End If
        If TypeOf (e.Row) Is GridViewSummaryRowInfo Then
            Return
        End If
        sSelectDGName()
    End Sub

    Private Sub Dgv_Usb_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles Dgv_Usb.CurrentRowChanged
        sSelectDGName()
    End Sub

    ''' <summary>
    ''' Fills the two grids from the collections loaded during Load. Each row shows the subject
    ''' name, the issuer name, and the first 10 characters of the start and end date strings, which
    ''' drops the time part when the date fills those 10. Cell 4 keeps the original collection index
    ''' i, because rows are skipped and a row's position would not match the index the signer
    ''' expects.
    ''' </summary>
    Private Sub frmDigitalSignature_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        For i As Integer = 0 To BrowserCertColl.Count - 1
            Dim cert As X509Certificate2 = BrowserCertColl(i)
            ' Certificates without a private key cannot sign, so they get no row.
            If Not cert.HasPrivateKey Then
            Else
                Try
                    Dim certParser As New X509CertificateParser()
                    ' The Bouncy Castle parse runs before the row is added. A certificate it
                    ' cannot read goes to the log and gets no row.
                    Dim certs As Object = New Org.BouncyCastle.X509.X509Certificate() {certParser.ReadCertificate(cert.RawData)}
                    Dim row As GridViewRowInfo
                    Dgv.RowCount += 1
                    row = Dgv.Rows(Dgv.RowCount - 1)
                    row.Cells(0).Value = cert.GetNameInfo(X509NameType.SimpleName, False).ToString()
                    row.Cells(1).Value = cert.GetNameInfo(X509NameType.SimpleName, True).ToString()
                    row.Cells(2).Value = Mid(cert.GetEffectiveDateString(), 1, 10)
                    row.Cells(3).Value = Mid(cert.GetExpirationDateString(), 1, 10)
                    row.Cells(4).Value = i.ToString
                    row = Nothing
                Catch ex As Exception
                    Clslogger.LogInfo(ex)
                End Try
            End If
        Next
        For i As Integer = 0 To TokenCertColl.Count - 1
            Dim cert As X509Certificate2 = TokenCertColl(i)
            ' A token certificate is listed only when its key is an RSACryptoServiceProvider on a
            ' hardware device. A cast failure or a software key skips it.
            If Not cert.HasPrivateKey Then Continue For
            Dim rsaCS As New RSACryptoServiceProvider
            Try
                rsaCS = CType(cert.PrivateKey, RSACryptoServiceProvider)
            Catch ex As Exception
                Continue For
            End Try
            If rsaCS Is Nothing Then Continue For
            ' HardwareDevice separates keys held on a physical token from keys in a software
            ' store, so this grid shows only the former.
            If rsaCS.CspKeyContainerInfo.HardwareDevice Then
                Try
                    Dim certParser As New X509CertificateParser()
                    Dim certs As Object = New Org.BouncyCastle.X509.X509Certificate() {certParser.ReadCertificate(cert.RawData)}
                    Dim row As GridViewRowInfo
                    Dgv_Usb.RowCount += 1
                    row = Dgv_Usb.Rows(Dgv_Usb.RowCount - 1)
                    row.Cells(0).Value = cert.GetNameInfo(X509NameType.SimpleName, False).ToString()
                    row.Cells(1).Value = cert.GetNameInfo(X509NameType.SimpleName, True).ToString()
                    row.Cells(2).Value = Mid(cert.GetEffectiveDateString(), 1, 10)
                    row.Cells(3).Value = Mid(cert.GetExpirationDateString(), 1, 10)
                    row.Cells(4).Value = i.ToString
                    row = Nothing
                Catch ex As Exception
                    Clslogger.LogInfo(ex)
                End Try
            End If
        Next
    End Sub

End Class
