' Declares the controls and per-form state of a Telerik RadForm, along with the Dispose override
' that tears it down. Every control sits in a Friend WithEvents field, so any handler declared
' with a Handles clause elsewhere in the class binds to whatever control that field currently
' holds. Reassigning one of these fields moves its handlers to the new control. None of the fields
' below the controls are given initial values here, so each starts at its type's default.
Imports System.Data.Common
Imports Telerik.WinControls.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmEditTransaction15GH
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is created only when the designer adds a component that needs
        ' it, so it can be Nothing; the check avoids a NullReferenceException. Managed parts are
        ' released only on explicit disposal (disposing True), not when called from a finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes last so the container's components are freed first; omitting it
        ' would leave the form's handle and child controls undisposed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend exposes each control to other code in the same assembly; WithEvents means assigning a
    ''' different control detaches handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents PanelFind As System.Windows.Forms.Panel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents CmbDeducteeType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CbxAll As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents BtnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents CmbSearch As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Dgv_Deductee As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Imp15GHToolStripMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImpDetails15GHToolStripMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ExportStructure15GHToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ExportWithData15GHToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents LstDedType As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents TlsNewDed As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsEditDed As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDeleteDed As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsBtnFind As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButtonRefresh As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsBtnPrint As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDrpDownImport As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents TlsDrpDownExport As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents CommandBarButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarButtonGenerateXML As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarButtonGenerate15H As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsCmbQuarter As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents pnlAcknowledgement As Telerik.WinControls.UI.RadPanel
    Friend WithEvents gbAcknowledgement As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents butCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents butOk As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtFourthQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtThirdQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSecondQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFirstQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblSecond As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblFirst As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblFormType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement2 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents Panel4 As Panel
    Friend WithEvents GenerateSelectionQuery1 As WindowsControlLibrary1.GenerateSelectionQuery

    ''' <summary>
    ''' Public, so a caller can set these strings before showing the form; they are Nothing until
    ''' assigned.
    ''' </summary>
    Public FormName As String
    Public FormType15GH As String

    ''' <summary>
    ''' An untyped ArrayList stores elements as Object, so readers must cast; the field is Nothing
    ''' until an instance is created.
    ''' </summary>
    Private sArrpr As ArrayList
    ''' <summary>
    ''' Starts as Nothing; calling Append before a StringBuilder is assigned throws a
    ''' NullReferenceException.
    ''' </summary>
    Private sbValError As System.Text.StringBuilder
    Private D_OrgCode As String

    ''' <summary>
    ''' Holds a hit-test result from the Windows Forms DataGridView type; it is Nothing until
    ''' assigned, and A_Ind below starts at 0.
    ''' </summary>
    Private hit As DataGridView.HitTestInfo
    Private A_Ind As Integer

    ''' <summary>
    ''' The array is Nothing until it is assigned or sized with ReDim, so reading its Length or an
    ''' element before then throws.
    ''' </summary>
    Private EmpId() As String

End Class
