''' <summary>
''' The splash screen that My.MyApplication shows while the main window loads.
''' </summary>
Public Class frmSplash

End Class
