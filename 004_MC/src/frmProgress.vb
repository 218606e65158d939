''' <summary>
''' Progress form class; its shown body declares no members or behavior.
''' </summary>
Public Class frmProgress

End Class
