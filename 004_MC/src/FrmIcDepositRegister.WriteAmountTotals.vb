Imports System.Data.SqlClient
Imports DBUtility
Imports System.Security.Cryptography
Imports SendMessage
Partial Public Class FrmIcDepositRegister
    Inherits FormBasePage


    ''' <summary>
    ''' 获取积分和金额
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub calculate2()
        ' Sums only the ticked rows (fsel='√') of each kind. Nothing here resets the running
        ' totals, so they start from whatever values the fields hold after getCardPointAndMoney.
        Dim i As Integer
        Dim drsPoint(), drsMoney(), drsGSQ(), drsDJQ() As DataRow
        getCardPointAndMoney()

        ' Only rows whose fitemtype equals one of the four kind names selected in this method are
        ' summed. Rows of any other kind never reach a total.
        drsPoint = dsBindGridItem.Tables(0).Select("fitemtype='积分' and fsel='√' ")

        ' With no matching rows the new balance keeps its starting value.
        If drsPoint.Length > 0 Then
            For i = 0 To drsPoint.Length - 1

                ' An empty or non-numeric fqty or fprice makes CDbl throw. CDbl and CStr follow
                ' the current culture's number format.
                dblNowPoint = dblNowPoint + CDbl(drsPoint(i)("fqty").ToString().Trim) * CDbl(drsPoint(i)("fprice").ToString().Trim)
                ' Points items flagged "是" count toward both the new point balance and the new
                ' total points.
                If drsPoint(i)("fIsTotalPoint").ToString().Trim = "是" Then
                    dblNowTotalPoint = dblNowTotalPoint + CDbl(drsPoint(i)("fqty").ToString().Trim) * CDbl(drsPoint(i)("fprice").ToString().Trim)
                End If

            Next

        End If
        ' The new point balance is kept scaled by 100 as text. For example, 12.5 points become
        ' "1250", while 12.345 points become "1234.5", so a fraction survives when the balance has
        ' more than two decimals.
        strWritePoint = CStr(dblNowPoint * 100).Trim()


        ' The current total comes from the stored field and the new total from the loop above, so
        ' both boxes show the same value when no ticked point row is flagged "是".
        txtTotalJf.Text = CStr(dblTotalPoint)
        txtTotalJf2.Text = CStr(dblNowTotalPoint)
        ' The added amount is new minus current, so it is negative when the new balance is lower.
        txtAddTotalJf.Text = CStr(dblNowTotalPoint - dblTotalPoint)


        TxtJf.Text = CStr(dblPoint)
        TxtJf2.Text = CStr(dblNowPoint)
        ' For example, with a current balance of 80 and a ticked row of qty 2 at price 20, the new
        ' balance is 120 and the added box shows 40.
        TxtAddJf.Text = CStr(dblNowPoint - dblPoint)


        ' Cash, 工时券 and 代金券 rows add price times quantity in the same way but never check
        ' fIsTotalPoint, so only point rows affect the total-points boxes.
        drsMoney = dsBindGridItem.Tables(0).Select("fitemtype='现金' and fsel='√'")

        If drsMoney.Length > 0 Then
            For i = 0 To drsMoney.Length - 1
                ' For example, ticked cash rows of price 100 with qty 1 and price 50 with qty 2
                ' add 200 to the starting cash balance.
                dblNowMoney = dblNowMoney + CDbl(drsMoney(i)("fprice").ToString().Trim) * CDbl(drsMoney(i)("fqty").ToString().Trim)

            Next

        End If

        ' Uses the same ×100 scaling as the points, so a new cash balance of 350.5 is stored as
        ' "35050".
        strWriteMoney = CStr(dblNowMoney * 100).Trim()

        TxtJe.Text = CStr(dblMoney)
        TxtJe2.Text = CStr(dblNowMoney)
        TxtAddJe.Text = CStr(dblNowMoney - dblMoney)

        drsGSQ = dsBindGridItem.Tables(0).Select("fitemtype='工时券' and fsel='√'")


        If drsGSQ.Length > 0 Then
            For i = 0 To drsGSQ.Length - 1
                dblNowGsMoney = dblNowGsMoney + CDbl(drsGSQ(i)("fprice").ToString().Trim) * CDbl(drsGSQ(i)("fqty").ToString().Trim)
            Next

        End If
        ' The 工时券 balance is scaled like the other kinds, so 45 becomes "4500".
        strWriteGSQ = CStr(dblNowGsMoney * 100).Trim()

        TxtGsq.Text = CStr(dblGsMoney)
        TxtGsq2.Text = CStr(dblNowGsMoney)
        TxtAddGsq.Text = CStr(dblNowGsMoney - dblGsMoney)

        drsDJQ = dsBindGridItem.Tables(0).Select("fitemtype='代金券' and fsel='√' ")
        If drsDJQ.Length > 0 Then
            For i = 0 To drsDJQ.Length - 1
                dblNowDjMoney = dblNowDjMoney + CDbl(drsDJQ(i)("fprice").ToString().Trim) * CDbl(drsDJQ(i)("fqty").ToString().Trim)

            Next
        End If
        ' All four strWrite fields hold the new balances, not the added amounts.
        strWriteDJQ = CStr(dblNowDjMoney * 100).Trim()
        TxtDjq.Text = CStr(dblDjMoney)
        TxtDjq2.Text = CStr(dblNowDjMoney)

        ' The added amount is negative if the starting 代金券 balance already exceeds the new one.
        TxtAddDjq.Text = CStr(dblNowDjMoney - dblDjMoney)
    End Sub

    ''' <summary>
    ''' Same steps as calculate2, but starts from getCardPointAndMoney2 and counts every row of each
    ''' kind, ticked or not.
    ''' </summary>
    Private Sub calculate22()
        Dim i As Integer
        Dim drsPoint(), drsMoney(), drsGSQ(), drsDJQ() As DataRow
        getCardPointAndMoney2()
        ' With no fsel condition, a row counts here even when it is not ticked, so this total can
        ' be higher than the one calculate2 gives for the same grid.
        drsPoint = dsBindGridItem.Tables(0).Select("fitemtype='积分'")

        If drsPoint.Length > 0 Then
            For i = 0 To drsPoint.Length - 1
                dblNowPoint = dblNowPoint + CDbl(drsPoint(i)("fqty").ToString().Trim) * CDbl(drsPoint(i)("fprice").ToString().Trim)

                If drsPoint(i)("fIsTotalPoint").ToString().Trim = "是" Then
                    dblNowTotalPoint = dblNowTotalPoint + CDbl(drsPoint(i)("fqty").ToString().Trim) * CDbl(drsPoint(i)("fprice").ToString().Trim)
                End If

            Next

        End If
        ' calculate2 and calculate22 write the same strWrite fields and text boxes, so whichever
        ' ran last decides the values.
        strWritePoint = CStr(dblNowPoint * 100).Trim()


        txtTotalJf.Text = CStr(dblTotalPoint)
        txtTotalJf2.Text = CStr(dblNowTotalPoint)
        txtAddTotalJf.Text = CStr(dblNowTotalPoint - dblTotalPoint)


        TxtJf.Text = CStr(dblPoint)
        TxtJf2.Text = CStr(dblNowPoint)
        TxtAddJf.Text = CStr(dblNowPoint - dblPoint)

        drsMoney = dsBindGridItem.Tables(0).Select("fitemtype='现金'")

        If drsMoney.Length > 0 Then
            For i = 0 To drsMoney.Length - 1
                dblNowMoney = dblNowMoney + CDbl(drsMoney(i)("fprice").ToString().Trim) * CDbl(drsMoney(i)("fqty").ToString().Trim)

            Next

        End If

        ' For example, a new cash balance of 200 is stored as "20000".
        strWriteMoney = CStr(dblNowMoney * 100).Trim()

        TxtJe.Text = CStr(dblMoney)
        TxtJe2.Text = CStr(dblNowMoney)
        TxtAddJe.Text = CStr(dblNowMoney - dblMoney)

        drsGSQ = dsBindGridItem.Tables(0).Select("fitemtype='工时券'")


        If drsGSQ.Length > 0 Then
            For i = 0 To drsGSQ.Length - 1
                dblNowGsMoney = dblNowGsMoney + CDbl(drsGSQ(i)("fprice").ToString().Trim) * CDbl(drsGSQ(i)("fqty").ToString().Trim)
            Next

        End If
        strWriteGSQ = CStr(dblNowGsMoney * 100).Trim()

        TxtGsq.Text = CStr(dblGsMoney)
        TxtGsq2.Text = CStr(dblNowGsMoney)
        TxtAddGsq.Text = CStr(dblNowGsMoney - dblGsMoney)

        drsDJQ = dsBindGridItem.Tables(0).Select("fitemtype='代金券'")
        If drsDJQ.Length > 0 Then
            For i = 0 To drsDJQ.Length - 1
                ' As in calculate2, an empty or non-numeric fprice or fqty makes CDbl throw
                ' partway through, leaving the earlier kinds' boxes already updated.
                dblNowDjMoney = dblNowDjMoney + CDbl(drsDJQ(i)("fprice").ToString().Trim) * CDbl(drsDJQ(i)("fqty").ToString().Trim)

            Next
        End If
        strWriteDJQ = CStr(dblNowDjMoney * 100).Trim()
        TxtDjq.Text = CStr(dblDjMoney)
        TxtDjq2.Text = CStr(dblNowDjMoney)

        ' The last box filled. If every earlier kind succeeded, all twelve text boxes and the four
        ' strWrite fields now match the totals from this pass.
        TxtAddDjq.Text = CStr(dblNowDjMoney - dblDjMoney)
    End Sub

End Class
