' Shows and edits the free-transport perquisite for the deductee ID and financial year held in
' settings, with a row of controls for each of twelve months. The constructor stores the
' perquisite name and parent reference, and Load then attaches the error providers, fixes the form
' size and fills the controls. Focus handlers record the name of the last focused month control.
' KeyDown uses that name so that Enter copies the control's value into the later-numbered controls
' of the same kind in Panel1.
Option Compare Text
Imports DataAccessLayer
Imports System.Text.RegularExpressions

Partial Public Class frmFreeTransportInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "Global Variable Decleration"
    Friend PerquisiteName As String = ""
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Dim ParentRefID As String = ""
    Dim FreeTransportInfoPerquisiteDetails As New ClsClientFreeTransportInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
    ''' <summary>
    ''' The array holds twelve providers, indexes 0 to 11, one for each amount-received box,
    ''' txtAmoRec1 to txtAmoRec12.
    ''' </summary>
    Dim ErrProv(11) As ErrorProvider
    Dim SelectedTextBox As String = ""
    Private Sub frmFreeTransportInfoPerquisite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ' Lets the form see Escape and Enter in KeyDown before the focused control handles them.
        Me.KeyPreview = True

        AddErrorProvider1(txtAmoRec1, ErrProv, 0)
        AddErrorProvider1(txtAmoRec2, ErrProv, 1)
        AddErrorProvider1(txtAmoRec3, ErrProv, 2)
        AddErrorProvider1(txtAmoRec4, ErrProv, 3)
        AddErrorProvider1(txtAmoRec5, ErrProv, 4)
        AddErrorProvider1(txtAmoRec6, ErrProv, 5)
        AddErrorProvider1(txtAmoRec7, ErrProv, 6)
        AddErrorProvider1(txtAmoRec8, ErrProv, 7)
        AddErrorProvider1(txtAmoRec9, ErrProv, 8)
        AddErrorProvider1(txtAmoRec10, ErrProv, 9)
        AddErrorProvider1(txtAmoRec11, ErrProv, 10)
        AddErrorProvider1(txtAmoRec12, ErrProv, 11)

        Me.Height = 560
        Me.Width = 753

        ' IsFormLoaded stays False while FreeTransportInfoFill runs and becomes True only
        ' afterwards.
        IsFormLoaded = False
        FreeTransportInfoFill()
        IsFormLoaded = True
    End Sub
    Private Sub txtTaxResearch1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalary1.GotFocus, txtSalary2.GotFocus, txtSalary3.GotFocus, txtSalary4.GotFocus, txtSalary5.GotFocus, txtSalary6.GotFocus, txtSalary7.GotFocus,
      txtSalary8.GotFocus,
      txtSalary9.GotFocus, txtSalary10.GotFocus, txtSalary11.GotFocus, txtSalary12.GotFocus, txtAmoRec12.GotFocus,
      txtAmoRec11.GotFocus, txtAmoRec10.GotFocus, txtAmoRec9.GotFocus, txtAmoRec8.GotFocus, txtAmoRec7.GotFocus, txtAmoRec6.GotFocus, txtAmoRec5.GotFocus, txtAmoRec4.GotFocus, txtAmoRec3.GotFocus, txtAmoRec2.GotFocus, txtAmoRec1.GotFocus, ChkIsRailAir12.GotFocus, ChkIsRailAir11.GotFocus, ChkIsRailAir10.GotFocus, ChkIsRailAir9.GotFocus, ChkIsRailAir8.GotFocus, ChkIsRailAir7.GotFocus, ChkIsRailAir6.GotFocus, ChkIsRailAir5.GotFocus, ChkIsRailAir4.GotFocus, ChkIsRailAir3.GotFocus, ChkIsRailAir2.GotFocus, ChkIsRailAir1.GotFocus

        ' Late-bound access to Name. KeyDown later finds the control again by this name.
        SelectedTextBox = sender.name

    End Sub
    Private Sub frmFreeTransportInfoPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Return And SelectedTextBox <> "" Then
            Dim SelectedControl As Control = Nothing
            ' Searches nested controls too. A name that is not found leaves SelectedControl as
            ' Nothing.
            Dim ty = Me.Controls.Find(SelectedTextBox, True)
            If ty.Length = 1 Then SelectedControl = ty(0)
            ' Skips the copy unless focus is still inside the recorded control.
            If Not SelectedControl.ContainsFocus Then Exit Sub
            Dim CopiedResult As Double = CheckNumericValue(SelectedControl.Text)
            If TypeOf SelectedControl Is Telerik.WinControls.UI.RadTextBox Then
                CopiedResult = CheckNumericValue(DirectCast(SelectedControl, Telerik.WinControls.UI.RadTextBox).Text)
            ElseIf TypeOf SelectedControl Is Telerik.WinControls.UI.RadDropDownList Then
                CopiedResult = DirectCast(SelectedControl, Telerik.WinControls.UI.RadDropDownList).SelectedIndex
            ElseIf TypeOf SelectedControl Is CheckBox Then
                ' A checked box becomes -1 and an unchecked one 0. Converting back to Boolean
                ' gives the same state.
                CopiedResult = DirectCast(SelectedControl, CheckBox).Checked
            End If

            Dim NextControlName As String = ""
            Dim CurrentNumericValue As Integer
            Dim CurrentName As String

            ' For "txtAmoRec3" the number is 3 and the prefix is "txtAmoRec". Only same-prefix
            ' controls numbered 4 to 12 get the value.
            CurrentNumericValue = Regex.Match(SelectedTextBox, "\d+").Value
            CurrentName = Regex.Replace(SelectedTextBox, "\d+", "")

            ' Only Panel1's direct children are scanned. The prefix test ignores case.
            For Each item As Control In Panel1.Controls
                NextControlName = Regex.Replace(item.Name, "\d+", "")
                If NextControlName.ToLower() = CurrentName.ToLower Then
                    If CInt(Regex.Match(item.Name, "\d+").Value) > CurrentNumericValue Then
                        ' Disabled months keep their own value, and the copy goes on to later
                        ' controls.
                        If item.Enabled Then
                            If TypeOf item Is Telerik.WinControls.UI.RadTextBox Then
                                ' The Double is written back as its text form, so a box holding
                                ' "1500" copies "1500".
                                item.Text = CopiedResult
                            ElseIf TypeOf item Is Telerik.WinControls.UI.RadDropDownList Then
                                DirectCast(item, Telerik.WinControls.UI.RadDropDownList).SelectedIndex = CopiedResult
                            ElseIf TypeOf SelectedControl Is CheckBox Then
                                DirectCast(item, CheckBox).Checked = CopiedResult
                            End If

                        End If
                    End If
                End If
            Next item
        End If
    End Sub
    ''' <summary>
    ''' Takes the perquisite name and parent reference and shows the name in NameOfPerquisitetxt.
    ''' </summary>
    Public Sub New(ByVal PerquisiteNameProvider As String, ByVal SelectedParentRefID As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ParentRefID = SelectedParentRefID
        PerquisiteName = PerquisiteNameProvider
        NameOfPerquisitetxt.Text = PerquisiteNameProvider
    End Sub

#End Region
End Class
