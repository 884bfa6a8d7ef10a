''' <summary>
''' Help window: a read-only text on the input file, the File menu and the Settings window.
''' </summary>
Public Class frmHelp

End Class
