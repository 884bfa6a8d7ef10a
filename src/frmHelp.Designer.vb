<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmHelp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtHelp = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtHelp
        '
        Me.txtHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHelp.Multiline = True
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.ReadOnly = True
        Me.txtHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHelp.TabIndex = 0
        Me.txtHelp.Text = String.Join(System.Environment.NewLine, {
            "Graph Tool draws a measurement file as a frequency response chart.",
            "",
            "INPUT FILE",
            "A text file (*.csv or *.txt) with one ""frequency,value"" pair per line, for example",
            "    1000,0.775",
            "A # or * in the first column marks a comment line; blank lines are skipped.",
            "The value is rms (volts) or dB, as the Settings window's input data format says.",
            "rms values can be converted to dBu; an rms value of zero or below is raised to 0.1 V",
            "and a message says that errors are present.",
            "",
            "FILE MENU",
            "Open - choose a file in the working folder and draw it.",
            "Settings - open the Configuration window.",
            "Show raw data - the frequency and value of each line in a table.",
            "Copy to clipboard - the chart as a picture on the clipboard.",
            "Print Chart - page setup, then the print dialog, then one page with the chart.",
            "Exit - close Graph Tool.",
            "",
            "SETTINGS WINDOW",
            "File path: use MyDocuments, or File > Select Working Folder... to pick another folder.",
            "Graph properties: default or own axis names, linear or logarithmic X axis, input data",
            "format (rms or dB), conversion of rms data to dB, automatic axis range or the start and",
            "end values given, the units of the Y axis and the colour scheme (Light, Medium, Dark).",
            "Check boxes are saved at once; Save settings stores the rest and closes the window."})
        '
        'frmHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 420)
        Me.Controls.Add(Me.txtHelp)
        Me.Name = "frmHelp"
        Me.Text = "Help"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtHelp As System.Windows.Forms.TextBox
End Class
