''' <summary>The ticked repair types, member classes or car series of a discount rule ("'A','B'" in PWTSH).</summary>
Public Class frmSelXllx
    Inherits frmIcLook

    Public Sub New(ByVal kind As String, ByVal sel As String, ByVal flag As String)
        MyBase.New(kind, sel, flag)
    End Sub
End Class
