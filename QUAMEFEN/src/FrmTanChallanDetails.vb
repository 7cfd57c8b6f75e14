''' <summary>
''' Shows the challan details of one statement (PRN) of a TAN, copied by FrmTanInfo from its own
''' challan grid (DgvDetails, same ten columns).
''' </summary>
Public Class FrmTanChallanDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set both before showing the form. Load reads them once into the caption, so later changes do
    ''' not appear.
    ''' </summary>
    Public TanNo As String
    Public PrnNo As String
    Friend WithEvents DgvDetails As DataGridView

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.DgvDetails = New DataGridView()
        CType(Me.DgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.DgvDetails.AllowUserToAddRows = False
        Me.DgvDetails.AllowUserToDeleteRows = False
        Me.DgvDetails.ReadOnly = True
        Me.DgvDetails.Dock = DockStyle.Fill
        Me.DgvDetails.Name = "DgvDetails"
        For Each h As String In {"Challan Trf.", "BSR Code", "Challan Tender Date", "Serial No", "Count Ded.", "PAN Not ITD", "Invalid PAN", "Staus", "Reason", "PRN"}
            Me.DgvDetails.Columns.Add(New DataGridViewTextBoxColumn() With {.HeaderText = h, .Name = h})
        Next
        Me.ClientSize = New System.Drawing.Size(900, 400)
        Me.Controls.Add(Me.DgvDetails)
        Me.Name = "FrmTanChallanDetails"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Challan Details"
        CType(Me.DgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Private Sub FrmTanChallanDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Challan Details - TAN " & TanNo & " / PRN " & PrnNo
    End Sub
End Class
