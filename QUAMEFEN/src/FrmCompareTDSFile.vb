' The form lets the user pick a TDS, text or FVU file, passes it to RETURNACKNOWLEDGEMENTNO and
' then looks for a matching TDSRevisedDataFile row for the current organisation, year, quarter,
' form code and TAN. If the check passes, the path goes into GlobalRevisedFunction.CompareFilePath
' and frmRevisedMaster is shown; otherwise the path is cleared and Label2 shows why. Option
' Compare Text makes string tests here, such as the quarter comparison, case-insensitive.
Option Compare Text

Imports DataAccessLayer

Public Class FrmCompareTDSFile
    Private Sub BtnCompareFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCompareFile.Click
        Dim strcomparefile As String

        ' The filter has three description|pattern pairs, so the dialog offers the .TDS, .txt and
        ' .Fvu patterns.
        OpenFileDialog1.Filter = "*.tds|*.TDS|*.Txt|*.txt|*.fvu|*.Fvu"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        strcomparefile = OpenFileDialog1.FileName.ToString
        TextBox1.Text = strcomparefile

        If TextBox1.Text = "" Then
            Exit Sub
        End If
        Me.Parent.Refresh()
        If System.IO.File.Exists(strcomparefile) = False Then
            Call ShowMessage("Please enter any valid File", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' LastColVal is cleared before the new file is read, so no value is carried over from an
        ' earlier file.
        GlobalRevisedFunction.LastColVal = ""
        RETURNACKNOWLEDGEMENTNO(strcomparefile, True)

        ' A False result means the file was accepted, so the revised master form only opens on
        ' that branch.
        If CheckCompareImportsFileExits() = False Then
            GlobalRevisedFunction.CompareFilePath = strcomparefile
            frmRevisedMaster.Show()
            frmRevisedMaster.BringToFront()
        Else
            GlobalRevisedFunction.CompareFilePath = ""
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the file must be rejected: quarter mismatch, no row, a field mismatch or
    ''' an exception. Returns False only when the row's quarter and both filing dates match, and in
    ''' that case it also closes this form.
    ''' </summary>
    Private Function CheckCompareImportsFileExits() As Boolean
        CheckCompareImportsFileExits = False
        Dim gstrsql As String = ""

        gstrsql = " Select OrgDate, PrevDate,RegularAcknowNo , PreviousAcknowNO ,Quarter from  TDSRevisedDataFile  "
        ' FinYear is concatenated unquoted, as a number, while the quarter becomes a quoted text
        ' such as 'Q3' when QuarterARR is 3.
        gstrsql = gstrsql & " where Orgid='" & SqlText(My.Settings.gCurrentOrgID) & "' and FinYear =" & gCurrentFinyear & " and Quarter = 'Q" & SqlText(modCommon.QuarterARR) & "' "
        gstrsql = gstrsql & " and FormCode='" & SqlText(gCurrentFormCode) & "' and TanNo='" & SqlText(OrgTanrrr.ToString) & "' "

        Dim oRs As OleDb.OleDbDataReader
        oRs = ClsDLDataManager.getDataReader(gstrsql)

        Dim QtrIs As Integer

        QtrIs = GlobalRevisedFunction.Selectquarter()
        ' The quarter is checked before any row is read, so a quarter mismatch only closes the
        ' reader.
        If QtrIs <> QuarterARR Then
            If oRs IsNot Nothing Then oRs.Close()
            Label2.Text = "Wrong File Selection ... "
            Label2.Refresh()
            CheckCompareImportsFileExits = True
            Exit Function
        End If
        ' These globals are set before any row is read, so they change even when no row matches.
        gCurrentFinyear = sRFinyear
        StrCmbFormCode = SFormCode
        RevisedQtr = QuarterARR

        Try
            ' Read is called once, so only the first matching row is used.
            oRs.Read()
            If oRs.HasRows = True Then

                StrCmbFormCode = SFormCode
                RevisedQtr = QuarterARR
                sRevisedAckno = oRs.Item(2).ToString
                sPreviousAckno = oRs.Item(3).ToString
                Dim strquater As String = ""
                strquater = "Q" & QuarterARR
                ' And does not short-circuit, so all three parts run even when the quarter
                ' differs. If a date cannot be converted, CDate throws, the Catch block runs, and
                ' the function returns True.
                If oRs.Item(4).ToString = strquater _
                    And CDate(Trim(GlobalRevisedFunction.FormatDate_ddmmyyyy(CDate(sOFilingDate)))) = CDate(Trim(GlobalRevisedFunction.FormatDate_ddmmyyyy(CDate(oRs.Item(0).ToString)))) _
                    And CDate(Trim(GlobalRevisedFunction.FormatDate_ddmmyyyy(CDate(sPFilingDate)))) = CDate(Trim(GlobalRevisedFunction.FormatDate_ddmmyyyy(CDate(oRs.Item(1).ToString)))) Then
                    sRevisedAckno = oRs.Item(2).ToString
                    Label2.Text = "Consolidated TDS/TCS file is as on " & Trim(sOFilingDate) & " is already exits"
                    Label2.Refresh()
                    CheckCompareImportsFileExits = False
                    ' This is the same close-then-TabParentFormatSettings sequence that BtnClose
                    ' uses.
                    Me.Close()
                    TabParentFormatSettings()
                Else
                    Label2.Text = "Wrong File Selection ... "
                    Label2.Refresh()
                    CheckCompareImportsFileExits = True
                End If
            Else
                Label2.Text = "Wrong File Selection ... "
                Label2.Refresh()
                CheckCompareImportsFileExits = True

                Exit Function
            End If
        Catch ex As Exception
            CheckCompareImportsFileExits = True
            Call ShowMessage(ex.Message, MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Finally
            ' Finally closes the reader on every path, including the Exit Function in the no-row
            ' branch.
            If oRs IsNot Nothing Then oRs.Close()
        End Try


    End Function

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, for example a'b
    ''' becomes a''b.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Sub FrmCompareTDSFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Label2.Text = ""
        Label2.Refresh()

    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
        TabParentFormatSettings()
    End Sub


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Adding WS_EX_COMPOSITED makes Windows paint the form and its child controls
        ' double-buffered. Reading Me.Handle here forces the window handle to be created.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)

    End Sub
End Class
