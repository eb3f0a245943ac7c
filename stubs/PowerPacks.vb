' Stand-in for Microsoft.VisualBasic.PowerPacks (not to be had here): the shape classes the
' designer sets, with a container that draws its lines and rectangles behind the other controls.
Namespace Global.Microsoft.VisualBasic.PowerPacks

    Public Enum FillStyle
        Transparent = 0
        Solid = 1
    End Enum

    Public MustInherit Class Shape
        Public Property Name As String
        Public Property BorderColor As Color = SystemColors.WindowText
        Public Property BorderWidth As Integer = 1
        Public Property Anchor As AnchorStyles
        Friend MustOverride Sub Draw(g As Graphics)
    End Class

    Public Class LineShape
        Inherits Shape
        Public Property X1 As Integer
        Public Property X2 As Integer
        Public Property Y1 As Integer
        Public Property Y2 As Integer

        Friend Overrides Sub Draw(g As Graphics)
            Using pen As New Pen(BorderColor, BorderWidth)
                g.DrawLine(pen, X1, Y1, X2, Y2)
            End Using
        End Sub
    End Class

    Public Class RectangleShape
        Inherits Shape
        Public Property BackColor As Color = Color.Transparent
        Public Property FillColor As Color = Color.Transparent
        Public Property FillStyle As FillStyle = FillStyle.Transparent
        Public Property Location As Point
        Public Property Size As Size

        Friend Overrides Sub Draw(g As Graphics)
            Dim bounds As New Rectangle(Location, Size)
            If FillStyle = FillStyle.Solid Then
                Using brush As New SolidBrush(FillColor)
                    g.FillRectangle(brush, bounds)
                End Using
            End If
            Using pen As New Pen(BorderColor, BorderWidth)
                g.DrawRectangle(pen, bounds)
            End Using
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits UserControl

        Public ReadOnly Property Shapes As New List(Of Shape)

        ''' <summary>
        ''' The shapes lie behind the page's other controls: the container stays last in its
        ''' parent's z-order, also when controls are added after it.
        ''' </summary>
        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            If Parent IsNot Nothing Then
                AddHandler Parent.ControlAdded, Sub() SendToBack()
                SendToBack()
            End If
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each item As Shape In Shapes
                item.Draw(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
