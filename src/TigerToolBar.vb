Imports System.Drawing.Drawing2D

Namespace Tiger

    ''' <summary>
    ''' A ToolBar drawn with its own colours: a StartColor to EndColor background, each button's image
    ''' and text (TextFont/FontColor, or DisFont/DisFontColor when disabled), and under the mouse an
    ''' OverStartColor to OverEndColor button with a rounded OverBorderColor border.
    ''' </summary>
    Public Class ToolBar
        Inherits System.Windows.Forms.ToolBar

        ''' <summary>
        ''' Holds the button under the mouse; the mouse handlers set it and repaint, and OnPaint
        ''' reads it to choose the hover look.
        ''' </summary>
        Private _over As ToolBarButton

        Public Property StartColor As Color = Color.White
        Public Property EndColor As Color = Color.LightSkyBlue
        Public Property Gradient As LinearGradientMode = LinearGradientMode.Vertical
        Public Property TextFont As Font = SystemFonts.DefaultFont
        Public Property FontColor As Color = Color.Black
        Public Property DisFont As Font = SystemFonts.DefaultFont
        Public Property DisFontColor As Color = Color.Gray
        Public Property OverStartColor As Color = Color.White
        Public Property OverEndColor As Color = Color.DarkGreen
        Public Property OverGradient As LinearGradientMode = LinearGradientMode.Vertical
        Public Property OverFont As Font = SystemFonts.DefaultFont
        Public Property OverFontColor As Color = Color.Red
        Public Property OverBorderColor As Color = Color.RosyBrown
        ''' <summary>
        ''' This is the corner arc's diameter given to Rounded, raised to at least 1 and cut to one
        ''' less than the button's smaller side.
        ''' </summary>
        Public Property OverBorderCurve As Byte = 15
        Public Property OverBorderSize As Byte = 1
        Public Property SepStartColor As Color = Color.White
        Public Property SepEndColor As Color = Color.DarkBlue
        ''' <summary>
        ''' This is the separator bar's width in pixels, centred across the separator's rectangle.
        ''' </summary>
        Public Property SepSize As Byte = 3
        Public Property Form As Form

        Public Sub New()
            ' UserPaint with AllPaintingInWmPaint leaves all drawing to OnPaint, and double
            ' buffering keeps the repaint on each hover change from flickering.
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            ' FirstOrDefault gives Nothing when the pointer is between buttons, which clears the
            ' hover as leaving the bar does.
            Dim b As ToolBarButton = Buttons.Cast(Of ToolBarButton).FirstOrDefault(Function(x) x.Rectangle.Contains(e.Location))
            ' This is a reference comparison, so moving inside the same button causes no repaint.
            If b IsNot _over Then
                _over = b
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            _over = Nothing
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            ' A LinearGradientBrush cannot be built on an empty rectangle, so a control with no
            ' area paints nothing.
            If Width = 0 OrElse Height = 0 Then Return
            Using back As New LinearGradientBrush(ClientRectangle, StartColor, EndColor, Gradient)
                g.FillRectangle(back, ClientRectangle)
            End Using
            For Each b As ToolBarButton In Buttons
                Dim r As Rectangle = b.Rectangle
                ' Hidden buttons have empty rectangles and are skipped for the same brush reason.
                If r.Width = 0 OrElse r.Height = 0 Then Continue For
                ' A button with neither text nor image is drawn as a separator too. The bar is
                ' inset 4 pixels top and bottom; for a 40-wide rectangle and SepSize 3 it starts
                ' at r.X + 18.
                If b.Style = ToolBarButtonStyle.Separator OrElse (b.Text = "" AndAlso b.ImageIndex < 0) Then
                    Using sep As New LinearGradientBrush(r, SepStartColor, SepEndColor, LinearGradientMode.Vertical)
                        g.FillRectangle(sep, r.X + (r.Width - SepSize) \ 2, r.Y + 4, CInt(SepSize), r.Height - 8)
                    End Using
                    Continue For
                End If
                ' A disabled button never gets the hover fill, even under the mouse.
                Dim over As Boolean = b Is _over AndAlso b.Enabled
                If over Then
                    Using path As GraphicsPath = Rounded(r, Math.Max(1, CInt(OverBorderCurve)))
                        Using fill As New LinearGradientBrush(r, OverStartColor, OverEndColor, OverGradient)
                            g.FillPath(fill, path)
                        End Using
                        Using pen As New Pen(OverBorderColor, OverBorderSize)
                            g.DrawPath(pen, path)
                        End Using
                    End Using
                End If
                ' The index is checked against the list, so an index outside it draws no image
                ' instead of throwing.
                If ImageList IsNot Nothing AndAlso b.ImageIndex >= 0 AndAlso b.ImageIndex < ImageList.Images.Count Then
                    ' The image sits 3 pixels below the top and is centred: a 50-wide button with
                    ' 16-pixel images puts it at r.X + 17.
                    g.DrawImage(ImageList.Images(b.ImageIndex), r.X + (r.Width - ImageList.ImageSize.Width) \ 2, r.Y + 3)
                End If
                ' Disabled takes precedence over hover, and hover over normal.
                Dim font As Font = If(Not b.Enabled, DisFont, If(over, OverFont, TextFont))
                Dim color As Color = If(Not b.Enabled, DisFontColor, If(over, OverFontColor, FontColor))
                ' The text goes in a 16-pixel band ending 2 pixels above the button's bottom edge.
                TextRenderer.DrawText(g, b.Text.Trim, font, New Rectangle(r.X, r.Bottom - 18, r.Width, 16), color, _
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
        End Sub

        Private Shared Function Rounded(r As Rectangle, curve As Integer) As GraphicsPath
            ' With curve 15 a 40×22 button gets d = 15, and a 10-pixel-high button gets d = 9. The
            ' -1 on Right and Bottom keeps the arcs inside r.
            Dim d As Integer = Math.Min(curve, Math.Min(r.Width, r.Height) - 1)
            Dim p As New GraphicsPath
            p.AddArc(r.X, r.Y, d, d, 180, 90)
            p.AddArc(r.Right - d - 1, r.Y, d, d, 270, 90)
            p.AddArc(r.Right - d - 1, r.Bottom - d - 1, d, d, 0, 90)
            p.AddArc(r.X, r.Bottom - d - 1, d, d, 90, 90)
            ' Closing the figure joins the last arc to the first, so the straight edges between
            ' corners are drawn.
            p.CloseFigure()
            Return p
        End Function
    End Class

End Namespace
