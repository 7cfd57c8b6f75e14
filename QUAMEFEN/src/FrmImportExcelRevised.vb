' Lays out a fixed tool-window form for importing data from Excel. It has a data grid on top, a
' read-only error grid below, a marquee progress bar, validate and close buttons, and an export
' button that starts hidden. InitializeComponent sets up the controls between BeginInit/EndInit
' and SuspendLayout/ResumeLayout calls so their settings apply together. Closing the form disposes
' it, which also releases the component container.
Imports GenricClass.GenricClass
Imports DataAccessLayer
Imports ExcelLib.clsExcel
Imports Telerik.WinControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmImportExcelRevised
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' A false disposing flag means the call came from the finalizer, where other managed
            ' objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes sure the base form is disposed even if disposing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn7 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn14 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn8 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnValidate = New Telerik.WinControls.UI.RadButton()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.btnExit = New Telerik.WinControls.UI.RadButton()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.pbr = New System.Windows.Forms.ProgressBar()
        Me.btnExportexcel = New Telerik.WinControls.UI.RadButton()
        Me.dgvErrorList = New Telerik.WinControls.UI.RadGridView()
        Me.dgv = New Telerik.WinControls.UI.RadGridView()
        CType(Me.btnValidate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnExportexcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvErrorList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvErrorList.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'btnValidate
        '
        Me.btnValidate.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnValidate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnValidate.ForeColor = System.Drawing.Color.Black
        Me.btnValidate.Location = New System.Drawing.Point(690, 345)
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.Size = New System.Drawing.Size(136, 23)
        Me.btnValidate.TabIndex = 1
        Me.btnValidate.Text = "&Validate && Import Data"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(371, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 18)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Import Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExit.ForeColor = System.Drawing.Color.Black
        Me.btnExit.Location = New System.Drawing.Point(832, 345)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(91, 23)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "&Close"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(2, 374)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 18)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Total Error(s) : "
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(2, 345)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 18)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "* Mandatory Fields"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(2, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 18)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Import Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'pbr
        '
        Me.pbr.BackColor = System.Drawing.Color.Cornsilk
        Me.pbr.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.pbr.ForeColor = System.Drawing.Color.Firebrick
        Me.pbr.Location = New System.Drawing.Point(105, 345)
        Me.pbr.MarqueeAnimationSpeed = 10
        Me.pbr.Name = "pbr"
        Me.pbr.Size = New System.Drawing.Size(575, 22)
        Me.pbr.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbr.TabIndex = 5
        '
        'btnExportexcel
        '
        Me.btnExportexcel.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnExportexcel.Location = New System.Drawing.Point(832, 374)
        Me.btnExportexcel.Name = "btnExportexcel"
        Me.btnExportexcel.Size = New System.Drawing.Size(91, 23)
        Me.btnExportexcel.TabIndex = 7
        Me.btnExportexcel.Text = "Export to Excel"
        Me.btnExportexcel.Visible = False
        '
        'dgvErrorList
        '
        Me.dgvErrorList.HideSelection = True
        Me.dgvErrorList.Location = New System.Drawing.Point(5, 398)
        '
        '
        '
        Me.dgvErrorList.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.dgvErrorList.MasterTemplate.AllowAddNewRow = False
        Me.dgvErrorList.MasterTemplate.AllowCellContextMenu = False
        Me.dgvErrorList.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.dgvErrorList.MasterTemplate.AllowDeleteRow = False
        Me.dgvErrorList.MasterTemplate.AllowDragToGroup = False
        Me.dgvErrorList.MasterTemplate.AllowEditRow = False
        Me.dgvErrorList.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn1.AllowFiltering = False
        GridViewTextBoxColumn1.AllowGroup = False
        GridViewTextBoxColumn1.AllowSort = False
        GridViewTextBoxColumn1.HeaderText = "Sr.No."
        GridViewTextBoxColumn1.Name = "Column1"
        GridViewTextBoxColumn1.Width = 69
        GridViewTextBoxColumn6.AllowFiltering = False
        GridViewTextBoxColumn6.AllowGroup = False
        GridViewTextBoxColumn6.AllowSort = False
        GridViewTextBoxColumn6.HeaderText = "Row No"
        GridViewTextBoxColumn6.Name = "Column2"
        GridViewTextBoxColumn6.Width = 66
        GridViewTextBoxColumn7.AllowFiltering = False
        GridViewTextBoxColumn7.AllowGroup = False
        GridViewTextBoxColumn7.AllowSort = False
        GridViewTextBoxColumn7.HeaderText = "Column Header"
        GridViewTextBoxColumn7.Name = "Column3"
        GridViewTextBoxColumn7.Width = 205
        GridViewTextBoxColumn14.HeaderText = "ColName"
        GridViewTextBoxColumn14.IsVisible = False
        GridViewTextBoxColumn14.Name = "Column5"
        GridViewTextBoxColumn14.Width = 48
        GridViewTextBoxColumn8.AllowFiltering = False
        GridViewTextBoxColumn8.AllowGroup = False
        GridViewTextBoxColumn8.AllowSort = False
        GridViewTextBoxColumn8.HeaderText = "Description"
        GridViewTextBoxColumn8.Name = "Column4"
        GridViewTextBoxColumn8.Width = 566
        Me.dgvErrorList.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn6, GridViewTextBoxColumn7, GridViewTextBoxColumn14, GridViewTextBoxColumn8})
        Me.dgvErrorList.MasterTemplate.EnableAlternatingRowColor = True
        Me.dgvErrorList.MasterTemplate.EnableGrouping = False
        Me.dgvErrorList.MasterTemplate.EnableSorting = False
        Me.dgvErrorList.Name = "dgvErrorList"
        Me.dgvErrorList.ReadOnly = True
        Me.dgvErrorList.ShowGroupPanel = False
        Me.dgvErrorList.Size = New System.Drawing.Size(924, 238)
        Me.dgvErrorList.TabIndex = 10
        Me.dgvErrorList.Text = "RadGridView1"
        '
        'dgv
        '
        Me.dgv.HideSelection = True
        Me.dgv.Location = New System.Drawing.Point(5, 32)
        '
        '
        '
        Me.dgv.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.dgv.MasterTemplate.AllowAddNewRow = False
        Me.dgv.MasterTemplate.AllowCellContextMenu = False
        Me.dgv.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.dgv.MasterTemplate.AllowDeleteRow = False
        Me.dgv.MasterTemplate.AllowDragToGroup = False
        Me.dgv.MasterTemplate.EnableAlternatingRowColor = True
        Me.dgv.MasterTemplate.EnableGrouping = False
        Me.dgv.MasterTemplate.EnableSorting = False
        Me.dgv.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.CellSelect
        Me.dgv.Name = "dgv"
        Me.dgv.ShowGroupPanel = False
        Me.dgv.Size = New System.Drawing.Size(924, 307)
        Me.dgv.TabIndex = 9
        Me.dgv.Text = "RadGridView1"
        '
        'FrmImportExcelRevised
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(927, 639)
        Me.Controls.Add(Me.dgvErrorList)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.btnExportexcel)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnValidate)
        Me.Controls.Add(Me.pbr)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmImportExcelRevised"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import data from Excel"
        CType(Me.btnValidate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnExportexcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvErrorList.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvErrorList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnValidate As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnExit As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' Created inside the components container, so Dispose releases it; InitializeComponent
    ''' attaches it to no control.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' Marquee style animates continuously, so Value does not show progress here.
    ''' </summary>
    Friend WithEvents pbr As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Starts with Visible False, so it stays hidden until code shows it.
    ''' </summary>
    Friend WithEvents btnExportexcel As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' Besides the visible columns, the error grid has a hidden Column5, "ColName", holding a
    ''' column name per error row.
    ''' </summary>
    Friend WithEvents dgvErrorList As Telerik.WinControls.UI.RadGridView
    ''' <summary>
    ''' Unlike the error grid, row editing is not turned off here, and selection works cell by cell.
    ''' </summary>
    Friend WithEvents dgv As Telerik.WinControls.UI.RadGridView

    Public DSOrg As DataSet
    Public sImpType As String
    Dim GovtORGtype As Boolean

    Dim DtDeductee As DataTable

    ''' <summary>
    ''' Declared without bounds, so it is Nothing until an array is assigned or ReDim is used.
    ''' </summary>
    Dim challanID() As String

    Private Sub FrmImportExcelRevised_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Disposing here means this instance cannot be shown again once it closes.
        Me.Dispose()

    End Sub

End Class
