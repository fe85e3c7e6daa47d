' Stand-in for Microsoft.VisualBasic.PowerPacks (Visual Basic Power Packs), which is not on this
' machine: only the members Form1's designer calls. The container draws its rectangles.
Imports System.Drawing.Drawing2D

Namespace Global.Microsoft.VisualBasic.PowerPacks

    Public Enum BackStyle
        Transparent = 0
        Opaque = 1
    End Enum

    Public MustInherit Class Shape
        Public Property Name As String
    End Class

    Public Class RectangleShape
        Inherits Shape

        Public Property BackColor As Color = SystemColors.Control
        Public Property BackStyle As BackStyle = BackStyle.Transparent
        Public Property BorderStyle As DashStyle = DashStyle.Solid
        Public Property Location As Point
        Public Property Size As Size
    End Class

    Public Class ShapeContainer
        Inherits Control

        Public ReadOnly Property Shapes As New List(Of Shape)

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each rectangulo As RectangleShape In Shapes.OfType(Of RectangleShape)()
                Dim area As New Rectangle(rectangulo.Location, rectangulo.Size)
                If rectangulo.BackStyle = BackStyle.Opaque Then
                    Using relleno As New SolidBrush(rectangulo.BackColor)
                        e.Graphics.FillRectangle(relleno, area)
                    End Using
                End If
                ' A Custom dash has no pattern of its own here, so only the fill is drawn.
                If rectangulo.BorderStyle <> DashStyle.Custom Then
                    Using borde As New Pen(SystemColors.WindowText) With {.DashStyle = rectangulo.BorderStyle}
                        e.Graphics.DrawRectangle(borde, area)
                    End Using
                End If
            Next
        End Sub
    End Class

End Namespace
