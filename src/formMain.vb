Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting

Public Class formMain

    Private PrintPreviewDialog1 As New PrintPreviewDialog

    <System.ComponentModel.Bindable(True)>
    Public Property Interval As Double

    Private Sub formMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.graphtool
        Me.Chart1.Legends(0).Enabled = False ' turn off the legends by default

        ' if no file loaded then disable the menu items
        If String.IsNullOrEmpty(strFileName) Then
            ShowRawDataToolStripMenuItem.Enabled = False
            copyToClipboardToolStripMenuItem.Enabled = False
            PrintChartToolStripMenuItem.Enabled = False
        End If

    End Sub

    Private Sub Chart1_Click(sender As Object, e As EventArgs) Handles Chart1.Click

    End Sub

    Public Function ReadLine(ByVal lineNumber As Integer, ByVal lines As List(Of String)) As String
        ' lineNumber is one-based, so 1 returns lines(0). A value of 0, or one beyond the count,
        ' throws.
        Return lines(lineNumber - 1)
    End Function


    Private Sub forDebugging()
        MsgBox(xAxisName & vbTab & yAxisName)
    End Sub

    ' Load a file into to Chart control
    Private Sub loadFile()

        MyData.getSettings()
        ' The name is cleared before the dialog opens. A cancelled open leaves it empty, and the
        ' raw data and print handlers then refuse to act.
        strFileName = Nothing

        Me.Chart1.Series(0).Points.Clear()
        ' The logarithmic axis and the auto scaling are reset so the previous file's scale does
        ' not carry over to the next one.
        Me.Chart1.ChartAreas(0).AxisX.IsLogarithmic = False
        Me.Chart1.ChartAreas(0).RecalculateAxesScale()
        Me.Chart1.DataSource = ""
        Me.Chart1.Titles.Clear()
        Me.Chart1.ResetAutoValues()

        Dim openFileDialog1 As New OpenFileDialog()
        With openFileDialog1
            .Title = "Open File Dialog"
            .InitialDirectory = My.Settings.WorkingDirectory
            .Filter = "Input files (*.csv, *.txt)|*.csv;*.txt"
            .FilterIndex = 2
            .RestoreDirectory = False ' set this to False otherwise a file can't be loaded multiple times
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                strFileName = .FileName
                copyToClipboardToolStripMenuItem.Enabled = True
                ShowRawDataToolStripMenuItem.Enabled = True
                PrintChartToolStripMenuItem.Enabled = True

                createChart()
            End If
        End With


        ' This runs whether the dialog was accepted or cancelled, and after the chart is built.
        frmNumericChart.DataGridView1.Rows.Clear()
        freq = 0
        dbu = 0

    End Sub


    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click

        loadFile()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Dispose()
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem.Click
        frmAppConfig.Visible = True
    End Sub

    ' Create a Frequecy response chart
    Private Sub createChart()

        graphColorScheme = My.Settings.colorScheme
        usedefaultAxisNames = My.Settings.chkboxUseDefaultAxisNames 'get the saved settings
        ' MyData.readFile is shared with showChartData, which sets these flags the other way. They
        ' must be set before every call.
        drawChart = True
        drawGrid = False
        dataErrorFlag = False ' showChartData's read may have set it; report only this file's errors
        MyData.readFile()
        MyData.graphSetup()

        Me.Refresh()

        If dataErrorFlag = True Then
            MsgBox("Some data was zero or less than zero - errors present", MsgBoxStyle.Critical)
        End If
        ' The flag is cleared after it is reported so the next load starts without errors.
        dataErrorFlag = False

    End Sub


    ' Get the data for the chart. This data is read from the input file.
    Private Sub showChartData()

        drawChart = False
        drawGrid = True
        MyData.readFile()
        frmNumericChart.DataGridView1.ColumnCount = 2
        frmNumericChart.Visible = True
    End Sub


    Private Sub ShowRawDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowRawDataToolStripMenuItem.Click
        If Not String.IsNullOrEmpty(strFileName) Then

            showChartData()

        Else
            MsgBox("No file loaded")
        End If


    End Sub


    Private Sub FileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileToolStripMenuItem.Click

    End Sub

    Private Sub PrintChartToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintChartToolStripMenuItem.Click
        If Not String.IsNullOrEmpty(strFileName) Then

            Try
                Chart1.Printing.PrintDocument = PrintDocument1
                Chart1.Printing.PageSetup()
                Chart1.Printing.Print(True) ' Show the Print Preview screen instead of the Print Setup Dialog Box

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try



        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.Visible = True
    End Sub

    Private Sub ViewHelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewHelpToolStripMenuItem.Click
        frmHelp.Visible = True
    End Sub

    Private Sub formMain_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        firstRun = My.Settings.firstRun

        If firstRun = True Then
            OpenToolStripMenuItem.Enabled = False ' disable the menu until the Settings dialog is closed
            Dim str As String = "This is the first time you have run Graph Tool." & Environment.NewLine &
               "Some defaults have been set." & Environment.NewLine &
               "Please review the settings and change them to" & Environment.NewLine &
               "suit your environment if necessary."
            MsgBox(str, MsgBoxStyle.Information)
            frmAppConfig.Visible = True
        End If

    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Margin bounds come in hundredths of an inch. The page unit is switched to pixels so the
    ''' chart can be drawn at the printer's full resolution.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage

        'Set DPI in graphics object.
        e.Graphics.PageUnit = GraphicsUnit.Pixel

        ' The factor turns hundredths of an inch into printer pixels. At 600 dpi it is 6, so a
        ' 650-wide margin area (6.5 inches) becomes 3900 pixels.
        Dim pixelScaleX As Single = e.Graphics.DpiX / 100.0F
        Dim pixelScaleY As Single = e.Graphics.DpiY / 100.0F

        ' Calculate the bounds for chart rendering.
        Dim renderBoundsWidth As Integer = CInt(e.MarginBounds.Width * pixelScaleX)
        Dim renderBoundsHeight As Integer = CInt(e.MarginBounds.Height * pixelScaleY)

        ' Calculate the chart aspect ratio.
        Dim chartAspectRatio As Single = CSng(Me.Chart1.ClientSize.Width / Me.Chart1.ClientSize.Height)
        ' Calculate the page aspect ratio.
        Dim renderAreaAspect As Double = renderBoundsWidth / renderBoundsHeight

        Dim chartRenderWidth As Integer
        Dim chartRenderHeight As Integer
        Dim renderX, renderY As Integer

        ' If the chart aspect ratio is greater than page aspect ratio,
        ' the actual render area height is determined by the render area width.
        If chartAspectRatio > renderAreaAspect Then
            ' The width fills the page and the height follows the ratio. A 1281x568 chart (ratio
            ' about 2.26) in a 3900x5400 area gets a height of about 1729 and sits about 1835
            ' pixels below the top margin.
            chartRenderWidth = renderBoundsWidth
            chartRenderHeight = CInt(chartRenderWidth / chartAspectRatio)
            renderY = e.MarginBounds.Top * pixelScaleY + CInt(renderBoundsHeight / 2 - chartRenderHeight / 2)
            renderX = e.MarginBounds.Left * pixelScaleX
        Else
            ' If the chart aspect ratio is less than page aspect ratio,
            ' the actual render area width is determined by the render area height.
            chartRenderHeight = renderBoundsHeight
            ' The height fills the page and the width follows the ratio. The chart is centred
            ' horizontally within the margins.
            chartRenderWidth = CInt(chartRenderHeight * chartAspectRatio)

            renderY = e.MarginBounds.Top * pixelScaleY
            renderX = e.MarginBounds.Left * pixelScaleX + CInt(renderBoundsWidth / 2 - chartRenderWidth / 2)
        End If

        Dim chartImage As MemoryStream = Nothing
        ' Save the chart as metafile.
        Using chartMetafile As New MemoryStream()
            ' EMF is a vector format, so it scales to the printer's resolution without pixelation.
            Chart1.SaveImage(chartMetafile, ChartImageFormat.Emf)

            ' After SaveImage the stream's position is at its end. Wrapping its buffer in a new
            ' stream lets the Metafile read from position 0.
            chartImage = New MemoryStream(chartMetafile.GetBuffer())
            Using metafile As New Metafile(chartImage)
                e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                e.Graphics.DrawImage(metafile, renderX, renderY, chartRenderWidth, chartRenderHeight)
            End Using
        End Using
    End Sub

    Private Sub copyToClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles copyToClipboardToolStripMenuItem.Click
        ' Put the chart in the clipboard as a bitmap
        Dim ms As New System.IO.MemoryStream
        Chart1.SaveImage(ms, ImageFormat.Png)
        ' ms is left open because a Bitmap built from a stream needs that stream for as long as
        ' the bitmap exists.
        Dim bm As New Bitmap(ms)
        Clipboard.SetDataObject(bm)
        MsgBox("Chart copied to clipboard")

    End Sub
End Class
