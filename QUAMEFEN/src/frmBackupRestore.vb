' Builds the layout of the backup and restore window and releases its components when it is
' disposed. InitializeComponent creates a command bar with two rows. The first row holds one strip
' each for full backup, organisation backup and organisation restore, and the second row's two
' strips are collapsed. A page view fills the form with five pages. The first page carries the
' Backup, Restore and Repair choices, status labels, a hidden progress bar and the Dropbox
' credentials group, and each of the other four pages holds one grid. The fields after
' InitializeComponent hold these controls and the state the form keeps between actions.
Imports System.IO.Compression
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBackupRestore
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container stays Nothing when the designer added no container-owned components, and
        ' managed components are released only on the disposing path, never from the finalizer.
        If disposing AndAlso components IsNot Nothing Then
            ' Disposing the container disposes every component registered in it. In this part,
            ' only the container itself is created, and nothing is added to it.
            components.Dispose()
        End If
        ' This runs on both paths, after the form's own components, so the base RadForm always
        ' gets to release its resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Layout: command bar (one strip per page: full backup / restore, organisation backup,
    'organisation restore), then the pages: full backup or restore of the database (with the
    'optional Dropbox copy), organisation backup, organisation restore, restore of .TDS and .mdb data.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.fBackup = New Telerik.WinControls.UI.CommandBarRowElement() : Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.FullBackup = New Telerik.WinControls.UI.CommandBarStripElement() : Me.PartialBackup = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.PartialRestore = New Telerik.WinControls.UI.CommandBarStripElement() : Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement2 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.tlsBackup = New Telerik.WinControls.UI.CommandBarButton() : Me.tlsClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarLabel1 = New Telerik.WinControls.UI.CommandBarLabel() : Me.CmbFinYear = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.CommandBarButton5 = New Telerik.WinControls.UI.CommandBarButton() : Me.ParBackClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarButton7 = New Telerik.WinControls.UI.CommandBarButton() : Me.ParResClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton() : Me.CommandBarButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarButton3 = New Telerik.WinControls.UI.CommandBarButton() : Me.CommandBarButton4 = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarSeparator1 = New Telerik.WinControls.UI.CommandBarSeparator() : Me.CommandBarSeparator2 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.CommandBarSeparator3 = New Telerik.WinControls.UI.CommandBarSeparator() : Me.CommandBarSeparator4 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.CommandBarSeparator5 = New Telerik.WinControls.UI.CommandBarSeparator() : Me.CommandBarSeparator6 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.RadPageView1 = New Telerik.WinControls.UI.RadPageView()
        Me.RadPageViewPage1 = New Telerik.WinControls.UI.RadPageViewPage() : Me.RadPageViewPage2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadPageViewPage3 = New Telerik.WinControls.UI.RadPageViewPage() : Me.RadPageViewPage4 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadPageViewPage5 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.optBackUp = New System.Windows.Forms.RadioButton() : Me.optRestore = New System.Windows.Forms.RadioButton() : Me.optRepair = New System.Windows.Forms.RadioButton()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel() : Me.lblGuidance = New Telerik.WinControls.UI.RadLabel()
        Me.lblPath = New Telerik.WinControls.UI.RadLabel() : Me.lblProcessing = New Telerik.WinControls.UI.RadLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox() : Me.Pg = New System.Windows.Forms.ProgressBar()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.GrpDrop = New Telerik.WinControls.UI.RadGroupBox() : Me.ChkDrop = New Telerik.WinControls.UI.RadCheckBox()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel() : Me.txtUid = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel() : Me.txtPwd = New Telerik.WinControls.UI.RadTextBox()
        Me.ChkShowPwd = New Telerik.WinControls.UI.RadCheckBox() : Me.ChkRemember = New Telerik.WinControls.UI.RadCheckBox()
        Me.DgvBack = New Telerik.WinControls.UI.RadGridView() : Me.DgvRes = New Telerik.WinControls.UI.RadGridView()
        Me.DgvResTDS = New Telerik.WinControls.UI.RadGridView() : Me.DgvResMDB = New Telerik.WinControls.UI.RadGridView()
        Me.OFDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'RadCommandBar1
        '
        Me.RadCommandBar1.Name = "RadCommandBar1" : Me.fBackup.Name = "fBackup" : Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.FullBackup.Name = "FullBackup" : Me.PartialBackup.Name = "PartialBackup" : Me.PartialRestore.Name = "PartialRestore"
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1" : Me.CommandBarStripElement2.Name = "CommandBarStripElement2"
        Me.RadCommandBar1.Rows.Add(Me.fBackup)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.fBackup.Strips.Add(Me.FullBackup) : Me.fBackup.Strips.Add(Me.PartialBackup) : Me.fBackup.Strips.Add(Me.PartialRestore)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1) : Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement2)
        Me.FullBackup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsBackup, Me.CommandBarSeparator1, Me.tlsClose})
        Me.PartialBackup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommandBarLabel1, Me.CmbFinYear, Me.CommandBarSeparator4, Me.CommandBarButton5, Me.CommandBarSeparator5, Me.ParBackClose})
        Me.PartialRestore.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommandBarButton7, Me.CommandBarSeparator6, Me.ParResClose})
        Me.CommandBarStripElement1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommandBarButton1, Me.CommandBarSeparator2, Me.CommandBarButton2})
        Me.CommandBarStripElement2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommandBarButton3, Me.CommandBarSeparator3, Me.CommandBarButton4})
        ' The second row's strips have no action of their own: kept, hidden.
        Me.CommandBarStripElement1.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Me.CommandBarStripElement2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Me.tlsBackup.Name = "tlsBackup" : Me.tlsBackup.Text = "Start Backup"
        Me.tlsClose.Name = "tlsClose" : Me.tlsClose.Text = "Close"
        Me.CommandBarLabel1.Name = "CommandBarLabel1" : Me.CommandBarLabel1.Text = "Financial Year"
        Me.CmbFinYear.Name = "CmbFinYear"
        Me.CommandBarButton5.Name = "CommandBarButton5" : Me.CommandBarButton5.Text = "Backup Selected"
        Me.ParBackClose.Name = "ParBackClose" : Me.ParBackClose.Text = "Close"
        Me.CommandBarButton7.Name = "CommandBarButton7" : Me.CommandBarButton7.Text = "Restore Selected"
        Me.ParResClose.Name = "ParResClose" : Me.ParResClose.Text = "Close"
        Me.CommandBarButton1.Name = "CommandBarButton1" : Me.CommandBarButton1.Text = "CommandBarButton1"
        Me.CommandBarButton2.Name = "CommandBarButton2" : Me.CommandBarButton2.Text = "CommandBarButton2"
        Me.CommandBarButton3.Name = "CommandBarButton3" : Me.CommandBarButton3.Text = "CommandBarButton3"
        Me.CommandBarButton4.Name = "CommandBarButton4" : Me.CommandBarButton4.Text = "CommandBarButton4"
        '
        'RadPageView1
        '
        Me.RadPageView1.Name = "RadPageView1"
        Me.RadPageView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageView1.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadPageViewPage1, Me.RadPageViewPage2, Me.RadPageViewPage3, Me.RadPageViewPage4, Me.RadPageViewPage5})
        Me.RadPageViewPage1.Name = "RadPageViewPage1" : Me.RadPageViewPage1.Text = "Backup / Restore"
        Me.RadPageViewPage2.Name = "RadPageViewPage2" : Me.RadPageViewPage2.Text = "Organisation Backup"
        Me.RadPageViewPage3.Name = "RadPageViewPage3" : Me.RadPageViewPage3.Text = "Organisation Restore"
        Me.RadPageViewPage4.Name = "RadPageViewPage4" : Me.RadPageViewPage4.Text = "Restore .TDS"
        Me.RadPageViewPage5.Name = "RadPageViewPage5" : Me.RadPageViewPage5.Text = "Restore old data (.mdb)"
        '
        'RadPageViewPage1: the kind of operation, guidance, progress and the Dropbox copy
        '
        Me.RadPageViewPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.optBackUp, Me.optRestore, Me.optRepair, Me.lblGuidance, Me.lblPath, Me.lblProcessing, Me.Pg, Me.PictureBox1, Me.GrpDrop, Me.Button1})
        Me.Label1.Name = "Label1" : Me.Label1.SetBounds(20, 14, 600, 20)
        Me.optBackUp.Name = "optBackUp" : Me.optBackUp.Text = "Backup" : Me.optBackUp.SetBounds(20, 44, 120, 22) : Me.optBackUp.Checked = True
        Me.optRestore.Name = "optRestore" : Me.optRestore.Text = "Restore" : Me.optRestore.SetBounds(150, 44, 120, 22)
        Me.optRepair.Name = "optRepair" : Me.optRepair.Text = "Repair" : Me.optRepair.SetBounds(280, 44, 120, 22)
        Me.lblGuidance.Name = "lblGuidance" : Me.lblGuidance.SetBounds(20, 76, 600, 20)
        Me.lblPath.Name = "lblPath" : Me.lblPath.SetBounds(20, 102, 600, 20)
        Me.lblProcessing.Name = "lblProcessing" : Me.lblProcessing.SetBounds(20, 128, 600, 20)
        Me.Pg.Name = "Pg" : Me.Pg.SetBounds(20, 154, 600, 18) : Me.Pg.Visible = False
        Me.PictureBox1.Name = "PictureBox1" : Me.PictureBox1.SetBounds(630, 44, 48, 48)
        Me.GrpDrop.Name = "GrpDrop" : Me.GrpDrop.Text = "Copy the backup to Dropbox" : Me.GrpDrop.SetBounds(20, 182, 600, 110)
        Me.GrpDrop.Controls.AddRange(New System.Windows.Forms.Control() {Me.ChkDrop, Me.Label5, Me.txtUid, Me.Label6, Me.txtPwd, Me.ChkShowPwd, Me.ChkRemember})
        Me.ChkDrop.Name = "ChkDrop" : Me.ChkDrop.Text = "Copy to Dropbox" : Me.ChkDrop.SetBounds(10, 22, 200, 20)
        Me.Label5.Name = "Label5" : Me.Label5.Text = "User Id" : Me.Label5.SetBounds(10, 50, 80, 20)
        Me.txtUid.Name = "txtUid" : Me.txtUid.SetBounds(100, 48, 200, 22)
        Me.Label6.Name = "Label6" : Me.Label6.Text = "Password" : Me.Label6.SetBounds(10, 78, 80, 20)
        Me.txtPwd.Name = "txtPwd" : Me.txtPwd.SetBounds(100, 76, 200, 22) : Me.txtPwd.PasswordChar = "*"c
        Me.ChkShowPwd.Name = "ChkShowPwd" : Me.ChkShowPwd.Text = "Show password" : Me.ChkShowPwd.SetBounds(320, 76, 130, 20)
        Me.ChkRemember.Name = "ChkRemember" : Me.ChkRemember.Text = "Remember me" : Me.ChkRemember.SetBounds(320, 48, 130, 20)
        Me.Button1.Name = "Button1" : Me.Button1.Text = "Close" : Me.Button1.SetBounds(530, 300, 90, 26)
        '
        'Grids: organisations to back up (with a select column) and the organisations found in a backup
        '
        Me.DgvBack.Name = "DgvBack" : Me.DgvBack.Dock = System.Windows.Forms.DockStyle.Fill : Me.DgvBack.AllowAddNewRow = False
        Me.DgvBack.AutoGenerateColumns = False
        Me.DgvBack.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {New Telerik.WinControls.UI.GridViewCheckBoxColumn("Select") With {.HeaderText = "Select", .Width = 50},
            New Telerik.WinControls.UI.GridViewTextBoxColumn("Organization Name") With {.HeaderText = "Organization Name", .Width = 300, .ReadOnly = True},
            New Telerik.WinControls.UI.GridViewTextBoxColumn("PAN Number") With {.HeaderText = "PAN", .Width = 120, .ReadOnly = True},
            New Telerik.WinControls.UI.GridViewTextBoxColumn("TAN Number") With {.HeaderText = "TAN", .Width = 120, .ReadOnly = True},
            New Telerik.WinControls.UI.GridViewTextBoxColumn("OrgId") With {.HeaderText = "OrgId", .IsVisible = False}})
        Me.RadPageViewPage2.Controls.Add(Me.DgvBack)
        For Each g As Object() In {({Me.DgvRes, Me.RadPageViewPage3}), ({Me.DgvResTDS, Me.RadPageViewPage4}), ({Me.DgvResMDB, Me.RadPageViewPage5})}
            Dim dg As Telerik.WinControls.UI.RadGridView = CType(g(0), Telerik.WinControls.UI.RadGridView)
            dg.Dock = System.Windows.Forms.DockStyle.Fill : dg.AllowAddNewRow = False
            dg.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {New Telerik.WinControls.UI.GridViewTextBoxColumn("OrgName") With {.HeaderText = "Organization Name", .Width = 300},
                New Telerik.WinControls.UI.GridViewTextBoxColumn("PAN") With {.HeaderText = "PAN", .Width = 120}, New Telerik.WinControls.UI.GridViewTextBoxColumn("TAN") With {.HeaderText = "TAN", .Width = 120},
                New Telerik.WinControls.UI.GridViewTextBoxColumn("OrgId") With {.HeaderText = "OrgId", .IsVisible = False}})
            CType(g(1), System.Windows.Forms.Control).Controls.Add(dg)
        Next
        Me.DgvRes.Name = "DgvRes" : Me.DgvResTDS.Name = "DgvResTDS" : Me.DgvResMDB.Name = "DgvResMDB"
        Me.OFDialog.Filter = "Backup files (*.bak;*.zip;*.mdb)|*.bak;*.zip;*.mdb|All files (*.*)|*.*"
        '
        'frmBackupRestore
        '
        Me.ClientSize = New System.Drawing.Size(820, 460)
        Me.Controls.Add(Me.RadPageView1)
        Me.Controls.Add(Me.RadCommandBar1)
        Me.KeyPreview = True
        Me.Name = "frmBackupRestore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Backup / Restore"
        Me.ResumeLayout(False)
    End Sub


    ''' <summary>
    ''' WithEvents lets Handles clauses in the other part of this partial class bind to these
    ''' controls, so renaming a field here breaks those handlers.
    ''' </summary>
    Friend WithEvents optBackUp As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' optBackUp, optRestore and optRepair sit directly on the first page, so they form one
    ''' exclusive group, with Backup checked at start.
    ''' </summary>
    Friend WithEvents optRestore As System.Windows.Forms.RadioButton
    Friend WithEvents lblProcessing As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblPath As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' Its filter lists .bak, .zip and .mdb files together, with an All files fallback as the
    ''' second entry.
    ''' </summary>
    Friend WithEvents OFDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents optRepair As System.Windows.Forms.RadioButton
    Friend WithEvents lblGuidance As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' This is the Close button at the bottom of the first page, separate from the Close buttons in
    ''' the command bar strips.
    ''' </summary>
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    ''' <summary>
    ''' This is the first command bar row, holding the FullBackup, PartialBackup and PartialRestore
    ''' strips in that order.
    ''' </summary>
    Friend WithEvents fBackup As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents FullBackup As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents tlsBackup As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator1 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents tlsClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadPageViewPage2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadPageViewPage3 As Telerik.WinControls.UI.RadPageViewPage
    ''' <summary>
    ''' This strip and CommandBarStripElement2 are collapsed, and their buttons still carry only
    ''' their default captions.
    ''' </summary>
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator2 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents CommandBarButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarStripElement2 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator3 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents CommandBarButton4 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents PartialBackup As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarLabel1 As Telerik.WinControls.UI.CommandBarLabel
    ''' <summary>
    ''' This drop-down sits beside the Financial Year label in the organisation backup strip, and
    ''' InitializeComponent adds no items to it.
    ''' </summary>
    Friend WithEvents CmbFinYear As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents CommandBarSeparator4 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents CommandBarButton5 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator5 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ParBackClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents PartialRestore As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarButton7 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator6 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ParResClose As Telerik.WinControls.UI.CommandBarButton
    ''' <summary>
    ''' Only this grid has the Select check box column, and AutoGenerateColumns is off, so binding
    ''' does not add columns. Its OrgId column is hidden, and its other data columns are read-only.
    ''' </summary>
    Friend WithEvents DgvBack As Telerik.WinControls.UI.RadGridView
    ''' <summary>
    ''' DgvRes, DgvResTDS and DgvResMDB get identical columns from one loop, named OrgName, PAN, TAN
    ''' and a hidden OrgId. These differ from DgvBack's column names.
    ''' </summary>
    Friend WithEvents DgvRes As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents GrpDrop As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents ChkRemember As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents ChkShowPwd As Telerik.WinControls.UI.RadCheckBox
    ''' <summary>
    ''' Input is masked with '*'.
    ''' </summary>
    Friend WithEvents txtPwd As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtUid As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' The Dropbox check box and the user id and password boxes all live inside GrpDrop.
    ''' </summary>
    Friend WithEvents ChkDrop As Telerik.WinControls.UI.RadCheckBox
    ''' <summary>
    ''' The bar starts hidden.
    ''' </summary>
    Friend WithEvents Pg As System.Windows.Forms.ProgressBar
    Friend WithEvents RadPageViewPage4 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DgvResTDS As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadPageViewPage5 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DgvResMDB As Telerik.WinControls.UI.RadGridView

    ''' <summary>
    ''' This is the only Public field; Dim at class level makes the remaining fields Private to the
    ''' form.
    ''' </summary>
    Public fTab As FrmMDI
    Dim iLoc As PointF
    Dim rDs As DataSet
    ''' <summary>
    ''' Until they are assigned, this Integer reads as 0, the String fields read as Nothing, and the
    ''' object fields are Nothing, so code that reads them first must allow for those values.
    ''' </summary>
    Dim ResFinYear As Integer
    Dim ResFilePath As String
    Dim ClPrg As clsProgress
    Dim BckPath As String

End Class
