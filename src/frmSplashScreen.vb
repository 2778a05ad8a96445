''' <summary>
''' Shown while frmMain loads; frmMain_Load closes it.
''' </summary>
Public Class frmSplashScreen

End Class
