''' <summary>
''' Empty form class; frmMain shows it from its About button.
''' </summary>
Public Class frmAbout

End Class
