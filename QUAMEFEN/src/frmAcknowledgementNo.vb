' A dialog that collects the original and previous acknowledgement numbers for a correction filing
' and checks the chosen consolidated file against stored revision data in TDSRevisedDataFile. Load
' prefills the path and numbers from shared globals. OK runs the file check first, then validates
' the two numbers. Only when both pass does it copy the numbers and batch flag into globals, set
' AcknowledgePassed on FrmRevisedFilling and frmRevisedMaster, and close with DialogResult.OK.
Option Compare Text
Imports System.IO
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.OleDb
Public Class FrmAcknowledgementNo
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Button1.Click
        ' Trim makes a path of only spaces count as empty.
        If Len(Trim(txtFilePath.Text)) = 0 Then
            ShowMessage("Please select a valid cosolidated file.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            BtnBrowse.Select()
        Else
            ' CompareFilePath is shared state: Load later reuses it to prefill the path and lock
            ' Browse.
            CompareFilePath = txtFilePath.Text.Trim()
            RETURNACKNOWLEDGEMENTNO(CompareFilePath, True)
            ' True means the file did not match the stored revision data; a match returns False
            ' and leaves the form open.
            Dim fileexists As Boolean = CheckCompareImportsFileExits()
            ' On a mismatch, clearing CompareFilePath and the text box lets the user browse again,
            ' because the next Load finds no file to lock to.
            If fileexists = True Then
                ShowMessage("Please select a valid cosolidated file.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                FrmRevisedFilling.AcknowledgePassed = False
                frmRevisedMaster.AcknowledgePassed = False
                CompareFilePath = ""
                txtFilePath.Text = ""
                Me.BtnBrowse.Enabled = True
                Return
            End If

            ' A TextBox1 or TextBox2 value that is not 15 numeric characters clears both flags and leaves the
            ' dialog open without a message.
            If ((Len(TextBox1.Text) <> 15) Or (Len(TextBox2.Text) <> 15)) Or (Not (((IsNumeric(TextBox1.Text)) And (IsNumeric(TextBox2.Text))))) Then
                FrmRevisedFilling.AcknowledgePassed = False
                frmRevisedMaster.AcknowledgePassed = False
            Else

                ' A checked indicator gives "U" and an unchecked one gives "Z".
                If ChkOrgBatchIndicator.Checked = True Then
                    OrgBatchflag = "U"
                ElseIf ChkOrgBatchIndicator.Checked = False Then
                    OrgBatchflag = "Z"
                End If

                ' TextBox1 feeds both PreviousAckNo and RRRNumber, and TextBox2 feeds
                ' RegularAckNo. This matches Load, which fills TextBox2 from ORIGNALrrr and
                ' TextBox1 from PREVIOUSrrr.
                PreviousAckNo = TextBox1.Text
                RegularAckNo = TextBox2.Text
                RRRNumber = TextBox1.Text
                FrmRevisedFilling.AcknowledgePassed = True
                frmRevisedMaster.AcknowledgePassed = True
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting DialogResult on a form shown with ShowDialog closes it.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Button2.Click
        frmRevisedMaster.AcknowledgePassed = False
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Swallows Shift+Insert and Ctrl+V so the keyboard paste shortcuts do nothing in TextBox1.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If (e.KeyCode = Keys.Insert) And (e.Shift = True) Then
            e.Handled = True
        End If

        If (e.KeyCode = Keys.V) And (e.Control = True) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Both number boxes share one keypress filter.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress, TextBox1.KeyPress
        DecimalValid(sender, e)
    End Sub

    ''' <summary>
    ''' Returns True when the file does not match and False when it matches. In the query, quotes in
    ''' the string values are doubled, the quarter is stored as "Q" plus QuarterARR (for example
    ''' "Q3" when QuarterARR is 3), and the original filing date is sent as MM/dd/yyyy.
    ''' </summary>
    Private Function CheckCompareImportsFileExits() As Boolean
        Dim ExistsFile As Boolean = False
        Dim qur As String = ""
        Dim ChkQtr As Integer
        qur = (" Select OrgDate, PrevDate,RegularAcknowNo , PreviousAcknowNO ,Quarter from  TDSRevisedDataFile  ")
        qur = qur & " where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and FinYear =" & gCurrentFinyear & " and Quarter = 'Q" & QuarterARR & "' "
        qur = qur & " and FormCode='" & Replace(gCurrentFormCode, "'", "''") & "' and TanNo='" & Replace(OrgTanrrr.ToString, "'", "''") & "' and orgdate=CONVERT(datetime, '" & Format(CDate(sOFilingDate), "MM/dd/yyyy") & "', 120) "
        ' The reader is opened before the quarter check so that the Close at the end covers both
        ' branches.
        Dim OleReader As OleDb.OleDbDataReader = getDataReader(qur)
        ChkQtr = Selectquarter()
        ' If Selectquarter disagrees with QuarterARR, the result is True without reading any row.
        If ChkQtr <> QuarterARR Then
            ExistsFile = True
        Else
            ' These globals are overwritten before any row is read, so they change even when the
            ' result is True.
            gCurrentFinyear = sRFinyear
            StrCmbFormCode = SFormCode
            RevisedQtr = QuarterARR
            Try
                OleReader.Read()
                If OleReader.HasRows Then
                    StrCmbFormCode = SFormCode
                    RevisedQtr = QuarterARR
                    sRevisedAckno = OleReader.Item(2).ToString()
                    sPreviousAckno = OleReader.Item(3).ToString()
                    Dim ChkQtr1 As String = ""
                    ChkQtr1 = "Q" & QuarterARR
                    ' Only the first row is checked. The quarter text must match, and both filing
                    ' dates must match after each is normalised through FormatDate_ddmmyyyy and
                    ' CDate.
                    If OleReader.Item(4).ToString() = ChkQtr1 And CDate(Trim(FormatDate_ddmmyyyy(sOFilingDate))) = CDate(Trim(FormatDate_ddmmyyyy(OleReader.Item(0).ToString))) And CDate(Trim(FormatDate_ddmmyyyy(sPFilingDate))) = CDate(Trim(FormatDate_ddmmyyyy(OleReader.Item(1).ToString()))) Then
                            sRevisedAckno = OleReader.Item(2).ToString()
                            ExistsFile = False
                    Else
                        ExistsFile = True
                    End If
                Else
                    ExistsFile = True
                End If
            Catch ex As Exception
                ' ExistsFile is assigned only on paths that finish without an exception. An
                ' exception here therefore leaves it at its initial False, and the caller treats
                ' the file as matching.
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End Try
        End If
        If OleReader IsNot Nothing Then OleReader.Close()
        Return ExistsFile
    End Function

    Private Sub FrmAcknowledgementNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ' An existing file from an earlier selection is locked in by disabling Browse.
        If System.IO.File.Exists(CompareFilePath) = True Then
            txtFilePath.Text = CompareFilePath
            Me.BtnBrowse.Enabled = False
        End If

        ' And binds tighter than Or, so this reads Orgflag U, or Challanflag U, or (Deducteeflag U
        ' and PANflag Z). For example, Deducteeflag U with PANflag U and the other flags not U
        ' hides the checkbox.
        If (Orgflag = "U" Or Challanflag = "U" Or Deducteeflag = "U" And PANflag = "Z") Then
            Me.ChkOrgBatchIndicator.Visible = True
        Else
            Me.ChkOrgBatchIndicator.Visible = False
        End If

        coontextMenuObj = Nothing
        Me.TextBox1.ContextMenuStrip = Nothing
        TextBox1.Text = ""
        TextBox2.Text = ""

        TextBox1.Enabled = True
        TextBox2.Enabled = True

        ' A known original number prefills both boxes and disables editing.
        If ORIGNALrrr <> "" Then
            TextBox2.Text = ORIGNALrrr
            TextBox1.Text = PREVIOUSrrr

            TextBox1.Enabled = False
            TextBox2.Enabled = False
        End If
        HELPTXT.Text = "Deductor should ensure that" & vbCrLf & "1) the value in the field 'Original Provisional receipt number' should be that of the corresponding regular statement for which correction is being filed" & vbCrLf & "2) the value in the field 'Previous Provisional receipt number' should be that of the last accepted statement corresponding to the regular statement for which correction statement is being filed; i.e. in case of first correction, PRN of the regular statement should be provided in both the fields. In case of subsequent correction, PRN of last accepted correction statement should be provided in the field 'Previous PRN'"
        ' coontextMenuObj was set to Nothing above, so Nothing is what gets assigned here.
        TextBox2.ContextMenu = coontextMenuObj
    End Sub
    Dim coontextMenuObj As New ContextMenu
    Private Sub BtnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBrowse.Click
        ' The filter holds three description|pattern pairs, one each for tds, txt and fvu.
        OpenFileDialog1.Filter = "*.tds|*.TDS|*.Txt|*.txt|*.fvu|*.Fvu"
        ' Cancelling keeps the previous path.
        If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then
            Exit Sub
        Else
            txtFilePath.Text = OpenFileDialog1.FileName.ToString
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' WS_EX_COMPOSITED makes the window paint itself and its children double-buffered. Reading
        ' Me.Handle creates the handle early so the style can be applied here.
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)

    End Sub
End Class
