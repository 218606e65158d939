Imports MC
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports DBUtility.SqlHelper

Namespace Global.CYNOVIA
Partial Public Class FrmIcDepositRegister
    Inherits FormBasePage

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause receive this grid's events, and reassigning
    ''' the field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents DgvTcxs As System.Windows.Forms.DataGridView
    Friend WithEvents TxtConsumeMoney As System.Windows.Forms.TextBox
    Friend WithEvents LblRecordCount As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown

    ''' <summary>
    ''' Class-level Dim fields are private to this form and hold Nothing until a method assigns
    ''' them.
    ''' </summary>
    Dim strSql As String

    Dim strTcbh As String '套餐编号

    Dim dsItem As DataSet
    Dim dsBindGridItem As DataSet
  

End Class
End Namespace
