' Sets up the leave-entitlement form's input controls and its save action. When the form is first
' shown, twenty-four year-of-service controls are each registered with ErrProv and twenty-four
' leave-entitlement controls with CompErrProv through AddErrorProvider1. Each control gets a
' zero-based position. The save button's Click handler passes all further work to SaveData.
Partial Public Class frmLeaveEntitledBenefit
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' The Shown event fires only the first time the form is displayed, so these registrations run
    ''' once per form instance rather than on every activation.
    ''' </summary>
    Private Sub frmLeaveEntitledBenefit_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The position argument is always the control's number minus one, so YearsOfService1 gets
        ' 0 and YearsOfService24 gets 23; a new row needs its own call with the next position.
        AddErrorProvider1(YearsOfService1, ErrProv, 0)
        AddErrorProvider1(YearsOfService2, ErrProv, 1)
        AddErrorProvider1(YearsOfService3, ErrProv, 2)
        AddErrorProvider1(YearsOfService4, ErrProv, 3)
        AddErrorProvider1(YearsOfService5, ErrProv, 4)
        AddErrorProvider1(YearsOfService6, ErrProv, 5)
        AddErrorProvider1(YearsOfService7, ErrProv, 6)
        AddErrorProvider1(YearsOfService8, ErrProv, 7)
        AddErrorProvider1(YearsOfService9, ErrProv, 8)
        AddErrorProvider1(YearsOfService10, ErrProv, 9)
        AddErrorProvider1(YearsOfService11, ErrProv, 10)
        AddErrorProvider1(YearsOfService12, ErrProv, 11)
        AddErrorProvider1(YearsOfService13, ErrProv, 12)
        AddErrorProvider1(YearsOfService14, ErrProv, 13)
        AddErrorProvider1(YearsOfService15, ErrProv, 14)
        AddErrorProvider1(YearsOfService16, ErrProv, 15)
        AddErrorProvider1(YearsOfService17, ErrProv, 16)
        AddErrorProvider1(YearsOfService18, ErrProv, 17)
        AddErrorProvider1(YearsOfService19, ErrProv, 18)
        AddErrorProvider1(YearsOfService20, ErrProv, 19)
        AddErrorProvider1(YearsOfService21, ErrProv, 20)
        AddErrorProvider1(YearsOfService22, ErrProv, 21)
        AddErrorProvider1(YearsOfService23, ErrProv, 22)
        AddErrorProvider1(YearsOfService24, ErrProv, 23)


        ' This series uses a different provider and starts again at 0, so
        ' Eligibleentitlementofleave N and YearsOfService N share position N-1. Adding a 25th row
        ' therefore means one call in each series, both with position 24.
        AddErrorProvider1(Eligibleentitlementofleave1, CompErrProv, 0)
        AddErrorProvider1(Eligibleentitlementofleave2, CompErrProv, 1)
        AddErrorProvider1(Eligibleentitlementofleave3, CompErrProv, 2)
        AddErrorProvider1(Eligibleentitlementofleave4, CompErrProv, 3)
        AddErrorProvider1(Eligibleentitlementofleave5, CompErrProv, 4)
        AddErrorProvider1(Eligibleentitlementofleave6, CompErrProv, 5)
        AddErrorProvider1(Eligibleentitlementofleave7, CompErrProv, 6)
        AddErrorProvider1(Eligibleentitlementofleave8, CompErrProv, 7)
        AddErrorProvider1(Eligibleentitlementofleave9, CompErrProv, 8)
        AddErrorProvider1(Eligibleentitlementofleave10, CompErrProv, 9)
        AddErrorProvider1(Eligibleentitlementofleave11, CompErrProv, 10)
        AddErrorProvider1(Eligibleentitlementofleave12, CompErrProv, 11)
        AddErrorProvider1(Eligibleentitlementofleave13, CompErrProv, 12)
        AddErrorProvider1(Eligibleentitlementofleave14, CompErrProv, 13)
        AddErrorProvider1(Eligibleentitlementofleave15, CompErrProv, 14)
        AddErrorProvider1(Eligibleentitlementofleave16, CompErrProv, 15)
        AddErrorProvider1(Eligibleentitlementofleave17, CompErrProv, 16)
        AddErrorProvider1(Eligibleentitlementofleave18, CompErrProv, 17)
        AddErrorProvider1(Eligibleentitlementofleave19, CompErrProv, 18)
        AddErrorProvider1(Eligibleentitlementofleave20, CompErrProv, 19)
        AddErrorProvider1(Eligibleentitlementofleave21, CompErrProv, 20)
        AddErrorProvider1(Eligibleentitlementofleave22, CompErrProv, 21)
        AddErrorProvider1(Eligibleentitlementofleave23, CompErrProv, 22)
        AddErrorProvider1(Eligibleentitlementofleave24, CompErrProv, 23)
    End Sub


    ''' <summary>
    ''' The handler does no checking of its own; any validation or saving of these values happens
    ''' inside SaveData.
    ''' </summary>
    Private Sub SaveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

End Class
