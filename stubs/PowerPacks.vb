' Stand-in for Microsoft.VisualBasic.PowerPacks, which can't be had here: only the members that
' MainWindowForm.Designer.vb calls. A ShapeContainer is a control that paints its LineShapes, each
' as a one-pixel line in its BorderColor, and scales them with the form. It is cut to the area of
' its lines, so the controls behind it (such as the screens panel that MainWindowForm adds later)
' still show.
Namespace Global.Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Public Property BorderColor As Color = SystemColors.ControlText
        Public Property Cursor As Cursor
        Public Property Name As String

        Friend MustOverride Sub Paint(ByVal g As Graphics)
        Friend MustOverride Sub Scale(ByVal factor As SizeF)
        Friend MustOverride Function Bounds() As Rectangle
    End Class

    Public Class LineShape
        Inherits Shape

        Public Property X1 As Integer
        Public Property Y1 As Integer
        Public Property X2 As Integer
        Public Property Y2 As Integer

        Friend Overrides Sub Paint(ByVal g As Graphics)
            Using pen As New Pen(BorderColor)
                g.DrawLine(pen, X1, Y1, X2, Y2)
            End Using
        End Sub

        Friend Overrides Sub Scale(ByVal factor As SizeF)
            X1 = X1 * factor.Width
            X2 = X2 * factor.Width
            Y1 = Y1 * factor.Height
            Y2 = Y2 * factor.Height
        End Sub

        Friend Overrides Function Bounds() As Rectangle
            Return Rectangle.FromLTRB(Math.Min(X1, X2), Math.Min(Y1, Y2), Math.Max(X1, X2) + 1, Math.Max(Y1, Y2) + 1)
        End Function
    End Class

    Public Class ShapeContainer
        Inherits Control

        Public ReadOnly Property Shapes As New List(Of Shape)

        ' Where the shapes' coordinates start, in the parent's, once the control is cut to them.
        Private home As Point
        Private fitted As Boolean

        Private Sub FitShapes()
            If Shapes.Count = 0 Then Exit Sub
            If Not fitted Then home = Location
            fitted = True
            Dim area = Shapes(0).Bounds()
            For Each item In Shapes
                area = Rectangle.Union(area, item.Bounds())
            Next
            Bounds = New Rectangle(home.X + area.X, home.Y + area.Y, area.Width, area.Height)
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            FitShapes()
        End Sub

        Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)
            MyBase.ScaleControl(factor, specified)
            home = New Point(home.X * factor.Width, home.Y * factor.Height)
            For Each item In Shapes
                item.Scale(factor)
            Next
            If fitted Then FitShapes()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.TranslateTransform(home.X - Left, home.Y - Top)
            For Each item In Shapes
                item.Paint(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
