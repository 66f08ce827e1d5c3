' Stand-in for Infragistics' UltraGauge control (not served by any registry).
' It paints each bar marker's Value as a filled bar against its axis's EndValue, nothing more.
Imports Infragistics.UltraGauge.Resources

Namespace Infragistics.Win.UltraWinGauge
    Public Class UltraGauge
        Inherits Control

        Public ReadOnly Property Gauges As New List(Of LinearGauge)
        Public ReadOnly Property Annotations As New List(Of BoxAnnotation)

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each gauge As LinearGauge In Gauges
                For Each scale As LinearGaugeScale In gauge.Scales
                    For Each marker As LinearGaugeMarker In scale.Markers
                        marker.Owner = Me
                        Dim bar As LinearGaugeBarMarker = TryCast(marker, LinearGaugeBarMarker)
                        If bar IsNot Nothing AndAlso scale.Axes.Count > 0 Then
                            ' the scale's extents run across, the marker's up and down, in percent of the control
                            Dim track As New RectangleF(CSng(ClientSize.Width * scale.StartExtent / 100), CSng(ClientSize.Height * (100 - bar.OuterExtent) / 100),
                                                        CSng(ClientSize.Width * (scale.EndExtent - scale.StartExtent) / 100), CSng(ClientSize.Height * (bar.OuterExtent - bar.InnerExtent) / 100))
                            Dim ratio As Double = Math.Max(0, Math.Min(1, bar.Value / scale.Axes(0).EndValue))
                            e.Graphics.FillRectangle(Brushes.Firebrick, track.X, track.Y, CSng(track.Width * ratio), track.Height)
                            e.Graphics.DrawRectangle(Pens.DimGray, track.X, track.Y, track.Width, track.Height)
                        End If
                    Next
                Next
            Next
        End Sub
    End Class
End Namespace
