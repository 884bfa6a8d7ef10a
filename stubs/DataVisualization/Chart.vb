' Stand-in for the framework's Chart control (System.Windows.Forms.DataVisualization.Charting),
' which no registry here serves: a control that draws each series of its first chart area as a
' line, with axes, grid, titles and legend, saves that picture and prints a document.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New NamedCollection(Of ChartArea)
        Public ReadOnly Property Series As New NamedCollection(Of Series)
        Public ReadOnly Property Legends As New NamedCollection(Of Legend)
        Public ReadOnly Property Titles As New TitleCollection
        Public ReadOnly Property Printing As New PrintingManager
        Public Property Palette As ChartColorPalette
        Public Property SuppressExceptions As Boolean
        Public Property DataSource As Object
        Public Property BackImageTransparentColor As Color

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' Axis limits left automatic are worked out at each drawing, so none are kept to reset.
        Public Sub ResetAutoValues()
        End Sub

        ''' <summary>Draws the chart into a bitmap of its size and saves it in the given format.</summary>
        Public Sub SaveImage(stream As Stream, format As ImageFormat)
            Using picture As New Bitmap(Width, Height)
                Using g = Graphics.FromImage(picture)
                    Draw(g, Size)
                End Using
                picture.Save(stream, format)
            End Using
        End Sub

        ''' <summary>
        ''' Writes an EMF picture frame of the chart's size: a header record and an end record. Mono's
        ''' GDI+ can neither record nor play back EMF drawing, so the chart's picture is left out.
        ''' </summary>
        Public Sub SaveImage(stream As Stream, format As ChartImageFormat)
            Const headerSize = 108, endSize = 20
            Dim w As New BinaryWriter(stream)
            ' Header: bounds in pixels, frame in hundredths of a millimetre at 96 dpi.
            w.Write(1) : w.Write(headerSize)
            For Each v In {0, 0, Width - 1, Height - 1, 0, 0, CInt(Width * 2540 / 96), CInt(Height * 2540 / 96)}
                w.Write(v)
            Next
            w.Write(&H464D4520) : w.Write(&H10000) : w.Write(headerSize + endSize) : w.Write(2)
            w.Write(CShort(1)) : w.Write(CShort(0))
            ' No description or palette; a reference device of 1024x768 pixels, 271x203 mm.
            For Each v In {0, 0, 0, 1024, 768, 271, 203, 0, 0, 0, 271000, 203000}
                w.Write(v)
            Next
            ' End of file record.
            For Each v In {14, endSize, 0, 16, endSize}
                w.Write(v)
            Next
            w.Flush()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics, ClientSize)
        End Sub

        Private Sub Draw(g As Graphics, size As Size)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Fill(g, BackColor, New Rectangle(Point.Empty, size))
            Dim top = 4
            For Each title In Titles
                Dim textSize = g.MeasureString(title.Text, title.Font)
                DrawText(g, title.Text, title.Font, title.ForeColor, (size.Width - textSize.Width) / 2, top)
                top += CInt(textSize.Height) + 2
            Next
            If ChartAreas.Count = 0 Then Return
            Dim area = ChartAreas(0)
            Dim plot As New Rectangle(90, top + 10, size.Width - 110, size.Height - top - 70)
            If plot.Width <= 0 OrElse plot.Height <= 0 Then Return
            Dim drawn = Series.Where(Function(s) s.ChartArea Is Nothing OrElse s.ChartArea = area.Name).ToList()
            area.AxisX.Fit(drawn.SelectMany(Function(s) s.Points).Select(Function(p) p.XValue))
            area.AxisY.Fit(drawn.SelectMany(Function(s) s.Points).Select(Function(p) p.YValues(0)))
            Fill(g, area.BackColor, plot)

            DrawAxis(g, area.AxisX, plot, True)
            DrawAxis(g, area.AxisY, plot, False)

            Dim clip = g.Clip
            g.SetClip(plot)
            For Each s In drawn
                Dim line = s.Points.Select(Function(p) ToPixel(area, plot, p.XValue, p.YValues(0))).
                    Where(Function(p) Not Single.IsNaN(p.X) AndAlso Not Single.IsNaN(p.Y) AndAlso
                                       Not Single.IsInfinity(p.X) AndAlso Not Single.IsInfinity(p.Y)).ToArray()
                If line.Length > 1 Then
                    Using pen As New Pen(If(s.Color.IsEmpty, ForeColor, s.Color), s.BorderWidth)
                        g.DrawLines(pen, line)
                    End Using
                End If
            Next
            g.Clip = clip

            For Each legend In Legends.Where(Function(l) l.Enabled)
                DrawLegend(g, legend, drawn.Where(Function(s) s.Legend Is Nothing OrElse s.Legend = legend.Name), plot)
            Next
        End Sub

        Private Shared Function ToPixel(area As ChartArea, plot As Rectangle, x As Double, y As Double) As PointF
            Return New PointF(CSng(plot.Left + area.AxisX.Fraction(x) * plot.Width),
                              CSng(plot.Bottom - area.AxisY.Fraction(y) * plot.Height))
        End Function

        ''' <summary>Grid lines, tick marks, labels, axis line and title of one axis.</summary>
        Private Shared Sub DrawAxis(g As Graphics, axis As Axis, plot As Rectangle, horizontal As Boolean)
            Dim at = Function(v As Double) CSng(If(horizontal, plot.Left + axis.Fraction(v) * plot.Width,
                                                                plot.Bottom - axis.Fraction(v) * plot.Height))
            Dim across = Sub(pen As Pen, v As Double, length As Single)
                             Dim p = at(v)
                             If horizontal Then g.DrawLine(pen, p, plot.Bottom, p, plot.Bottom - length) Else g.DrawLine(pen, plot.Left, p, plot.Left + length, p)
                         End Sub
            Dim full = CSng(If(horizontal, plot.Height, plot.Width))
            Dim major = axis.Lines(axis.MajorGrid.Interval, False)
            For Each grid In {axis.MinorGrid, axis.MajorGrid}.Where(Function(gr) gr.Enabled)
                Using pen As New Pen(grid.LineColor)
                    For Each v In If(grid Is axis.MajorGrid, major, axis.Lines(grid.Interval, True))
                        across(pen, v, full)
                    Next
                End Using
            Next
            If axis.MajorTickMark.Enabled AndAlso axis.MajorTickMark.TickMarkStyle <> TickMarkStyle.None Then
                Using pen As New Pen(axis.MajorTickMark.LineColor)
                    For Each v In major
                        across(pen, v, -5)
                    Next
                End Using
            End If
            If axis.LineWidth > 0 Then
                Using pen As New Pen(axis.LineColor, axis.LineWidth)
                    If horizontal Then g.DrawLine(pen, plot.Left, plot.Bottom, plot.Right, plot.Bottom) Else g.DrawLine(pen, plot.Left, plot.Top, plot.Left, plot.Bottom)
                End Using
            End If

            Dim labelInterval = If(axis.LabelStyle.Interval > 0, axis.LabelStyle.Interval, axis.MajorGrid.Interval)
            For Each v In axis.Lines(labelInterval, False)
                Dim text = v.ToString(axis.LabelStyle.Format)
                Dim textSize = g.MeasureString(text, axis.LabelStyle.Font)
                If horizontal Then
                    DrawText(g, text, axis.LabelStyle.Font, axis.LabelStyle.ForeColor, at(v) - textSize.Width / 2, plot.Bottom + 6)
                Else
                    DrawText(g, text, axis.LabelStyle.Font, axis.LabelStyle.ForeColor, plot.Left - textSize.Width - 6, at(v) - textSize.Height / 2)
                End If
            Next

            Dim titleSize = g.MeasureString(axis.Title, axis.TitleFont)
            If horizontal Then
                DrawText(g, axis.Title, axis.TitleFont, axis.TitleForeColor, plot.Left + (plot.Width - titleSize.Width) / 2, plot.Bottom + 30)
            ElseIf axis.TextOrientation = TextOrientation.Rotated270 Then
                Dim state = g.Save()
                g.TranslateTransform(8, plot.Top + (plot.Height + titleSize.Width) / 2)
                g.RotateTransform(270)
                DrawText(g, axis.Title, axis.TitleFont, axis.TitleForeColor, 0, 0)
                g.Restore(state)
            Else
                DrawText(g, axis.Title, axis.TitleFont, axis.TitleForeColor, 4, plot.Top + (plot.Height - titleSize.Height) / 2)
            End If
        End Sub

        ''' <summary>The legend in the chart area's top right corner: a line in each series' colour and its name.</summary>
        Private Sub DrawLegend(g As Graphics, legend As Legend, entries As IEnumerable(Of Series), plot As Rectangle)
            Dim height = legend.Font.GetHeight(g) + 4
            Dim width = entries.Select(Function(s) g.MeasureString(s.Name, legend.Font).Width).DefaultIfEmpty(0).Max() + 40
            Dim box As New RectangleF(plot.Right - width - 6, plot.Top + 6, width, height * entries.Count())
            Fill(g, legend.BackColor, Rectangle.Round(box))
            Dim y = box.Top
            For Each s In entries
                Using pen As New Pen(If(s.Color.IsEmpty, ForeColor, s.Color), s.BorderWidth)
                    g.DrawLine(pen, box.Left + 4, y + height / 2, box.Left + 30, y + height / 2)
                End Using
                DrawText(g, s.Name, legend.Font, legend.ForeColor, box.Left + 34, y + 2)
                y += height
            Next
        End Sub

        Private Shared Sub Fill(g As Graphics, color As Color, area As Rectangle)
            If color.A = 0 Then Return
            Using brush As New SolidBrush(color)
                g.FillRectangle(brush, area)
            End Using
        End Sub

        Private Shared Sub DrawText(g As Graphics, text As String, font As Font, color As Color, x As Single, y As Single)
            Using brush As New SolidBrush(color)
                g.DrawString(text, font, brush, x, y)
            End Using
        End Sub
    End Class

    ''' <summary>Shows the page setup and print dialogs for PrintDocument and prints it.</summary>
    Public Class PrintingManager
        Public Property PrintDocument As PrintDocument

        Public Sub PageSetup()
            Using dialog As New PageSetupDialog With {.Document = PrintDocument}
                dialog.ShowDialog()
            End Using
        End Sub

        Public Sub Print(showPrintDialog As Boolean)
            If showPrintDialog Then
                Using dialog As New PrintDialog With {.Document = PrintDocument}
                    If dialog.ShowDialog() <> DialogResult.OK Then Return
                End Using
            End If
            PrintDocument.Print()
        End Sub
    End Class

End Namespace
