' Partial half of a Telerik RadForm class that holds the form's shared state and some of its
' designer control declarations. The fields keep data tables, output paths, a StreamWriter and
' running counts (line, batch, challan, deductee and salary numbers plus a total amount). Any
' method of this class can use them between calls. They are set up when the form instance is
' created.
Imports DataAccessLayer
Imports System.IO
Imports System.IO.Directory
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRevisedMaster
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Public and Friend flags start at False and True, so code elsewhere in the assembly can read
    ''' them before anything sets them.
    ''' </summary>
    Public InvalidFile As Boolean = False
    Dim ScrWid As Integer
    Dim ScrHit As Integer
    Public ChapviaDetailsRevised As DataTable
    Public ChapviaCCFDetailsRevised As DataTable
    Friend AcknowledgePassed As Boolean = True
    Private stt As New GenricClass.StateRevised
    ''' <summary>
    ''' Keeps only the first character of the startup path, for example "C" when the application
    ''' runs from "C:\Apps".
    ''' </summary>
    Dim drive As String = Application.StartupPath.Substring(0, 1)
    Dim sCreatedtextfile As String = ""
    Dim sSourcefile As String = ""
    Dim Filename As String = ""
    ''' <summary>
    ''' Created by a field initializer, so the global org, year, quarter and form-code values must
    ''' be set before the form is constructed; the quarter argument is one less than
    ''' gCurrentQuarter, e.g. 3 becomes 2.
    ''' </summary>
    Dim FillingObject As New DataAccessLayer.ClsDLFilling(My.Settings.gCurrentOrgID, gCurrentFinyear, gCurrentQuarter - 1, gCurrentFormCode, True)
    Dim dtOrg As New DataTable
    Dim sr As StreamWriter
    Dim str As String = ""
    Dim RetType As String = ""

    Private orgTypeRev As String = ""
    Dim pan As String = ""
    Dim oPan As String = ""
    Dim sStr As String = ""
    Dim orgupdate As String = ""
    Dim mobilienumb As String = ""
    Dim EmplrType As String = ""
    ''' <summary>
    ''' Counters start at zero for each new form instance.
    ''' </summary>
    Dim ilno As Integer = 0
    Dim iBHno As Integer = 0
    Dim iChallanLineNo As Integer = 0
    Dim ChallanCount As Integer = 0
    ''' <summary>
    ''' Long lets the running total go past the Integer limit of about 2.1 billion.
    ''' </summary>
    Dim totamount As Long = 0
    Dim SalaryCount As Integer = 0
    Dim Deducteecount As Integer = 0
    Dim strArr As New ArrayList

    ''' <summary>
    ''' Field initializers above run before this constructor body, so FillingObject exists before
    ''' any control is built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel8 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel9 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel10 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GetFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BtnHelp As Telerik.WinControls.UI.RadButton
    Friend WithEvents AToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPrintFVUFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPrintWarningFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DGV1 As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Declared with the project's own grid type rather than the stock DataGridView used for DGV1.
    ''' </summary>
    Friend WithEvents DGV As QUAMEFEN.MyDataGridView
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
