<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPanDetails
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.txtenfist = New Telerik.WinControls.UI.RadTextBox()
        Me.txtenmiddle = New Telerik.WinControls.UI.RadTextBox()
        Me.txtenlast = New Telerik.WinControls.UI.RadTextBox()
        Me.txtditfirst = New Telerik.WinControls.UI.RadTextBox()
        Me.txtditmiddle = New Telerik.WinControls.UI.RadTextBox()
        Me.txtditlast = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.btnOk = New Telerik.WinControls.UI.RadButton()
        Me.btncancel = New Telerik.WinControls.UI.RadButton()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtenfist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtenmiddle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtenlast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtditfirst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtditmiddle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtditlast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btncancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(108, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Entered details"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(424, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "DIT Details"
        '
        'txtenfist
        '
        Me.txtenfist.BackColor = System.Drawing.Color.White
        Me.txtenfist.Location = New System.Drawing.Point(12, 40)
        Me.txtenfist.Name = "txtenfist"
        Me.txtenfist.ReadOnly = True
        Me.txtenfist.Size = New System.Drawing.Size(284, 20)
        Me.txtenfist.TabIndex = 0
        '
        'txtenmiddle
        '
        Me.txtenmiddle.BackColor = System.Drawing.Color.White
        Me.txtenmiddle.Location = New System.Drawing.Point(131, 25)
        Me.txtenmiddle.Name = "txtenmiddle"
        Me.txtenmiddle.ReadOnly = True
        Me.txtenmiddle.Size = New System.Drawing.Size(211, 20)
        Me.txtenmiddle.TabIndex = 1
        Me.txtenmiddle.Visible = False
        '
        'txtenlast
        '
        Me.txtenlast.BackColor = System.Drawing.Color.White
        Me.txtenlast.Location = New System.Drawing.Point(131, 51)
        Me.txtenlast.Name = "txtenlast"
        Me.txtenlast.ReadOnly = True
        Me.txtenlast.Size = New System.Drawing.Size(211, 20)
        Me.txtenlast.TabIndex = 2
        Me.txtenlast.Visible = False
        '
        'txtditfirst
        '
        Me.txtditfirst.BackColor = System.Drawing.Color.White
        Me.txtditfirst.Location = New System.Drawing.Point(317, 40)
        Me.txtditfirst.Name = "txtditfirst"
        Me.txtditfirst.ReadOnly = True
        Me.txtditfirst.Size = New System.Drawing.Size(284, 20)
        Me.txtditfirst.TabIndex = 3
        '
        'txtditmiddle
        '
        Me.txtditmiddle.BackColor = System.Drawing.Color.White
        Me.txtditmiddle.Location = New System.Drawing.Point(363, 25)
        Me.txtditmiddle.Name = "txtditmiddle"
        Me.txtditmiddle.ReadOnly = True
        Me.txtditmiddle.Size = New System.Drawing.Size(211, 20)
        Me.txtditmiddle.TabIndex = 4
        Me.txtditmiddle.Visible = False
        '
        'txtditlast
        '
        Me.txtditlast.BackColor = System.Drawing.Color.White
        Me.txtditlast.Location = New System.Drawing.Point(363, 51)
        Me.txtditlast.Name = "txtditlast"
        Me.txtditlast.ReadOnly = True
        Me.txtditlast.Size = New System.Drawing.Size(211, 20)
        Me.txtditlast.TabIndex = 5
        Me.txtditlast.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 18)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "First Name"
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 18)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Middle Name"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 18)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Surname"
        Me.Label5.Visible = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnOk.Location = New System.Drawing.Point(221, 111)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "OK"
        '
        'btncancel
        '
        Me.btncancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btncancel.Location = New System.Drawing.Point(317, 111)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(75, 23)
        Me.btncancel.TabIndex = 7
        Me.btncancel.Text = "Cancel"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(15, 79)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(565, 17)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Pan verification mismatched click on ok to import details as per DIT else click o" & _
    "n cancel"
        '
        'frmPanDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(613, 173)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btncancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtditfirst)
        Me.Controls.Add(Me.txtenfist)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtditlast)
        Me.Controls.Add(Me.txtditmiddle)
        Me.Controls.Add(Me.txtenlast)
        Me.Controls.Add(Me.txtenmiddle)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPanDetails"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pan Details"
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtenfist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtenmiddle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtenlast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtditfirst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtditmiddle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtditlast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btncancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtenfist As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtenmiddle As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtenlast As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtditfirst As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtditmiddle As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtditlast As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnOk As Telerik.WinControls.UI.RadButton
    Friend WithEvents btncancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
End Class
