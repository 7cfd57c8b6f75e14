' Declares the per-instance state of a Telerik transaction form and the form's construction and
' disposal. The private and Dim fields keep totals, challan amounts, selection strings and flags.
' The Friend flags can be set by other code in the same assembly before the form is used. The
' constructor calls the designer's InitializeComponent, and Dispose releases the designer's
' component container.
Imports DigitalSignature
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports GenerateSelectionQuary
Imports System.Runtime.InteropServices
Imports GenricClass.Classes
Imports System.Drawing.Printing


Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    Private SEC As GenricClass.Section = New GenricClass.Section
    Private RepientType As GenricClass.RecipientType = New GenricClass.RecipientType
    Private SelectOption As String = ""
    Private SelectOption1 As String = ""
    Private SelectOption2 As String = ""
    Private SelectOption3 As String = ""
    Private OtherSC As Double = 0
    Private OtherEC As Double = 0
    Private OtherSHEC As Double = 0
    ''' <summary>
    ''' FinY and formcode copy the global values once, when the form is constructed, so later
    ''' changes to those globals do not reach an already created form.
    ''' </summary>
    Private FinY As Integer = gCurrentFinyear
    Private formcode As String = gCurrentFormCode
    Private monthcheck As Integer = 0
    Private SelectOptionFlag As Boolean = False
    ''' <summary>
    ''' The data-access object is built at construction with the organisation and deductee IDs that
    ''' My.Settings holds at that moment.
    ''' </summary>
    Private transactionObject As DataAccessLayer.ClsDLTransaction = New DataAccessLayer.ClsDLTransaction(My.Settings.gCurrentOrgID, My.Settings.G_DeducteeID, False, 0)
    Private EmpDataRefreshFlag As Boolean = True

    Public NewEditCheck As Int32 = 1


    Private bool_for_SelectOption As Boolean = False
    Private SHECFlag As Boolean = True
    Private EcessFlag As Boolean = True
    Private ConMenu As System.Windows.Forms.ContextMenu = New System.Windows.Forms.ContextMenu()

    Dim fetchingdata As Boolean = False
    Friend FromTransaction As Boolean = False
    Friend SaveandClose As Boolean = True

    Private ChallanFormCheck As Boolean = False
    Dim FirstTimeLoad As Boolean = True

    Dim CheckSectionLoad As Boolean = False

    Friend SectionFromEdit As Boolean = False
    Friend newtransation As Boolean = True
    Dim boolradiocheck As Boolean = False
    Dim I195Var As Int32 = 1
    Dim RecptType1 As String = ""
    Dim SurchargeAmt1 As Double = 0
    Private lblDeducteeCode As New Label

    Dim AmountChangeFromPayment As Boolean = False

    Dim SaveandNext As Boolean = False
    Dim SaveSuccesfully As Boolean = False
    Dim DateCheckBool As Boolean = False
    Friend FromSearchDeductee As Boolean = False

    Dim TotAmount As Double = 0
    Private ChTDS As Double = 0
    Private ChSurcharge As Double = 0
    Private ChEduCess As Double = 0
    Private ChSHEC As Double = 0
    Private ChInterest As Double = 0
    Private ChOthers As Double = 0
    Private ChPenalty As Double = 0
    Private ChBSRCode As String = ""
    Private DateDeposit As String = ""

    Private chequeNum As String = ""
    Private challanNum As String = ""

    Dim TranTot As Double = 0

    ''' <summary>
    ''' In VB, field initializers run right after the implicit base constructor call and before this
    ''' body, so InitializeComponent already sees every field above set.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit dispose, not on the finalizer path,
        ' and only when the designer created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on both paths, whether or not components existed.
        MyBase.Dispose(disposing)
    End Sub
End Class
