''' <summary>One test for each job of the program (shared/JOBS.md), run as a person runs it.</summary>
Public Class JobTests

    <Fact>
    Public Sub Start_ShowsTheChartWithIconAndFileItemsDisabled()
        Run(Sub()
                Dim main = StartMain()
                Assert.Equal("Graph Tool", main.Text)
                Assert.True(main.Chart1.Visible)
                ' The centre pixel of the window icon must be opaque white. ToArgb includes alpha,
                ' so a transparent white pixel would fail this check.
                Assert.Equal(Color.White.ToArgb(), main.Icon.ToBitmap().GetPixel(16, 16).ToArgb())
                ' The menu strip must hold exactly these two top-level items, in this order.
                Assert.Equal({"File", "Help"}, main.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
                ' These three items stay disabled until a file is loaded; the open test below
                ' checks that Print Chart becomes enabled after loading.
                Assert.False(main.ShowRawDataToolStripMenuItem.Enabled)
                Assert.False(main.copyToClipboardToolStripMenuItem.Enabled)
                Assert.False(main.PrintChartToolStripMenuItem.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub FirstRun_WritesDefaultsUntilSettingsAreSaved()
        Run(Sub()
                ' Each value set here differs from its default, so the asserts after start can
                ' tell that first run overwrote them: Dark becomes Light, rms becomes dB, "x"
                ' becomes Axis_User_X, 3 becomes 6 and False becomes True.
                My.Settings.firstRun = True
                My.Settings.colorScheme = "Dark"
                My.Settings.inputDataFormat = "rms"
                My.Settings.user_xAxisName = "x"
                My.Settings.numYaxisEnd = 3
                My.Settings.chkboxAutoAxisRange = False
                Dim messages = Answering(Sub() StartMain())
                Dim config = My.Forms.frmAppConfig
                ' Starting must show exactly one message, and its text must contain "first time".
                Assert.Contains("first time", messages.Single())
                ' Open stays disabled while the first-run settings window is open, and becomes
                ' enabled only once that window is saved.
                Assert.False(My.Forms.formMain.OpenToolStripMenuItem.Enabled)
                Assert.True(config.Visible)
                Assert.Equal({"Light", "dB", "Axis_User_X", myDocsDir}, {My.Settings.colorScheme, My.Settings.inputDataFormat, My.Settings.user_xAxisName, My.Settings.WorkingDirectory})
                Assert.Equal(6D, My.Settings.numYaxisEnd)
                Assert.True(My.Settings.chkboxAutoAxisRange)

                config.btnSave.PerformClick()
                Assert.True(config.IsDisposed)
                Assert.False(My.Settings.firstRun)
                Assert.True(My.Forms.formMain.OpenToolStripMenuItem.Enabled)
                ' The main window is disposed and started again to act as a second launch. Because
                ' Save cleared firstRun, this start must show no messages and must enable Open at
                ' once.
                My.Forms.formMain.Dispose()
                Assert.Empty(Answering(Sub() StartMain()))
                Assert.True(My.Forms.formMain.OpenToolStripMenuItem.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Settings_ShowsStoredValuesAndSaveStoresEveryField()
        Run(Sub()
                ' Stored values are set before the window opens, so the asserts below show that it
                ' loads them into its controls.
                My.Settings.colorScheme = "Medium"
                My.Settings.numXaxisStart = 50
                My.Settings.chkboxDrawLinearGraph = True
                StartMain().SettingsToolStripMenuItem.PerformClick()
                Pump()
                Dim config = My.Forms.frmAppConfig
                Assert.Equal("Medium", config.colorScheme.Text)
                Assert.Equal(50D, config.numXaxisStart.Value)
                Assert.True(config.chkboxDrawLinearGraph.Checked)

                config.chkboxDefAxisNames.Checked = False
                Assert.False(New My.MySettings().chkboxUseDefaultAxisNames)
                config.Location = New Point(40, 50)
                config.xAxisNameTxt.Text = "Hz"
                config.yAxisLegend.Text = "Volts"
                config.numYaxisStart.Value = -20
                config.btnSave.PerformClick()
                Assert.True(config.IsDisposed)
                ' A new instance reads the stored file, as the next start does.
                Dim stored As New My.MySettings()
                Assert.Equal({"Hz", "Volts"}, {stored.user_xAxisName, stored.yAxisLegend})
                Assert.Equal(-20D, stored.numYaxisStart)
                Assert.Equal(New Point(40, 50), stored.frmAppConfig)
            End Sub)
    End Sub

    <Fact>
    Public Sub Open_DrawsTheFileFromTheWorkingFolder_CancelLeavesNoFile()
        Run(Sub()
                Dim main = StartMain()
                ' The "# level" line yields no point, so only the three numeric lines become
                ' points, kept in file order. The series is named after the file without its
                ' extension, and the title ends with the full file name.
                Assert.Empty(LoadThroughMenu("# level", "20,-3", "1000,0", "20000,-2.5"))
                Assert.EndsWith("response.csv", main.Chart1.Titles(0).Text)
                Assert.Equal("response", main.Chart1.Series(0).Name)
                Assert.Equal({20.0, 1000.0, 20000.0}, main.Chart1.Series(0).Points.Select(Function(p) p.XValue))
                Assert.True(main.Chart1.ChartAreas(0).AxisX.IsLogarithmic)
                Assert.True(main.PrintChartToolStripMenuItem.Enabled)

                ' A second Open is cancelled from inside the dialog handler, which also captures
                ' the dialog so its settings can be checked.
                Dim opened As FileDialog = Nothing
                Answering(Sub() main.OpenToolStripMenuItem.PerformClick(),
                          Sub(dialog, form)
                              opened = CType(dialog, FileDialog)
                              form.DialogResult = DialogResult.Cancel
                          End Sub)
                ' The file dialog must start in WorkingDirectory, and its last filter pattern must
                ' cover both .csv and .txt files.
                Assert.Equal(My.Settings.WorkingDirectory, opened.InitialDirectory)
                Assert.EndsWith("|*.csv;*.txt", opened.Filter)
                ' After a cancel, strFileName is Nothing even though a file was loaded before, so
                ' a cancelled Open leaves no file loaded.
                Assert.Null(strFileName)
            End Sub)
    End Sub

    <Fact>
    Public Sub ShowRawData_ListsTheFile_OrSaysNoFileLoaded()
        Run(Sub()
                Dim main = StartMain()
                LoadThroughMenu("100,1.5", "1000,-2")
                main.ShowRawDataToolStripMenuItem.PerformClick()
                Dim raw = My.Forms.frmNumericChart
                Assert.True(raw.Visible)
                ' Each grid row reads as frequency, a space, then value, with the numbers as
                ' written in the file; "-2" stays "-2", not "-2.0".
                Assert.Equal({"100 1.5", "1000 -2"}, Grid())

                ' Cancelling Open clears the loaded file, so Show Raw Data must then give only the
                ' "No file loaded" message.
                Answering(Sub() main.OpenToolStripMenuItem.PerformClick(), Sub(dialog, form) form.DialogResult = DialogResult.Cancel)
                Assert.Equal({"No file loaded"}, Answering(Sub() main.ShowRawDataToolStripMenuItem.PerformClick()))
            End Sub)
    End Sub

    <Fact>
    Public Sub CopyToClipboard_SaysTheChartIsCopied()
        Run(Sub()
                Dim main = StartMain()
                LoadThroughMenu("100,1.5", "1000,-2")
                Assert.Equal({"Chart copied to clipboard"}, Answering(Sub() main.copyToClipboardToolStripMenuItem.PerformClick()))
            End Sub)
    End Sub

    <Fact>
    Public Sub PrintChart_PrintsOnePageWithTheChartInsideTheMargins()
        Run(Sub()
                Dim main = StartMain()
                LoadThroughMenu("100,1.5", "1000,-2")
                ' PreviewPrintController draws each page to an image instead of a printer. Single
                ' therefore also checks that exactly one page was printed.
                Dim preview As New Printing.PreviewPrintController()
                main.PrintDocument1.PrintController = preview
                Assert.Empty(Answering(Sub() main.PrintChartToolStripMenuItem.PerformClick()))
                ' The page image has one pixel for each hundredth of an inch, as the margins.
                Dim page = CType(preview.GetPreviewPageInfo().Single().Image, Bitmap)
                Dim m = main.PrintDocument1.DefaultPageSettings.Margins
                Dim inside As New Rectangle(m.Left, m.Top, page.Width - m.Left - m.Right, page.Height - m.Top - m.Bottom)
                Dim line = main.Chart1.Series(0).Color
                ' A pixel counts as part of the series line when the summed R, G and B differences
                ' from the line colour are under 160. This lets anti-aliased edges match: for a
                ' line of (255,0,0), a pixel of (200,40,30) differs by 55+40+30=125 and counts.
                Dim drawn = (From x In Enumerable.Range(0, page.Width) From y In Enumerable.Range(0, page.Height)
                             Let c = page.GetPixel(x, y)
                             Where Math.Abs(CInt(c.R) - line.R) + Math.Abs(CInt(c.G) - line.G) + Math.Abs(CInt(c.B) - line.B) < 160
                             Select New Point(x, y)).ToList()
                ' NotEmpty proves that the line was drawn at all; without it, an empty page would
                ' pass the margin check below.
                Assert.NotEmpty(drawn)
                Assert.All(drawn, Sub(p) Assert.True(inside.Contains(p)))
            End Sub)
    End Sub

    <Fact>
    Public Sub ViewHelp_ShowsTheHelpText()
        Run(Sub()
                StartMain().ViewHelpToolStripMenuItem.PerformClick()
                Assert.True(My.Forms.frmHelp.Visible)
                ' The help text must contain the quoted sample "frequency,value", quotation marks
                ' included.
                Assert.Contains("""frequency,value""", My.Forms.frmHelp.txtHelp.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub About_ShowsNameAndVersion()
        Run(Sub()
                StartMain().AboutToolStripMenuItem.PerformClick()
                Assert.True(My.Forms.frmAbout.Visible)
                Assert.Equal(My.Application.Info.ProductName, My.Forms.frmAbout.lblProductName.Text)
                Assert.Equal("Version " & My.Application.Info.Version.ToString(), My.Forms.frmAbout.lblVersion.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheMainWindow()
        Run(Sub()
                Dim main = StartMain()
                main.ExitToolStripMenuItem.PerformClick()
                ' Exit must dispose the main window, not just hide it.
                Assert.True(main.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub ReadLine_ReturnsTheOneBasedLine()
        Run(Sub() Assert.Equal("b", My.Forms.formMain.ReadLine(2, New List(Of String) From {"a", "b", "c"})))
    End Sub

End Class
