' Provides public module-level variables and two routines that reset Telerik form controls. The
' variables are flags, strings, counters and DataTables that created empty at load, readable and
' writable from anywhere in the project. Clearcontrol walks a group box and any panels directly
' inside it, blanking text boxes and unchecking two specific check boxes. ClearTabPage walks a
' page view page, its group boxes and the panels in those group boxes, blanking text boxes except
' those whose names are in a keep list. Option Compare Text makes every Select Case name
' comparison here case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports ComponetsLib
Imports Telerik.WinControls.UI
Imports RKLib.ExportData
Imports Telerik.WinControls.UI.Export
Imports System.Math
Imports DataAccessLayer.ConnectToDataBase
Imports GenClass
Imports DigitalSignature


Partial Module GlobalRevisedFunction

    Public RevisedQtr As Integer
    ''' <summary>
    ''' Declared with upper bound 20, so it holds 21 strings at indices 0 through 20, each starting
    ''' as Nothing.
    ''' </summary>
    Public str(20) As String



    Public StrCmbFormCode As String
    Public sQuarter As String
    Friend FilenameRevised As String = ""
    Public bCheckRevisedButtonClick As Boolean = False
    ''' <summary>
    ''' Each table is created empty when the module loads and is shared by every caller that
    ''' references it, so rows persist across forms until replaced or cleared.
    ''' </summary>
    Public DTC1 As New DataTable()
    Public DTC2 As New DataTable()
    Public DTC3 As New DataTable()
    Public DTC4 As New DataTable()
    Public DTC4P As New DataTable()
    Public DTC5 As New DataTable()
    Public DTC9 As New DataTable()
    Public CancelFlagRevised As String = "N"
    Public sPanUpdateCount As Integer = 0
    Public GenFlagContinue As Boolean = False
    Public CompareFilePath As String
    Public sRevisedAckno As String
    Public bFormRevisedType As Boolean = False
    Public sPreviousAckno As String
    Public sOrgName As String
    Public sOrgPan As String
    Public sboolCheck As Boolean = False
    Public LastColVal As String
    Public iTotalChallanDeductee As String
    Public VersionRevised As String

    ''' <summary>
    ''' Only the direct children of the group box and of panels directly inside it are visited, so
    ''' controls nested any deeper keep their values.
    ''' </summary>
    Public Sub Clearcontrol(ByVal cr As RadGroupBox)
        Dim c As Control
        For Each c In cr.Controls
            If TypeOf c Is RadTextBox Then
                Select Case c.Name.ToLower
                    ' Both branches set the text to empty, so every direct RadTextBox child is
                    ' cleared whatever its name.
                    Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", _
                    "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", _
                    "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "alttxtorgstd", "alttxtorgphone", "alttxtorgemail", "alttxtauthstd", "alttxtauthphone", "alttxtauthemail", "txtaincodecorrection", "txtcertificateno", "txtuniqack15ca", "txtfee10", "txtsection10", "txtauthpan", "txtAmtpayment", "txtAmtpaymentA", "txtAmtpaymentB"
                        c.Text = ""
                    Case Else
                        c.Text = ""
                End Select
            End If
            If TypeOf c Is RadCheckBox Then
                Select Case c.Name.ToLower
                    ' Under Option Compare Text these mixed-case labels still match the lowercased
                    ' name, so chksubbook and chkcorrectbook are unchecked while any other check
                    ' box keeps its state.
                    Case "Chksubbook", "Chkcorrectbook"
                        CType(c, RadCheckBox).Checked = False
                End Select
            End If
            If TypeOf c Is Panel Then
                Dim c1 As Control
                ' Panel children get the same treatment as direct children, including the two
                ' named check boxes.
                For Each c1 In c.Controls
                    If TypeOf c1 Is RadTextBox Then
                        Select Case c1.Name.ToLower
                            Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "alttxtorgstd", "alttxtorgphone", "alttxtorgemail", "alttxtauthstd", "alttxtauthphone", "alttxtauthemail", "txtaincodecorrection", "txtcertificateno", "txtuniqack15ca", "txtfee10", "txtsection10", "txtauthpan"
                                c1.Text = ""
                            Case Else
                                c1.Text = ""
                        End Select
                    End If
                    If TypeOf c1 Is RadCheckBox Then
                        Select Case c1.Name.ToLower
                            Case "Chksubbook", "Chkcorrectbook"
                                CType(c1, RadCheckBox).Checked = False
                        End Select
                    End If
                Next

            End If
        Next

    End Sub

    ''' <summary>
    ''' Clears text boxes on the page itself, inside its group boxes, and inside panels within those
    ''' group boxes; check boxes are never changed.
    ''' </summary>
    Public Sub ClearTabPage(ByVal cr As Telerik.WinControls.UI.RadPageViewPage)
        Dim c As Control
        For Each c In cr.Controls
            If TypeOf c Is RadTextBox Then
                Select Case c.Name.ToLower
                    ' Names in this list hit an empty Case and keep their text, while every other
                    ' RadTextBox is blanked; for example txt5 and txtprpan are kept, but a box
                    ' named txt29 is cleared.
                    Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", _
                    "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", _
                    "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtfee10", "txtprpan"
                    Case Else
                        c.Text = ""
                End Select
            ElseIf TypeOf c Is RadGroupBox Then

                ' Within a group box, a panel is searched one level deep, and text boxes placed
                ' straight in the group box are handled the same way as panel contents.
                For Each c1 As Control In CType(c, RadGroupBox).Controls
                    If TypeOf c1 Is Panel Then
                        For Each c2 As Control In CType(c1, Panel).Controls
                            If TypeOf c2 Is RadTextBox Then
                                Select Case c2.Name.ToLower
                                    Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", _
                                    "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", _
                                    "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtfee10", "txtprpan"
                                    Case Else
                                        c2.Text = ""
                                End Select
                            End If
                        Next
                    ElseIf TypeOf c1 Is RadTextBox Then
                        ' The same keep list applies here, so a listed name keeps its text whether
                        ' it sits on the page, in a group box or in a panel.
                        Select Case c1.Name.ToLower
                            Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtfee10", "txtprpan"
                            Case Else
                                c1.Text = ""
                        End Select
                    End If
                Next
            End If
        Next

    End Sub


End Module
