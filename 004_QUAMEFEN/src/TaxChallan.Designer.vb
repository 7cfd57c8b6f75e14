Partial Class TaxChallan
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub


    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents t1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents t18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t27 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t28 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t26 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t25 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents t20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox28 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox29 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox30 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox31 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox32 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox33 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox34 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox35 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox36 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox37 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox38 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox39 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox40 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox41 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox42 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox43 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox44 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox45 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox46 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox48 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox49 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox50 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox51 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox52 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox53 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox54 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox55 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox57 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox58 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox59 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox60 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox61 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox62 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox63 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox64 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox65 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox66 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox67 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox68 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox69 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox70 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox71 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox72 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox73 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox74 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox75 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox76 As Telerik.WinControls.UI.RadTextBox
End Class
