' Designer-generated part of a Telerik RadForm partial class, declaring its component container
' and fields for challan, section and TDS amounts.
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports GenricClass


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Holds Date.MinValue until assigned.
    ''' </summary>
    Dim datecheck As Date
    ''' <summary>
    ''' Friend, so other code in the assembly can set it; Nothing until assigned.
    ''' </summary>
    Friend ChallanSerial As String
    Friend TrnSectionCode As String
    ''' <summary>
    ''' Doubles start at 0 and Booleans at False until assigned.
    ''' </summary>
    Dim TdsAmount As Double
    Dim BalAmount As Double
    Dim TotTDSAmount As Double
    Dim validtranscheck As Boolean
    Dim challanAmountOnLoad As Double
    Dim sectioncode As String
    Dim Optioncode As String
    Dim bookentrygovt As Boolean

End Class
