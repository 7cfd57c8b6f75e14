' Shows user registration records in a Crystal report viewer on this form. On load it opens the
' report file, fills a dataset from the UserRegistrationInfo table through an OLE DB adapter,
' saves the dataset's schema as XML, binds the data and gives the report to the viewer. The report
' document field is shared by loading, the error path and form closing, which all free it through
' ReleaseReport.
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmUserRegistration
    Dim da As New OleDb.OleDbDataAdapter
    Dim cmd As New OleDb.OleDbCommand
    Dim cn As New OleDb.OleDbConnection
    Dim ds As New DataSet
    Dim cryRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
#Region " Single Arrangement Functionality "
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' Applying Single Arrangement

        Dim cp As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' OR keeps the existing extended styles and adds composited, double-buffered painting of
        ' child controls.
        cp = cp Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, cp)
    End Sub
#End Region
#Region " Function "


    Private Sub frmUserRegistration_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ChangeBackGroundImage(Me)

        Try
            cryRpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            cryRpt.Load(My.Application.Info.DirectoryPath & "\REPORTS\" & "UserInformation.rpt")

            cn.ConnectionString = DataAccessLayer.ClsDLDataManager.filepath
            cmd.Connection = cn
            cmd.CommandText = "Select * from UserRegistrationInfo"
            da.SelectCommand = cmd
            da.Fill(ds)
            ' Rewrites the schema file on every load from the current query's columns.
            ds.WriteXmlSchema(System.Windows.Forms.Application.StartupPath & "\Reports\UserRegistration.xml")
            cryRpt.SetDataSource(ds)

            With Me.ReportViewer
                .Top = 25
                ' The viewer tracks the form size; for example, a form 600 high gives a viewer 500
                ' high.
                .Height = Me.Height - 100
                .Width = Me.Width - 10
                cryRpt = modCommon.setReportConnection(cryRpt)
                .ReportSource = cryRpt
            End With
        Catch ex As Exception
            ' Frees a partly loaded report so none stays bound after a failure.
            ReleaseReport()
            ShowMessage("System error report Can not be Opened." + ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


#End Region

    Private Sub frmUserRegistration_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Invalidate()

    End Sub

    Private Sub frmUserRegistration_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ReleaseReport()
    End Sub

    Private Sub ReleaseReport()
        If cryRpt IsNot Nothing Then
            ' Detaching the viewer first keeps it from pointing at a closed document.
            Me.ReportViewer.ReportSource = Nothing
            cryRpt.Close()
            cryRpt.Dispose()
            ' Clearing the field makes a second call, such as FormClosed after a load error, do
            ' nothing.
            cryRpt = Nothing
        End If
    End Sub
End Class
