' Declares the controls and a pair of constants for one part of a Telerik RadForm, and releases
' the designer's component container when the form is disposed.
Imports System.IO.Compression
Imports Newtonsoft.Json
Imports QUAMEFEN.GlobalSchedule

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmTracesAccount
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets other parts of this partial class attach handlers to these controls through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ChkRemember As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents ChkShowPwd As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents BtnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnDwnld As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnReq As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    ''' <summary>
    ''' LinkLabel1 and the two radio buttons are standard Windows Forms types rather than Telerik
    ''' ones.
    ''' </summary>
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupRequestType As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents rdChrome As System.Windows.Forms.RadioButton
    Friend WithEvents radEdge As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' These are compile-time constants, so their values are built into any code that reads them.
    ''' </summary>
    Private Const RequiredDotNetMajor As Integer = 10
    Private Const DotNetDownloadUrl As String = "https://dotnet.microsoft.com/download/dotnet/10.0"

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components field stays Nothing when no designer component needed a container, so
        ' this check avoids a null reference. When disposing is False, managed objects are left
        ' alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs in every case so the base form releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
