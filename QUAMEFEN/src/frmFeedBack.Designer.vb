<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFeedBack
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
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Text_Subject = New Telerik.WinControls.UI.RadTextBox()
        Me.Text_Name = New Telerik.WinControls.UI.RadTextBox()
        Me.Command_Send = New Telerik.WinControls.UI.RadButton()
        Me.Command_Close = New Telerik.WinControls.UI.RadButton()
        Me.Text_Message = New System.Windows.Forms.RichTextBox()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text_Subject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text_Name, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Command_Send, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Command_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        Me.Label1.ThemeName = "ValrelixETDS"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(21, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Subject"
        Me.Label2.ThemeName = "ValrelixETDS"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(21, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Message"
        Me.Label3.ThemeName = "ValrelixETDS"
        '
        'Text_Subject
        '
        Me.Text_Subject.Location = New System.Drawing.Point(90, 86)
        Me.Text_Subject.Name = "Text_Subject"
        Me.Text_Subject.Size = New System.Drawing.Size(509, 20)
        Me.Text_Subject.TabIndex = 1
        Me.Text_Subject.ThemeName = "ValrelixETDS"
        '
        'Text_Name
        '
        Me.Text_Name.Location = New System.Drawing.Point(90, 39)
        Me.Text_Name.Name = "Text_Name"
        Me.Text_Name.Size = New System.Drawing.Size(509, 20)
        Me.Text_Name.TabIndex = 0
        Me.Text_Name.ThemeName = "ValrelixETDS"
        '
        'Command_Send
        '
        Me.Command_Send.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Command_Send.ForeColor = System.Drawing.Color.Black
        Me.Command_Send.Location = New System.Drawing.Point(250, 490)
        Me.Command_Send.Name = "Command_Send"
        Me.Command_Send.Size = New System.Drawing.Size(75, 23)
        Me.Command_Send.TabIndex = 3
        Me.Command_Send.Text = "Send"
        Me.Command_Send.ThemeName = "ValrelixETDS"
        '
        'Command_Close
        '
        Me.Command_Close.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Command_Close.ForeColor = System.Drawing.Color.Black
        Me.Command_Close.Location = New System.Drawing.Point(358, 490)
        Me.Command_Close.Name = "Command_Close"
        Me.Command_Close.Size = New System.Drawing.Size(75, 23)
        Me.Command_Close.TabIndex = 4
        Me.Command_Close.Text = "Close"
        Me.Command_Close.ThemeName = "ValrelixETDS"
        '
        'Text_Message
        '
        Me.Text_Message.Location = New System.Drawing.Point(90, 133)
        Me.Text_Message.Name = "Text_Message"
        Me.Text_Message.Size = New System.Drawing.Size(509, 343)
        Me.Text_Message.TabIndex = 2
        Me.Text_Message.Text = ""
        '
        'frmFeedBack
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(606, 515)
        Me.Controls.Add(Me.Text_Message)
        Me.Controls.Add(Me.Command_Close)
        Me.Controls.Add(Me.Command_Send)
        Me.Controls.Add(Me.Text_Name)
        Me.Controls.Add(Me.Text_Subject)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFeedBack"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FeedBack"
        Me.ThemeName = "ValrelixETDS"
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text_Subject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text_Name, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Command_Send, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Command_Close, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Text_Subject As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Text_Name As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Command_Send As Telerik.WinControls.UI.RadButton
    Friend WithEvents Command_Close As Telerik.WinControls.UI.RadButton
    Friend WithEvents Text_Message As System.Windows.Forms.RichTextBox
End Class
