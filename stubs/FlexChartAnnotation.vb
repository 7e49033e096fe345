' Stand-in for the ComponentOne FlexChart annotation layer, written for GaEst from its own callers.
' A layer registers with its chart, which draws the layer's Text annotations.
Imports System.Collections.ObjectModel
Imports C1.Chart.Annotation

Namespace C1.Win.Chart.Annotation

    Public MustInherit Class AnnotationBase
        Public Property Attachment As AnnotationAttachment
        Public Property Location As PointF
        Public Property Position As AnnotationPosition
        Public Property SeriesIndex As Integer
        Public Property PointIndex As Integer
        Public Property Style As New ChartStyle
    End Class

    Public Class Text
        Inherits AnnotationBase
        Public Property Content As String
    End Class

    Public Class AnnotationCollection
        Inherits Collection(Of AnnotationBase)
        Private ReadOnly _chart As FlexChart

        Friend Sub New(chart As FlexChart)
            _chart = chart
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As AnnotationBase)
            MyBase.InsertItem(index, item) : _chart?.Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index) : _chart?.Changed()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As AnnotationBase)
            MyBase.SetItem(index, item) : _chart?.Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems() : _chart?.Changed()
        End Sub
    End Class

    Public Class AnnotationLayer
        Public ReadOnly Property Annotations As AnnotationCollection

        Public Sub New(chart As FlexChart)
            Annotations = New AnnotationCollection(chart)
            chart.Layers.Add(Me)
        End Sub
    End Class

End Namespace
