''' <summary>
''' Declares the class, with no members of its own in this code.
''' </summary>
Public Class FormBasePage

End Class
