''' <summary>The rules that the jobs rest on: reading the file, setting up the chart, the settings.</summary>
Public Class RuleTests

    ''' <summary>
    ''' Writes the given lines to a temp file and loads it straight through MyData.readFile,
    ''' skipping the menu and its dialogs. The grid and chart flags are always set opposite, so each
    ''' read fills exactly one of the raw data grid or the chart.
    ''' </summary>
    Private Shared Sub Read(format As String, grid As Boolean, ParamArray lines As String())
        strFileName = IO.Path.Combine(IO.Path.GetTempPath(), "rules.txt")
        IO.File.WriteAllLines(strFileName, lines)
        inputDataFormat = format
        drawGrid = grid
        drawChart = Not grid
        MyData.readFile()
    End Sub

    ''' <summary>
    ''' Formats each point of the first series as "x y", the same shape that Grid gives the rows, so
    ''' both can be checked against one list of strings.
    ''' </summary>
    Private Shared Function ChartPoints() As String()
        Return My.Forms.formMain.Chart1.Series(0).Points.Select(Function(p) p.XValue & " " & p.YValues(0)).ToArray()
    End Function

    <Fact>
    Public Sub ReadFile_SkipsCommentsReadsTwoRoundedFields_IntoGridOrChart()
        Run(Sub()
                ' Only the last two lines are expected to give rows: comment, blank and text lines
                ' are dropped, and a third field is ignored. Frequency keeps two decimals
                ' (1000.125 gives 1000.12) and the level keeps three (1.23456 gives 1.235).
                Read("dB", True, "# comment", "*star", "", "freq,level", "Response", "1000.125,1.23456,extra", "20,-3")
                Assert.Equal({"1000.12 1.235", "20 -3"}, Grid())
                Assert.True(dataErrorFlag)
                ' A grid read leaves the chart untouched.
                Assert.Empty(ChartPoints())
                ' 1000.135 is expected to become 1000.14. The grid still holds two rows
                ' afterwards, so a chart read does not clear the grid.
                Read("dB", False, "1000.135,0.5")
                Assert.Equal({"1000.14 0.5"}, ChartPoints())
                Assert.Equal(2, Grid().Length)
            End Sub)
    End Sub

    <Fact>
    Public Sub ReadFile_RmsIsRoundedConvertedToDbuAndRaisedAboveZero()
        Run(Sub()
                ' A level of 0 or -1 is not allowed and is raised to 0.1, which sets
                ' dataErrorFlag. 0.7754 is rounded to 0.775.
                Read("rms", True, "100,0.7754", "200,0", "300,-1")
                Assert.Equal({"100 0.775", "200 0.1", "300 0.1"}, Grid())
                Assert.True(dataErrorFlag)

                My.Settings.inputDataFormat = "rms"
                My.Settings.chkboxConvertToDb = True
                StartMain()
                ' Converted to dBu as 20*log10(v/0.775): 0.775 gives 0, and 0 is first raised to
                ' 0.1, giving 20*(-1 - log10 0.775) = -17.786. The error is reported once, and the
                ' flag is cleared by the time the load returns.
                Dim messages = LoadThroughMenu("1000,0.775", "10,0")
                Assert.Contains("errors present", messages.Single())
                Assert.False(dataErrorFlag)
                Assert.Equal({"1000 0", "10 -17.786"}, ChartPoints())
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateChart_ReportsOnlyItsOwnFilesErrors_NotThoseOfShowRawData()
        Run(Sub()
                My.Settings.inputDataFormat = "rms"
                StartMain()
                ' The first load reports the raised zero. The clean dB load that follows must show
                ' no message, so an error from an earlier file or from Show Raw Data is not
                ' carried over.
                Assert.Contains("errors present", LoadThroughMenu("20,0.5", "1000,0").Single())
                My.Forms.formMain.ShowRawDataToolStripMenuItem.PerformClick()
                My.Settings.inputDataFormat = "dB"
                Assert.Empty(LoadThroughMenu("20,1.5", "1000,2.0"))
            End Sub)
    End Sub

    <Fact>
    Public Sub GraphSetup_XAxisIsLogarithmicUnlessLinearIsTicked()
        Run(Sub()
                ' The axis is fetched once and then checked after each load, so each load changes
                ' this same axis rather than replacing it.
                Dim axis = StartMain().Chart1.ChartAreas(0).AxisX
                My.Settings.chkboxDrawLinearGraph = True
                LoadThroughMenu("100,1")
                Assert.False(axis.IsLogarithmic)
                My.Settings.chkboxDrawLinearGraph = False
                LoadThroughMenu("100,1")
                Assert.True(axis.IsLogarithmic)
                Assert.Equal(10.0, axis.LogarithmBase)
            End Sub)
    End Sub

    <Fact>
    Public Sub GraphSetup_EachSchemeColoursLineAndBackground()
        Run(Sub()
                Dim chart = My.Forms.formMain.Chart1
                MyData.getSettings()
                ' Each entry holds a scheme name, the expected line colour and the expected
                ' background colour.
                For Each scheme In {({"Light", "Blue", "White"}), ({"Medium", "Red", "LightGray"}), ({"Dark", "Red", "Black"})}
                    graphColorScheme = scheme(0)
                    MyData.graphSetup()
                    Assert.Equal({scheme(1), scheme(2)}, {chart.Series(0).Color.Name, chart.BackColor.Name})
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub GraphSetup_AxisNamesFromDefaultsUserFormatOrPlaceholders()
        Run(Sub()
                Dim area = My.Forms.formMain.Chart1.ChartAreas(0)
                ' Changes settings, copies them with getSettings, and then sets
                ' usedefaultAxisNames afterwards, so graphSetup sees the value given here.
                Dim names = Function(useDefaults As Boolean, format As String, convert As Boolean) As String
                                My.Settings.inputDataFormat = format
                                My.Settings.chkboxConvertToDb = convert
                                MyData.getSettings()
                                usedefaultAxisNames = useDefaults
                                MyData.graphSetup()
                                Return area.AxisX.Title & "|" & area.AxisY.Title & "|" & area.AxisY.TextOrientation.ToString()
                            End Function
                My.Settings.yAxisLegend = "Volts"
                ' With default names, the Y title follows the data: the stored legend for dB, "dB"
                ' laid flat when rms is converted, and "Vrms" otherwise.
                Assert.Equal("Frequency (Hz)|Volts|Rotated270", names(True, "dB", False))
                Assert.Equal("Frequency (Hz)|dB|Horizontal", names(True, "rms", True))
                Assert.Equal("Frequency (Hz)|Vrms|Rotated270", names(True, "rms", False))
                Assert.Equal("Axis_User_X|Axis_User_Y|Rotated270", names(False, "rms", False))
                ' Empty user names change only the user branch, which then shows the placeholder
                ' texts. The default names stay the same.
                My.Settings.user_xAxisName = ""
                My.Settings.user_yAxisName = ""
                Assert.Equal("Frequency (Hz)|Volts|Rotated270", names(True, "dB", False))
                Assert.Equal("User xAxis name not set|User yAxis name not set|Rotated270", names(False, "dB", False))
            End Sub)
    End Sub

    <Fact>
    Public Sub GraphSetup_RangeIsAutomaticOrTheStoredValues()
        Run(Sub()
                Dim area = My.Forms.formMain.Chart1.ChartAreas(0)
                My.Settings.numXaxisStart = 20
                My.Settings.numXaxisEnd = 20000
                My.Settings.numYaxisStart = -20
                My.Settings.numYaxisEnd = 10
                MyData.getSettings()
                ' This is set after getSettings has run and still takes effect, so graphSetup
                ' reads the auto range choice from My.Settings itself.
                My.Settings.chkboxAutoAxisRange = False
                MyData.graphSetup()
                Assert.Equal({20.0, 20000.0, -20.0, 10.0}, {area.AxisX.Minimum, area.AxisX.Maximum, area.AxisY.Minimum, area.AxisY.Maximum})
                My.Settings.chkboxAutoAxisRange = True
                MyData.graphSetup()
                ' NaN limits leave the chart to choose the range itself.
                Assert.All({area.AxisX.Minimum, area.AxisX.Maximum, area.AxisY.Minimum, area.AxisY.Maximum}, Sub(v) Assert.True(Double.IsNaN(v)))
            End Sub)
    End Sub

    <Fact>
    Public Sub GetSettings_WorkingFolderIsMyDocumentsOrTheStoredFolder()
        Run(Sub()
                ' After Reset, My Documents is the folder in use, so this stored folder is ignored
                ' until that box is unticked.
                My.Settings.WorkingDirectory = "/data/"
                MyData.getSettings()
                Assert.Equal(myDocsDir, workingDirectory)
                Assert.Equal(myDocsDir, My.Forms.frmAppConfig.txtWrkFolder.Text)
                My.Settings.chkboxUseMyDocuments = False
                MyData.getSettings()
                Assert.Equal("/data/", workingDirectory)
            End Sub)
    End Sub

    <Fact>
    Public Sub Config_InputFormatLocksConversion_AutorangeLocksRanges()
        Run(Sub()
                Dim config = My.Forms.frmAppConfig
                config.Show()
                ' Changes on the config form go straight into My.Settings. Choosing dB unticks the
                ' conversion box and locks it.
                config.inputDataFormat.Text = "rms"
                Assert.True(config.chkboxConvertToDb.AutoCheck)
                Assert.Equal("rms", My.Settings.inputDataFormat)
                config.chkboxConvertToDb.Checked = True
                Assert.True(My.Settings.chkboxConvertToDb)
                config.inputDataFormat.Text = "dB"
                Assert.False(config.chkboxConvertToDb.AutoCheck)
                Assert.False(config.chkboxConvertToDb.Checked)
                Assert.False(My.Settings.chkboxConvertToDb)

                Dim ranges = {config.numXaxisStart, config.numXaxisEnd, config.numYaxisStart, config.numYaxisEnd}
                ' The range boxes stay read-only while auto range is ticked, which is the default
                ' after Reset.
                Assert.All(ranges, Sub(box) Assert.True(box.ReadOnly))
                config.chkboxAxisAutoRange.Checked = False
                Assert.All(ranges, Sub(box) Assert.False(box.ReadOnly))
                Assert.False(My.Settings.chkboxAutoAxisRange)
            End Sub)
    End Sub

    <Fact>
    Public Sub Config_SelectWorkingFolder_CancelAndExitClose()
        Run(Sub()
                Dim config = My.Forms.frmAppConfig
                config.Show()
                ' The answer sets the folder and closes the dialog with OK. The stored folder gets
                ' a trailing backslash, and the My Documents box is unticked.
                Answering(Sub() config.SelectWorkingFolderToolStripMenuItem.PerformClick(),
                          Sub(dialog, form)
                              CType(dialog, FolderBrowserDialog).SelectedPath = "/tmp"
                              form.DialogResult = DialogResult.OK
                          End Sub)
                Assert.Equal({"/tmp\", "/tmp\"}, {config.txtWrkFolder.Text, My.Settings.WorkingDirectory})
                Assert.False(config.chkboxUseMyDocuments.Checked)
                config.btnSave.PerformClick()
                Assert.Equal({"/tmp\", "False"}, {My.Settings.WorkingDirectory, CStr(My.Settings.chkboxUseMyDocuments)})

                ' After the form is disposed, My.Forms gives a fresh instance. Cancel and Exit
                ' both dispose the form.
                config = My.Forms.frmAppConfig
                config.Show()
                config.btnCancel.PerformClick()
                Assert.True(config.IsDisposed)
                config = My.Forms.frmAppConfig
                config.Show()
                config.ExitToolStripMenuItem.PerformClick()
                Assert.True(config.IsDisposed)
            End Sub)
    End Sub

End Class
