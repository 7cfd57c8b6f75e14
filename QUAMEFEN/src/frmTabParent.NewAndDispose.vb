Imports Telerik.WinControls
Imports Telerik.WinControls.Keyboard
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports System.ServiceProcess
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Management
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmTabParent
    Inherits System.Windows.Forms.Form

    Dim btnClick As Short = 0
    Dim i As Int16 = 10
    Dim SecondPanelHeight As Short = 0
    Dim FirstPanelHeight As Short = 0

    Friend CloseIMportDialog As Boolean = False
    Dim pnlForm24QTop As Short = 0
    Dim pnlForm26QTop As Short = 0
    Dim pnlForm27QTop As Short = 0
    Dim pnlForm27EQTop As Short = 0
    Dim pnlGenerateFVUtop As Short = 0
    Dim pnlDataBanktop As Short = 0
    Dim pnlReportstop As Short = 0

    Dim SetHeight As Int16 = 20
    Dim btnClick1 As String = ""


    Dim CheckLeftPanelCompletion As Boolean = True
    Dim ControlPositionNew As String = ""
    Public Auth12BACheck As Integer = 0

    'Required by the Windows Form Designer

    ''' <summary>
    ''' InitializeComponent creates every control, so it must run before any member touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not from the finalizer.
        ' They stay Nothing if the designer created none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs whether or not disposing is True, so the window's own resources
        ' are always released.
        MyBase.Dispose(disposing)
    End Sub
End Class
