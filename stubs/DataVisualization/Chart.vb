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
                    Draw(New Painter(g), Size)
                End Using
                picture.Save(stream, format)
            End Using
        End Sub

        ''' <summary>Writes the chart's picture as an EMF of the chart's size in pixels.</summary>
        Public Sub SaveImage(stream As Stream, format As ChartImageFormat)
            Using painter As New EmfPainter(Size)
                Draw(painter, Size)
                painter.Save(stream)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(New Painter(e.Graphics), ClientSize)
        End Sub

        Private Sub Draw(g As Painter, size As Size)
            g.Fill(BackColor, New Rectangle(Point.Empty, size))
            Dim top = 4
            For Each title In Titles
                Dim textSize = g.Measure(title.Text, title.Font)
                g.Text(title.Text, title.Font, title.ForeColor, (size.Width - textSize.Width) / 2, top)
                top += CInt(textSize.Height) + 2
            Next
            If ChartAreas.Count = 0 Then Return
            Dim area = ChartAreas(0)
            Dim plot As New Rectangle(90, top + 10, size.Width - 110, size.Height - top - 70)
            If plot.Width <= 0 OrElse plot.Height <= 0 Then Return
            Dim drawn = Series.Where(Function(s) s.ChartArea Is Nothing OrElse s.ChartArea = area.Name).ToList()
            area.AxisX.Fit(drawn.SelectMany(Function(s) s.Points).Select(Function(p) p.XValue))
            area.AxisY.Fit(drawn.SelectMany(Function(s) s.Points).Select(Function(p) p.YValues(0)))
            g.Fill(area.BackColor, plot)

            DrawAxis(g, area.AxisX, plot, True)
            DrawAxis(g, area.AxisY, plot, False)

            For Each s In drawn
                Dim line = s.Points.Select(Function(p) ToPixel(area, plot, p.XValue, p.YValues(0))).
                    Where(Function(p) Not Single.IsNaN(p.X) AndAlso Not Single.IsNaN(p.Y) AndAlso
                                       Not Single.IsInfinity(p.X) AndAlso Not Single.IsInfinity(p.Y)).ToArray()
                If line.Length > 1 Then g.Lines(If(s.Color.IsEmpty, ForeColor, s.Color), s.BorderWidth, line, plot)
            Next

            For Each legend In Legends.Where(Function(l) l.Enabled)
                DrawLegend(g, legend, drawn.Where(Function(s) s.Legend Is Nothing OrElse s.Legend = legend.Name), plot)
            Next
        End Sub

        Private Shared Function ToPixel(area As ChartArea, plot As Rectangle, x As Double, y As Double) As PointF
            Return New PointF(CSng(plot.Left + area.AxisX.Fraction(x) * plot.Width),
                              CSng(plot.Bottom - area.AxisY.Fraction(y) * plot.Height))
        End Function

        ''' <summary>Grid lines, tick marks, labels, axis line and title of one axis.</summary>
        Private Shared Sub DrawAxis(g As Painter, axis As Axis, plot As Rectangle, horizontal As Boolean)
            Dim at = Function(v As Double) CSng(If(horizontal, plot.Left + axis.Fraction(v) * plot.Width,
                                                                plot.Bottom - axis.Fraction(v) * plot.Height))
            Dim across = Sub(color As Color, v As Double, length As Single)
                             Dim p = at(v)
                             If horizontal Then g.Line(color, 1, p, plot.Bottom, p, plot.Bottom - length) Else g.Line(color, 1, plot.Left, p, plot.Left + length, p)
                         End Sub
            Dim full = CSng(If(horizontal, plot.Height, plot.Width))
            Dim major = axis.Lines(axis.MajorGrid.Interval, False)
            For Each grid In {axis.MinorGrid, axis.MajorGrid}.Where(Function(gr) gr.Enabled)
                For Each v In If(grid Is axis.MajorGrid, major, axis.Lines(grid.Interval, True))
                    across(grid.LineColor, v, full)
                Next
            Next
            If axis.MajorTickMark.Enabled AndAlso axis.MajorTickMark.TickMarkStyle <> TickMarkStyle.None Then
                For Each v In major
                    across(axis.MajorTickMark.LineColor, v, -5)
                Next
            End If
            If axis.LineWidth > 0 Then
                If horizontal Then g.Line(axis.LineColor, axis.LineWidth, plot.Left, plot.Bottom, plot.Right, plot.Bottom) Else g.Line(axis.LineColor, axis.LineWidth, plot.Left, plot.Top, plot.Left, plot.Bottom)
            End If

            Dim labelInterval = If(axis.LabelStyle.Interval > 0, axis.LabelStyle.Interval, axis.MajorGrid.Interval)
            For Each v In axis.Lines(labelInterval, False)
                Dim text = v.ToString(axis.LabelStyle.Format)
                Dim textSize = g.Measure(text, axis.LabelStyle.Font)
                If horizontal Then
                    g.Text(text, axis.LabelStyle.Font, axis.LabelStyle.ForeColor, at(v) - textSize.Width / 2, plot.Bottom + 6)
                Else
                    g.Text(text, axis.LabelStyle.Font, axis.LabelStyle.ForeColor, plot.Left - textSize.Width - 6, at(v) - textSize.Height / 2)
                End If
            Next

            Dim titleSize = g.Measure(axis.Title, axis.TitleFont)
            If horizontal Then
                g.Text(axis.Title, axis.TitleFont, axis.TitleForeColor, plot.Left + (plot.Width - titleSize.Width) / 2, plot.Bottom + 30)
            ElseIf axis.TextOrientation = TextOrientation.Rotated270 Then
                g.Text(axis.Title, axis.TitleFont, axis.TitleForeColor, 8, plot.Top + (plot.Height + titleSize.Width) / 2, True)
            Else
                g.Text(axis.Title, axis.TitleFont, axis.TitleForeColor, 4, plot.Top + (plot.Height - titleSize.Height) / 2)
            End If
        End Sub

        ''' <summary>The legend in the chart area's top right corner: a line in each series' colour and its name.</summary>
        Private Sub DrawLegend(g As Painter, legend As Legend, entries As IEnumerable(Of Series), plot As Rectangle)
            Dim height = legend.Font.GetHeight(g.Graphics) + 4
            Dim width = entries.Select(Function(s) g.Measure(s.Name, legend.Font).Width).DefaultIfEmpty(0).Max() + 40
            Dim box As New RectangleF(plot.Right - width - 6, plot.Top + 6, width, height * entries.Count())
            g.Fill(legend.BackColor, box)
            Dim y = box.Top
            For Each s In entries
                g.Line(If(s.Color.IsEmpty, ForeColor, s.Color), s.BorderWidth, box.Left + 4, y + height / 2, box.Left + 30, y + height / 2)
                g.Text(s.Name, legend.Font, legend.ForeColor, box.Left + 34, y + 2)
                y += height
            Next
        End Sub

        ''' <summary>What the chart is drawn with: a Graphics, for the screen and for bitmaps.</summary>
        Private Class Painter
            Public ReadOnly Property Graphics As Graphics

            Public Sub New(g As Graphics)
                Graphics = g
                g.SmoothingMode = SmoothingMode.AntiAlias
            End Sub

            Public Function Measure(text As String, font As Font) As SizeF
                Return Graphics.MeasureString(text, font)
            End Function

            Public Overridable Sub Fill(color As Color, area As RectangleF)
                If color.A = 0 Then Return
                Using brush As New SolidBrush(color)
                    Graphics.FillRectangle(brush, area)
                End Using
            End Sub

            Public Overridable Sub Line(color As Color, width As Single, x1 As Single, y1 As Single, x2 As Single, y2 As Single)
                Using pen As New Pen(color, width)
                    Graphics.DrawLine(pen, x1, y1, x2, y2)
                End Using
            End Sub

            ''' <summary>A line through the points, cut off at the edges of clip.</summary>
            Public Overridable Sub Lines(color As Color, width As Single, points As PointF(), clip As Rectangle)
                Dim previous = Graphics.Clip
                Graphics.SetClip(clip)
                Using pen As New Pen(color, width)
                    Graphics.DrawLines(pen, points)
                End Using
                Graphics.Clip = previous
            End Sub

            ''' <summary>The text with its top left corner at x,y; turned by 270 degrees about that corner when rotated.</summary>
            Public Overridable Sub Text(text As String, font As Font, color As Color, x As Single, y As Single, Optional rotated As Boolean = False)
                Dim state = Graphics.Save()
                Graphics.TranslateTransform(x, y)
                If rotated Then Graphics.RotateTransform(270)
                Using brush As New SolidBrush(color)
                    Graphics.DrawString(text, font, brush, 0, 0)
                End Using
                Graphics.Restore(state)
            End Sub
        End Class

        ''' <summary>
        ''' Writes what the chart draws as the EMF records that Mono's GDI+ plays back: each line as
        ''' a pen from EMR_EXTCREATEPEN with its own EMR_MOVETOEX and EMR_LINETO, each background and
        ''' each text (as its outline) as a path filled with a solid brush. Mono plays no clipping
        ''' records, so the series line is cut off here. Text is measured at 96 dpi.
        ''' </summary>
        Private Class EmfPainter
            Inherits Painter
            Implements IDisposable

            Private Const PenObject = 1, BrushObject = 2
            Private ReadOnly size As Size
            Private ReadOnly records As New BinaryWriter(New MemoryStream)
            Private count As Integer

            Public Sub New(size As Size)
                MyBase.New(Graphics.FromImage(New Bitmap(1, 1)))
                Me.size = size
            End Sub

            Private Sub Record(type As Integer, ParamArray values As Integer())
                records.Write(type) : records.Write(8 + 4 * values.Length)
                For Each v In values
                    records.Write(v)
                Next
                count += 1
            End Sub

            Private Shared Function ColorRef(color As Color) As Integer
                Return color.R Or CInt(color.G) << 8 Or CInt(color.B) << 16
            End Function

            Public Overrides Sub Fill(color As Color, area As RectangleF)
                Using path As New GraphicsPath
                    path.AddRectangle(area)
                    FillPath(color, path)
                End Using
            End Sub

            Public Overrides Sub Line(color As Color, width As Single, x1 As Single, y1 As Single, x2 As Single, y2 As Single)
                If color.A = 0 Then Return
                ' EMR_EXTCREATEPEN: a solid geometric pen with no brush bitmap (its offsets point at
                ' the record's end); then select, move, line and delete.
                Record(95, PenObject, 52, 0, 52, 0, &H10000, CInt(Math.Max(1, width)), 0, ColorRef(color), 0, 0)
                Record(37, PenObject)
                Record(27, CInt(x1), CInt(y1))
                Record(54, CInt(x2), CInt(y2))
                Record(40, PenObject)
            End Sub

            Public Overrides Sub Lines(color As Color, width As Single, points As PointF(), clip As Rectangle)
                For i = 1 To points.Length - 1
                    ' Liang-Barsky: the part of the segment, from t0 to t1, that lies inside clip.
                    Dim a = points(i - 1), dx = points(i).X - a.X, dy = points(i).Y - a.Y
                    Dim t0 = 0.0F, t1 = 1.0F
                    For Each edge In {({-dx, a.X - clip.Left}), ({dx, clip.Right - a.X}), ({-dy, a.Y - clip.Top}), ({dy, clip.Bottom - a.Y})}
                        If edge(0) = 0 Then
                            If edge(1) < 0 Then t0 = 2
                        ElseIf edge(0) < 0 Then
                            t0 = Math.Max(t0, edge(1) / edge(0))
                        Else
                            t1 = Math.Min(t1, edge(1) / edge(0))
                        End If
                    Next
                    If t0 <= t1 Then Line(color, width, a.X + t0 * dx, a.Y + t0 * dy, a.X + t1 * dx, a.Y + t1 * dy)
                Next
            End Sub

            Public Overrides Sub Text(text As String, font As Font, color As Color, x As Single, y As Single, Optional rotated As Boolean = False)
                Using path As New GraphicsPath, place As New Matrix
                    path.AddString(text, font.FontFamily, font.Style, font.SizeInPoints * 96 / 72, PointF.Empty, StringFormat.GenericDefault)
                    place.Translate(x, y)
                    If rotated Then place.Rotate(270)
                    path.Transform(place)
                    FillPath(color, path)
                End Using
            End Sub

            ''' <summary>
            ''' A path filled with a solid brush: EMR_CREATEBRUSHINDIRECT, select, EMR_BEGINPATH,
            ''' the figures, EMR_ENDPATH, EMR_FILLPATH and delete.
            ''' </summary>
            Private Sub FillPath(color As Color, path As GraphicsPath)
                If color.A = 0 OrElse path.PointCount = 0 Then Return
                Dim points = path.PathPoints, types = path.PathTypes
                Dim xy = Function(p As PointF) (CInt(p.X) And &HFFFF) Or CInt(p.Y) << 16
                Record(39, BrushObject, 0, ColorRef(color), 0)
                Record(37, BrushObject)
                Record(59)
                Dim i = 0
                While i < points.Length
                    Select Case types(i) And 7
                        Case 0 : Record(27, CInt(points(i).X), CInt(points(i).Y))
                        Case 1 : Record(54, CInt(points(i).X), CInt(points(i).Y))
                        Case Else
                            ' EMR_POLYBEZIERTO16 with one curve: bounds, three points of two shorts.
                            Record(88, 0, 0, size.Width, size.Height, 3, xy(points(i)), xy(points(i + 1)), xy(points(i + 2)))
                            i += 2
                    End Select
                    If (types(i) And &H80) <> 0 Then Record(61)
                    i += 1
                End While
                Record(60)
                Record(62, 0, 0, size.Width, size.Height)
                Record(40, BrushObject)
            End Sub

            ''' <summary>
            ''' The header (bounds in pixels, reference device at 96 dpi), the records and the end
            ''' record. The header has no extensions: Mono's GDI+ misreads the records after them.
            ''' </summary>
            Public Sub Save(stream As Stream)
                Const headerSize = 88, endSize = 20
                Dim body = CType(records.BaseStream, MemoryStream)
                Dim w As New BinaryWriter(stream)
                w.Write(1) : w.Write(headerSize)
                For Each v In {0, 0, size.Width - 1, size.Height - 1, 0, 0, CInt(size.Width * 2540 / 96), CInt(size.Height * 2540 / 96)}
                    w.Write(v)
                Next
                w.Write(&H464D4520) : w.Write(&H10000) : w.Write(CInt(headerSize + body.Length + endSize)) : w.Write(count + 2)
                w.Write(CShort(BrushObject + 1)) : w.Write(CShort(0))
                ' No description or palette; a reference device of 1024x768 pixels, 271x203 mm.
                For Each v In {0, 0, 0, 1024, 768, 271, 203}
                    w.Write(v)
                Next
                w.Flush()
                body.WriteTo(stream)
                ' End of file record.
                For Each v In {14, endSize, 0, 16, endSize}
                    w.Write(v)
                Next
                w.Flush()
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Graphics.Dispose()
                records.Dispose()
            End Sub
        End Class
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
