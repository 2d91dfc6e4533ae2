' Stand-in for Microsoft.VisualBasic.PowerPacks: a ShapeContainer that paints the LineShapes given to it.
Namespace Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Inherits Component

        Public Property Name As String
    End Class

    Public Class LineShape
        Inherits Shape

        Public Property X1 As Integer
        Public Property Y1 As Integer
        Public Property X2 As Integer
        Public Property Y2 As Integer
    End Class

    Public Class ShapeCollection

        Private ReadOnly Owner As ShapeContainer
        Friend ReadOnly List As New List(Of Shape)

        Friend Sub New(ByVal owner As ShapeContainer)
            Me.Owner = owner
        End Sub

        Public Sub AddRange(ByVal shapes As Shape())
            List.AddRange(shapes)
            Owner.Invalidate()
        End Sub

    End Class

    ''' <summary>A transparent surface on which its shapes are drawn.</summary>
    Public Class ShapeContainer
        Inherits Control

        Private ReadOnly m_Shapes As ShapeCollection

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.Transparent
            m_Shapes = New ShapeCollection(Me)
        End Sub

        Public ReadOnly Property Shapes As ShapeCollection
            Get
                Return m_Shapes
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each item As Shape In m_Shapes.List
                ' Only LineShape items are painted, all with one fixed system pen; any other Shape
                ' added to the collection is kept but never drawn, whereas PowerPacks also draws
                ' ovals and rectangles.
                Dim line As LineShape = TryCast(item, LineShape)
                If line IsNot Nothing Then e.Graphics.DrawLine(SystemPens.WindowText, line.X1, line.Y1, line.X2, line.Y2)
            Next
        End Sub

    End Class

End Namespace
