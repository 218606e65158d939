''' <summary>
''' Lowers a member's class: the card gets one of the classes below its own, and the change is
''' kept in tb_card_operate as a 降级 operation (the history lists it) with the reason typed.
''' </summary>
Public Class FrmIcDownNew
    Inherits FormBasePage

    Private strCardno As String = ""
    Private strClsname As String = ""

    ''' <summary>clsname: the card's class as the class-change list shows it (its fclsname).</summary>
    Public Sub New(ByVal cardno As String, ByVal reason As String, ByVal clsname As String)
        InitializeComponent()
        strCardno = cardno.Trim
        strClsname = clsname.Trim
        TxtReason.Text = reason
    End Sub

    Private Sub FrmIcDownNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every class of the current company is read in fclsno order, so the list keeps that
        ' order.
        Dim dt As DataTable = GetDataset("select fclsno,fclsname from tb_card_class with(nolock) where fcmpno=@p0 order by fclsno", gPara.gstrSSTCODE.Trim).Tables(0)
        Dim lower As DataTable = dt.Clone
        ' Quotes in the name are doubled so the DataTable filter stays valid; if several classes
        ' share the name, own(0) is the first match in fclsno order.
        Dim own() As DataRow = dt.Select("fclsname='" & strClsname.Replace("'", "''") & "'")
        TxtIckh.Text = strCardno
        TxtClass.Text = strClsname
        For Each dr As DataRow In dt.Rows
            ' Only classes with a smaller fclsno are offered; e.g. own fclsno 3 with classes 1 to
            ' 5 leaves 1 and 2. A name with no match leaves the list empty.
            If own.Length > 0 AndAlso CInt(dr("fclsno")) < CInt(own(0)("fclsno")) Then lower.ImportRow(dr)
        Next
        CmbClass.DisplayMember = "fclsname"
        CmbClass.ValueMember = "fclsno"
        CmbClass.DataSource = lower
        ' With no smaller class the button stays off, so BtnOK_Click runs only when there is a
        ' choice.
        BtnOK.Enabled = lower.Rows.Count > 0
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        If CmbClass.SelectedIndex < 0 Then
            MsgBox("请选择降级后的会员级别!", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        Dim intNew As Integer = CInt(CmbClass.SelectedValue)
        Try
            ' The class change and the 降级 operation row are written between the same begin and end
            ' calls, and both store the new class number.
            subBeginTransaction()
            subExcuteSQL("update tb_card_member set fclsno=@p0 where fcmpno=@p1 and fmcardno=@p2", intNew, gPara.gstrSSTCODE.Trim, strCardno)
            subExcuteSQL("insert into tb_card_operate(fmcardno,foperno,fopertype,fdate,fuser,freason,fcmpno,fclsno) values(@p0,@p1,'降级',getdate(),@p2,@p3,@p4,@p5)", _
                         strCardno, F_CreatMaxDjh("会员降级"), gPara.gstrUserName.Trim, TxtReason.Text.Trim, gPara.gstrSSTCODE.Trim, intNew)
            subEndTransaction()
        Catch ex As Exception
            MsgBox("会员降级失败!" & ex.Message, MsgBoxStyle.Critical, "系统提示")
            ' On failure the form stays open with the same choice so it can be tried again, and no
            ' log line or success message is written.
            Exit Sub
        End Try
        ' The log line is written only after the transaction block returns, and it names the old
        ' class text and the chosen one.
        WriteSysLog("会员降级", "[" & strCardno & "] " & TxtClass.Text & " 降为 " & CmbClass.Text, "会员降级")
        MsgBox("会员降级成功!", MsgBoxStyle.Information, "系统提示")
        Me.Close()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
End Class
