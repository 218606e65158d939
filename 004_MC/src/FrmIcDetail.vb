' Designer half of a form derived from FormBasePage. It holds the form's controls as WithEvents
' fields, which lets methods of the class bind to their events through Handles clauses. It also
' owns a component container, which is released in the Dispose override before the base class
' cleans up. It keeps a DataSet field and declares one native function for use by the rest of the
' class.
Imports System.Data.SqlClient
Imports MC.Tool
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmIcDetail
    Inherits FormBasePage

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Cleanup runs only when disposing is True, that is, from an explicit Dispose call and not
        ' from finalization, and only if the container was created, because components stays
        ' Nothing when the designer adds no container-hosted component.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes last so FormBasePage and Form can release their own handles and
        ' child controls after this class's container is gone; skipping it would leak them.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every field below is declared WithEvents, so assigning a new control instance to one moves
    ''' any Handles-bound event handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    ''' <summary>
    ''' A NumericUpDown keeps its value within its configured Minimum and Maximum, so code reading
    ''' it gets a Decimal already inside that range.
    ''' </summary>
    Friend WithEvents NMCC As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblLine1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents txtCsxfPwd As System.Windows.Forms.TextBox
    Friend WithEvents dtpJqzz As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbFwgw As System.Windows.Forms.ComboBox
    Friend WithEvents CmbSeller As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtxqah As System.Windows.Forms.TextBox
    Friend WithEvents btnXqah As System.Windows.Forms.Button
    Friend WithEvents txtQQ As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmbClxz As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtTotalJf As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents btnMx As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ln_car As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnXsyd As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txthdsj As System.Windows.Forms.TextBox
    Friend WithEvents btnHdsj As System.Windows.Forms.Button
    Friend WithEvents txtcyhd As System.Windows.Forms.TextBox
    Friend WithEvents btnCyhd As System.Windows.Forms.Button
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtswxg As System.Windows.Forms.TextBox
    Friend WithEvents btnSwxg As System.Windows.Forms.Button
    Friend WithEvents txtlxfs As System.Windows.Forms.TextBox
    Friend WithEvents btnLxfs As System.Windows.Forms.Button
    Friend WithEvents cmbHyzk As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmbXl As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbsypl As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCzxf As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtxsyd As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtWxh As System.Windows.Forms.TextBox

#Region "声明变量"
    ''' <summary>
    ''' This DataSet is a form-level field, so it is shared by every method of the class rather than
    ''' being local to any one of them.
    ''' </summary>
    Private dstmp As DataSet
    ''' <summary>
    ''' Declare members are implicitly Shared, so this can be called as FrmIcDetail.Readkey without
    ''' an instance. With no Ansi, Unicode or Auto modifier, Declare marshals its String arguments
    ''' as ANSI by default. The Integer result is whatever the native function returns.
    ''' </summary>
    Public Declare Function Readkey Lib "KB_dll.dll" (ByVal sett As String, ByVal rdata As String, ByVal cmd As Integer) As Integer

#End Region
End Class
