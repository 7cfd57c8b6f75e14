' Stands in for CrystalDecisions.Windows.Forms.CrystalReportViewer: shows the report's listing, with
' Export (PDF, Excel, Word) and Print buttons as on the real viewer's toolbar.
Namespace CrystalDecisions.Windows.Forms

    Partial Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly _bar As New ToolStrip With {.Dock = DockStyle.Top}
        Private ReadOnly _text As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both,
            .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9), .BackColor = Color.White}
        Private _source As Object

        Public Sub New()
            _bar.Items.Add("Export", Nothing, AddressOf ExportClick)
            _bar.Items.Add("Print", Nothing, AddressOf PrintClick)
            Controls.Add(_text)
            Controls.Add(_bar)
        End Sub

        Public Property ActiveViewIndex As Integer
        ''' <summary>
        ''' These flags are only stored here: the toolbar always holds just Export and Print, while
        ''' on the real viewer they show or hide the group tree, drill-down and the Refresh and
        ''' Close buttons.
        ''' </summary>
        Public Property DisplayGroupTree As Boolean = True
        Public Property EnableDrillDown As Boolean = True
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property ViewTimeSelectionFormula As String = ""
        ''' <summary>When set, becomes the record selection formula of the report shown.</summary>
        Public Property SelectionFormula As String = ""

        Public Sub ShowGroupTree()
            DisplayGroupTree = True
        End Sub

        Public Property ReportSource As Object
            Get
                Return _source
            End Get
            Set(ByVal value As Object)
                _source = value
                ShowReport()
            End Set
        End Property

        Public Overrides Sub Refresh()
            ShowReport()
            MyBase.Refresh()
        End Sub

        Private Sub ShowReport()
            Dim r = TryCast(_source, ReportDocument)
            If r IsNot Nothing AndAlso Not String.IsNullOrEmpty(SelectionFormula) Then r.RecordSelectionFormula = SelectionFormula
            ' Plain text lines are shown in place of the laid-out report pages the real viewer
            ' draws.
            _text.Text = If(r Is Nothing, "", String.Join(vbCrLf, ReportOutput.Lines(r)))
            _text.Select(0, 0)
        End Sub

        Private Sub ExportClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim r = TryCast(_source, ReportDocument)
            If r Is Nothing Then Return
            Using dlg As New SaveFileDialog With {.Filter = "PDF (*.pdf)|*.pdf|Excel (*.xls)|*.xls|Word (*.doc)|*.doc", .FileName = r.ReportName}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                Try
                    r.ExportToDisk({ExportFormatType.PortableDocFormat, ExportFormatType.Excel, ExportFormatType.WordForWindows}(dlg.FilterIndex - 1), dlg.FileName)
                Catch ex As Exception
                    MessageBox.Show(Me, ex.Message, "Export")
                End Try
            End Using
        End Sub

        Private Sub PrintClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim r = TryCast(_source, ReportDocument)
            If r Is Nothing Then Return
            Try
                ReportOutput.Print(r, Me)
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, "Print")
            End Try
        End Sub

    End Class

End Namespace
