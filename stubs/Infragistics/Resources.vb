' Stand-in for Infragistics' gauge resource types (not served by any registry):
' only the members that frmMain sets or reads; they hold values and draw nothing themselves.
Namespace Infragistics.UltraGauge.Resources
    Public Enum Gradient
        None
        Horizontal
        Vertical
    End Enum

    Public Enum Measure
        Pixels
        Percent
    End Enum

    Public Enum LinearTickmarkZPosition
        AboveMarkers
        BelowMarkers
    End Enum

    Public Class BrushElement
    End Class

    Public Class SolidFillBrushElement
        Inherits BrushElement
        Public Property Color As Color
        Public Property RelativeBounds As Rectangle
        Public Property RelativeBoundsMeasure As Measure
    End Class

    Public Class SimpleGradientBrushElement
        Inherits BrushElement
        Public Property StartColor As Color
        Public Property EndColor As Color
        Public Property GradientStyle As Gradient
    End Class

    Public Class ColorStop
        Public Property Color As Color
        Public Property [Stop] As Single
    End Class

    Public Class MultiStopLinearGradientBrushElement
        Inherits BrushElement
        Public Property Angle As Single
        Public ReadOnly Property ColorStops As New List(Of ColorStop)
    End Class

    Public Class StrokeElement
        Public Property Color As Color
    End Class

    Public Class Margin
        ''' <summary>
        ''' The constructor keeps none of its arguments, so a Margin here carries no sides or
        ''' measure, unlike Infragistics' Margin, which holds the four values and the measure it is
        ''' given.
        ''' </summary>
        Public Sub New(ByVal left As Double, ByVal top As Double, ByVal right As Double, ByVal bottom As Double, ByVal measure As Measure)
        End Sub
    End Class

    ''' <summary>Any gauge part that is filled by brush elements.</summary>
    Public Class BrushedItem
        Public ReadOnly Property BrushElements As New List(Of BrushElement)
    End Class

    Public Class Tickmarks
        Inherits BrushedItem
        Public Property StartExtent As Double
        Public Property EndExtent As Double
        Public Property StartWidth As Integer
        Public Property EndWidth As Integer
        Public Property Frequency As Double
        Public ReadOnly Property StrokeElement As New StrokeElement
    End Class

    Public Class LabelShadow
        Inherits BrushedItem
        Public Property Depth As Integer
    End Class

    Public Class ScaleLabels
        Inherits BrushedItem
        Public Property Extent As Double
        Public Property Font As Font
        Public Property ZPosition As LinearTickmarkZPosition
        Public ReadOnly Property Shadow As New LabelShadow
    End Class

    Public Class NumericAxis
        Public Property EndValue As Double
        Public Property TickmarkInterval As Double
    End Class

    Public Class LinearGaugeMarker
        Inherits BrushedItem
        Private m_Value As Double
        ''' <summary>The control that last painted this marker, repainted when Value changes.</summary>
        Friend Owner As Control

        Public Property Value As Double
            Get
                Return m_Value
            End Get
            Set(ByVal value As Double)
                m_Value = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class LinearGaugeBarMarker
        Inherits LinearGaugeMarker
        Public ReadOnly Property Background As New BrushedItem
        Public Property InnerExtent As Double
        Public Property OuterExtent As Double
        Public Property SegmentSpan As Double
    End Class

    Public Class LinearGaugeScale
        Inherits BrushedItem
        Public Property StartExtent As Double
        Public Property EndExtent As Double
        Public Property StrokeElement As New StrokeElement
        Public ReadOnly Property Axes As New List(Of NumericAxis)
        Public ReadOnly Property Markers As New List(Of LinearGaugeMarker)
        Public ReadOnly Property MajorTickmarks As New Tickmarks
        Public ReadOnly Property MinorTickmarks As New Tickmarks
        Public ReadOnly Property Labels As New ScaleLabels
    End Class

    Public Class LinearGauge
        Inherits BrushedItem
        Public Property CornerExtent As Double
        Public Property Margin As Margin
        Public ReadOnly Property Scales As New List(Of LinearGaugeScale)
    End Class

    Public Class AnnotationLabel
        Inherits BrushedItem
        Public Property Font As Font
        Public Property FormatString As String
    End Class

    Public Class BoxAnnotation
        Inherits BrushedItem
        Public Property Bounds As Rectangle
        Public ReadOnly Property Label As New AnnotationLabel
    End Class
End Namespace
