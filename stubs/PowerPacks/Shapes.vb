' Stand-in for the Visual Basic PowerPacks shapes, which are not to be had here. It holds only what
' the forms use: a container control that draws its visible shapes, an oval and a line.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.Microsoft.VisualBasic.PowerPacks

    Public Enum FillStyle
        Transparent
        Solid
    End Enum

    Public MustInherit Class Shape
        Private _visible As Boolean = True
        Friend Container As ShapeContainer

        Public Property Name As String

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                Redraw()
            End Set
        End Property

        Protected Sub Redraw()
            If Container IsNot Nothing Then Container.Invalidate()
        End Sub

        Friend MustOverride Sub Draw(ByVal g As Graphics)
    End Class

    Public Class OvalShape
        Inherits Shape
        Private _fillColor As Color = Color.Transparent

        Public Property FillStyle As FillStyle
        Public Property Location As Point
        Public Property Size As Size

        Public Property FillColor As Color
            Get
                Return _fillColor
            End Get
            Set(ByVal value As Color)
                _fillColor = value
                Redraw()
            End Set
        End Property

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Dim bounds As New Rectangle(Location, Size)
            If FillStyle = FillStyle.Solid Then
                Using brush As New SolidBrush(FillColor)
                    g.FillEllipse(brush, bounds)
                End Using
            End If
            ' The outline here is always a one-pixel black pen, whereas the PowerPacks OvalShape
            ' draws it with its own BorderColor and BorderWidth, which this stub lacks.
            g.DrawEllipse(Pens.Black, bounds)
        End Sub
    End Class

    Public Class LineShape
        Inherits Shape

        Public Property BorderWidth As Integer = 1
        Public Property X1 As Integer
        Public Property X2 As Integer
        Public Property Y1 As Integer
        Public Property Y2 As Integer

        Friend Overrides Sub Draw(ByVal g As Graphics)
            ' The line is always black here, whereas the PowerPacks LineShape takes its colour
            ' from BorderColor.
            Using pen As New Pen(Color.Black, BorderWidth)
                g.DrawLine(pen, X1, Y1, X2, Y2)
            End Using
        End Sub
    End Class

    Public Class ShapeCollection
        Private ReadOnly _owner As ShapeContainer
        Friend ReadOnly Items As New List(Of Shape)

        Friend Sub New(ByVal owner As ShapeContainer)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal shapes As Shape())
            For Each s As Shape In shapes
                s.Container = _owner
                Items.Add(s)
            Next
            _owner.Invalidate()
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits Control

        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.Transparent
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s As Shape In Shapes.Items
                If s.Visible Then s.Draw(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
