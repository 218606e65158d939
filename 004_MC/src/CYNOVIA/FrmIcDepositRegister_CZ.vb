Imports MC
Namespace Global.CYNOVIA
Partial Public Class FrmIcDepositRegister_CZ
    Inherits FormBasePage

    ''' <summary>
    ''' WithEvents lets methods use Handles clauses for this grid's events.
    ''' </summary>
    Friend WithEvents DgvTcxs As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Class-level Dim makes these fields private to this class.
    ''' </summary>
    Dim strSql, strTcbh As String
    Dim dsItem, dsBindGridItem As DataSet

End Class
End Namespace
