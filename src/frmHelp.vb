''' <summary>
''' Shown through its default instance by btnHelp_Click, and has no code of its own.
''' </summary>
Public Class frmHelp

End Class
