Option Explicit On
Imports DataAccessLayer.ClsSalaryCalculation
Imports DataAccessLayer.ClsClientMotorCarInfoPerquisiteDetails2021
Imports DataAccessLayer.ClsHead
Imports GenricClass.ClsGenricFunctions
Imports DataAccessLayer.ClsCarinfoPerquisiteDetails
Imports Telerik.WinControls


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


End Class
