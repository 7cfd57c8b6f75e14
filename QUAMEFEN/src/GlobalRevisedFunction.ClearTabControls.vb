' Blanks and locks form input: the two ClearTabcontrol overloads empty Telerik RadTextBox controls
' on a RadPageViewPage or a WinForms TabPage, and DisableGroupChallan switches off inputs and most
' buttons inside a RadGroupBox. The clearing walks direct children, children of a Panel, and
' children of a Panel nested in a Panel. RadTextBox controls deeper than that, or inside
' containers that are not Panels, are not touched. A fixed list of text box names is kept. The
' methods share no state and can be called in any order.
Option Compare Text
Imports System.String
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Partial Module GlobalRevisedFunction

    ''' <summary>
    ''' Only RadTextBox controls are cleared. Other controls such as drop-down lists or check boxes
    ''' keep their values. A Panel found at the third level is not searched.
    ''' </summary>
    Public Sub ClearTabcontrol(ByVal cr As Telerik.WinControls.UI.RadPageViewPage)
        For Each c As Control In cr.Controls
            If TypeOf c Is Telerik.WinControls.UI.RadTextBox Then
                ' Option Compare Text already makes the Select Case string tests ignore case, so
                ' the lowering is a second guard. For example, "TXT5" becomes "txt5" and matches
                ' the keep list.
                Dim name = c.Name.ToLower()
                Select Case name
                    ' The empty Case body means these boxes keep their text. Only names listed
                    ' exactly are kept, so "txt29" or "alttxt20" falls through to Case Else and is
                    ' cleared.
                    Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtfee10"
                    ' "txtprpan" is also kept, through a separate empty Case.
                    Case "txtprpan"
                    Case Else
                        ' Any other RadTextBox is emptied with an empty string, not Nothing.
                        c.Text = ""
                End Select
            ElseIf TypeOf c Is Panel Then
                ' This branch goes one level deeper than the direct children. Panels inside this
                ' Panel are searched in the loop below, and RadTextBox children are handled in the
                ' ElseIf branch.
                For Each d As Control In CType(c, Panel).Controls
                    If TypeOf d Is Panel Then
                        For Each s As Control In CType(d, Panel).Controls
                            If TypeOf s Is Telerik.WinControls.UI.RadTextBox Then
                                Dim name = s.Name.ToLower()
                                Select Case name
                                    Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtfee10"
                                    Case "txtprpan"
                                    Case Else
                                        s.Text = ""
                                End Select
                            End If
                        Next
                    ElseIf TypeOf d Is Telerik.WinControls.UI.RadTextBox Then
                        Dim name = d.Name.ToLower()
                        Select Case name
                            Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtfee10"
                            Case "txtprpan"
                            Case Else
                                d.Text = ""
                        End Select
                    End If
                Next
            End If
        Next

    End Sub
    ''' <summary>
    ''' This overload runs the same walk and keep lists for a WinForms TabPage. Any change to the
    ''' kept names must be copied to all six Select Case blocks across both overloads.
    ''' </summary>
    Public Sub ClearTabcontrol(ByVal cr As TabPage)
        For Each c As Control In cr.Controls
            If TypeOf c Is Telerik.WinControls.UI.RadTextBox Then
                Dim name = c.Name.ToLower()
                Select Case name
                    Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtfee10"
                    Case "txtprpan"
                    Case Else
                        c.Text = ""
                End Select
            ElseIf TypeOf c Is Panel Then
                For Each d As Control In CType(c, Panel).Controls
                    If TypeOf d Is Panel Then
                        For Each s As Control In CType(d, Panel).Controls
                            If TypeOf s Is Telerik.WinControls.UI.RadTextBox Then
                                Dim name = s.Name.ToLower()
                                Select Case name
                                    Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtfee10"
                                    Case "txtprpan"
                                    Case Else
                                        s.Text = ""
                                End Select
                            End If
                        Next
                    ElseIf TypeOf d Is Telerik.WinControls.UI.RadTextBox Then
                        Dim name = d.Name.ToLower()
                        Select Case name
                            Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtfee10"
                            Case "txtprpan"
                            Case Else
                                d.Text = ""
                        End Select
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only direct children of the group box, plus the children of any direct-child Panel, are
    ''' changed. The separate If blocks test each control against every type. A control that matches
    ''' none of them keeps its current Enabled state.
    ''' </summary>
    Public Sub DisableGroupChallan(ByVal cr As Telerik.WinControls.UI.RadGroupBox)
        For Each c As Control In cr.Controls
            If TypeOf c Is Telerik.WinControls.UI.RadTextBox Then
                CType(c, Telerik.WinControls.UI.RadTextBox).Enabled = False
            End If
            If TypeOf c Is Telerik.WinControls.UI.RadDropDownList Then
                c.Enabled = False
            End If
            If TypeOf c Is Telerik.WinControls.UI.RadCheckBox Then
                c.Enabled = False
            End If
            ' In WinForms, disabling a TabControl also makes every control on its pages unusable,
            ' even though those controls are not visited.
            If TypeOf c Is TabControl Then
                c.Enabled = False
            End If
            If TypeOf c Is Telerik.WinControls.UI.RadButton Then
                Dim name = c.Name.ToLower()
                Select Case name
                    ' These action buttons stay enabled, so the user can still close, modify, add,
                    ' add a transaction or delete while the inputs are locked.
                    Case "btnclose", "btnmodify", "btnadd", "btnaddtransaction", "btndelete"
                        c.Enabled = True
                    ' "btnrevertdata" is also left enabled, in its own Case.
                    Case "btnrevertdata"
                        c.Enabled = True
                    Case Else
                        c.Enabled = False
                End Select
            End If
            If TypeOf c Is Panel Then
                ' Inside a Panel, labels are enabled and every other child is disabled. This
                ' includes buttons, whatever their names, so the button exceptions above apply
                ' only to buttons placed directly in the group box. The Panel's own Enabled value
                ' is not changed.
                For Each t As Control In c.Controls
                    If TypeOf t Is Telerik.WinControls.UI.RadLabel Then
                        t.Enabled = True
                    Else
                        t.Enabled = False
                    End If
                Next

            End If
        Next
    End Sub
End Module
