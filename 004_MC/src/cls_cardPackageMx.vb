''' <summary>One package item line of a printed voucher (the report reads these properties).</summary>
Public Class cls_cardPackageMx
    Public Property strTcbh As String = ""
    Public Property strXmbh As String = ""
    Public Property strXmlb As String = ""
    Public Property strXmmc As String = ""
    Public Property strXfjzrq As String = ""
    Public Property strYxqxz As String = ""
    Public Property strBzsm As String = ""
    Public Property intDj As Double
    Public Property intXmsl As Double
    Public Property intYhbl As Integer
    Public Property intYhje As Integer
    Public Property intZhje As Integer
    Public Property intZqje As Integer
End Class
