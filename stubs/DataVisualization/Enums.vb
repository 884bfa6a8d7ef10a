' Stand-in for the framework's Chart control (System.Windows.Forms.DataVisualization.Charting),
' which no registry here serves: the enumerations that GraphTool sets, with only the values it uses.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartColorPalette
        None
        Bright
    End Enum

    Public Enum DateTimeIntervalType
        Auto
        Number
    End Enum

    Public Enum StartFromZero
        Auto
        Yes
        No
    End Enum

    Public Enum AxisEnabled
        Auto
        [True]
        [False]
    End Enum

    Public Enum Docking
        Top
    End Enum

    Public Enum LegendTableStyle
        Auto
        Wide
    End Enum

    Public Enum SeriesChartType
        Spline
    End Enum

    Public Enum LabelAutoFitStyles
        None
        DecreaseFont
        LabelsAngleStep30
    End Enum

    Public Enum TickMarkStyle
        OutsideArea
        None
    End Enum

    ' GraphTool assigns the numbers: 1 is horizontal and 3 is rotated 270 degrees.
    Public Enum TextOrientation
        Auto = 0
        Horizontal = 1
        Rotated270 = 3
    End Enum

    Public Enum ChartImageFormat
        Emf
    End Enum

End Namespace
