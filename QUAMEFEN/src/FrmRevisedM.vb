' frmRevisedM builds its screen in code inside InitializeComponent. A status strip is docked at
' the bottom and a page view at the top; the first page holds a row of step panels, each wrapping
' one toggle button, plus a second row of five panels inside RadPanel3. PnlMain fills the rest.
' Positions come from an x offset run across parallel arrays of panels, buttons and captions.
' Dispose releases the component container before the base form.
Imports GenricClass
Imports System.Web.Script.Serialization
Imports Telerik.WinControls.UI
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls. Assigning a new instance to one of
    ''' these fields moves its handlers from the old object to the new one, and assigning Nothing
    ''' detaches them.
    ''' </summary>
    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    ''' <summary>
    ''' PnlMain is added to Controls before the page view and the status strip. WinForms docks
    ''' controls in reverse order of that collection, so the Top and Bottom bars take their space
    ''' first and this Fill panel gets what is left; added last, it would overlap them.
    ''' </summary>
    Friend WithEvents PnlMain As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripStatusLabel2 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator5 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripStatusLabel4 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator6 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripStatusLabel6 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator7 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripStatusLabel8 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator8 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripStatusLabel10 As Telerik.WinControls.UI.RadLabelElement
    ''' <summary>
    ''' Pages appear in the order they are added: Correction, Pensioners, Online Support, Exit.
    ''' </summary>
    Friend WithEvents RadPageView2 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadPageViewPage2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageExit As Telerik.WinControls.UI.RadPageViewPage
    ''' <summary>
    ''' The step panels, their buttons and their captions sit in three arrays matched by index, so
    ''' an entry moved in one array must move in the other two. Panels are 68 wide with a gap of 2
    ''' from x 4, so the first three start at 4, 74 and 144.
    ''' </summary>
    Friend WithEvents RadPanel6 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButton2 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel5 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButton1 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel11 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButton7 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel10 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButton6 As Telerik.WinControls.UI.RadToggleButton
    ''' <summary>
    ''' RadPanel9 is the only step panel given width 136, twice the usual 68, so it can hold two
    ''' 68-wide buttons side by side. This pushes the later panels to 352, 422, 492 and 562, and
    ''' RadPanel3 to 632.
    ''' </summary>
    Friend WithEvents RadPanel9 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButton5 As Telerik.WinControls.UI.RadToggleButton
    ''' <summary>
    ''' RadToggleButton4 is not in the step arrays. It is added to RadPanel9 after the loop, docked
    ''' left, and RadToggleButton5's Fill dock from the loop is replaced by Right so the two share
    ''' the panel.
    ''' </summary>
    Friend WithEvents RadToggleButton4 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel7 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButton3 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel15 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents MnuPrintWarningFile As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel14 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents MnuPrintFVUFile As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel13 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents AToolStripMenuItem1 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel12 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents GetFileToolStripMenuItem As Telerik.WinControls.UI.RadToggleButton
    ''' <summary>
    ''' RadPanel3 is 430 wide. Its five panels use widths 133, 68, 73, 65 and 70 with gaps of 2 from
    ''' x 4. They start at 4, 139, 209, 284 and 351, and the last ends at 421, inside the 430.
    ''' </summary>
    Friend WithEvents RadPanel3 As Telerik.WinControls.UI.RadPanel
    ''' <summary>
    ''' The status strip shows items in AddRange order: this Correction Statement label, then labels
    ''' 2 to 10 between separators, then the version label and the collapsed RadLabelElement2.
    ''' </summary>
    Friend WithEvents RadLabelElement1 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator1 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripStatusLabelVersion As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents RadPanelImpDataBank As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButtonImpDataBank As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPnlUploadTDSReturn As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButtonUploadTdsReturn As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents object_858b8f5c_8235_4170_bbf6_7cb1417486e8 As Telerik.WinControls.RootRadElement
    Friend WithEvents RadOnlineSupport As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadToggleButton8 As Telerik.WinControls.UI.RadToggleButton
    ''' <summary>
    ''' PnlSal and both picture boxes are added hidden and undocked, so they take no room in the
    ''' layout until shown.
    ''' </summary>
    Friend WithEvents PnlSal As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents CommandBarSeparator2 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents RadLabelElement2 As Telerik.WinControls.UI.RadLabelElement

    Public fTab As FrmMDI

    Private ScrWid As Integer
    Private ScrHit As Integer
    ''' <summary>
    ''' These tables are Public fields, so other forms can read or replace them directly. A change
    ''' made through any reference is seen by every holder of the same instance.
    ''' </summary>
    Public ChapviaDetailsRevised, ChapviaCCFDetailsRevised As System.Data.DataTable

    ''' <summary>
    ''' Public for the same reason: code outside this form may swap these tables, so code here
    ''' should not keep an older reference across steps.
    ''' </summary>
    Public fillingLandlordRevised, fillingLenderRevised, fillingSuperannuationRevised As System.Data.DataTable

    Public ExemptSectionAllowDetails As System.Data.DataTable

    Private sr As System.IO.StreamWriter
    Private ClosePrv As Boolean
    Private iVer As Integer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Dispose can be called more than once, so the code here must do nothing harmful on a
        ' second call.
        Try
            ' components stays Nothing when the designer adds no non-visual components, so the
            ' check avoids a NullReferenceException. When disposing is False the call comes from
            ' the finalizer, and other managed objects must not be touched then.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container disposes only components registered in it. The controls
                ' are released by the base call through the form's Controls collection.
                components.Dispose()
            End If
        Finally
            ' The Finally block makes the base RadForm release its handle and child controls even
            ' when disposing the component container throws; without it a failure there would
            ' leave the form half disposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub


    'The form's designer layout is not in the repository: the controls are created here in the plainest
    'working form. Steps (C1-C5, pension, generate, upload, print, data bank) are toggle buttons, each in
    'its panel on the first page of the page view at the top; the step screens are hosted in PnlMain.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadStatusStrip1 = New Telerik.WinControls.UI.RadStatusStrip()
        Me.PnlMain = New Telerik.WinControls.UI.RadPanel()
        Me.RadMenuItem1 = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolStripStatusLabel2 = New Telerik.WinControls.UI.RadLabelElement()
        Me.CommandBarSeparator5 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.ToolStripStatusLabel4 = New Telerik.WinControls.UI.RadLabelElement()
        Me.CommandBarSeparator6 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.ToolStripStatusLabel6 = New Telerik.WinControls.UI.RadLabelElement()
        Me.CommandBarSeparator7 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.ToolStripStatusLabel8 = New Telerik.WinControls.UI.RadLabelElement()
        Me.CommandBarSeparator8 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.ToolStripStatusLabel10 = New Telerik.WinControls.UI.RadLabelElement()
        Me.RadPageView2 = New Telerik.WinControls.UI.RadPageView()
        Me.RadPageViewPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadPageViewPage2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.PageExit = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadPanel6 = New Telerik.WinControls.UI.RadPanel()
        Me.RadToggleButton2 = New Telerik.WinControls.UI.RadToggleButton()
        Me.RadPanel5 = New Telerik.WinControls.UI.RadPanel()
        Me.RadToggleButton1 = New Telerik.WinControls.UI.RadToggleButton()
        Me.RadPanel11 = New Telerik.WinControls.UI.RadPanel()
        Me.RadToggleButton7 = New Telerik.WinControls.UI.RadToggleButton()
        Me.RadPanel10 = New Telerik.WinControls.UI.RadPanel()
        Me.RadToggleButton6 = New Telerik.WinControls.UI.RadToggleButton()
        Me.RadPanel9 = New Telerik.WinControls.UI.RadPanel()
        Me.RadToggleButton5 = New Telerik.WinControls.UI.RadToggleButton()
        Me.RadToggleButton4 = New Telerik.WinControls.UI.RadToggleButton()
        Me.RadPanel7 = New Telerik.WinControls.UI.RadPanel()
        Me.RadToggleButton3 = New Telerik.WinControls.UI.RadToggleButton()
        Me.RadPanel15 = New Telerik.WinControls.UI.RadPanel()
        Me.MnuPrintWarningFile = New Telerik.WinControls.UI.RadToggleButton()
        Me.RadPanel14 = New Telerik.WinControls.UI.RadPanel()
        Me.MnuPrintFVUFile = New Telerik.WinControls.UI.RadToggleButton()
        Me.RadPanel13 = New Telerik.WinControls.UI.RadPanel()
        Me.AToolStripMenuItem1 = New Telerik.WinControls.UI.RadToggleButton()
        Me.RadPanel12 = New Telerik.WinControls.UI.RadPanel()
        Me.GetFileToolStripMenuItem = New Telerik.WinControls.UI.RadToggleButton()
        Me.RadPanel3 = New Telerik.WinControls.UI.RadPanel()
        Me.RadLabelElement1 = New Telerik.WinControls.UI.RadLabelElement()
        Me.CommandBarSeparator1 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.ToolStripStatusLabelVersion = New Telerik.WinControls.UI.RadLabelElement()
        Me.RadPanelImpDataBank = New Telerik.WinControls.UI.RadPanel()
        Me.RadToggleButtonImpDataBank = New Telerik.WinControls.UI.RadToggleButton()
        Me.RadPnlUploadTDSReturn = New Telerik.WinControls.UI.RadPanel()
        Me.RadToggleButtonUploadTdsReturn = New Telerik.WinControls.UI.RadToggleButton()
        Me.object_858b8f5c_8235_4170_bbf6_7cb1417486e8 = New Telerik.WinControls.RootRadElement()
        Me.RadOnlineSupport = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadToggleButton8 = New Telerik.WinControls.UI.RadToggleButton()
        Me.PnlSal = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanel2 = New Telerik.WinControls.UI.RadPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.CommandBarSeparator2 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.RadLabelElement2 = New Telerik.WinControls.UI.RadLabelElement()
        Me.SuspendLayout()
        Me.RadStatusStrip1.Name = "RadStatusStrip1"
        Me.RadStatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RadLabelElement1, Me.CommandBarSeparator1, Me.ToolStripStatusLabel2, Me.CommandBarSeparator5, Me.ToolStripStatusLabel4, Me.CommandBarSeparator6, Me.ToolStripStatusLabel6, Me.CommandBarSeparator7, Me.ToolStripStatusLabel8, Me.CommandBarSeparator8, Me.ToolStripStatusLabel10, Me.CommandBarSeparator2, Me.ToolStripStatusLabelVersion, Me.RadLabelElement2})
        Me.RadLabelElement1.Name = "RadLabelElement1" : Me.RadLabelElement1.Text = "Correction Statement"
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        Me.ToolStripStatusLabel10.Name = "ToolStripStatusLabel10"
        Me.ToolStripStatusLabelVersion.Name = "ToolStripStatusLabelVersion"
        Me.RadLabelElement2.Name = "RadLabelElement2" : Me.RadLabelElement2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Me.RadMenuItem1.Name = "RadMenuItem1"
        Me.object_858b8f5c_8235_4170_bbf6_7cb1417486e8.Name = "object_858b8f5c_8235_4170_bbf6_7cb1417486e8"
        Me.PictureBox1.Name = "PictureBox1" : Me.PictureBox1.Visible = False
        Me.PictureBox3.Name = "PictureBox3" : Me.PictureBox3.Visible = False
        Me.PnlSal.Name = "PnlSal" : Me.PnlSal.Visible = False
        'Page view on top: the steps page, the pension page, support and exit.
        Me.RadPageView2.Name = "RadPageView2"
        Me.RadPageView2.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadPageView2.Height = 100
        Me.RadPageViewPage1.Name = "RadPageViewPage1" : Me.RadPageViewPage1.Text = "Correction"
        Me.RadPageViewPage2.Name = "RadPageViewPage2" : Me.RadPageViewPage2.Text = "Pensioners"
        Me.RadOnlineSupport.Name = "RadOnlineSupport" : Me.RadOnlineSupport.Text = "Online Support"
        Me.PageExit.Name = "PageExit" : Me.PageExit.Text = "Exit"
        Me.RadPageView2.Pages.Add(Me.RadPageViewPage1)
        Me.RadPageView2.Pages.Add(Me.RadPageViewPage2)
        Me.RadPageView2.Pages.Add(Me.RadOnlineSupport)
        Me.RadPageView2.Pages.Add(Me.PageExit)
        'One panel per step, each holding its toggle button.
        Dim stepPanels() As Telerik.WinControls.UI.RadPanel = {Me.RadPanel5, Me.RadPanel6, Me.RadPanel7, Me.RadPanel9, Me.RadPanel15, Me.RadPanel14, Me.RadPanel13, Me.RadPanel12}
        Dim stepButtons() As Telerik.WinControls.UI.RadToggleButton = {Me.RadToggleButton1, Me.RadToggleButton2, Me.RadToggleButton3, Me.RadToggleButton5, Me.MnuPrintWarningFile, Me.MnuPrintFVUFile, Me.AToolStripMenuItem1, Me.GetFileToolStripMenuItem}
        Dim stepText() As String = {"C1 Deductor", "C2 Challan", "C3 Deductee", "C5 PAN Update", "Print Warning File", "Print FVU File", "Form 27A", "Open Folder"}
        Me.RadPanel5.Name = "RadPanel5" : Me.RadPanel6.Name = "RadPanel6" : Me.RadPanel7.Name = "RadPanel7" : Me.RadPanel9.Name = "RadPanel9"
        Me.RadPanel15.Name = "RadPanel15" : Me.RadPanel14.Name = "RadPanel14" : Me.RadPanel13.Name = "RadPanel13" : Me.RadPanel12.Name = "RadPanel12"
        Me.RadToggleButton1.Name = "RadToggleButton1" : Me.RadToggleButton2.Name = "RadToggleButton2" : Me.RadToggleButton3.Name = "RadToggleButton3"
        Me.RadToggleButton5.Name = "RadToggleButton5" : Me.MnuPrintWarningFile.Name = "MnuPrintWarningFile" : Me.MnuPrintFVUFile.Name = "MnuPrintFVUFile"
        Me.AToolStripMenuItem1.Name = "AToolStripMenuItem1" : Me.GetFileToolStripMenuItem.Name = "GetFileToolStripMenuItem"
        Dim px As Integer = 4
        For i As Integer = 0 To stepPanels.Length - 1
            stepPanels(i).Location = New System.Drawing.Point(px, 1)
            stepPanels(i).Size = New System.Drawing.Size(If(i = 3, 136, 68), 62)
            stepButtons(i).Text = stepText(i)
            stepButtons(i).Dock = System.Windows.Forms.DockStyle.Fill
            stepPanels(i).Controls.Add(stepButtons(i))
            Me.RadPageViewPage1.Controls.Add(stepPanels(i))
            px += stepPanels(i).Width + 2
        Next
        'C4 salary shares the PAN step's panel.
        Me.RadToggleButton4.Name = "RadToggleButton4" : Me.RadToggleButton4.Text = "C4 Salary"
        Me.RadToggleButton5.Dock = System.Windows.Forms.DockStyle.Right : Me.RadToggleButton5.Width = 68
        Me.RadToggleButton4.Dock = System.Windows.Forms.DockStyle.Left : Me.RadToggleButton4.Width = 68
        Me.RadPanel9.Controls.Add(Me.RadToggleButton4)
        'Pension, generate, upload, manual and data bank sit in RadPanel3; the Load handler moves them by year.
        Me.RadPanel3.Name = "RadPanel3"
        Me.RadPanel3.Location = New System.Drawing.Point(px, 0) : Me.RadPanel3.Size = New System.Drawing.Size(430, 64)
        Me.RadPageViewPage1.Controls.Add(Me.RadPanel3)
        Dim filePanels() As Telerik.WinControls.UI.RadPanel = {Me.RadPanel2, Me.RadPanel10, Me.RadPnlUploadTDSReturn, Me.RadPanel11, Me.RadPanelImpDataBank}
        Dim fileButtons() As Telerik.WinControls.UI.RadToggleButton = {Me.RadToggleButton8, Me.RadToggleButton6, Me.RadToggleButtonUploadTdsReturn, Me.RadToggleButton7, Me.RadToggleButtonImpDataBank}
        Dim fileText() As String = {"Pension (Annexure III)", "Generate File", "Upload TDS Return", "Manual", "Import Data Bank"}
        Dim fileWidth() As Integer = {133, 68, 73, 65, 70}
        Me.RadPanel2.Name = "RadPanel2" : Me.RadPanel10.Name = "RadPanel10" : Me.RadPnlUploadTDSReturn.Name = "RadPnlUploadTDSReturn"
        Me.RadPanel11.Name = "RadPanel11" : Me.RadPanelImpDataBank.Name = "RadPanelImpDataBank"
        Me.RadToggleButton8.Name = "RadToggleButton8" : Me.RadToggleButton6.Name = "RadToggleButton6" : Me.RadToggleButtonUploadTdsReturn.Name = "RadToggleButtonUploadTdsReturn"
        Me.RadToggleButton7.Name = "RadToggleButton7" : Me.RadToggleButtonImpDataBank.Name = "RadToggleButtonImpDataBank"
        px = 4
        For i As Integer = 0 To filePanels.Length - 1
            filePanels(i).Location = New System.Drawing.Point(px, 1)
            filePanels(i).Size = New System.Drawing.Size(fileWidth(i), 62)
            fileButtons(i).Text = fileText(i)
            fileButtons(i).Dock = System.Windows.Forms.DockStyle.Fill
            filePanels(i).Controls.Add(fileButtons(i))
            Me.RadPanel3.Controls.Add(filePanels(i))
            px += fileWidth(i) + 2
        Next
        'The step screens are hosted here.
        Me.PnlMain.Name = "PnlMain"
        Me.PnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.PnlMain)
        Me.Controls.Add(Me.RadPageView2)
        Me.Controls.Add(Me.RadStatusStrip1)
        Me.RadStatusStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Controls.Add(Me.PnlSal)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox3)
        Me.ClientSize = New System.Drawing.Size(1200, 700)
        Me.Name = "frmRevisedM"
        Me.Text = "Correction Statement"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
