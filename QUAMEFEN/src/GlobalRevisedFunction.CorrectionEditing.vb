' Sets the Enabled state of correction-entry controls on a container by matching each control's
' type and name against fixed lists, locking some fields while leaving the rest editable. Option
' Compare Text makes every name comparison in these Select Case blocks case-insensitive.
' Enabledcontrol handles a group box, its direct children and the direct children of any Panel in
' it, and some of its choices depend on the shared gCurrentFinyear. EnabledTabcontrol handles one
' tab page and has no year rule. A control whose type is not tested keeps its current Enabled
' state.
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer
Imports GenerateSelectionQuary
Imports Telerik.WinControls.UI
Partial Module GlobalRevisedFunction


    ''' <summary>
    ''' Walks only the direct children of cr, plus one level inside panels, so a control nested
    ''' deeper keeps whatever Enabled value it had. Each block tests TypeOf first, so a name listed
    ''' for one control type never affects a control of another type.
    ''' </summary>
    Public Sub Enabledcontrol(ByVal cr As RadGroupBox)

        Dim ctrl As Control
        For Each ctrl In cr.Controls
            If TypeOf ctrl Is RadTextBox Then
                Select Case ctrl.Name.ToLower
                    ' These named text boxes are disabled for every year. Every other text box
                    ' falls through to the year rule below.
                    Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28" _
                     , "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtcertno10", "txtunack", "txtfee10", "txtsection10", "txtDedContactNoCorrection", "txtDedTINCorrection", "txtDedEmailIDCorrection", "txtDedAddressCorrection"
                        ctrl.Enabled = False
                    Case Else
                        ' gCurrentFinyear decides which extra fields are locked. At 2012, txtfees,
                        ' txtcertificateno and txtuniqack15ca are disabled and txtchequeddno is
                        ' enabled. At 2013 or later, those three are enabled and txtchequeddno is
                        ' disabled.
                        Select Case gCurrentFinyear
                            Case Is < 2013
                                '15ca ack field are disabled
                                Select Case ctrl.Name.ToLower
                                    Case "txtfees", "txtcertificateno", "txtuniqack15ca"
                                        ctrl.Enabled = False
                                    Case Else
                                        ctrl.Enabled = True
                                End Select
                            Case Else
                                Select Case ctrl.Name.ToLower
                                    Case "txtchequeddno"
                                        ctrl.Enabled = False
                                    Case Else
                                        ctrl.Enabled = True
                                End Select
                        End Select
                End Select
            End If
            If TypeOf ctrl Is RadDropDownList Then
                Select Case ctrl.Name.ToLower
                    ' txtsectioncode is in this list, so it is disabled here for every year and
                    ' never reaches the year branch below.
                    Case "cmborgtype", "cmbstate", "cmbauthstatesubbmit", "cmbministry", "txtsectioncode", "cmbsub_minorhead", "cmbtdsdtaa", "cmbnatureremittance", "cmbcountryremittance"
                        ctrl.Enabled = False
                    Case Else
                        Select Case gCurrentFinyear
                            Case Is < 2013
                                Select Case ctrl.Name.ToLower
                                    ' Before 2013 these dropdowns are also locked. From 2013 on
                                    ' they are enabled.
                                    Case "cmbcorr_minorhead", "cmbtxttdsdtaa", "cmbtxtnatureremittance", "cmbtxtcountryremittance", "cboc3section"
                                        ctrl.Enabled = False
                                    Case Else
                                        ctrl.Enabled = True
                                End Select
                            Case Else
                                Select Case ctrl.Name.ToLower
                                    Case "txtsectioncode"
                                        ctrl.Enabled = False
                                    Case Else
                                        ctrl.Enabled = True
                                End Select
                        End Select
                End Select
            End If
            ' Buttons use the opposite rule: only the listed actions stay enabled and every other
            ' button is disabled.
            If TypeOf ctrl Is RadButton Then
                Select Case ctrl.Name.ToLower
                    Case "btnsave", "btnclose", "btnadd", "btnmodify", "btndelete", "btnaddchallan", "btnadddeductee", "btnrevertdata", "btnrevert"
                        ctrl.Enabled = True
                    Case Else
                        ctrl.Enabled = False
                End Select
            End If
            ' Check boxes follow the same whitelist approach, so only these three are enabled.
            If TypeOf ctrl Is RadCheckBox Then
                Select Case ctrl.Name.ToLower
                    Case "chkcorrectbook", "chkall", "chkistdsliable27eq"
                        ctrl.Enabled = True
                    Case Else
                        ctrl.Enabled = False
                End Select
            End If
            ' Only a tab control named tabcontrol1 is enabled. Any other tab control is disabled,
            ' which also blocks input to everything on its pages.
            If TypeOf ctrl Is TabControl Then
                Select Case ctrl.Name.ToLower
                    Case "tabcontrol1"
                        ctrl.Enabled = True
                    Case Else
                        ctrl.Enabled = False
                End Select
            End If
            If TypeOf ctrl Is Panel Then
                ctrl.Enabled = True
            End If
            ' Each panel is enabled, then the text box and dropdown rules are applied again to its
            ' direct children. Buttons, check boxes and deeper nesting inside a panel are not
            ' changed.
            If TypeOf ctrl Is Panel Then
                ctrl.Enabled = True

                For Each mctrl As Control In ctrl.Controls
                    If TypeOf mctrl Is RadTextBox Then
                        Select Case mctrl.Name.ToLower
                            ' This list lacks txtsection10 and the txtDed...Correction names. Text
                            ' boxes with those names inside a panel therefore follow the year rule
                            ' instead of always being disabled.
                            Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtcertno10", "txtunack", "txtfee10"
                                mctrl.Enabled = False
                            Case Else
                                Select Case gCurrentFinyear
                                    Case Is < 2013
                                        '15ca ack field are disable
                                        Select Case mctrl.Name.ToLower
                                            Case "txtfees", "txtcertificateno", "txtuniqack15ca"
                                                mctrl.Enabled = False
                                            Case Else
                                                mctrl.Enabled = True
                                        End Select
                                    Case Else
                                        Select Case mctrl.Name.ToLower
                                            Case "txtchequeddno"
                                                mctrl.Enabled = False
                                            Case Else
                                                mctrl.Enabled = True
                                        End Select
                                End Select
                        End Select
                    End If
                    If TypeOf mctrl Is RadDropDownList Then
                        Select Case mctrl.Name.ToLower
                            ' txtSectionCode differs only in letter case, and Option Compare Text
                            ' still lets it match the lowered name.
                            Case "cmborgtype", "cmbstate", "cmbauthstatesubbmit", "cmbministry", "txtSectionCode", "cmbsub_minorhead", "cmbtdsdtaa", "cmbnatureremittance", "cmbcountryremittance"
                                mctrl.Enabled = False
                            Case Else
                                Select Case gCurrentFinyear
                                    Case Is < 2013
                                        Select Case mctrl.Name.ToLower
                                            Case "cmbcorr_minorhead", "cmbtxttdsdtaa", "cmbtxtnatureremittance", "cmbtxtcountryremittance", "cboc3section"
                                                mctrl.Enabled = False
                                            Case Else
                                                mctrl.Enabled = True
                                        End Select
                                    Case Else
                                        Select Case mctrl.Name.ToLower
                                            Case "txtsectioncode"
                                                mctrl.Enabled = False
                                            Case Else
                                                mctrl.Enabled = True
                                        End Select
                                End Select
                        End Select
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Simpler variant for a tab page, with no year rule and no descent into panels. Only direct
    ''' text boxes, dropdowns and check boxes change, and buttons keep their state.
    ''' </summary>
    Public Sub EnabledTabcontrol(ByVal cr As TabPage)

        Dim ctrl As Control
        For Each ctrl In cr.Controls
            If TypeOf ctrl Is RadTextBox Then
                Select Case ctrl.Name.ToLower
                    ' This list equals the panel list in Enabledcontrol plus txtsection10, without
                    ' the Ded correction names. All other text boxes are enabled.
                    Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28" _
                     , "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtcertno10", "txtunack", "txtfee10", "txtsection10"
                        ctrl.Enabled = False
                    Case Else
                        ctrl.Enabled = True
                End Select
            End If
            If TypeOf ctrl Is RadDropDownList Then
                Select Case ctrl.Name.ToLower
                    ' Unlike Enabledcontrol, txtsectioncode is not listed here, so a dropdown of
                    ' that name on a tab page is enabled.
                    Case "cmborgtype", "cmbstate", "cmbauthstatesubbmit", "cmbministry", "cmbsub_minorhead", "cmbtdsdtaa", "cmbnatureremittance", "cmbcountryremittance"
                        ctrl.Enabled = False
                    Case Else
                        ctrl.Enabled = True
                End Select
            End If
            ' The check box rule is the inverse of Enabledcontrol's: the two named boxes are
            ' disabled and all others are enabled.
            If TypeOf ctrl Is RadCheckBox Then
                Select Case ctrl.Name.ToLower
                    Case "checkbox1", "checkbox2"
                        ctrl.Enabled = False
                    Case Else
                        ctrl.Enabled = True
                End Select
            End If

        Next

    End Sub

End Module
