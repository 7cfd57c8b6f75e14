' Locks and unlocks the input controls directly inside a Telerik RadGroupBox, one level of nested
' Panel included, for a read-only or an edit state. Desablecontrol disables text boxes,
' drop-downs, check boxes, tab controls and most buttons, but leaves navigation and action buttons
' usable. EnablePageControl re-enables controls and chooses what stays locked from the name of
' each control and the shared gCurrentFinyear value. Option Compare Text makes every Select Case
' name match below case-insensitive, so mixed-case entries still match the lowercased names.
Option Compare Text
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports Telerik.WinControls.Enumerations
Imports System.Drawing.Printing
Imports DataAccessLayer.DBConnection
Imports DataAccessLayer.DBValidate
Imports System.Data.SqlClient
Imports System.Reflection
Partial Module GlobalRevisedFunction

    ''' <summary>
    ''' Applies the read-only state. Only direct children of the group box and direct children of a
    ''' Panel are visited, so controls nested deeper keep their current state. Children of other
    ''' types, such as a RadLabel placed directly in the group box, are left unchanged.
    ''' </summary>
    Public Sub Desablecontrol(ByVal cr As RadGroupBox)

        For Each cntr As Control In cr.Controls
            If TypeOf cntr Is RadTextBox Then cntr.Enabled = False
            If TypeOf cntr Is RadDropDownList Then cntr.Enabled = False
            If TypeOf cntr Is RadCheckBox Then cntr.Enabled = False
            If TypeOf cntr Is TabControl Then cntr.Enabled = False

            ' This allowlist keeps close, add, modify, delete and revert usable while locked, so
            ' the user can start an edit or leave. A save button falls under Case Else and is
            ' disabled here.
            If TypeOf cntr Is RadButton Then
                Select Case cntr.Name.ToLower
                    Case "btnclose", "btnmodify", "btnadd", "btnaddtransaction", "btndelete", "btnrevertdata"
                        cntr.Enabled = True
                    Case Else
                        cntr.Enabled = False
                End Select
            End If
            ' The Panel itself keeps its Enabled value. Inside it, labels are switched on and
            ' every other child type, buttons included, is switched off.
            If TypeOf cntr Is Panel Then

                For Each cntrPN As Control In cntr.Controls
                    If TypeOf cntrPN Is RadLabel Then
                        cntrPN.Enabled = True
                    Else
                        cntrPN.Enabled = False
                    End If
                Next


            End If
        Next

    End Sub
    ''' <summary>
    ''' Applies the edit state with the same one-level walk as Desablecontrol. Each control type has
    ''' its own rules. Children of types not tested here keep whatever state they had before, for
    ''' example labels inside a Panel.
    ''' </summary>
    Public Sub EnablePageControl(cr As RadGroupBox)
        For Each cntr As Control In cr.Controls
            If TypeOf cntr Is RadTextBox Then

                Select Case cntr.Name.ToLower
                    ' This name group is locked for years before 2026 and open from 2026 on. With
                    ' gCurrentFinyear = 2025, "txt5" is disabled; with 2026 it is enabled.
                    Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtcertno10", "txtunack", "txtfee10", "txtsection10"
                        If gCurrentFinyear < 2026 Then
                            DirectCast(cntr, RadTextBox).Enabled = False
                        Else

                            DirectCast(cntr, RadTextBox).Enabled = True
                        End If
                    Case Else

                        ' The remaining text boxes follow two year bands. Below 2013, the fee,
                        ' certificate-number and acknowledgement fields are locked. From 2013 on,
                        ' only the cheque/DD number field is locked.
                        Select Case gCurrentFinyear
                            Case Is < 2013
                                Select Case cntr.Name.ToLower
                                    Case "txtfees", "txtcertificateno", "txtuniqack15ca"
                                        DirectCast(cntr, RadTextBox).Enabled = False
                                    Case Else
                                        DirectCast(cntr, RadTextBox).Enabled = True
                                End Select


                            Case Else
                                If cntr.Name.ToLower = "txtchequeddno" Then
                                    DirectCast(cntr, RadTextBox).Enabled = False
                                Else
                                    DirectCast(cntr, RadTextBox).Enabled = True
                                End If

                        End Select

                End Select

            End If
            If TypeOf cntr Is RadDropDownList Then
                'CmbOrgType CmbState CmbAuthStateSubbmit cmbTDSDTAA cmbNatureRemittance cmbCountryRemittance
                Select Case cntr.Name.ToLower
                    ' This uses the same 2026 threshold as the text box group. Any drop-down not
                    ' listed here goes through the two year bands below.
                    Case "cmborgtype", "cmbstate", "cmbauthstatesubbmit", "cmbministry", "txtSectionCode", "cmbsub_minorhead", "cmbtdsdtaa", "cmbnatureremittance", "cmbcountryremittance"
                        If gCurrentFinyear < 2026 Then
                            cntr.Enabled = False
                        Else
                            cntr.Enabled = True
                        End If
                    Case Else

                        Select Case gCurrentFinyear
                            ' Before 2013, the listed alternate/correction drop-downs and the
                            ' section drop-down stay locked, and all other drop-downs are opened.
                            Case Is < 2013
                                Select Case cntr.Name.ToLower
                                    Case "cmbcorr_minorhead", "cmbtxttdsdtaa", "cmbtxtnatureremittance", "cmbtxtcountryremittance"
                                        cntr.Enabled = False
                                    Case "cboc3section"
                                        cntr.Enabled = False
                                    Case Else
                                        cntr.Enabled = True
                                End Select


                            Case Else
                                If cntr.Name.ToLower = "txtsectioncode" Then
                                    cntr.Enabled = False
                                Else
                                    cntr.Enabled = True
                                End If

                        End Select

                End Select

            End If
            If TypeOf cntr Is RadButton Then
                Select Case cntr.Name.ToLower
                    ' Unlike Desablecontrol, this list includes btnsave and the challan/deductee
                    ' add buttons. Every other button is disabled, so a new button needs its name
                    ' added here to be usable while editing.
                    Case "btnsave", "btnclose", "btnadd", "btnmodify", "btndelete", "btnaddchallan", "btnadddeductee", "btnrevertdata"
                        cntr.Enabled = True
                    Case "btnrevert"
                        cntr.Enabled = True
                    Case Else
                        cntr.Enabled = False
                End Select
            End If
            ' Only these two check boxes are opened. Any other check box stays disabled while
            ' editing.
            If TypeOf cntr Is RadCheckBox Then
                Select Case cntr.Name.ToLower
                    Case "chkcorrectbook"
                        cntr.Enabled = True
                    Case "chkall"
                        cntr.Enabled = True
                    Case Else
                        cntr.Enabled = False
                End Select
            End If
            ' Only the tab control named "tabcontrol1" is enabled, and any other TabControl is
            ' disabled.
            If TypeOf cntr Is TabControl Then
                Select Case cntr.Name.ToLower
                    Case "tabcontrol1"
                        cntr.Enabled = True
                    Case Else

                        cntr.Enabled = False
                End Select
            End If
            If TypeOf cntr Is Panel Then
                cntr.Enabled = True
            End If

            ' Panel children use the same year bands as top-level controls, with one difference.
            ' The named text box and drop-down groups are always disabled, whatever the year.
            If TypeOf cntr Is Panel Then

                cntr.Enabled = True
                For Each cntrPN As Control In cntr.Controls
                    If TypeOf cntrPN Is RadTextBox Then
                        Select Case cntrPN.Name.ToLower
                            ' This list lacks "txtsection10", so a control of that name inside a
                            ' Panel takes the year-band rules instead of being locked.
                            Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtcertno10", "txtunack", "txtfee10"
                                cntrPN.Enabled = False
                            Case Else

                                Select Case gCurrentFinyear
                                    Case Is < 2013
                                        Select Case cntrPN.Name.ToLower
                                            Case "txtfees", "txtcertificateno", "txtuniqack15ca"
                                                cntrPN.Enabled = False
                                            Case Else
                                                cntrPN.Enabled = True
                                        End Select


                                    Case Else
                                        If cntrPN.Name.ToLower = "txtchequeddno" Then
                                            cntrPN.Enabled = False
                                        Else
                                            cntrPN.Enabled = True
                                        End If

                                End Select

                        End Select

                    End If
                    If TypeOf cntrPN Is RadDropDownList Then
                        'cmbcorr_minorhead cmbTxtTDSDTAA cmbTxtNatureRemittance cmbTxtCountryRemittance cboc3Section
                        Select Case cntrPN.Name.ToLower
                            ' These panel drop-downs are always locked. A drop-down with the same
                            ' name placed directly in the group box would be unlocked from 2026
                            ' on.
                            Case "cmborgtype", "cmbstate", "cmbauthstatesubbmit", "cmbministry", "txtSectionCode", "cmbsub_minorhead", "cmbtdsdtaa", "cmbnatureremittance", "cmbcountryremittance"
                                cntrPN.Enabled = False
                            Case Else

                                Select Case gCurrentFinyear
                                    Case Is < 2013
                                        Select Case cntrPN.Name.ToLower
                                            Case "cmbcorr_minorhead", "cmbtxttdsdtaa", "cmbtxtnatureremittance", "cmbtxtcountryremittance"
                                                cntrPN.Enabled = False
                                            Case "cboc3section"
                                                cntrPN.Enabled = False
                                            Case Else
                                                cntrPN.Enabled = True
                                        End Select


                                    Case Else
                                        If cntrPN.Name.ToLower = "txtsectioncode" Then
                                            cntrPN.Enabled = False
                                        Else
                                            cntrPN.Enabled = True
                                        End If

                                End Select

                        End Select

                    End If
                Next


            End If


        Next


    End Sub

End Module
