' Declares a Telerik RadForm partial class holding string, Boolean and Double fields that keep
' per-form state between its methods.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Math
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmFDICalculation
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' At class level, Dim makes these fields Private to the form.
    ''' </summary>
    Dim RegCap As String
    Dim LoadType As Boolean
    Dim validtranscheck As Boolean

    Dim TdsAmount As Double
    Dim BalAmount As Double
    Dim TotTDSAmount As Double
    Dim LoadType1 As Boolean
    Dim iStrOrgType As String
    Private challanAutoID As String
    Private CurrentTransactionID As String


    ''' <summary>
    ''' Friend, so other code in the same assembly can read and set these two strings.
    ''' </summary>
    Friend ChallanSerial As String
    Friend nChallanID As String

    Private TotalApplicableAmount As Double
    Private ChallanAmountOnLoad As Double
    Private Bookentrygovt As Boolean
    Private Optioncode As String


End Class
