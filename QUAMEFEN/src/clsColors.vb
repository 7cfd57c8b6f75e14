''' <summary>
''' The colours clsMenuRenderer paints the menus and tool strips with (blue and white gradients,
''' light blue selection), and its rounded selection outline.
''' </summary>
Public Class clsColors
    Public Shared clrHorBG_GrayBlue As Color = Color.FromArgb(190, 220, 250)
    Public Shared clrHorBG_White As Color = Color.White
    Public Shared clrImageMarginBlue As Color = Color.FromArgb(190, 220, 250)
    Public Shared clrImageMarginWhite As Color = Color.White
    Public Shared clrImageMarginLine As Color = Color.FromArgb(160, 190, 230)
    Public Shared clrMenuBorder As Color = Color.FromArgb(100, 140, 200)
    Public Shared clrCheckBG As Color = Color.FromArgb(255, 230, 160)
    Public Shared clrToolstripBtn_Border As Color = Color.FromArgb(74, 159, 216)
    Public Shared clrSelectedBG_Blue As Color = Color.FromArgb(200, 225, 250)
    Public Shared clrSelectedBG_White As Color = Color.White
    Public Shared clrSelectedBG_Border As Color = Color.FromArgb(74, 159, 216)
    Public Shared clrSelectedBG_Drop_Blue As Color = Color.FromArgb(170, 205, 245)
    Public Shared clrSelectedBG_Drop_Border As Color = Color.FromArgb(60, 120, 190)
    Public Shared clrSelectedBG_Header_Blue As Color = Color.FromArgb(150, 190, 240)

    ''' <summary>Outlines the rectangle (x, y, width, height) with corners of the given radius.</summary>
    Public Shared Sub DrawRoundedRectangle(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Integer, ByVal clr As Color)
        Using path As New Drawing2D.GraphicsPath(), pen As New Pen(clr)
            Dim d As Integer = Math.Max(1, radius * 2)
            path.AddArc(x, y, d, d, 180, 90)
            path.AddArc(x + width - d, y, d, d, 270, 90)
            path.AddArc(x + width - d, y + height - d, d, d, 0, 90)
            path.AddArc(x, y + height - d, d, d, 90, 90)
            path.CloseFigure()
            g.DrawPath(pen, path)
        End Using
    End Sub
End Class
