' Draws a stretched background image behind the grid. The overridden property keeps the image in a
' private field, and PaintBackground paints it over the grid area. SetCellsTransparent clears the
' header and cell colors so the image shows through.
Imports System.ComponentModel
Imports System.Drawing
Partial Public Class MyDataGridView
    Private _backgroundPic As Image
    Public Sub New()
        Me.InitializeComponent()
    End Sub

    <Browsable(True)>
    Public Overrides Property BackgroundImage As Image
        Get
            Return _backgroundPic
        End Get
        Set(value As Image)
            _backgroundPic = value
        End Set
    End Property

    Protected Overrides Sub PaintBackground(graphics As Graphics, clipBounds As Rectangle, gridBounds As Rectangle)
        MyBase.PaintBackground(graphics, clipBounds, gridBounds)
        If Me.BackgroundImage IsNot Nothing Then
            ' Filling with black first makes any transparent parts of the image appear black.
            graphics.FillRectangle(Brushes.Black, gridBounds)
            graphics.DrawImage(Me.BackgroundImage, gridBounds)
        End If
    End Sub

    Public Sub SetCellsTransparent()
        ' Header BackColor is ignored while header visual styles are enabled.
        EnableHeadersVisualStyles = False
        ColumnHeadersDefaultCellStyle.BackColor = Color.Transparent
        RowHeadersDefaultCellStyle.BackColor = Color.Transparent
        CellBorderStyle = DataGridViewCellBorderStyle.None
        ' Only columns present at this call are changed; columns added later keep their own style.
        For Each Column As DataGridViewColumn In Me.Columns
            Column.DefaultCellStyle.BackColor = Color.Transparent
            Column.DefaultCellStyle.ForeColor = Color.Black
        Next
    End Sub
End Class
