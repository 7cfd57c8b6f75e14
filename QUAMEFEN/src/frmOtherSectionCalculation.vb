Imports DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Until it is set, this Date holds #1/1/0001#, which is earlier than any real date. A
    ''' comparison against it passes or fails quietly instead of raising an error.
    ''' </summary>
    Dim datecheck As Date                  ''''Challaan at deduction , if user selct date greter than last day, msgbox is displayed
    ''' <summary>
    ''' Friend fields can be read and written by other forms in the same assembly, which can set
    ''' them before showing this one. A caller that skips them leaves the Strings as Nothing and the
    ''' Booleans as False, and this form then sees those defaults.
    ''' </summary>
    Friend ChallanSerial As String                    ''' Select challan serial from the other section payment calculation form and open it for edit/insert ''''''
    Friend TrnSectionCode As String                   ''' In above case section code is passed so the reciepient detls get filtered
    Dim TdsAmount As Double
    Dim BalAmount As Double
    Dim TotTDSAmount As Double
    Dim validtranscheck As Boolean
    Dim iStrOrgType As String
    Dim LoadType1 As Boolean
    Dim challanAmountOnLoad As Double
    Dim sectioncode As String
    Dim Optioncode As String
    Dim bookentrygovt As Boolean
End Class
