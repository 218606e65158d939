' Declares the designer's component container and a back toolbar button for an edit form derived
' from FormBasePage, plus private string and DataTable fields that the class's other partial code
' shares.
Option Strict Off
Option Explicit On
Imports DBUtility
Imports DBUtility.DbHelperSQL
Imports System.Data.SqlClient
Imports DBUtility.EncryClass


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCustomerCarManage_Edit
    Inherits FormBasePage

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal sits in Finally, so it still runs if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnBack As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Dim at class level makes these fields Private.
    ''' </summary>
    Dim strtype As String
    Dim strsql As String
    Dim MytableKh As DataTable  '客户记录集
    Dim MytableCL As DataTable  '车辆记录集

    Dim mStrPzh As String
End Class
