' Reads comma-separated measurement files of frequency against level and shows them in a
' two-column grid and as a spline chart, with colours, axes and names taken from the application
' settings. All state lives in public module fields shared with the forms. getSettings copies
' settings into those fields, graphSetup styles formMain.Chart1 from them, and readFile parses
' strFileName and adds each valid row to the grid and the chart. getSettings has to run first,
' because readFile reads inputDataFormat and graphSetup reads the colour scheme, the linear flag
' and the user axis names that it fills. readFile only fills the grid or the chart when drawGrid
' or drawChart is set.
Imports System.IO
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting


Public Module Module1
    ''' <summary>
    ''' Full path of the measurement file. readFile does nothing while it is empty or Nothing, and
    ''' graphSetup shows the full path as the chart title.
    ''' </summary>
    Public strFileName As String
    ''' <summary>
    ''' Copied once when the module initialises, before strFileName has been set, so it does not
    ''' follow later changes to strFileName.
    ''' </summary>
    Public sFile As String = strFileName
    ''' <summary>
    ''' readFile appends the trimmed frequency and value text of every accepted line to these lists.
    ''' Nothing here clears them, so a second read adds to the first.
    ''' </summary>
    Public arrFrequency As New List(Of String)
    Public arrValue As New List(Of String)
    ''' <summary>
    ''' Evaluated once at module start. getSettings uses it as the working directory when the My
    ''' Documents option is checked.
    ''' </summary>
    Public myDocsDir As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
    ''' <summary>
    ''' Working values reused for each line readFile parses. freq is the frequency rounded to 2
    ''' places, col2 is the level rounded to 3 places (converted to dBu when asked), and dbu is the
    ''' unrounded dBu result.
    ''' </summary>
    Public freq As Decimal
    Public dbu As Decimal
    Public col2 As Decimal
    ''' <summary>
    ''' Fields of the current line after splitting on commas; only the first two are used.
    ''' </summary>
    Public sData() As String

    'Flag if string not convertable to double
    Public dataErrorFlag As Boolean = False

    Public axisYlabel As String
    Public yAxisLegend As String
    Public graphColorScheme As String
    ''' <summary>
    ''' Set by the colour-scheme case in graphSetup and applied to the chart later in the same
    ''' method. A scheme other than Dark, Medium or Light leaves them as they were.
    ''' </summary>
    Public myGridLineColor As Color

    Public myLegendForeColor As Color
    Public myAxisTickColor As Color
    Public myseriesColor As Color
    Public myLegendBackColor As Color
    Public myLengendForeColor As Color
    Public myChartBackColor As Color
    Public myChartAreasBackColor As Color
    Public myAxisLabelStyleForeColor As Color
    Public myAxisTitleForeColor As Color
    Public myGraphLineColor As Color

    ''' <summary>
    ''' drawGrid and drawChart decide whether readFile adds each parsed row to the grid and to the
    ''' chart.
    ''' </summary>
    Public drawChart As Boolean
    Public drawGrid As Boolean
    Public errorExit As Boolean
    Public firstRun As Boolean

    ''' <summary>
    ''' When True, graphSetup names the axes itself. When False, the user names from settings are
    ''' used, with a placeholder if they are empty.
    ''' </summary>
    Public usedefaultAxisNames As Boolean
    Public xAxisName As String
    Public user_xAxisName As String
    Public yAxisName As String
    Public user_yAxisName As String
    Public yAxisOrientation As String
    Public graph_YAxisName As String
    ''' <summary>
    ''' linear holds the linear-graph checkbox from getSettings as text, and graphSetup stores its
    ''' inverse in axislog.
    ''' </summary>
    Public axislog As String
    Public linear As String

    Public workingDirectory As String

    ''' <summary>
    ''' Zeroed on each graphSetup call and filled from settings only when the automatic axis range
    ''' is off.
    ''' </summary>
    Public xAxisStart As Decimal
    Public xAxisEnd As Decimal
    Public yAxisStart As Decimal
    Public yAxisEnd As Decimal

    Public convertToDb As Boolean
    Public axisAutoRange As Boolean

    ''' <summary>
    ''' Either "rms" or "dB". It picks how readFile reads the second column and which Y axis name
    ''' graphSetup uses.
    ''' </summary>
    Public inputDataFormat As String


    ''' <summary>
    ''' Holds only shared routines; all data they use or produce sits in the module fields.
    ''' </summary>
    Class MyData
        ''' <summary>
        ''' Sets the grid to two columns, reads the whole file at once and handles one line at a
        ''' time. Lines starting with # or *, and blank lines, are skipped as comments.
        ''' </summary>
        Public Shared Sub readFile()
            'Main routine to read measurement data from file
            frmNumericChart.DataGridView1.ColumnCount = 2

            If Not String.IsNullOrEmpty(strFileName) Then
                For Each line In System.IO.File.ReadAllLines(strFileName)
                    If Not line.StartsWith("#") And Not line.StartsWith("*") And Not String.IsNullOrWhiteSpace(line) Then

                        ' Any fields after the second are ignored.
                        sData = line.Split(","c)
                        ' A line without two numeric fields, such as a header, is flagged and skipped.
                        If sData.Length < 2 OrElse Not IsNumeric(sData(0)) OrElse Not IsNumeric(sData(1)) Then
                            dataErrorFlag = True
                            Continue For
                        End If
                        ' Stored as text before any rounding or conversion, so the lists keep the
                        ' file's own figures.
                        arrFrequency.Add(sData(0).Trim)
                        arrValue.Add(sData(1).Trim)

                        'Array data stored in var freq and col2 will be stored in the chart and datagridview. 
                        'Freq is always col1 and col2 can be in rms voltage or dB.

                        freq = sData(0)
                        ' For example, 1000.456 becomes 1000.46.
                        freq = Math.Round(freq, 2)

                        Select Case inputDataFormat
                            Case "rms"
                                col2 = sData(1)
                                col2 = Math.Round(col2, 3)
                                col2 = Val(col2)

                                'Flag if value <= 0
                                If col2 <= 0 Then
                                    dataErrorFlag = True
                                    ' A value that is zero or negative after rounding becomes 0.1,
                                    ' so the log below always gets a positive argument. For
                                    ' example, -2, 0 and 0.0004 (which rounds to 0.000) all end up
                                    ' as 0.1.
                                    col2 = Math.Max(CDbl(col2), 0.1)
                                End If

                                'Convert to dBu. Vdbu = 20*Log[Vrms/0.775]

                                If My.Settings.chkboxConvertToDb = True Then
                                    Try
                                        ' For example, 0.775 V gives 0 dBu, 7.75 V gives 20 dBu,
                                        ' and the 0.1 floor gives about -17.786 dBu.
                                        dbu = Math.Log10(CDbl(col2) / 0.775) * 20.0
                                        col2 = Math.Round(dbu, 3)
                                    Catch ex As Exception
                                        ' A failure here ends the program: the message is shown,
                                        ' the application is asked to exit, and End stops it at
                                        ' once.
                                        MessageBox.Show(ex.Message)
                                        Windows.Forms.Application.Exit()
                                        End
                                    End Try
                                End If
                            ' dB values are only rounded to 3 places; negative levels are kept and
                            ' plotted as they are.
                            Case "dB"
                                col2 = sData(1)
                                col2 = Math.Round(col2, 3)
                        End Select

                        If drawGrid = True Then
                            ' The grid row holds the rounded values, not the raw text kept in the
                            ' lists.
                            frmNumericChart.DataGridView1.Rows.Add(freq, col2)
                        End If

                        If drawChart = True Then
                            ' Points go to the first series, which graphSetup names after the
                            ' file; both values are passed as Double.
                            formMain.Chart1.Series(0).Points.AddXY(CDbl(freq), CDbl(col2))
                        End If

                    End If

                Next
            End If

        End Sub
        ''' <summary>
        ''' Resets the chart's titles and axis limits, then applies the colour scheme, log or linear
        ''' X axis, axis range, axis names, fonts and legend. Everything it reads comes from fields
        ''' set by getSettings or from My.Settings.
        ''' </summary>
        Public Shared Sub graphSetup()
            ' Get filename from path minus extension. Removes c:\Data\
            Dim graphName = System.IO.Path.GetFileNameWithoutExtension(strFileName)
            ' Always True; it serves only as the second Case of the axis-range select, so that
            ' branch runs when the automatic range is on.
            Dim maxAxisEnable As Boolean = True

            axisAutoRange = My.Settings.chkboxAutoAxisRange

            Dim titleFont As New Font("Tahoma", 10, FontStyle.Regular)
            Dim axisFont As New Font("Tahoma", 9, FontStyle.Regular)

            ' Keeps the chart from throwing on settings it cannot draw, such as non-positive
            ' values on a logarithmic axis.
            formMain.Chart1.SuppressExceptions = True

            Select Case graphColorScheme
                Case "Dark"
                    myGridLineColor = Color.DarkSlateGray
                    myAxisTickColor = Color.Gray
                    myseriesColor = Color.FloralWhite
                    myLegendBackColor = Color.Black
                    myLegendForeColor = Color.LightGray
                    myChartBackColor = Color.Black
                    myChartAreasBackColor = Color.Transparent
                    myAxisLabelStyleForeColor = Color.Yellow
                    myAxisTitleForeColor = Color.AliceBlue
                    myGraphLineColor = Color.Red

                Case "Medium"
                    myGridLineColor = Color.Black
                    myAxisTickColor = Color.MediumBlue
                    myseriesColor = Color.FloralWhite
                    myLegendBackColor = Color.White
                    myLegendForeColor = Color.MediumBlue
                    myChartBackColor = Color.LightGray
                    myChartAreasBackColor = Color.Transparent
                    myAxisLabelStyleForeColor = Color.Gray
                    myAxisTitleForeColor = Color.Black
                    myGraphLineColor = Color.Red

                Case "Light"
                    myGridLineColor = Color.LightGray
                    myAxisTickColor = Color.DarkSlateGray
                    myseriesColor = Color.DarkSlateGray
                    myLegendBackColor = Color.White
                    myLegendForeColor = Color.DarkSlateGray
                    myChartBackColor = Color.White
                    myChartAreasBackColor = Color.Transparent
                    myAxisLabelStyleForeColor = Color.Black
                    myAxisTitleForeColor = Color.Black
                    myGraphLineColor = Color.Blue

            End Select


            ' A cleared linear checkbox gives a logarithmic X axis, and a checked one a linear
            ' axis.
            Select Case linear
                Case False
                    axislog = True
                Case True
                    axislog = False
            End Select


            xAxisStart = 0
            yAxisStart = 0
            xAxisEnd = 0
            yAxisEnd = 0


            formMain.Chart1.ChartAreas(0).RecalculateAxesScale()
            formMain.Chart1.DataSource = ""
            ' Titles are cleared so that the file-name title added further down is always
            ' Titles(0).
            formMain.Chart1.Titles.Clear()
            formMain.Chart1.ResetAutoValues()
            ' NaN hands each limit back to automatic scaling, dropping any manual limits left from
            ' an earlier call.
            formMain.Chart1.ChartAreas(0).AxisX.Maximum = Double.NaN
            formMain.Chart1.ChartAreas(0).AxisX.Minimum = Double.NaN
            formMain.Chart1.ChartAreas(0).AxisY.Maximum = Double.NaN
            formMain.Chart1.ChartAreas(0).AxisY.Minimum = Double.NaN

            formMain.Chart1.ChartAreas(0).RecalculateAxesScale()

            Select Case axisAutoRange
                Case False
                    ' Manual range: the four settings become the axis limits, for example X from
                    ' 20 to 20000 and Y from -10 to 10.
                    xAxisStart = My.Settings.numXaxisStart
                    yAxisStart = My.Settings.numYaxisStart
                    xAxisEnd = My.Settings.numXaxisEnd
                    yAxisEnd = My.Settings.numYaxisEnd
                    formMain.Chart1.ChartAreas(0).AxisX.Maximum = xAxisEnd
                    formMain.Chart1.ChartAreas(0).AxisX.Minimum = xAxisStart
                    formMain.Chart1.ChartAreas(0).AxisY.Maximum = yAxisEnd
                    formMain.Chart1.ChartAreas(0).AxisY.Minimum = yAxisStart
                Case maxAxisEnable
                    formMain.Chart1.ChartAreas(0).AxisX.Maximum = Double.NaN
                    formMain.Chart1.ChartAreas(0).AxisX.Minimum = Double.NaN
                    formMain.Chart1.ChartAreas(0).AxisY.Maximum = Double.NaN
                    formMain.Chart1.ChartAreas(0).AxisY.Minimum = Double.NaN
                    formMain.Chart1.ChartAreas(0).RecalculateAxesScale()
            End Select


            Select Case axislog
                Case True
                    formMain.Chart1.ChartAreas(0).AxisY.MinorGrid.Interval = 5
                    formMain.Chart1.ChartAreas(0).AxisY.MajorGrid.Interval = 1
                    formMain.Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "#0.00"
                    formMain.Chart1.ChartAreas(0).AxisX.IsLogarithmic = axislog
                    ' On a base-10 logarithmic axis an interval of 1 is one power of ten, so
                    ' labels fall at 10, 100, 1000 and so on. The "#0.00" format shows 1000 as
                    ' 1000.00.
                    formMain.Chart1.ChartAreas(0).AxisX.LogarithmBase = 10
                    formMain.Chart1.ChartAreas(0).AxisX.MinorGrid.Interval = 1
                    formMain.Chart1.ChartAreas(0).AxisX.LabelStyle.Interval = 1
                    formMain.Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "#0.00" 'x.x

                Case False
                    ' On the linear axes, labels, gridlines and minor ticks step by one unit.
                    formMain.Chart1.ChartAreas(0).AxisY.MinorGrid.Interval = 1
                    formMain.Chart1.ChartAreas(0).AxisY.MajorGrid.Interval = 1
                    formMain.Chart1.ChartAreas(0).AxisY.LabelStyle.Interval = 1
                    formMain.Chart1.ChartAreas(0).AxisY.MinorTickMark.Interval = 1
                    formMain.Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "#0.00"
                    formMain.Chart1.ChartAreas(0).AxisX.MinorGrid.Interval = 1
                    formMain.Chart1.ChartAreas(0).AxisX.LabelStyle.Interval = 1
                    formMain.Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "#0.00" 'x.x
                    formMain.Chart1.ChartAreas(0).AxisX.MinorTickMark.Interval = 1
            End Select


            If Module1.usedefaultAxisNames = True Then
                xAxisName = "Frequency (Hz)"
                yAxisName = My.Settings.yAxisLegend
            End If


            ' The input format overrides the Y name chosen above: rms data is labelled dB or Vrms
            ' according to the conversion setting, and dB data uses the Y legend setting.
            Select Case inputDataFormat
                Case "rms"
                    If My.Settings.chkboxConvertToDb = True Then
                        yAxisName = "dB"
                    ElseIf My.Settings.chkboxConvertToDb = False Then
                        yAxisName = "Vrms"
                    End If

                Case "dB"
                    yAxisName = My.Settings.yAxisLegend
            End Select

            ' Custom names replace everything set above, including the Y name chosen from the
            ' input format.
            If Module1.usedefaultAxisNames = False Then
                yAxisName = My.Settings.user_yAxisName
                xAxisName = My.Settings.user_xAxisName

                ' These checks read the fields filled by getSettings, not My.Settings, so
                ' getSettings must run first.
                If String.IsNullOrEmpty(user_xAxisName) Then
                    xAxisName = "User xAxis name not set"
                End If

                If String.IsNullOrEmpty(user_yAxisName) Then
                    yAxisName = "User yAxis name not set"
                End If
            End If


            ' A name of up to three characters, such as "dB", stays horizontal; a longer one,
            ' such as "Vrms", is rotated 270 degrees.
            If yAxisName.Length <= 3 Then
                yAxisOrientation = TextOrientation.Horizontal
            Else
                yAxisOrientation = TextOrientation.Rotated270
            End If

            ' Apply font and display filename at top of chart  
            formMain.Chart1.Titles.Add(strFileName)

            ' The title colour follows the scheme's axis label colour, for example yellow in Dark.
            formMain.Chart1.Titles(0).Font = titleFont
            formMain.Chart1.Titles(0).ForeColor = myAxisLabelStyleForeColor

            formMain.Chart1.ChartAreas(0).AxisX.LabelStyle.Font = axisFont
            formMain.Chart1.ChartAreas(0).AxisY.LabelStyle.Font = axisFont
            formMain.Chart1.ChartAreas(0).AxisX.TitleFont = axisFont
            formMain.Chart1.ChartAreas(0).AxisY.TitleFont = axisFont

            formMain.Chart1.ChartAreas(0).AxisY.TextOrientation = yAxisOrientation

            formMain.Chart1.Series(0).BorderWidth = 2
            ' The series takes the file name without path or extension, so Data\amp.csv becomes
            ' amp, while the title shows the full path.
            formMain.Chart1.Series(0).Name = graphName

            formMain.Chart1.Legends(0).Enabled = True
            ' The legend is docked inside the chart area named ChartArea1, at the top and aligned
            ' to the far (right) end.
            formMain.Chart1.Legends(0).DockedToChartArea = "ChartArea1"
            formMain.Chart1.Legends(0).Docking = Docking.Top
            formMain.Chart1.Legends(0).TableStyle = LegendTableStyle.Wide
            formMain.Chart1.Legends(0).Alignment = StringAlignment.Far

            formMain.Chart1.Legends(0).BackColor = myLegendBackColor
            formMain.Chart1.Legends(0).ForeColor = myLegendForeColor
            formMain.Chart1.Legends(0).Font = titleFont

            formMain.Chart1.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
            ' The series is looked up by the name just given, so this is still Series(0).
            formMain.Chart1.Series(graphName).Color = myseriesColor


            ' General
            formMain.Chart1.BackColor = myChartBackColor
            formMain.Chart1.ChartAreas(0).BackColor = myChartAreasBackColor
            formMain.Chart1.ChartAreas(0).AxisX.LineColor = myGridLineColor
            formMain.Chart1.ChartAreas(0).AxisY.LineColor = myGridLineColor
            formMain.Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = myGridLineColor
            formMain.Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = myGridLineColor
            formMain.Chart1.ChartAreas(0).AxisY.MinorGrid.LineColor = myGridLineColor
            formMain.Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = myGridLineColor
            formMain.Chart1.ChartAreas(0).AxisY.LabelStyle.ForeColor = myAxisLabelStyleForeColor
            formMain.Chart1.ChartAreas(0).AxisY.TitleForeColor = myAxisTitleForeColor
            formMain.Chart1.ChartAreas(0).AxisX.TitleForeColor = myAxisTitleForeColor

            formMain.Chart1.ChartAreas(0).RecalculateAxesScale()

            ' Y-Axis
            formMain.Chart1.ChartAreas(0).AxisY.MinorGrid.Enabled = True
            formMain.Chart1.ChartAreas(0).AxisY.MinorTickMark.Enabled = False
            formMain.Chart1.ChartAreas(0).AxisY.MinorTickMark.LineColor = Color.Red 'Not used 
            formMain.Chart1.ChartAreas(0).AxisY.MajorTickMark.LineColor = Color.Red 'Axis unit indicator  (Not used)
            formMain.Chart1.ChartAreas(0).AxisY.IsLabelAutoFit = True
            formMain.Chart1.ChartAreas(0).AxisY.LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont
            formMain.Chart1.ChartAreas(0).AxisY.IsMarksNextToAxis = False
            formMain.Chart1.ChartAreas(0).AxisY.Title = yAxisName
            formMain.Chart1.ChartAreas(0).AxisX.IsStartedFromZero = True
            ' X-Axis
            formMain.Chart1.ChartAreas(0).AxisX.MinorGrid.Enabled = True
            formMain.Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = True
            formMain.Chart1.ChartAreas(0).AxisX.MinorTickMark.Enabled = False
            formMain.Chart1.ChartAreas(0).AxisX.IsLabelAutoFit = True
            formMain.Chart1.ChartAreas(0).AxisX.LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont
            formMain.Chart1.ChartAreas(0).AxisX.IsMarksNextToAxis = True
            formMain.Chart1.ChartAreas(0).AxisX.Title = xAxisName

            formMain.Chart1.ChartAreas(0).AxisX.MajorTickMark.Enabled = True
            formMain.Chart1.ChartAreas(0).AxisX.MajorTickMark.LineColor = myAxisTickColor
            formMain.Chart1.ChartAreas(0).AxisX.MinorTickMark.LineColor = myAxisTickColor
            formMain.Chart1.ChartAreas(0).AxisX.LabelStyle.ForeColor = myAxisLabelStyleForeColor

            formMain.Chart1.ChartAreas(0).AxisX.MinorTickMark.TickMarkStyle = DataVisualization.Charting.TickMarkStyle.None

            formMain.Chart1.ChartAreas(0).AxisX.LabelAutoFitMinFontSize = 5
            ' Replaces the DecreaseFont style set a few lines above, so X labels turn in 30-degree
            ' steps and shrink to no less than 5 points.
            formMain.Chart1.ChartAreas(0).AxisX.LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30
            ' A width of 0 hides the X axis line; the gridlines keep their own colour.
            formMain.Chart1.ChartAreas(0).AxisX.LineWidth = 0

            ' This is the same series renamed above, so this colour replaces myseriesColor: red
            ' for Dark and Medium, blue for Light.
            formMain.Chart1.Series(0).Color = myGraphLineColor

        End Sub

        ''' <summary>
        ''' Copies settings into the module fields and must run before readFile and graphSetup. With
        ''' the My Documents box checked, the working directory is My Documents and is also shown in
        ''' frmAppConfig's folder box; otherwise it comes from the saved setting.
        ''' </summary>
        Public Shared Sub getSettings()
            ' Get all the settings from the settings.settings file
            ' and save it in variables 

            If My.Settings.chkboxUseMyDocuments = True Then
                workingDirectory = myDocsDir
                frmAppConfig.txtWrkFolder.Text = workingDirectory
            ElseIf My.Settings.chkboxUseMyDocuments = False Then
                workingDirectory = My.Settings.WorkingDirectory
            End If

            graphColorScheme = My.Settings.colorScheme
            yAxisLegend = My.Settings.yAxisLegend
            inputDataFormat = My.Settings.inputDataFormat
            ' Kept as text; graphSetup turns it into axislog.
            linear = My.Settings.chkboxDrawLinearGraph
            ' graphSetup tests these copies, not My.Settings, for empty names, so this method must
            ' run again after the user changes them.
            user_xAxisName = My.Settings.user_xAxisName
            user_yAxisName = My.Settings.user_yAxisName

        End Sub


    End Class
End Module
