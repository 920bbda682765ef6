''' <summary>
''' The "please wait" window that frmMain shows while the copy-protection check runs.
''' </summary>
Public Class frmWaitLoad

End Class
