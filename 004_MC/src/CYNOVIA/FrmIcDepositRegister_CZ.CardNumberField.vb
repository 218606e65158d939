Imports MC
Namespace Global.CYNOVIA
Partial Public Class FrmIcDepositRegister_CZ
    Inherits FormBasePage

    ''' <summary>
    ''' Text box for the member card number, typed without the card prefix.
    ''' </summary>
    Friend WithEvents TxtIckh As System.Windows.Forms.TextBox



End Class
End Namespace
