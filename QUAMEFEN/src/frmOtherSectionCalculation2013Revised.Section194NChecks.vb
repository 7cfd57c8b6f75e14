' For individual, HUF and non-resident recipients on 27Q or 27EQ forms from financial year 2020,
' clears two checkboxes and resets the payment-amount flag; Text comparison makes these string
' matches case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Microsoft.Win32
Imports System.IO.Compression
Imports System.Web.Script.Serialization
Imports ExcelLib

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "internaly used functions"
    Public Sub Check194N2021CheckBoxes()
        Select Case RecptType1
            Case "Individual", "HUF", "Non-Resident", "Non-Resident HUF"
                If gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And IsTxtPaymentAmt = True Then
                    ' Resetting the flag first means a repeat call changes nothing until the flag
                    ' is set true again.
                    IsTxtPaymentAmt = False
                    Me.CheckBox2.Checked = False
                    Me.CheckBox3.Checked = False
                End If
            Case Else
        End Select
    End Sub
#End Region
End Class
