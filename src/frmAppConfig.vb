''' <summary>
''' A settings window that shows the program's persisted settings in its controls, lets the user
''' edit them, and writes them back through My.Settings. On load, a first run seeds fixed defaults;
''' later runs copy the stored values into the checkboxes, combo boxes, text boxes and numeric
''' boxes. Most checkbox handlers write and save their own setting the moment they change, while
''' Save copies every control into My.Settings through saveSettings and closes the form. The form
''' shares firstRun, workingDirectory, convertToDb, axisAutoRange and myDocsDir with the rest of the
''' program, and Save enables the main form's Open menu item.
''' </summary>
Public Class frmAppConfig


    Private Sub frmAppConfig_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Persists whatever is already in My.Settings whenever the form closes, including the
        ' Close at the end of saveSettings and the Exit menu item.
        My.Settings.Save()

    End Sub

    Private Sub frmAppConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.graphtool
        ' Copied into a shared variable, which then selects the default branch or the restore
        ' branch below.
        firstRun = My.Settings.firstRun

        ' This branch never assigns the four numeric boxes, so their designer values (20, 1000000,
        ' -6 and 6) must match the defaults written below.
        If firstRun = True Then

            ' Changing CheckState here also raises each checkbox's CheckedChanged handler when the
            ' state actually differs, and those handlers save settings on their own.
            My.Settings.WorkingDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            chkboxUseMyDocuments.CheckState = CheckState.Checked
            chkboxDefAxisNames.CheckState = CheckState.Checked
            chkboxAxisAutoRange.CheckState = CheckState.Checked
            chkboxConvertToDb.CheckState = CheckState.Unchecked
            chkboxDrawLinearGraph.CheckState = CheckState.Unchecked

            ' CBool of a CheckState uses its numeric value: Unchecked (0) gives False, Checked (1)
            ' gives True, and Indeterminate (2) also gives True.
            My.Settings.chkboxUseDefaultAxisNames = CBool(chkboxDefAxisNames.CheckState)
            My.Settings.chkboxAutoAxisRange = CBool(chkboxAxisAutoRange.CheckState)
            My.Settings.chkboxConvertToDb = CBool(chkboxConvertToDb.CheckState)
            My.Settings.chkboxDrawLinearGraph = CBool(chkboxDrawLinearGraph.CheckState)

            My.Settings.colorScheme = "Light"
            My.Settings.yAxisLegend = "dBu"
            My.Settings.inputDataFormat = "dB"
            My.Settings.user_xAxisName = "Axis_User_X"
            My.Settings.user_yAxisName = "Axis_User_Y"
            My.Settings.numXaxisStart = 20D
            My.Settings.numXaxisEnd = 1000000D
            My.Settings.numYaxisStart = -6D
            My.Settings.numYaxisEnd = 6D

            xAxisNameTxt.Text = My.Settings.user_xAxisName
            yAxisNameTxt.Text = My.Settings.user_yAxisName

            colorScheme.Text = My.Settings.colorScheme
            yAxisLegend.Text = My.Settings.yAxisLegend
            inputDataFormat.Text = My.Settings.inputDataFormat

            ' firstRun is not cleared here, so this default branch runs on every load until the
            ' user presses Save.
            My.Settings.Save()
            My.Settings.Reload()

        ElseIf firstRun = False Then

            MyData.getSettings()
            ' Assigning Checked raises the matching CheckedChanged handler when the value changes,
            ' and that handler saves the same value back; the UseMyDocuments handler also resets
            ' WorkingDirectory to MyDocuments.
            chkboxUseMyDocuments.Checked = My.Settings.chkboxUseMyDocuments
            chkboxDefAxisNames.Checked = My.Settings.chkboxUseDefaultAxisNames
            chkboxAxisAutoRange.Checked = My.Settings.chkboxAutoAxisRange
            chkboxConvertToDb.Checked = My.Settings.chkboxConvertToDb
            chkboxDrawLinearGraph.Checked = My.Settings.chkboxDrawLinearGraph

            colorScheme.Text = My.Settings.colorScheme
            yAxisLegend.Text = My.Settings.yAxisLegend
            inputDataFormat.Text = My.Settings.inputDataFormat

            xAxisNameTxt.Text = My.Settings.user_xAxisName
            yAxisNameTxt.Text = My.Settings.user_yAxisName

            ' NumericUpDown.Value throws ArgumentOutOfRangeException for a stored number outside
            ' the control's Minimum and Maximum, so those limits must cover any value that can be
            ' saved.
            numXaxisStart.Value = My.Settings.numXaxisStart
            numXaxisEnd.Value = My.Settings.numXaxisEnd
            numYaxisStart.Value = My.Settings.numYaxisStart
            numYaxisEnd.Value = My.Settings.numYaxisEnd

            ' Shows the shared workingDirectory variable, not My.Settings.WorkingDirectory.
            txtWrkFolder.Text = workingDirectory

            formMain.OpenToolStripMenuItem.Enabled = True

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Leaves without calling saveSettings, but any checkbox handlers that have already fired
        ' have saved their values.
        Me.Dispose()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub txtWrkFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWrkFolder.TextChanged

    End Sub

    Private Sub chkboxDrawLinearGraph_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkboxDrawLinearGraph.CheckedChanged

        ' Saved immediately, so the change stays even if the user then cancels.
        My.Settings.chkboxDrawLinearGraph = chkboxDrawLinearGraph.Checked()
        My.Settings.Save()
        My.Settings.Reload()

    End Sub

    Private Sub SelectWorkingFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectWorkingFolderToolStripMenuItem.Click
        If (FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            ' Adds a trailing separator, so choosing C:\Data stores C:\Data\.
            txtWrkFolder.Text = (FolderBrowserDialog1.SelectedPath & "\")
            workingDirectory = (FolderBrowserDialog1.SelectedPath & "\")
            ' Unticking first: its handler writes MyDocuments, which the chosen folder then replaces.
            chkboxUseMyDocuments.Checked = False
            My.Settings.WorkingDirectory = workingDirectory

            My.Settings.Save()
            My.Settings.Reload()
        End If
    End Sub

    Private Sub MenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    Private Sub colorScheme_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles colorScheme.SelectedIndexChanged

    End Sub

    Private Sub chkboxUseMyDocuments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkboxUseMyDocuments.CheckedChanged

        My.Settings.chkboxUseMyDocuments = chkboxUseMyDocuments.Checked()
        ' Writes MyDocuments on every change, both when ticking and when unticking.
        My.Settings.WorkingDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        My.Settings.Save()
        My.Settings.Reload()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub yAxisLegend_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yAxisLegend.SelectedIndexChanged

        ' SelectedItem is Nothing when no item is selected, for example after SelectedIndex is set
        ' to -1.
        If yAxisLegend.SelectedItem IsNot Nothing Then
            yAxisLegend.Text = CStr(yAxisLegend.SelectedItem)

        End If

    End Sub

    Private Sub xAxisNameTxt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xAxisNameTxt.TextChanged

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        saveSettings()
        ' Opening files is allowed once settings have been stored at least once.
        formMain.OpenToolStripMenuItem.Enabled = True
    End Sub

    Private Sub saveSettings()

        ' This is the only place firstRun is cleared, which ends the default branch in the Load
        ' handler.
        My.Settings.firstRun = False

        ' Unticked uses the typed folder. Ticked sets only the shared workingDirectory and leaves
        ' My.Settings.WorkingDirectory as the checkbox handler set it. Indeterminate matches
        ' neither branch.
        If chkboxUseMyDocuments.CheckState = CheckState.Unchecked Then
            My.Settings.WorkingDirectory = txtWrkFolder.Text
            My.Settings.chkboxUseMyDocuments = False

        ElseIf chkboxUseMyDocuments.CheckState = CheckState.Checked Then
            workingDirectory = myDocsDir
            My.Settings.chkboxUseMyDocuments = True

        End If

        My.Settings.chkboxDrawLinearGraph = CBool(chkboxDrawLinearGraph.CheckState)
        My.Settings.chkboxUseDefaultAxisNames = CBool(chkboxDefAxisNames.CheckState)
        My.Settings.chkboxAutoAxisRange = CBool(chkboxAxisAutoRange.CheckState)
        My.Settings.chkboxConvertToDb = CBool(chkboxConvertToDb.CheckState)

        ' Combo box text is stored as shown, so typed values that are not in the list are kept
        ' too.
        My.Settings.colorScheme = colorScheme.Text
        My.Settings.yAxisLegend = yAxisLegend.Text
        My.Settings.inputDataFormat = inputDataFormat.Text
        My.Settings.user_xAxisName = xAxisNameTxt.Text
        My.Settings.user_yAxisName = yAxisNameTxt.Text

        ' Saved even when auto range has made these boxes read-only, so the last manual range
        ' stays stored.
        My.Settings.numXaxisStart = numXaxisStart.Value
        My.Settings.numXaxisEnd = numXaxisEnd.Value
        My.Settings.numYaxisStart = numYaxisStart.Value
        My.Settings.numYaxisEnd = numYaxisEnd.Value

        My.Settings.Save()
        My.Settings.Reload()
        ' Close raises FormClosed, which calls Save a second time.
        Me.Refresh()
        Me.Close()


    End Sub

    Private Sub yAxisNameTxt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yAxisNameTxt.TextChanged

    End Sub

    Private Sub chkboxDefAxisNames_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkboxDefAxisNames.CheckedChanged

        My.Settings.chkboxUseDefaultAxisNames = chkboxDefAxisNames.Checked()
        My.Settings.Save()
        My.Settings.Reload()

    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click

    End Sub

    Private Sub chkboxConvertToDb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkboxConvertToDb.CheckedChanged

        ' Keeps the shared convertToDb flag and the stored setting in step, and saves both at
        ' once.
        If chkboxConvertToDb.Checked = True Then
            convertToDb = True
            My.Settings.chkboxConvertToDb = True

        ElseIf chkboxConvertToDb.Checked = False Then
            convertToDb = False
            My.Settings.chkboxConvertToDb = False

        End If

        My.Settings.Save()
        My.Settings.Reload()

    End Sub

    Private Sub chkboxAxisAutoRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkboxAxisAutoRange.CheckedChanged

        ' Auto range locks the four numeric boxes against editing but leaves their values in
        ' place.
        If chkboxAxisAutoRange.Checked = True Then
            axisAutoRange = True
            numXaxisStart.ReadOnly = True
            numXaxisEnd.ReadOnly = True
            numYaxisStart.ReadOnly = True
            numYaxisEnd.ReadOnly = True

        Else
            axisAutoRange = False
            numXaxisStart.ReadOnly = False
            numXaxisEnd.ReadOnly = False
            numYaxisStart.ReadOnly = False
            numYaxisEnd.ReadOnly = False

        End If

        My.Settings.chkboxAutoAxisRange = chkboxAxisAutoRange.Checked
        My.Settings.Save()
        My.Settings.Reload()

    End Sub

    Private Sub inputDataFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inputDataFormat.SelectedIndexChanged

        If inputDataFormat.SelectedItem IsNot Nothing Then
            inputDataFormat.Text = CStr(inputDataFormat.SelectedItem)

        End If

        ' dB data needs no conversion: AutoCheck False stops clicks from toggling the box, and
        ' forcing Unchecked fires its handler, which clears convertToDb and saves.
        If inputDataFormat.SelectedItem = "dB" Then
            chkboxConvertToDb.AutoCheck = False
            chkboxConvertToDb.CheckState = CheckState.Unchecked

        ElseIf inputDataFormat.SelectedItem = "rms" Then
            chkboxConvertToDb.AutoCheck = True
            My.Settings.inputDataFormat = "rms"

        End If
    End Sub

    Private Sub xAxisStartTxt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The numeric range values are read only in saveSettings, so nothing needs to happen when a
    ''' value changes.
    ''' </summary>
    Private Sub numXaxisEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numXaxisEnd.ValueChanged

    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

End Class
