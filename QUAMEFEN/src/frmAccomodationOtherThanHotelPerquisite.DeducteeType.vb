' Classifies the current organization as a government or non-government employer from its type
' label, storing the result in EmployerType and returning it.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass.ClsGenricFunctions

Partial Public Class frmAccomodationOtherThanHotelPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Public Function SetDeducteeType() As String

        Dim gDedType As String
        ' Looks up the pickcode text for the current organization's OrgType, doubling any single
        ' quote in the ID before embedding it in the query.
        gDedType = DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT P.[Text] FROM OrganizationMaster O INNER JOIN pickcode P on O.OrgType=P.ItemValue WHERE OrgId='" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "'")
        ' Option Compare Text makes these matches case-insensitive, so "state government" also
        ' gives "Govt"; any other label gives "NonGovt".
        If gDedType = "Central Government" Or
            gDedType = "State Government" Or
           gDedType = "Central Government Company" Or
           gDedType = "State Government Company" Then
            EmployerType = "Govt"
        Else
            EmployerType = "NonGovt"
        End If
        Return EmployerType


    End Function

End Class
