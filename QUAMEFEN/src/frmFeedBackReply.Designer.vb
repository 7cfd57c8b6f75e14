<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFeedBackReply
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
        Me.Label_Subject = New Telerik.WinControls.UI.RadLabel()
        Me.Command_Send = New Telerik.WinControls.UI.RadButton()
        Me.Command_Close = New Telerik.WinControls.UI.RadButton()
        Me.Text_Message = New System.Windows.Forms.RichTextBox()
        CType(Me.Label_Subject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Command_Send, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Command_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_Subject
        '
        Me.Label_Subject.Location = New System.Drawing.Point(12, 26)
        Me.Label_Subject.Name = "Label_Subject"
        Me.Label_Subject.Size = New System.Drawing.Size(39, 18)
        Me.Label_Subject.TabIndex = 0
        Me.Label_Subject.Text = "Label1"
        Me.Label_Subject.ThemeName = "ValrelixETDS"
        '
        'Command_Send
        '
        Me.Command_Send.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Command_Send.ForeColor = System.Drawing.Color.Black
        Me.Command_Send.Location = New System.Drawing.Point(222, 427)
        Me.Command_Send.Name = "Command_Send"
        Me.Command_Send.Size = New System.Drawing.Size(75, 23)
        Me.Command_Send.TabIndex = 2
        Me.Command_Send.Text = "Send"
        Me.Command_Send.ThemeName = "ValrelixETDS"
        '
        'Command_Close
        '
        Me.Command_Close.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Command_Close.ForeColor = System.Drawing.Color.Black
        Me.Command_Close.Location = New System.Drawing.Point(354, 427)
        Me.Command_Close.Name = "Command_Close"
        Me.Command_Close.Size = New System.Drawing.Size(75, 23)
        Me.Command_Close.TabIndex = 3
        Me.Command_Close.Text = "Close"
        Me.Command_Close.ThemeName = "ValrelixETDS"
        '
        'Text_Message
        '
        Me.Text_Message.Location = New System.Drawing.Point(15, 96)
        Me.Text_Message.Name = "Text_Message"
        Me.Text_Message.Size = New System.Drawing.Size(621, 311)
        Me.Text_Message.TabIndex = 4
        Me.Text_Message.Text = ""
        '
        'frmFeedBackReply
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(650, 471)
        Me.Controls.Add(Me.Text_Message)
        Me.Controls.Add(Me.Command_Close)
        Me.Controls.Add(Me.Command_Send)
        Me.Controls.Add(Me.Label_Subject)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFeedBackReply"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FeedBack Reply"
        Me.ThemeName = "ValrelixETDS"
        CType(Me.Label_Subject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Command_Send, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Command_Close, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_Subject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Command_Send As Telerik.WinControls.UI.RadButton
    Friend WithEvents Command_Close As Telerik.WinControls.UI.RadButton
    Friend WithEvents Text_Message As System.Windows.Forms.RichTextBox
End Class
