''' <summary>The ticked entries of a member's profile list or a query filter, handed back as "A|B" in PWTSH.</summary>
Public Class frmLookItemNew
    Inherits frmIcLook

    Public Sub New(ByVal kind As String, ByVal sel As String, ByVal flag As String)
        MyBase.New(kind, sel, flag)
    End Sub

    Protected Overrides Function Result(ByVal codes As List(Of String)) As String
        Return String.Join("|", codes.ToArray)
    End Function
End Class
