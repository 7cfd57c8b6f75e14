' Turns data-entry controls on a page on or off by control type and by control name.
' DisableTabPage disables Telerik text boxes, drop-down lists and check boxes placed directly on a
' RadPageViewPage, and those directly inside any of its group boxes that has a Tag. EnabledTabPage
' turns controls back on only inside group boxes tagged "Edit", and keeps a fixed set of names
' disabled. The two EnabledTabcontrol1 overloads apply the same name rules to controls nested two
' Panels deep, in a RadPageViewPage or a WinForms TabPage. Text-box rules also depend on the
' shared gCurrentFinyear value, which is read here but never written, and Option Compare Text
' makes the name matches and the Tag test ignore letter case.
Option Compare Text

Imports System.Data.SqlClient
Imports ProductLicenseEncryption

Partial Module GlobalRevisedFunction
    ''' <summary>
    ''' Sets the enabled state of inputs one level inside group boxes tagged "Edit", deciding by
    ''' control name. Controls placed directly on the page, and group boxes with any other Tag, keep
    ''' whatever state they already had. Some extra text boxes are held disabled when
    ''' gCurrentFinyear is below 2013.
    ''' </summary>
    Public Sub EnabledTabPage(ByVal cr As Telerik.WinControls.UI.RadPageViewPage)
        Dim c As Control
        ' Only direct children of the page are tested, so a group box nested inside another
        ' container on the page is never reached.
        For Each c In cr.Controls
            If TypeOf c Is Telerik.WinControls.UI.RadGroupBox Then
                ' Tag is an Object, so this is a late-bound comparison; under Option Compare Text
                ' it matches "Edit" in any letter case. A group box with any other Tag, or with no
                ' Tag, is skipped entirely.
                If Not (CType(c, Telerik.WinControls.UI.RadGroupBox).Tag = "Edit") Then Continue For
                ' Only direct children of the group box are visited. Inputs inside a Panel or
                ' another group box within it are left as they are.
                For Each co As Control In c.Controls
                    If TypeOf co Is Telerik.WinControls.UI.RadTextBox Then
                        ' Names are lowered before matching, so a box named TXT5 hits the first
                        ' case just as txt5 does.
                        Select Case co.Name.ToLower
                            ' These names stay disabled in every year. Only the Case Else path can
                            ' enable a text box.
                            Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtcertno10", "txtunack"
                                CType(co, Telerik.WinControls.UI.RadTextBox).Enabled = False
                            Case "txtfee10"
                                CType(co, Telerik.WinControls.UI.RadTextBox).Enabled = False
                            Case Else
                                ' Worked example: a text box named txtCertificateNo ends disabled
                                ' when gCurrentFinyear is 2012, but enabled when it is 2013. Only
                                ' values below 2013 reach the inner name list.
                                Select Case gCurrentFinyear
                                    Case Is < 2013
                                        Select Case co.Name.ToLower
                                            Case "alttxtorgstd", "alttxtorgphone", "alttxtorgemail", "alttxtauthstd", "alttxtauthphone", "alttxtauthemail", "txtaincodecorrection", "txtcertificateno"
                                                CType(co, Telerik.WinControls.UI.RadTextBox).Enabled = False
                                            Case "txtuniqack15ca"
                                                CType(co, Telerik.WinControls.UI.RadTextBox).Enabled = False
                                            Case Else
                                                CType(co, Telerik.WinControls.UI.RadTextBox).Enabled = True
                                        End Select
                                    Case Else
                                        CType(co, Telerik.WinControls.UI.RadTextBox).Enabled = True
                                End Select

                        End Select

                    End If

                    ' The type checks are separate If blocks rather than ElseIf, so each child is
                    ' tested against all three types in turn. Only the matching one changes it.
                    If TypeOf co Is Telerik.WinControls.UI.RadDropDownList Then
                        Select Case co.Name.ToLower
                            ' Drop-down lists named in these two cases are kept disabled whatever
                            ' the year.
                            Case "cmborgtype", "cmbstate", "cmbauthstatesubbmit", "cmbministry", "cmbtdsdtaa", "cmbsub_minorhead", "cmbnatureremittance"
                                co.Enabled = False
                            Case "cmbcountryremittance"
                                co.Enabled = False
                            Case Else
                                Select Case gCurrentFinyear
                                    Case Is < 2013
                                        Select Case co.Name.ToLower
                                            Case "alttxtorgphone", "alttxtorgemail", "alttxtauthstd", "alttxtauthphone", "alttxtauthemail", "txtaincodecorrection", "txtcertificateno"
                                                co.Enabled = False
                                            Case "txtuniqack15ca"
                                                co.Enabled = False
                                            Case Else
                                                co.Enabled = True
                                        End Select
                                    Case Else
                                        co.Enabled = True
                                End Select
                                co.Enabled = True
                        End Select
                    End If
                    ' Check boxes other than checkbox1 and checkbox2 are enabled and their text
                    ' colour is reset to black. This overload does that; the EnabledTabcontrol1
                    ' overloads leave ForeColor untouched.
                    If TypeOf co Is Telerik.WinControls.UI.RadCheckBox Then
                        Select Case co.Name.ToLower
                            Case "checkbox1", "checkbox2"
                                co.Enabled = False
                            Case Else
                                co.Enabled = True

                                CType(co, Telerik.WinControls.UI.RadCheckBox).ForeColor = Color.Black
                        End Select
                    End If
                Next

            End If

        Next
    End Sub
    ''' <summary>
    ''' Applies the same name and year rules as EnabledTabPage to inputs that sit in a Panel which
    ''' is itself inside a Panel on the page. There is no Tag check here. Inputs placed directly on
    ''' the page, or directly in the outer Panel, are not visited.
    ''' </summary>
    Public Sub EnabledTabcontrol1(ByVal cr As Telerik.WinControls.UI.RadPageViewPage)
        Dim c As Control
        For Each c In cr.Controls
            ' Only Panel children of the page are descended into; group boxes and other containers
            ' on the page are ignored by this method.
            If TypeOf c Is Panel Then

                For Each co As Control In c.Controls
                    If TypeOf co Is Panel Then

                        ' Third level: only the children of an inner Panel are examined, and
                        ' containers found at this level are not descended into.
                        For Each cn As Control In co.Controls
                            ' The text-box name lists match EnabledTabPage exactly. For example,
                            ' txtuniqack15ca is disabled when gCurrentFinyear is 2012 and enabled
                            ' from 2013 on, while txt28 is disabled in every year.
                            If TypeOf cn Is Telerik.WinControls.UI.RadTextBox Then
                                Select Case cn.Name.ToLower
                                    Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtcertno10", "txtunack"
                                        CType(cn, Telerik.WinControls.UI.RadTextBox).Enabled = False
                                    Case "txtfee10"
                                        CType(cn, Telerik.WinControls.UI.RadTextBox).Enabled = False
                                    Case Else
                                        Select Case gCurrentFinyear
                                            Case Is < 2013
                                                Select Case cn.Name.ToLower
                                                    Case "alttxtorgstd", "alttxtorgphone", "alttxtorgemail", "alttxtauthstd", "alttxtauthphone", "alttxtauthemail", "txtaincodecorrection", "txtcertificateno"
                                                        CType(cn, Telerik.WinControls.UI.RadTextBox).Enabled = False
                                                    Case "txtuniqack15ca"
                                                        CType(cn, Telerik.WinControls.UI.RadTextBox).Enabled = False
                                                    Case Else
                                                        CType(cn, Telerik.WinControls.UI.RadTextBox).Enabled = True
                                                End Select
                                            Case Else
                                                CType(cn, Telerik.WinControls.UI.RadTextBox).Enabled = True
                                        End Select
                                End Select
                            End If
                            ' Drop-down lists in the fixed name list are disabled regardless of
                            ' gCurrentFinyear. Any other drop-down ends with Enabled set to True,
                            ' because that assignment runs last in the Case Else path.
                            If TypeOf cn Is Telerik.WinControls.UI.RadDropDownList Then
                                Select Case cn.Name.ToLower
                                    Case "cmborgtype", "cmbstate", "cmbauthstatesubbmit", "cmbministry", "cmbtdsdtaa", "cmbsub_minorhead", "cmbnatureremittance"
                                        cn.Enabled = False
                                    Case "cmbcountryremittance"
                                        cn.Enabled = False
                                    Case Else
                                        Select Case gCurrentFinyear
                                            Case Is < 2013
                                                Select Case cn.Name.ToLower
                                                    Case "alttxtorgphone", "alttxtorgemail", "alttxtauthstd", "alttxtauthphone", "alttxtauthemail", "txtaincodecorrection", "txtcertificateno"
                                                        cn.Enabled = False
                                                    Case "txtuniqack15ca"
                                                        cn.Enabled = False
                                                    Case Else
                                                        cn.Enabled = True
                                                End Select
                                            Case Else
                                                cn.Enabled = True
                                        End Select
                                        cn.Enabled = True
                                End Select
                            End If
                            ' Check boxes are toggled by name only. Unlike EnabledTabPage,
                            ' ForeColor is not touched, so a colour set elsewhere remains.
                            If TypeOf cn Is Telerik.WinControls.UI.RadCheckBox Then
                                Select Case cn.Name.ToLower
                                    Case "checkbox1", "checkbox2"
                                        cn.Enabled = False
                                    Case Else
                                        cn.Enabled = True
                                End Select
                            End If
                        Next
                    End If

                Next


            End If

        Next
    End Sub
    ''' <summary>
    ''' Overload for a WinForms TabPage, with the same Panel-in-Panel walk and the same rules as the
    ''' RadPageViewPage version. A change to any name list has to be repeated in all three enabling
    ''' methods to keep them consistent.
    ''' </summary>
    Public Sub EnabledTabcontrol1(ByVal cr As TabPage)
        Dim c As Control
        For Each c In cr.Controls
            If TypeOf c Is Panel Then

                For Each co As Control In c.Controls
                    If TypeOf co Is Panel Then

                        For Each cn As Control In co.Controls
                            If TypeOf cn Is Telerik.WinControls.UI.RadTextBox Then
                                Select Case cn.Name.ToLower
                                    Case "txt1", "txt2", "txt3", "txt4", "txt5", "txt6", "txt7", "txt8", "txt9", "txt10", "txt11", "txt12", "txt13", "txt14", "txt15", "txt16", "txt17", "txt18", "txt19", "txt20", "txt21", "txt22", "txt23", "txt24", "txt25", "txt26", "txt27", "txt28", "alttxt26", "alttxt27", "alttxt28", "alttxt17", "alttxt18", "alttxt19", "txtaincode", "txtcertno10", "txtunack"
                                        CType(cn, Telerik.WinControls.UI.RadTextBox).Enabled = False
                                    Case "txtfee10"
                                        CType(cn, Telerik.WinControls.UI.RadTextBox).Enabled = False
                                    Case Else
                                        Select Case gCurrentFinyear
                                            Case Is < 2013
                                                Select Case cn.Name.ToLower
                                                    Case "alttxtorgstd", "alttxtorgphone", "alttxtorgemail", "alttxtauthstd", "alttxtauthphone", "alttxtauthemail", "txtaincodecorrection", "txtcertificateno"
                                                        CType(cn, Telerik.WinControls.UI.RadTextBox).Enabled = False
                                                    Case "txtuniqack15ca"
                                                        CType(cn, Telerik.WinControls.UI.RadTextBox).Enabled = False
                                                    Case Else
                                                        CType(cn, Telerik.WinControls.UI.RadTextBox).Enabled = True
                                                End Select
                                            Case Else
                                                CType(cn, Telerik.WinControls.UI.RadTextBox).Enabled = True
                                        End Select
                                End Select
                            End If
                            If TypeOf cn Is Telerik.WinControls.UI.RadDropDownList Then
                                Select Case cn.Name.ToLower
                                    Case "cmborgtype", "cmbstate", "cmbauthstatesubbmit", "cmbministry", "cmbtdsdtaa", "cmbsub_minorhead", "cmbnatureremittance"
                                        cn.Enabled = False
                                    Case "cmbcountryremittance"
                                        cn.Enabled = False
                                    Case Else
                                        Select Case gCurrentFinyear
                                            Case Is < 2013
                                                Select Case cn.Name.ToLower
                                                    Case "alttxtorgphone", "alttxtorgemail", "alttxtauthstd", "alttxtauthphone", "alttxtauthemail", "txtaincodecorrection", "txtcertificateno"
                                                        cn.Enabled = False
                                                    Case "txtuniqack15ca"
                                                        cn.Enabled = False
                                                    Case Else
                                                        cn.Enabled = True
                                                End Select
                                            Case Else
                                                cn.Enabled = True
                                        End Select
                                        cn.Enabled = True
                                End Select
                            End If
                            If TypeOf cn Is Telerik.WinControls.UI.RadCheckBox Then
                                Select Case cn.Name.ToLower
                                    Case "checkbox1", "checkbox2"
                                        cn.Enabled = False
                                    Case Else
                                        cn.Enabled = True
                                End Select
                            End If
                        Next
                    End If

                Next


            End If

        Next
    End Sub
    ''' <summary>
    ''' Disables every Telerik text box, drop-down list and check box placed directly on the page.
    ''' It also disables those directly inside any RadGroupBox whose Tag is set to anything.
    ''' Controls inside Panels are not reached, so the state set by EnabledTabcontrol1 is not undone
    ''' here.
    ''' </summary>
    Public Sub DisableTabPage(ByVal cr As Telerik.WinControls.UI.RadPageViewPage)
        Dim c As Control
        For Each c In cr.Controls
            If TypeOf c Is Telerik.WinControls.UI.RadTextBox Then
                CType(c, Telerik.WinControls.UI.RadTextBox).Enabled = False
            End If
            If TypeOf c Is Telerik.WinControls.UI.RadDropDownList Then
                CType(c, Telerik.WinControls.UI.RadDropDownList).Enabled = False
            End If
            If TypeOf c Is Telerik.WinControls.UI.RadCheckBox Then
                CType(c, Telerik.WinControls.UI.RadCheckBox).Enabled = False
            End If
            ' Because EnabledTabPage re-enables only groups tagged "Edit", a group box with a
            ' different Tag stays disabled after that call.
            If TypeOf c Is Telerik.WinControls.UI.RadGroupBox Then
                ' Any non-Nothing Tag qualifies here, unlike the "Edit" text test in
                ' EnabledTabPage. A group box with no Tag is skipped, and its children keep their
                ' current state.
                If Not CType(c, Telerik.WinControls.UI.RadGroupBox).Tag Is Nothing Then
                    ' As in EnabledTabPage, only the group box's direct children are changed;
                    ' inputs inside a container within the group box are not reached.
                    For Each co As Control In CType(c, Telerik.WinControls.UI.RadGroupBox).Controls
                        If TypeOf co Is Telerik.WinControls.UI.RadTextBox Then
                            CType(co, Telerik.WinControls.UI.RadTextBox).Enabled = False
                        End If
                        If TypeOf co Is Telerik.WinControls.UI.RadDropDownList Then
                            CType(co, Telerik.WinControls.UI.RadDropDownList).Enabled = False
                        End If
                        If TypeOf co Is Telerik.WinControls.UI.RadCheckBox Then
                            CType(co, Telerik.WinControls.UI.RadCheckBox).Enabled = False
                        End If
                    Next
                Else
                    Continue For
                End If
            End If
        Next
    End Sub

End Module
