' Stand-in for the outside control library CodeVendor.Controls (a titled group panel), written
' from the program's callers.
Namespace CodeVendor.Controls

    ''' <summary>
    ''' A panel that draws a box (rounded by RoundCorners, filled with the background gradient or,
    ''' with PaintGroupBox, with CustomGroupBoxColor, optionally shadowed) and on its top edge the
    ''' GroupImage and GroupTitle. Its own background is transparent, so the controls on it, which
    ''' take its BackColor, stand on the box.
    ''' </summary>
    Public Class Grouper
        Inherits UserControl

        Public Enum GroupBoxGradientMode
            Vertical
        End Enum

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.Transparent
        End Sub

        Public Property BackgroundColor As Color = Color.White
        Public Property BackgroundGradientColor As Color = Color.White
        Public Property BackgroundGradientMode As GroupBoxGradientMode
        Public Property BorderColor As Color = Color.Black
        Public Property BorderThickness As Single = 1
        Public Property CustomGroupBoxColor As Color = Color.White
        Public Property GroupImage As Image
        Public Property GroupTitle As String = ""
        Public Property PaintGroupBox As Boolean
        Public Property RoundCorners As Integer = 10
        Public Property ShadowColor As Color = Color.DarkGray
        Public Property ShadowControl As Boolean
        Public Property ShadowThickness As Integer = 3

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Dim title = g.MeasureString(GroupTitle, Font)
            Dim s = If(ShadowControl, ShadowThickness, 0)
            Dim box As New Rectangle(0, CInt(title.Height / 2), Width - 1 - s, Height - 1 - CInt(title.Height / 2) - s)
            If box.Width < 1 OrElse box.Height < 1 Then Return
            g.SmoothingMode = SmoothingMode.AntiAlias
            If ShadowControl Then
                Using p = Outline(New Rectangle(box.X + s, box.Y + s, box.Width, box.Height)), b As New SolidBrush(ShadowColor)
                    g.FillPath(b, p)
                End Using
            End If
            Using p = Outline(box), pen As New Pen(BorderColor, BorderThickness),
                  b = If(PaintGroupBox, CType(New SolidBrush(CustomGroupBoxColor), Brush), New LinearGradientBrush(box, BackgroundColor, BackgroundGradientColor, LinearGradientMode.Vertical))
                g.FillPath(b, p)
                g.DrawPath(pen, p)
            End Using
            Dim left = If(GroupImage Is Nothing, 10, 30)
            Using b As New SolidBrush(If(PaintGroupBox, CustomGroupBoxColor, BackgroundColor)), t As New SolidBrush(ForeColor)
                g.FillRectangle(b, left - 2, 0, title.Width + 4, title.Height)
                g.DrawString(GroupTitle, Font, t, left, 0)
            End Using
            If GroupImage IsNot Nothing Then g.DrawImage(GroupImage, 10, 0, 16, 16)
        End Sub

        Private Function Outline(r As Rectangle) As GraphicsPath
            Dim p As New GraphicsPath()
            Dim d = Math.Min(RoundCorners * 2, Math.Min(r.Width, r.Height))
            If d <= 0 Then
                p.AddRectangle(r)
            Else
                p.AddArc(r.X, r.Y, d, d, 180, 90)
                p.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                p.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                p.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                p.CloseFigure()
            End If
            Return p
        End Function
    End Class

End Namespace
