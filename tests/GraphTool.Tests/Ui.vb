Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on a thread of its own, so that it gets its own default form instances, and
''' answers the modal windows (message boxes and dialogs) that a job opens.
''' </summary>
Friend Module Ui

    Sub Run(body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim thread As New Thread(
            Sub()
                Try
                    strFileName = Nothing
                    dataErrorFlag = False
                    My.Settings.Reset()
                    My.Settings.firstRun = False
                    body()
                Catch ex As Exception
                    failure = ExceptionDispatchInfo.Capture(ex)
                Finally
                    For Each form In Application.OpenForms.Cast(Of Form).ToList()
                        form.Dispose()
                    Next
                End Try
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>
    ''' Runs job while each modal window is answered: a message box is closed with OK and its text
    ''' kept, a dialog goes to answer or else is closed with OK. Returns the message texts.
    ''' </summary>
    Function Answering(job As Action, Optional answer As Action(Of CommonDialog, Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Using timer As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                        Dim text = form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        Dim owner = form.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)
                        If text IsNot Nothing Then
                            messages.Add(CStr(text.GetValue(form)))
                            form.DialogResult = DialogResult.OK
                        ElseIf answer IsNot Nothing AndAlso owner IsNot Nothing Then
                            answer(CType(owner.GetValue(form), CommonDialog), form)
                        Else
                            form.DialogResult = DialogResult.OK
                        End If
                    Next
                End Sub
            timer.Start()
            job()
        End Using
        Return messages
    End Function

    ''' <summary>An answer for the Open dialog: types the file's path and presses Open.</summary>
    Function OpenFile(path As String) As Action(Of CommonDialog, Form)
        Return Sub(dialog, form)
                   Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                   CType(field("fileNameComboBox"), ComboBox).Text = path
                   CType(field("openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    Sub Pump()
        For i = 1 To 20
            Application.DoEvents()
            Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>The main window as the program shows it.</summary>
    Function StartMain() As formMain
        My.Forms.formMain.Show()
        Pump()
        Return My.Forms.formMain
    End Function

    ''' <summary>The rows of the raw data window, as "frequency value".</summary>
    Function Grid() As String()
        Return My.Forms.frmNumericChart.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value & " " & r.Cells(1).Value)).ToArray()
    End Function

    ''' <summary>Writes a measurement file and loads it through File > Open; returns the messages shown.</summary>
    Function LoadThroughMenu(ParamArray lines As String()) As List(Of String)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "response.csv")
        IO.File.WriteAllLines(path, lines)
        Return Answering(Sub() My.Forms.formMain.OpenToolStripMenuItem.PerformClick(), OpenFile(path))
    End Function

End Module
