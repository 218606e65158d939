Imports MC
Imports Crs


Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports SendMessage.ClsSendMessage
Imports SendMessage.DxManageNewDx
Imports Icream.ClsOrderListDate

Namespace Global.CYNOVIA
Partial Public Class FrmIcYwjs_WK
    Inherits FormBasePage

#Region "参数"
    ''' <summary>
    ''' The five Double fields below start at 0.0 when the form is created, because VB
    ''' zero-initialises numeric fields, so any arithmetic that reads them before assignment sees
    ''' zero rather than failing.
    ''' </summary>
    Private pNumCardGSQ As Double
    Private pNumCardDJQ As Double
    Private pNumCardJE As Double
    Private pNumCardJF As Double
    Private pNumCardJF_JE As Double

    ''' <summary>
    ''' As a String field it starts as Nothing until assigned, so code that reads it must allow for
    ''' Nothing.
    ''' </summary>
    Private strCardJF_GSQ As String

#End Region

    ''' <summary>
    ''' These two Double fields are private to FrmIcYwjs_WK across all of its partial declarations,
    ''' and they also start at 0.0.
    ''' </summary>
    Private Dms_Cy_Wxgsf As Double
    Private Dms_Cy_Wxclf As Double

    ''' <summary>
    ''' Because these text boxes are declared Friend WithEvents, handlers anywhere in this partial
    ''' class can attach to them with Handles clauses, and assigning a new instance moves those
    ''' handlers to it; other code in the same assembly can also reach them.
    ''' </summary>
    Friend WithEvents tx_gshj As System.Windows.Forms.TextBox
    Friend WithEvents tx_xlclhj As System.Windows.Forms.TextBox
    Friend WithEvents tx_qthj As System.Windows.Forms.TextBox
    Friend WithEvents ED_XSPJJE As System.Windows.Forms.TextBox
    Friend WithEvents ED_XLPJJE As System.Windows.Forms.TextBox
    Friend WithEvents ED_GSF As System.Windows.Forms.TextBox
    Friend WithEvents tx_xsclhj As System.Windows.Forms.TextBox
    Friend WithEvents txtXsyhl As System.Windows.Forms.TextBox
    Friend WithEvents txtPjyhl As System.Windows.Forms.TextBox
    Friend WithEvents txtGsyhl As System.Windows.Forms.TextBox
    Friend WithEvents tx_ssqthj As System.Windows.Forms.TextBox
    Friend WithEvents Ed_Zje As System.Windows.Forms.TextBox
    Friend WithEvents ED_SKJE As System.Windows.Forms.TextBox
    Friend WithEvents ED_YHJE As System.Windows.Forms.TextBox
    Friend WithEvents txt_CardXj As System.Windows.Forms.TextBox
    Friend WithEvents txt_cardDjq As System.Windows.Forms.TextBox
    Friend WithEvents txt_cardGsq As System.Windows.Forms.TextBox
    Friend WithEvents Ed_bcyszk As System.Windows.Forms.TextBox
    Friend WithEvents txt_cardGsqDk As System.Windows.Forms.TextBox
    Friend WithEvents txtDkhj As System.Windows.Forms.TextBox
    Friend WithEvents txtql As System.Windows.Forms.TextBox
    Friend WithEvents txtclyh As System.Windows.Forms.TextBox
    Friend WithEvents txtGsyh As System.Windows.Forms.TextBox
    Friend WithEvents txt_CardJf As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The DataGridViewTextBoxColumn fields below are also WithEvents, so column events can be
    ''' handled with Handles clauses like the controls above.
    ''' </summary>
    Friend WithEvents DgvCardPack As System.Windows.Forms.DataGridView
    Friend WithEvents Colbcsysl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColXmlb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmsl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmdj As System.Windows.Forms.DataGridViewTextBoxColumn





End Class
End Namespace
