''' <summary>
''' Paints a ToolStrip menu in a custom palette by overriding the WinForms renderer hooks, which the
''' framework calls as the strip and its items are drawn. Most hooks first run the base renderer and
''' then paint over its output with gradient and solid fills whose colors come from shared clsColors
''' members, disposing each brush and pen they create. Text color follows state: items start dark
''' gray and switch to near-white while highlighted, so the later text paint uses the new ForeColor.
''' Rounded outlines are drawn by clsColors.DrawRoundedRectangle.
''' </summary>
Public Class clsMenuRenderer
    Inherits System.Windows.Forms.ToolStripRenderer
    Protected Overrides Sub InitializeItem(ByVal item As System.Windows.Forms.ToolStripItem)
        MyBase.InitializeItem(item)

        ' Starting text color for every item; OnRenderMenuItemBackground later switches it between
        ' this gray and white as selection changes.
        item.ForeColor = Color.FromArgb(61, 61, 61)

    End Sub
    Protected Overrides Sub Initialize(ByVal toolStrip As System.Windows.Forms.ToolStrip)
        MyBase.Initialize(toolStrip)

        toolStrip.ForeColor = Color.FromArgb(61, 61, 61)

    End Sub
    Protected Overrides Sub OnRenderToolStripBackground(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)
        MyBase.OnRenderToolStripBackground(e)

        Dim bgBrush As System.Drawing.Drawing2D.LinearGradientBrush
        ' The vertical gradient runs from clrHorBG_GrayBlue at the top of the affected area to
        ' white at the bottom.
        bgBrush = New System.Drawing.Drawing2D.LinearGradientBrush(e.AffectedBounds, clsColors.clrHorBG_GrayBlue, clsColors.clrHorBG_White, Drawing2D.LinearGradientMode.Vertical)

        e.Graphics.FillRectangle(bgBrush, e.AffectedBounds)
        bgBrush.Dispose()

    End Sub
    Protected Overrides Sub OnRenderImageMargin(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)
        MyBase.OnRenderImageMargin(e)

        Dim bgBrush As System.Drawing.Drawing2D.LinearGradientBrush
        bgBrush = New System.Drawing.Drawing2D.LinearGradientBrush(e.AffectedBounds, clsColors.clrImageMarginBlue, clsColors.clrImageMarginWhite, Drawing2D.LinearGradientMode.Vertical)

        Dim strLine As New SolidBrush(clsColors.clrImageMarginLine)
        Dim strHighlight As New SolidBrush(Color.White)

        ' The line is 1 pixel wide at x equal to the margin width, just right of the margin, with
        ' a white column beside it. For a 25-pixel margin, the line sits at x 25 and the highlight
        ' at x 26, which gives an etched edge.
        Dim rectImageMargin As New Rectangle(e.AffectedBounds.Width, 2, 1, e.AffectedBounds.Height)
        Dim rectMarginHighlight As New Rectangle(e.AffectedBounds.Width + 1, 2, 1, e.AffectedBounds.Height)

        Dim bg As Drawing2D.LinearGradientBrush
        bg = New System.Drawing.Drawing2D.LinearGradientBrush(e.AffectedBounds, clsColors.clrImageMarginBlue, clsColors.clrImageMarginWhite, Drawing2D.LinearGradientMode.Vertical)

        Dim rectBounds As New Rectangle(0, 0, e.ToolStrip.Width, e.ToolStrip.Height)
        Dim penBorder As New Pen(clsColors.clrMenuBorder)

        ' The width is reduced by 1 because DrawRectangle with a 1-pixel pen covers one pixel past
        ' the given width, so the right edge stays inside the strip.
        Dim rect As New Rectangle(0, 1, e.ToolStrip.Width - 1, e.ToolStrip.Height - 2)

        ' The whole drop-down is filled first and the margin is filled over it. The border is
        ' drawn last so no fill covers it.
        e.Graphics.FillRectangle(bg, rectBounds)
        e.Graphics.FillRectangle(bgBrush, e.AffectedBounds)
        e.Graphics.FillRectangle(strLine, rectImageMargin)
        e.Graphics.FillRectangle(strHighlight, rectMarginHighlight)
        e.Graphics.DrawRectangle(penBorder, rect)
        bg.Dispose()
        bgBrush.Dispose()
        strLine.Dispose()
        strHighlight.Dispose()
        penBorder.Dispose()
    End Sub
    Protected Overrides Sub OnRenderItemCheck(ByVal e As System.Windows.Forms.ToolStripItemImageRenderEventArgs)
        MyBase.OnRenderItemCheck(e)

        ' A 20x20 frame at (3,1) holds an 18x18 fill inset by one pixel, which leaves a 1-pixel
        ' border. Only the border color depends on selection. The image is drawn at (5,3), two
        ' pixels inside the frame.
        If e.Item.Selected Then
            Dim rectIC As Rectangle
            rectIC = New Rectangle(3, 1, 20, 20)
            Dim rectICFill As Rectangle
            rectICFill = New Rectangle(4, 2, 18, 18)

            Dim fillBrush As New SolidBrush(clsColors.clrToolstripBtn_Border)
            Dim fillBrush1 As New SolidBrush(clsColors.clrCheckBG)
            e.Graphics.FillRectangle(fillBrush, rectIC)
            e.Graphics.FillRectangle(fillBrush1, rectICFill)
            fillBrush.Dispose()
            fillBrush1.Dispose()

            e.Graphics.DrawImage(e.Image, New Point(5, 3))
        Else
            Dim rectIC As Rectangle
            rectIC = New Rectangle(3, 1, 20, 20)
            Dim rectICFill As Rectangle
            rectICFill = New Rectangle(4, 2, 18, 18)

            Dim fillBrush As New SolidBrush(clsColors.clrSelectedBG_Drop_Border)
            Dim fillBrush1 As New SolidBrush(clsColors.clrCheckBG)
            e.Graphics.FillRectangle(fillBrush, rectIC)
            e.Graphics.FillRectangle(fillBrush1, rectICFill)
            fillBrush.Dispose()
            fillBrush1.Dispose()

            e.Graphics.DrawImage(e.Image, New Point(5, 3))
        End If
    End Sub
    Protected Overrides Sub OnRenderSeparator(ByVal e As System.Windows.Forms.ToolStripSeparatorRenderEventArgs)
        MyBase.OnRenderSeparator(e)

        Dim strLine As New SolidBrush(clsColors.clrImageMarginLine)
        Dim strHighlight As New SolidBrush(Color.White)

        ' The separator starts at x 32, clear of the image margin, and runs to the item's right
        ' edge. A dark row at y 3 over a white row at y 4 forms a groove.
        Dim rectLine As New Rectangle(32, 3, e.Item.Width - 32, 1)
        Dim rectHighlight As New Rectangle(32, 4, e.Item.Width - 32, 1)

        e.Graphics.FillRectangle(strLine, rectLine)
        e.Graphics.FillRectangle(strHighlight, rectHighlight)
        strLine.Dispose()
        strHighlight.Dispose()

    End Sub
    Protected Overrides Sub OnRenderArrow(ByVal e As System.Windows.Forms.ToolStripArrowRenderEventArgs)
        ' The color must be set before the base call, because the base renderer draws the arrow
        ' with it.
        e.ArrowColor = Color.FromArgb(61, 61, 61)
        MyBase.OnRenderArrow(e)

    End Sub
    Protected Overrides Sub OnRenderMenuItemBackground(ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs)
        MyBase.OnRenderMenuItemBackground(e)

        ' Disabled items get no custom background and keep their current ForeColor.
        If e.Item.Enabled Then

            If Not e.Item.IsOnDropDown AndAlso e.Item.Selected Then
                ' Top-level highlight is inset 7 pixels on each side and 6 top and bottom. For
                ' example, a 60x30 item gives a 46x18 rectangle at (7,6).
                Dim rectBackground As New Rectangle(7, 6, e.Item.Width - 14, e.Item.Height - 12)
                Dim selBrush As New Drawing2D.LinearGradientBrush(rectBackground, clsColors.clrSelectedBG_White, clsColors.clrSelectedBG_Header_Blue, Drawing2D.LinearGradientMode.Vertical)
                Dim selBrush1 As New SolidBrush(clsColors.clrToolstripBtn_Border)

                e.Graphics.FillRectangle(selBrush, rectBackground)
                selBrush.Dispose()
                selBrush1.Dispose()
                ' The outline is shifted up and left by one pixel and made one pixel taller than
                ' the fill, with corner radius 6.
                clsColors.DrawRoundedRectangle(e.Graphics, rectBackground.Left - 1, rectBackground.Top - 1, rectBackground.Width, rectBackground.Height + 1, 6, clsColors.clrToolstripBtn_Border)

                e.Item.ForeColor = Color.FromArgb(254, 254, 254)

            ElseIf e.Item.IsOnDropDown AndAlso e.Item.Selected Then
                ' The drop-down highlight starts at x 30 to skip the image margin and stops 5
                ' pixels before the right edge. For example, a 150-wide item gives a 115-wide
                ' band.
                Dim rectBackground As New Rectangle(30, 2, e.Item.Width - 35, e.Item.Height - 4)

                Dim selBrush As New Drawing2D.LinearGradientBrush(rectBackground, clsColors.clrSelectedBG_White, clsColors.clrSelectedBG_Blue, Drawing2D.LinearGradientMode.Vertical)
                Dim selBrush1 As New SolidBrush(clsColors.clrSelectedBG_Border)

                e.Graphics.FillRectangle(selBrush, rectBackground)
                selBrush.Dispose()
                selBrush1.Dispose()
                clsColors.DrawRoundedRectangle(e.Graphics, rectBackground.Left - 1, rectBackground.Top - 1, rectBackground.Width, rectBackground.Height + 1, 4, clsColors.clrSelectedBG_Border)
                e.Item.ForeColor = Color.FromArgb(254, 254, 254)
            Else
                ' Resets an enabled, unselected item to gray, undoing the white set while it was
                ' highlighted.
                e.Item.ForeColor = Color.FromArgb(61, 61, 61)

            End If
            ' This runs after the selection branch, so a top-level item with an open drop-down is
            ' repainted in the drop colors over any selection highlight. The cast requires every
            ' enabled item reaching here to be a ToolStripMenuItem.
            If (CType(e.Item, System.Windows.Forms.ToolStripMenuItem)).DropDown.Visible AndAlso Not e.Item.IsOnDropDown Then
                Dim rectDropBase As Rectangle
                rectDropBase = New Rectangle(7, 6, e.Item.Width - 14, e.Item.Height - 12)
                Dim brushDropBase As New Drawing2D.LinearGradientBrush(rectDropBase, clsColors.clrSelectedBG_White, clsColors.clrSelectedBG_Drop_Blue, Drawing2D.LinearGradientMode.Vertical)
                Dim pDropBorder As New SolidBrush(clsColors.clrSelectedBG_Drop_Border)
                e.Graphics.FillRectangle(brushDropBase, rectDropBase)
                brushDropBase.Dispose()
                pDropBorder.Dispose()
                clsColors.DrawRoundedRectangle(e.Graphics, rectDropBase.Left - 1, rectDropBase.Top - 1, rectDropBase.Width, rectDropBase.Height + 1, 6, clsColors.clrSelectedBG_Drop_Border)

                e.Item.ForeColor = System.Drawing.Color.White
            End If

        End If

    End Sub
End Class
