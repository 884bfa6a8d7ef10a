' Stand-in for the framework's Chart control (System.Windows.Forms.DataVisualization.Charting),
' which no registry here serves: the parts of a chart that GraphTool sets, and the axis scale.
Imports System.Collections.ObjectModel
Imports System.Drawing

Namespace System.Windows.Forms.DataVisualization.Charting

    Public MustInherit Class ChartNamedElement
        Public Property Name As String
    End Class

    ''' <summary>A list of chart parts that can also be looked up by name.</summary>
    Public Class NamedCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                For Each element In Me
                    If element.Name = name Then Return element
                Next
                Throw New ArgumentException("No chart element is named " & name)
            End Get
        End Property
    End Class

    Public Class Title
        Public Property Text As String
        Public Property Font As Font = Control.DefaultFont
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class TitleCollection
        Inherits Collection(Of Title)

        Public Overloads Function Add(text As String) As Title
            Dim title As New Title With {.Text = text}
            Add(title)
            Return title
        End Function
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Public Function AddXY(xValue As Double, yValue As Double) As Integer
            Add(New DataPoint With {.XValue = xValue, .YValues = {yValue}})
            Return Count - 1
        End Function
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Public ReadOnly Property Points As New DataPointCollection
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property ChartType As SeriesChartType
        Public Property Color As Color
        Public Property BorderWidth As Integer = 1
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property Enabled As Boolean = True
        Public Property DockedToChartArea As String
        Public Property Docking As Docking
        Public Property TableStyle As LegendTableStyle
        Public Property Alignment As StringAlignment
        Public Property BackColor As Color
        Public Property ForeColor As Color = Color.Black
        Public Property Font As Font = Control.DefaultFont
    End Class

    Public Class Grid
        Public Property Enabled As Boolean
        ' Zero means that the chart picks the interval.
        Public Property Interval As Double
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class TickMark
        Inherits Grid
        Public Property TickMarkStyle As TickMarkStyle
    End Class

    Public Class LabelStyle
        Public Property Interval As Double
        Public Property Format As String = ""
        Public Property Font As Font = Control.DefaultFont
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class AxisScaleBreakStyle
        Public Property StartFromZero As StartFromZero
    End Class

    Public Class Axis
        Public ReadOnly Property MajorGrid As New Grid With {.Enabled = True}
        Public ReadOnly Property MinorGrid As New Grid
        Public ReadOnly Property MajorTickMark As New TickMark With {.Enabled = True}
        Public ReadOnly Property MinorTickMark As New TickMark
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property ScaleBreakStyle As New AxisScaleBreakStyle
        Public Property Enabled As AxisEnabled
        Public Property IntervalType As DateTimeIntervalType
        Public Property IsStartedFromZero As Boolean
        ' NaN means that the limit follows the points.
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property IsLogarithmic As Boolean
        Public Property LogarithmBase As Double = 10
        Public Property Title As String = ""
        Public Property TitleFont As Font = Control.DefaultFont
        Public Property TitleForeColor As Color = Color.Black
        Public Property TextOrientation As TextOrientation
        Public Property LineColor As Color = Color.Black
        Public Property LineWidth As Integer = 1
        Public Property IsLabelAutoFit As Boolean
        Public Property LabelAutoFitStyle As LabelAutoFitStyles
        Public Property LabelAutoFitMinFontSize As Integer
        Public Property IsMarksNextToAxis As Boolean

        ' The scale of the last drawing, in axis values (powers of LogarithmBase when logarithmic).
        Private low As Double
        Private high As Double

        ''' <summary>Sets the scale from Minimum and Maximum, or from the values where a limit is NaN.</summary>
        Friend Sub Fit(values As IEnumerable(Of Double))
            ' Zero and negative values are dropped here when the axis is logarithmic, so the scale
            ' fits the remaining points. The framework's Chart does not do this: it throws an
            ' exception when a logarithmic axis holds a zero or negative value.
            Dim data = values.Where(Function(v) Not IsLogarithmic OrElse v > 0).Select(AddressOf ToScale).ToList()
            Dim lo = ToScale(Minimum), hi = ToScale(Maximum)
            If data.Count = 0 Then data.AddRange({0.0, 1.0})
            Dim dataLow = data.Min(), dataHigh = data.Max()
            Dim stepSize = If(IsLogarithmic, 1.0, NiceStep(dataHigh - dataLow))
            If Double.IsNaN(Minimum) Then lo = Math.Floor(dataLow / stepSize) * stepSize
            If Double.IsNaN(Maximum) Then hi = Math.Ceiling(dataHigh / stepSize) * stepSize
            If lo = hi Then hi = lo + stepSize
            low = lo
            high = hi
        End Sub

        ''' <summary>Where a value falls between the scale's ends, from 0 to 1.</summary>
        Friend Function Fraction(value As Double) As Double
            Return (ToScale(value) - low) / (high - low)
        End Function

        ''' <summary>The values of the grid lines, at the interval given or else one the chart picks.</summary>
        Friend Function Lines(interval As Double, minor As Boolean) As List(Of Double)
            Dim result As New List(Of Double)
            Dim first = Math.Min(low, high), last = Math.Max(low, high)
            If Double.IsNaN(first) OrElse Double.IsInfinity(first) OrElse Double.IsNaN(last) OrElse Double.IsInfinity(last) Then Return result
            If IsLogarithmic Then
                For power = Math.Floor(first) To Math.Ceiling(last)
                    Dim decade = Math.Pow(LogarithmBase, power)
                    If minor Then
                        For k = 2 To CInt(LogarithmBase) - 1
                            result.Add(k * decade)
                        Next
                    ElseIf (power - Math.Floor(first)) Mod Math.Max(1, Math.Round(interval)) = 0 Then
                        result.Add(decade)
                    End If
                Next
                Return result.Where(Function(v) ToScale(v) >= first - 0.000001 AndAlso ToScale(v) <= last + 0.000001).ToList()
            End If
            Dim stepSize = NiceStep(last - first) / If(minor, 5, 1)
            If interval > 0 AndAlso (last - first) / interval <= 100 Then stepSize = interval
            For v = Math.Ceiling(first / stepSize - 0.000001) * stepSize To last + stepSize / 1000 Step stepSize
                result.Add(v)
            Next
            Return result
        End Function

        Private Function ToScale(value As Double) As Double
            Return If(IsLogarithmic, Math.Log(value, LogarithmBase), value)
        End Function

        ' A step of 1, 2 or 5 times a power of ten that cuts the span into about eight parts.
        Private Shared Function NiceStep(span As Double) As Double
            If span <= 0 OrElse Double.IsNaN(span) OrElse Double.IsInfinity(span) Then Return 1
            Dim rough = span / 8
            Dim power = Math.Pow(10, Math.Floor(Math.Log10(rough)))
            For Each factor In {1, 2, 5}
                If factor * power >= rough Then Return factor * power
            Next
            Return 10 * power
        End Function
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisX2 As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisY2 As New Axis
        Public Property BackColor As Color

        ' The scale is worked out each time the chart is drawn, so there is nothing to do ahead.
        Public Sub RecalculateAxesScale()
        End Sub
    End Class

End Namespace
