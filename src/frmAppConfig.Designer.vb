<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAppConfig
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtWrkFolder = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.colorScheme = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkboxDrawLinearGraph = New System.Windows.Forms.CheckBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectWorkingFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.chkboxUseMyDocuments = New System.Windows.Forms.CheckBox()
        Me.yAxisLegend = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkboxDefAxisNames = New System.Windows.Forms.CheckBox()
        Me.xAxisNameTxt = New System.Windows.Forms.TextBox()
        Me.yAxisNameTxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.numYaxisEnd = New System.Windows.Forms.NumericUpDown()
        Me.numYaxisStart = New System.Windows.Forms.NumericUpDown()
        Me.numXaxisEnd = New System.Windows.Forms.NumericUpDown()
        Me.numXaxisStart = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkboxAxisAutoRange = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkboxConvertToDb = New System.Windows.Forms.CheckBox()
        Me.inputDataFormat = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.numYaxisEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numYaxisStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numXaxisEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numXaxisStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(316, 20)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 27)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtWrkFolder
        '
        Me.txtWrkFolder.BackColor = System.Drawing.SystemColors.Info
        Me.txtWrkFolder.Location = New System.Drawing.Point(99, 25)
        Me.txtWrkFolder.Name = "txtWrkFolder"
        Me.txtWrkFolder.ReadOnly = True
        Me.txtWrkFolder.Size = New System.Drawing.Size(466, 21)
        Me.txtWrkFolder.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Default Folder*"
        '
        'colorScheme
        '
        Me.colorScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.colorScheme.FormattingEnabled = True
        Me.colorScheme.Items.AddRange(New Object() {"Light", "Medium", "Dark"})
        Me.colorScheme.Location = New System.Drawing.Point(378, 155)
        Me.colorScheme.Name = "colorScheme"
        Me.colorScheme.Size = New System.Drawing.Size(162, 21)
        Me.colorScheme.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(379, 139)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(139, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Select Graph Colour Scheme"
        '
        'chkboxDrawLinearGraph
        '
        Me.chkboxDrawLinearGraph.AutoSize = True
        Me.chkboxDrawLinearGraph.Location = New System.Drawing.Point(416, 62)
        Me.chkboxDrawLinearGraph.Name = "chkboxDrawLinearGraph"
        Me.chkboxDrawLinearGraph.Size = New System.Drawing.Size(110, 17)
        Me.chkboxDrawLinearGraph.TabIndex = 15
        Me.chkboxDrawLinearGraph.Text = "Draw linear graph"
        Me.chkboxDrawLinearGraph.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(599, 24)
        Me.MenuStrip1.TabIndex = 16
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectWorkingFolderToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'SelectWorkingFolderToolStripMenuItem
        '
        Me.SelectWorkingFolderToolStripMenuItem.Name = "SelectWorkingFolderToolStripMenuItem"
        Me.SelectWorkingFolderToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.SelectWorkingFolderToolStripMenuItem.Text = "Select Working Folder..."
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'chkboxUseMyDocuments
        '
        Me.chkboxUseMyDocuments.AutoSize = True
        Me.chkboxUseMyDocuments.Location = New System.Drawing.Point(17, 68)
        Me.chkboxUseMyDocuments.Name = "chkboxUseMyDocuments"
        Me.chkboxUseMyDocuments.Size = New System.Drawing.Size(114, 17)
        Me.chkboxUseMyDocuments.TabIndex = 18
        Me.chkboxUseMyDocuments.Text = "Use MyDocuments"
        Me.chkboxUseMyDocuments.UseVisualStyleBackColor = True
        '
        'yAxisLegend
        '
        Me.yAxisLegend.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.yAxisLegend.FormattingEnabled = True
        Me.yAxisLegend.Items.AddRange(New Object() {"dBu", "Volts"})
        Me.yAxisLegend.Location = New System.Drawing.Point(33, 155)
        Me.yAxisLegend.Name = "yAxisLegend"
        Me.yAxisLegend.Size = New System.Drawing.Size(154, 21)
        Me.yAxisLegend.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(34, 138)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Select Graph Units (yAxis)"
        '
        'chkboxDefAxisNames
        '
        Me.chkboxDefAxisNames.AutoSize = True
        Me.chkboxDefAxisNames.Location = New System.Drawing.Point(416, 40)
        Me.chkboxDefAxisNames.Name = "chkboxDefAxisNames"
        Me.chkboxDefAxisNames.Size = New System.Drawing.Size(135, 17)
        Me.chkboxDefAxisNames.TabIndex = 22
        Me.chkboxDefAxisNames.Text = "Use default axis names"
        Me.chkboxDefAxisNames.UseVisualStyleBackColor = True
        '
        'xAxisNameTxt
        '
        Me.xAxisNameTxt.Location = New System.Drawing.Point(36, 43)
        Me.xAxisNameTxt.Name = "xAxisNameTxt"
        Me.xAxisNameTxt.Size = New System.Drawing.Size(151, 21)
        Me.xAxisNameTxt.TabIndex = 24
        '
        'yAxisNameTxt
        '
        Me.yAxisNameTxt.Location = New System.Drawing.Point(33, 96)
        Me.yAxisNameTxt.Name = "yAxisNameTxt"
        Me.yAxisNameTxt.Size = New System.Drawing.Size(154, 21)
        Me.yAxisNameTxt.TabIndex = 25
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(33, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "xAxis Name"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(33, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "yAxis Name"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(208, 20)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(87, 27)
        Me.btnSave.TabIndex = 29
        Me.btnSave.Text = "Save settings"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.numYaxisEnd)
        Me.GroupBox2.Controls.Add(Me.numYaxisStart)
        Me.GroupBox2.Controls.Add(Me.numXaxisEnd)
        Me.GroupBox2.Controls.Add(Me.numXaxisStart)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.chkboxAxisAutoRange)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.colorScheme)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.chkboxConvertToDb)
        Me.GroupBox2.Controls.Add(Me.inputDataFormat)
        Me.GroupBox2.Controls.Add(Me.chkboxDefAxisNames)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.yAxisLegend)
        Me.GroupBox2.Controls.Add(Me.chkboxDrawLinearGraph)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.xAxisNameTxt)
        Me.GroupBox2.Controls.Add(Me.yAxisNameTxt)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 131)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(574, 214)
        Me.GroupBox2.TabIndex = 32
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Graph properties"
        '
        'numYaxisEnd
        '
        Me.numYaxisEnd.DecimalPlaces = 2
        Me.numYaxisEnd.Location = New System.Drawing.Point(301, 96)
        Me.numYaxisEnd.Maximum = New Decimal(New Integer() {140, 0, 0, 0})
        Me.numYaxisEnd.Minimum = New Decimal(New Integer() {140, 0, 0, -2147483648})
        Me.numYaxisEnd.Name = "numYaxisEnd"
        Me.numYaxisEnd.Size = New System.Drawing.Size(91, 21)
        Me.numYaxisEnd.TabIndex = 43
        Me.numYaxisEnd.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'numYaxisStart
        '
        Me.numYaxisStart.DecimalPlaces = 2
        Me.numYaxisStart.Location = New System.Drawing.Point(206, 97)
        Me.numYaxisStart.Maximum = New Decimal(New Integer() {140, 0, 0, 0})
        Me.numYaxisStart.Minimum = New Decimal(New Integer() {140, 0, 0, -2147483648})
        Me.numYaxisStart.Name = "numYaxisStart"
        Me.numYaxisStart.Size = New System.Drawing.Size(89, 21)
        Me.numYaxisStart.TabIndex = 42
        Me.numYaxisStart.Value = New Decimal(New Integer() {6, 0, 0, -2147483648})
        '
        'numXaxisEnd
        '
        Me.numXaxisEnd.DecimalPlaces = 2
        Me.numXaxisEnd.Location = New System.Drawing.Point(301, 44)
        Me.numXaxisEnd.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.numXaxisEnd.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numXaxisEnd.Name = "numXaxisEnd"
        Me.numXaxisEnd.Size = New System.Drawing.Size(91, 21)
        Me.numXaxisEnd.TabIndex = 41
        Me.numXaxisEnd.Value = New Decimal(New Integer() {1000000, 0, 0, 0})
        '
        'numXaxisStart
        '
        Me.numXaxisStart.DecimalPlaces = 2
        Me.numXaxisStart.Location = New System.Drawing.Point(206, 44)
        Me.numXaxisStart.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.numXaxisStart.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numXaxisStart.Name = "numXaxisStart"
        Me.numXaxisStart.Size = New System.Drawing.Size(89, 21)
        Me.numXaxisStart.TabIndex = 40
        Me.numXaxisStart.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(304, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "yAxis end"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(304, 27)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 13)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "xAxis end"
        '
        'chkboxAxisAutoRange
        '
        Me.chkboxAxisAutoRange.AutoSize = True
        Me.chkboxAxisAutoRange.Location = New System.Drawing.Point(416, 106)
        Me.chkboxAxisAutoRange.Name = "chkboxAxisAutoRange"
        Me.chkboxAxisAutoRange.Size = New System.Drawing.Size(96, 17)
        Me.chkboxAxisAutoRange.TabIndex = 35
        Me.chkboxAxisAutoRange.Text = "Axis autorange"
        Me.chkboxAxisAutoRange.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(205, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 13)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "yAxis start"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(205, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 13)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "xAxis start"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(205, 138)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 13)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Input data format"
        '
        'chkboxConvertToDb
        '
        Me.chkboxConvertToDb.AutoSize = True
        Me.chkboxConvertToDb.Location = New System.Drawing.Point(416, 84)
        Me.chkboxConvertToDb.Name = "chkboxConvertToDb"
        Me.chkboxConvertToDb.Size = New System.Drawing.Size(140, 17)
        Me.chkboxConvertToDb.TabIndex = 30
        Me.chkboxConvertToDb.Text = "Convert input data to dB"
        Me.chkboxConvertToDb.UseVisualStyleBackColor = True
        '
        'inputDataFormat
        '
        Me.inputDataFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.inputDataFormat.FormattingEnabled = True
        Me.inputDataFormat.Items.AddRange(New Object() {"rms", "dB"})
        Me.inputDataFormat.Location = New System.Drawing.Point(204, 155)
        Me.inputDataFormat.Name = "inputDataFormat"
        Me.inputDataFormat.Size = New System.Drawing.Size(153, 21)
        Me.inputDataFormat.TabIndex = 28
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkboxUseMyDocuments)
        Me.GroupBox3.Controls.Add(Me.txtWrkFolder)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 27)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(574, 98)
        Me.GroupBox3.TabIndex = 33
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "File path"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 351)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(574, 65)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Actions"
        '
        'frmAppConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(599, 428)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "frmAppConfig", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = My.MySettings.Default.frmAppConfig
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAppConfig"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Configuration"
        Me.TopMost = True
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.numYaxisEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numYaxisStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numXaxisEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numXaxisStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtWrkFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkboxDrawLinearGraph As System.Windows.Forms.CheckBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectWorkingFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents colorScheme As System.Windows.Forms.ComboBox
    Friend WithEvents chkboxUseMyDocuments As System.Windows.Forms.CheckBox
    Friend WithEvents yAxisLegend As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents xAxisNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents yAxisNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents chkboxDefAxisNames As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents inputDataFormat As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkboxAxisAutoRange As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkboxConvertToDb As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents numYaxisEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents numYaxisStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents numXaxisEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents numXaxisStart As System.Windows.Forms.NumericUpDown
End Class
