''' <summary>
''' Raw data window: MyData.readFile fills DataGridView1 with the frequency and value of each data line.
''' </summary>
Public Class frmNumericChart

End Class
