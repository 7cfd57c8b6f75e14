' Holds form-level state for a Telerik RadForm as fields, so the class's members can share codes,
' amounts and flags between calls.
Imports System.Data.SqlClient
Imports System.Management
Imports Newtonsoft.Json
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Variables Declaration"
    ''' <summary>
    ''' Declared Friend, so other code in the same assembly can read or set it, unlike the Private
    ''' fields.
    ''' </summary>
    Friend sFSelDDR As String
    Private LoadType As Boolean
    Private datecheck As Date

    ''' <summary>
    ''' Friend as well, so it is reachable from outside the form within the assembly.
    ''' </summary>
    Friend ChallanSerial As String
    Friend TrnSectionCode As String
    Private TdsAmount As Double
    Private BalAmount As Double
    Private TotTDSAmount As Double
    Private validtranscheck As Boolean
    Private challanAmountOnLoad As Double
    Private sectioncode As String
    Private Optioncode As String
    Private bookentrygovt As Boolean
#End Region

End Class
