<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CyleVan_FrmInetConnection
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CyleVan_FrmInetConnection))
        Me.Cmdok = New Telerik.WinControls.UI.RadButton()
        Me.CmdCancel = New Telerik.WinControls.UI.RadButton()
        Me.Txtmsg = New Telerik.WinControls.UI.RadTextBox()
        Me._Picture1_1 = New System.Windows.Forms.PictureBox()
        CType(Me.Cmdok, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Txtmsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Picture1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cmdok
        '
        Me.Cmdok.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Cmdok.Location = New System.Drawing.Point(256, 227)
        Me.Cmdok.Name = "Cmdok"
        Me.Cmdok.Size = New System.Drawing.Size(72, 28)
        Me.Cmdok.TabIndex = 1
        Me.Cmdok.Text = "OK"
        Me.Cmdok.ThemeName = "ValrelixETDS"
        '
        'CmdCancel
        '
        Me.CmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.CmdCancel.Location = New System.Drawing.Point(343, 227)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(72, 28)
        Me.CmdCancel.TabIndex = 2
        Me.CmdCancel.Text = "Cancel"
        Me.CmdCancel.ThemeName = "ValrelixETDS"
        '
        'Txtmsg
        '
        Me.Txtmsg.AcceptsReturn = True
        Me.Txtmsg.AutoSize = False
        Me.Txtmsg.Location = New System.Drawing.Point(119, 5)
        Me.Txtmsg.Multiline = True
        Me.Txtmsg.Name = "Txtmsg"
        Me.Txtmsg.Size = New System.Drawing.Size(343, 216)
        Me.Txtmsg.TabIndex = 3
        Me.Txtmsg.ThemeName = "ValrelixETDS"
        '
        '_Picture1_1
        '
        Me._Picture1_1.Image = CType(resources.GetObject("_Picture1_1.Image"), System.Drawing.Image)
        Me._Picture1_1.Location = New System.Drawing.Point(5, 2)
        Me._Picture1_1.Name = "_Picture1_1"
        Me._Picture1_1.Size = New System.Drawing.Size(108, 219)
        Me._Picture1_1.TabIndex = 4
        Me._Picture1_1.TabStop = False
        '
        'CyleVan_FrmInetConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(465, 266)
        Me.Controls.Add(Me._Picture1_1)
        Me.Controls.Add(Me.Txtmsg)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.Cmdok)
        Me.Name = "CyleVan_FrmInetConnection"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "CyleVan_FrmInetConnection"
        Me.ThemeName = "ValrelixETDS"
        CType(Me.Cmdok, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Txtmsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Picture1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Cmdok As Telerik.WinControls.UI.RadButton
    Friend WithEvents CmdCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents Txtmsg As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents _Picture1_1 As PictureBox
End Class
