' This form collects e-filing portal credentials, the return file and, for corrections, the two
' RRR numbers. It then runs an external helper and shows what the helper wrote back. On load it
' puts the organisation's TAN in the user ID box and proposes the newest .fvu file from the folder
' that ReturnFolder builds. The RRR boxes are shown only when IsRevisedReturn is True, so that
' property must be set before the form loads. An upload checks its inputs in order, deletes old
' result files, starts the helper and waits for it while the form keeps processing messages.
Imports System.IO

''' <summary>
''' Uploads a validated return (.fvu, with its Form 27A) to the e-filing portal through the GetCsiApp
''' helper (job 58). The helper gets its parameters in the order of uploadFvuParam as quoted
''' arguments, after the browser type (My.Settings.RequestType), and writes its answer to
''' UploadResult.txt, or Error.txt, in the program folder.
''' </summary>
Public Class frmFvuFileUpload
    Inherits System.Windows.Forms.Form

    ''' <summary>True for a correction statement: the original and previous RRR are then required.</summary>
    Public Property IsRevisedReturn As Boolean

    Friend WithEvents lblUser As Label
    Friend WithEvents txtUserId As TextBox
    Friend WithEvents lblPwd As Label
    Friend WithEvents txtPwd As TextBox
    Friend WithEvents lblFile As Label
    Friend WithEvents txtFile As TextBox
    Friend WithEvents btnBrowse As Button
    Friend WithEvents lblOriginal As Label
    Friend WithEvents txtOriginalRRR As TextBox
    Friend WithEvents lblPrevious As Label
    Friend WithEvents txtPreviousRRR As TextBox
    Friend WithEvents btnUpload As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents lblStatus As Label

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblUser = New Label() : Me.txtUserId = New TextBox() : Me.lblPwd = New Label() : Me.txtPwd = New TextBox()
        Me.lblFile = New Label() : Me.txtFile = New TextBox() : Me.btnBrowse = New Button()
        Me.lblOriginal = New Label() : Me.txtOriginalRRR = New TextBox() : Me.lblPrevious = New Label() : Me.txtPreviousRRR = New TextBox()
        Me.btnUpload = New Button() : Me.btnClose = New Button() : Me.lblStatus = New Label()
        Me.SuspendLayout()
        Dim y As Integer = 15
        For Each pair As Object() In {New Object() {lblUser, "User ID (TAN)", txtUserId}, New Object() {lblPwd, "Password", txtPwd},
                                      New Object() {lblFile, "FVU file", txtFile}, New Object() {lblOriginal, "Original RRR", txtOriginalRRR},
                                      New Object() {lblPrevious, "Previous RRR", txtPreviousRRR}}
            Dim l As Label = CType(pair(0), Label), t As TextBox = CType(pair(2), TextBox)
            l.Text = CStr(pair(1)) : l.Location = New Point(12, y + 3) : l.Size = New Size(110, 20)
            t.Location = New Point(125, y) : t.Size = New Size(300, 22)
            Me.Controls.Add(l) : Me.Controls.Add(t)
            y += 32
        Next
        Me.txtUserId.Name = "txtUserId" : Me.txtPwd.Name = "txtPwd" : Me.txtPwd.UseSystemPasswordChar = True
        Me.txtFile.Name = "txtFile" : Me.txtOriginalRRR.Name = "txtOriginalRRR" : Me.txtPreviousRRR.Name = "txtPreviousRRR"
        Me.btnBrowse.Name = "btnBrowse" : Me.btnBrowse.Text = "..." : Me.btnBrowse.Location = New Point(430, 78) : Me.btnBrowse.Size = New Size(35, 24)
        Me.btnUpload.Name = "btnUpload" : Me.btnUpload.Text = "Upload" : Me.btnUpload.Location = New Point(245, y + 5) : Me.btnUpload.Size = New Size(90, 28)
        Me.btnClose.Name = "btnClose" : Me.btnClose.Text = "Close" : Me.btnClose.Location = New Point(340, y + 5) : Me.btnClose.Size = New Size(90, 28)
        Me.lblStatus.Name = "lblStatus" : Me.lblStatus.Location = New Point(12, y + 42) : Me.lblStatus.Size = New Size(455, 60)
        Me.Controls.AddRange(New Control() {btnBrowse, btnUpload, btnClose, lblStatus})
        Me.ClientSize = New Size(480, y + 110)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmFvuFileUpload"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Upload TDS Return"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>The return folder the generation wrote to (regular or correction), when it exists.</summary>
    Private Function ReturnFolder() As String
        Dim drive As String = Path.GetPathRoot(Application.StartupPath)
        Dim sTAN As String = Convert.ToString(DataAccessLayer.ClsDLDataManager.GetScalarValue(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("TAN", My.Settings.gCurrentOrgID, "", "", "", "", False, "")))
        ' Path.Combine skips the empty segment, so a regular return resolves to
        ' root\Return\year\Q<quarter>\name_TAN\form code. A correction inserts Revised after
        ' Return.
        Return Path.Combine(drive, "Return", If(IsRevisedReturn, "Revised", ""), Convert.ToString(gCurrentFinyear), "Q" & gCurrentQuarter,
                            GlobalRevisedFunction.TrimSpecialChars(gCurrentOrgName) & "_" & sTAN, gCurrentFormCode)
    End Function

    Private Sub frmFvuFileUpload_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            txtUserId.Text = Convert.ToString(DataAccessLayer.ClsDLDataManager.GetScalarValue(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("TAN", My.Settings.gCurrentOrgID, "", "", "", "", False, "")))
            Dim folder As String = ReturnFolder()
            If Directory.Exists(folder) Then
                ' The most recently written .fvu wins. When the folder has none, FirstOrDefault
                ' returns Nothing and the box is left as it was.
                Dim fvu As String = Directory.GetFiles(folder, "*.fvu").OrderByDescending(Function(f) File.GetLastWriteTime(f)).FirstOrDefault()
                If fvu IsNot Nothing Then txtFile.Text = fvu
            End If
        Catch ex As Exception
            ' Load errors are only logged, so the form still opens, and the visibility lines after
            ' the Try still run.
            Clslogger.LogInfo(ex)
        End Try
        lblOriginal.Visible = IsRevisedReturn : txtOriginalRRR.Visible = IsRevisedReturn
        lblPrevious.Visible = IsRevisedReturn : txtPreviousRRR.Visible = IsRevisedReturn
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Using ofd As New OpenFileDialog()
            ofd.Filter = "FVU file (*.fvu)|*.fvu"
            ofd.Title = sProdName
            If ofd.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = ofd.FileName
        End Using
    End Sub

    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        ' Each check shows a message and returns before any file is deleted or any process is
        ' started.
        If txtUserId.Text.Trim = "" OrElse txtPwd.Text.Trim = "" Then
            ShowMessage("Please enter the user ID and password of the e-filing portal.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information) : Exit Sub
        End If
        If Not File.Exists(txtFile.Text) Then
            ShowMessage("Please select the .fvu file of the return.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information) : Exit Sub
        End If
        If IsRevisedReturn AndAlso (txtOriginalRRR.Text.Trim = "" OrElse txtPreviousRRR.Text.Trim = "") Then
            ShowMessage("Please enter the original and previous RRR numbers.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information) : Exit Sub
        End If
        Dim exe As String = Application.StartupPath & "\GetCsiApp.exe"
        If Not File.Exists(exe) Then
            ShowMessage("GetCsiApp.exe not found.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information) : Exit Sub
        End If
        If Not IsConnectionAvailable() Then
            ShowMessage("Internet connection is required to upload the return.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information) : Exit Sub
        End If
        Dim resultFile As String = Application.StartupPath & "\UploadResult.txt"
        Dim errorFile As String = Application.StartupPath & "\Error.txt"
        ' Old result files are removed so that any file found after the wait can only have come
        ' from this run.
        For Each f As String In {resultFile, errorFile}
            If File.Exists(f) Then File.Delete(f)
        Next
        Dim T As New uploadFvuParam
        T.UserId = txtUserId.Text.Trim : T.Pwd = txtPwd.Text.Trim : T.FormCode = gCurrentFormCode
        T.FinancialYear = Convert.ToString(gCurrentFinyear) : T.Quarter = Convert.ToString(gCurrentQuarter)
        ' "C" marks a correction statement and "R" a regular one. For a regular return the RRR
        ' fields stay empty but still occupy their argument positions.
        T.ReturnType = If(IsRevisedReturn, "C", "R") : T.fileUrl = txtFile.Text : T.UploadArgument = "uploadfvu"
        T.OriginalRRR = txtOriginalRRR.Text.Trim : T.PreviousRRR = txtPreviousRRR.Text.Trim
        KillGetCSIapp()
        Dim info As New ProcessStartInfo(exe)
        ' Each value is wrapped in double quotes, and inner quotes become \". A path such as C:\My
        ' Returns\a.fvu therefore stays one argument, and an empty RRR is passed as "" so later
        ' arguments keep their positions.
        info.Arguments = String.Join(" ", {My.Settings.RequestType, T.UserId, T.Pwd, T.FormCode, T.FinancialYear, T.Quarter, T.ReturnType, T.fileUrl, T.OriginalRRR, T.PreviousRRR, T.UploadArgument}.Select(Function(a) """" & Convert.ToString(a).Replace("""", "\""") & """"))
        lblStatus.Text = "Uploading, please wait..."
        btnUpload.Enabled = False
        Try
            Using p As Process = Process.Start(info)
                ' The wait runs in 200 ms slices, with DoEvents between them so the window keeps
                ' repainting. The Upload button is disabled for the duration, so a second click
                ' cannot start another run.
                Do Until p.WaitForExit(200)
                    Application.DoEvents()
                Loop
            End Using
        Catch ex As Exception
            ' If the helper cannot be started, the error is logged and the file checks below still
            ' run. With no output file present, they end in the "did not give a result" text.
            Clslogger.LogInfo(ex)
        End Try
        btnUpload.Enabled = True
        ' Error.txt is checked first, so it takes precedence when both files exist.
        If File.Exists(errorFile) Then
            lblStatus.Text = File.ReadAllText(errorFile)
        ElseIf File.Exists(resultFile) Then
            lblStatus.Text = File.ReadAllText(resultFile)
        Else
            lblStatus.Text = "The upload did not give a result."
        End If
        ShowMessage(lblStatus.Text, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
