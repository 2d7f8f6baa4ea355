' Stand-in for Microsoft.VisualBasic.PowerPacks (not to be had here): only the Shape, LineShape
' and ShapeContainer members that MainFrm.Designer.vb calls. The container draws its lines.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Public Property Name As String
        Friend MustOverride Sub Draw(ByVal g As Graphics, ByVal pen As Pen)
        Friend MustOverride Sub Scale(ByVal factor As SizeF)
    End Class

    Public Class LineShape
        Inherits Shape
        Public Property X1 As Integer
        Public Property Y1 As Integer
        Public Property X2 As Integer
        Public Property Y2 As Integer

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal pen As Pen)
            g.DrawLine(pen, X1, Y1, X2, Y2)
        End Sub

        Friend Overrides Sub Scale(ByVal factor As SizeF)
            X1 = CInt(X1 * factor.Width) : X2 = CInt(X2 * factor.Width)
            Y1 = CInt(Y1 * factor.Height) : Y2 = CInt(Y2 * factor.Height)
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits Control
        Public ReadOnly Property Shapes As New List(Of Shape)

        ' The form's auto-scaling moves the other controls, so the lines move with them.
        Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)
            MyBase.ScaleControl(factor, specified)
            For Each s As Shape In Shapes
                s.Scale(factor)
            Next
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using pen As New Pen(ForeColor)
                For Each s As Shape In Shapes
                    s.Draw(e.Graphics, pen)
                Next
            End Using
        End Sub
    End Class
End Namespace
