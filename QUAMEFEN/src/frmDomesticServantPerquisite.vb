Imports DataAccessLayer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDomesticServantPerquisite
	Inherits Telerik.WinControls.UI.RadForm

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

End Class
