' Maintains rows of tb_cllx (fcllx, fcxmc, grouped under fcrmcxdl) through cascading combos, a
' grid, single-row add and delete, and a bulk import from an .xls sheet. Choosing a value in cmbPp
' reloads cmbCxdl from tb_crmcxdl, and that in turn rebinds the grid from tb_cllx, so the grid
' always reflects the current combo text. Add, delete and import write straight to the database
' named by gPara.gstrSvwName and then rebind. The import opens the first worksheet through Excel
' automation, checks its header row, and sends one SQL batch that fills a temp table and merges it
' into tb_cllx, tb_carpp and tb_crmcxdl.
Imports System.IO
Imports System.Data.SqlClient

Public Class frmParaCllx

    ''' <summary>
    ''' Holds the result of the latest BindCLLX query; each call replaces it with a new DataSet.
    ''' </summary>
    Private dscllx As DataSet

    ''' <summary>
    ''' The three Excel references are assigned only inside btnImport_Click and are set back to
    ''' Nothing in its Finally block.
    ''' </summary>
    Private ExcelApp As EXCEL.Application
    Private ExcelWorkbook As EXCEL.Workbook
    Private ExcelSheet As EXCEL.Worksheet


    ''' <summary>
    ''' Pressing Enter moves focus forward through the controls, including nested ones, without
    ''' wrapping past the last control.
    ''' </summary>
    Protected Overloads Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            '按回车键是跳到下一个控件
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Setting SelectedIndex to 0 after Items.Clear changes it from -1, so it raises
    ''' cmbPp.SelectedIndexChanged, which runs BindCX and then BindCLLX.
    ''' </summary>
    Private Sub PP()
        Dim strSQL As String
        cmbPp.Items.Clear()
        ' The database name from gPara is prefixed to every table name on this form. with(nolock)
        ' reads without shared locks, so rows from uncommitted writes may appear.
        strSQL = "select fpp from " & gPara.gstrSvwName.Trim & ".dbo.tb_carpp with(nolock) order by fpxh"
        subAddCmb(strSQL, cmbPp, False)
        If cmbPp.Items.Count > 0 Then cmbPp.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' When cmbPp is empty no fpp filter is added and every row is listed. The call ends with
    ''' BindCLLX so the grid matches the new list.
    ''' </summary>
    Sub BindCX()
        Dim strSQL As String
        cmbCxdl.Items.Clear()
        strSQL = "select fcxdl,fpp from " & gPara.gstrSvwName.Trim & ".dbo.tb_crmcxdl with(nolock) where 1=1 " & vbCrLf
        If cmbPp.Text.Trim <> "" Then
            ' Doubling single quotes keeps the value inside the SQL literal: O'K becomes 'O''K'.
            strSQL = strSQL & " and fpp='" & cmbPp.Text.Trim.Replace("'", "''") & "' " & vbCrLf
        End If
        strSQL = strSQL & "order by fpp,fcxdl "
        subAddCmb(strSQL, cmbCxdl, False)
        BindCLLX()
    End Sub
    ''' <summary>
    ''' Filters by the current cmbCxdl text, or lists every tb_cllx row when that text is empty, and
    ''' binds the first result table to the grid.
    ''' </summary>
    Sub BindCLLX()
        Dim strSQL As String

        strSQL = "select fcrmcxdl,fcllx,fcxmc from " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx with(nolock) where 1=1 "
        If cmbCxdl.Text.Trim <> "" Then
            strSQL = strSQL & " and fcrmcxdl='" & cmbCxdl.Text.Trim.Replace("'", "''") & "' "
        End If
        strSQL = strSQL & "order by fcrmcxdl,fcllx "

        dscllx = GetDataset(strSQL)
        subBindGrid(Me.DataGridView1, dscllx.Tables(0))

    End Sub

    ''' <summary>
    ''' With AutoGenerateColumns off, the grid shows only the designer columns, each mapped here to
    ''' a query field. Because of the combo cascade the grid may be bound several times during Load,
    ''' and the last binding matches the final combo state.
    ''' </summary>
    Private Sub frmParaCllx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DataGridView1.AutoGenerateColumns = False
        colDl.DataPropertyName = "fcrmcxdl"
        colCx.DataPropertyName = "fcllx"
        colMs.DataPropertyName = "fcxmc"

        PP()
        BindCX()
        BindCLLX()

    End Sub

    ''' <summary>
    ''' cmbPp, cmbCxdl and TextBox1 must be non-blank, while the description in TextBox2 may be
    ''' empty. The cmbPp value is checked but is not written to the row.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim dsTemp As DataSet
        Dim strSQL As String
        Dim cx As String
        Dim cxdl As String
        Dim ms As String

        Dim cjtype As String
        cjtype = cmbPp.Text.Trim
        If cjtype.Length = 0 Then
            MsgBox("品牌不能为空值!", MsgBoxStyle.Critical, "系统提示")
            cmbPp.Focus()
            Return
        End If

        cxdl = cmbCxdl.Text.Trim
        If cxdl.Length = 0 Then
            MsgBox("车系不能为空值!", MsgBoxStyle.Critical, "系统提示")
            cmbCxdl.Focus()
            Return
        End If
        cx = TextBox1.Text.Trim
        If cx.Length = 0 Then
            MsgBox("车型不能为空值!", MsgBoxStyle.Critical, "系统提示")
            TextBox1.Focus()
            Return
        End If
        ms = TextBox2.Text.Trim

        ' The duplicate check uses fcllx alone, so a value already stored under any other fcrmcxdl
        ' is also rejected.
        strSQL = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx where fcllx='" & TextBox1.Text.Trim.Replace("'", "''") & "' "
        dsTemp = GetDataset(strSQL)
        If dsTemp.Tables(0).Rows.Count = 0 Then
            strSQL = "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx(fcllx,fcxmc,fcrmcxdl) values('" & cx.Replace("'", "''") & "','" & ms.Replace("'", "''") & "','" & cxdl.Replace("'", "''") & "')"
            ExecuteSQLCommandi(strSQL)
        Else
            MsgBox("车型已经存在!", MsgBoxStyle.Exclamation, "系统提示")
            TextBox1.Focus()
            Return
        End If

        ' The text boxes are cleared only after a successful insert. Every validation failure
        ' returns earlier and keeps the typed text.
        BindCLLX()

        TextBox2.Text = ""
        TextBox1.Text = ""
    End Sub

    ''' <summary>
    ''' Deletes by fcllx only, so every tb_cllx row with that value is removed, whatever its
    ''' fcrmcxdl.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim cx As String
        Dim cxdl As String
        Dim strSQL As String

        If DataGridView1.Rows.Count < 1 Then Return
        cx = DataGridView1.CurrentRow.Cells("colCx").Value.ToString.Trim
        cxdl = DataGridView1.CurrentRow.Cells("colDL").Value.ToString.Trim

        If MsgBox("是否要删除车型 [" & cx & "] ?", MsgBoxStyle.YesNo, "系统提示") = MsgBoxResult.No Then
            Return
        End If
        strSQL = "delete from " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx where fcllx = '" & cx.Replace("'", "''") & "'"
        ExecuteSQLCommandi(strSQL)

        BindCLLX()

    End Sub

    ''' <summary>
    ''' Numbers the row headers from 1. New rows get their positions, and later rows are renumbered
    ''' so numbering stays continuous: inserting 2 rows at index 1 labels them "2" and "3", and the
    ''' old row now at index 3 becomes "4".
    ''' </summary>
    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        Dim i As Integer

        For i = 0 To e.RowCount - 1

            Me.DataGridView1.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DataGridView1.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString

        Next

        For i = e.RowIndex + e.RowCount To DataGridView1.Rows.Count - 1

            Me.DataGridView1.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DataGridView1.Rows(i).HeaderCell.Value = (i + 1).ToString

        Next

    End Sub

    Private Sub cmbPp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BindCX()
    End Sub

    ''' <summary>
    ''' Picking a different cmbCxdl item refilters the grid.
    ''' </summary>
    Private Sub cmbCxdl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCxdl.SelectedIndexChanged
        BindCLLX()
    End Sub

    ''' <summary>
    ''' The entered value is replaced by QuanJiaoConvert's result when the box is validated on
    ''' losing focus.
    ''' </summary>
    Private Sub TextBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox1.Validating
        Me.TextBox1.Text = QuanJiaoConvert(TextBox1.Text)
    End Sub

    ''' <summary>
    ''' The template sits in the data folder under the application base directory. Process.Start
    ''' opens it with the program registered for .xls files and does not wait before the message
    ''' appears.
    ''' </summary>
    Private Sub btnMB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMB.Click
        If File.Exists(Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, ".\data\车辆类型导入标准模版.xls")) = False Then

            MsgBox("车辆类型导入标准格式文件不存在！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
            Return
        End If

        Dim proc As New Process
        proc.StartInfo.FileName = Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, ".\data\车辆类型导入标准模版.xls")
        proc.Start()


        MsgBox("本文件为车辆类型导入标准格式，请不要做任何修改！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "系统提示")

    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim strSQL As String
        Dim sFileName As String

        ' The filter shows only .XLS files in the dialog. Cancelling leaves the method before
        ' Excel is started.
        dlgOpen.Filter = "*.XLS|*.XLS"
        dlgOpen.Multiselect = False

        If dlgOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sFileName = dlgOpen.FileName

        Else
            Exit Sub

        End If
        ' Lets the form repaint after the dialog closes, before the slow Excel start-up.
        Application.DoEvents()
        Try
            Dim oMissing As Object = System.Reflection.Missing.Value
            ' A new Excel instance is started for each import. The 15 Missing values fill Open's
            ' optional parameters.
            ExcelApp = New EXCEL.ApplicationClass()
            ExcelWorkbook = ExcelApp.Workbooks.Open( _
             sFileName, oMissing, oMissing, oMissing, oMissing, oMissing, _
             oMissing, oMissing, oMissing, oMissing, oMissing, oMissing, _
             oMissing, oMissing, oMissing)
            ' Row 1 must hold the four headers in columns A to D, compared after trimming. Any
            ' Return here still runs the outer Finally, which closes the workbook and quits Excel.
            ExcelSheet = CType(ExcelWorkbook.Worksheets(1), EXCEL.Worksheet)
            If ExcelSheet.Cells(1, 1).Value Is Nothing Then
                MsgBox("车型导入格式第1(A)列应为【品牌】,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Return
            ElseIf ExcelSheet.Cells(1, 1).Value.ToString.Trim <> "品牌" Then
                MsgBox("车型导入格式第1(A)列应为【品牌】,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Return
            End If

            If ExcelSheet.Cells(1, 2).Value Is Nothing Then
                MsgBox("车型导入格式第2(B)列应为【车系】,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Return
            ElseIf ExcelSheet.Cells(1, 2).Value.ToString.Trim <> "车系" Then
                MsgBox("车型导入格式第2(B)列应为【车系】,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Return
            End If
            If ExcelSheet.Cells(1, 3).Value Is Nothing Then
                MsgBox("车型导入格式第3(C)列应为【车型】,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Return
            ElseIf ExcelSheet.Cells(1, 3).Value.ToString.Trim <> "车型" Then
                MsgBox("车型导入格式第3(C)列应为【车型】,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Return
            End If
            If ExcelSheet.Cells(1, 4).Value Is Nothing Then
                MsgBox("车型导入格式第4(D)列应为【描述】,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Return
            ElseIf ExcelSheet.Cells(1, 4).Value.ToString.Trim <> "描述" Then
                MsgBox("车型导入格式第4(D)列应为【描述】,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Return
            End If

            Try
                Me.Cursor = Cursors.WaitCursor
                Application.DoEvents()
                ' Data begins at row 2, directly below the header row.
                Dim i As Integer = 2
                Call DropTable("#tempcllx")
                ' "where 1=2" copies no rows, so this creates an empty #tempcllx with tb_cllx's
                ' column types plus an fpp column typed from the literal. It is the first
                ' statement of the batch, so the later statements can use the table.
                strSQL = " select '            ' as fpp,fcrmcxdl,fcllx,fcxmc into #tempcllx from " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx where 1=2 " & vbCrLf
                Dim fpp As String
                Dim fcrmcxdl As String
                Dim fcllx As String
                Dim fcxmc As String
                ' Reading stops at the first row with an empty column A. Empty cells in B to D
                ' become empty strings, and each row adds one insert to the batch; nothing is sent
                ' until every row has been read.
                Do While True
                    If ExcelSheet.Cells(i, 1).Value Is Nothing Then
                        fpp = ""
                        Exit Do
                    Else
                        fpp = ExcelSheet.Cells(i, 1).Value.ToString.Trim
                    End If
                    If ExcelSheet.Cells(i, 2).Value Is Nothing Then
                        fcrmcxdl = ""
                    Else
                        fcrmcxdl = ExcelSheet.Cells(i, 2).Value.ToString.Trim
                    End If
                    If ExcelSheet.Cells(i, 3).Value Is Nothing Then
                        fcllx = ""
                    Else
                        fcllx = ExcelSheet.Cells(i, 3).Value.ToString.Trim
                    End If
                    If ExcelSheet.Cells(i, 4).Value Is Nothing Then
                        fcxmc = ""
                    Else
                        fcxmc = ExcelSheet.Cells(i, 4).Value.ToString.Trim
                    End If
                    strSQL = strSQL & "insert into #tempcllx(fpp,fcrmcxdl,fcllx,fcxmc)values('" & fpp.Replace("'", "''") & "','" & fcrmcxdl.Replace("'", "''") & "','" & fcllx.Replace("'", "''") & "','" & fcxmc.Replace("'", "''") & "')" & vbCrLf
                    ' The progress value cycles from 0 to 99: row 105 gives (105-2) Mod 100 = 3.
                    Call MakeProgress((i - 2) Mod 100, "IMPORT")
                    i = i + 1
                Loop
                ' i is still 2 only when row 2 had an empty column A.
                If i = 2 Then
                    MsgBox("无需要导入的数据!", MsgBoxStyle.Exclamation, "系统提示")
                    Return
                End If
                ' Existing fcllx rows get their fcxmc updated first, then new fcllx values are
                ' inserted. New fpp values go into tb_carpp with an empty fpxh, and new fcrmcxdl
                ' values go into tb_crmcxdl. distinct removes only fully identical temp rows.
                strSQL = strSQL & "update " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx set fcxmc=b.fcxmc from " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx a " & vbCrLf
                strSQL = strSQL & "join #tempcllx b on a.fcllx=b.fcllx " & vbCrLf
                strSQL = strSQL & "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx(fcrmcxdl,fcllx,fcxmc) "
                strSQL = strSQL & "select distinct fcrmcxdl,fcllx,fcxmc from #tempcllx where fcllx not in("
                strSQL = strSQL & "Select fcllx from " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx with(nolock) ) " & vbCrLf
                strSQL = strSQL & "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_carpp(fpxh,fpp) select distinct '',fpp from #tempcllx where fpp not in(" & vbCrLf
                strSQL = strSQL & "select fpp from " & gPara.gstrSvwName.Trim & ".dbo.tb_carpp )" & vbCrLf
                strSQL = strSQL & "INSERT INTO " & gPara.gstrSvwName.Trim & ".dbo.tb_crmcxdl(Fcxdl,fpp) select distinct fcrmcxdl,fpp from #tempcllx where fcrmcxdl not in(" & vbCrLf
                strSQL = strSQL & "select fcxdl from " & gPara.gstrSvwName.Trim & ".dbo.tb_crmcxdl )" & vbCrLf
                ' On success, reloading through PP also cascades into BindCX and BindCLLX. On
                ' failure, the whole batch is written to the error log.
                If ExecuteSQLCommand(strSQL) Then
                    MsgBox("导入成功!", MsgBoxStyle.Information, "系统提示")
                    Call DropTable("#tempcllx")
                    Call PP()
                    Call BindCX()
                    Call BindCLLX()
                Else
                    MakeProgress(100, "Insert")
                    WriteErrorTextNew("车型定义", strSQL.Trim)
                    MsgBox("导入数据失败", MsgBoxStyle.Critical, "系统提示")
                    Return
                End If
            Catch ex As Exception
                MsgBox("无法读入该EXCEL文件，请检查该文件数据是否正确!", MsgBoxStyle.Exclamation, "系统提示")
                MakeProgress(100, "IMPORT")
                Return
            End Try
        Catch ex As Exception
            MakeProgress(100, "IMPORT")
            MsgBox("读EXCEL文件失败！", MsgBoxStyle.Exclamation, "系统提示")
            Return
        Finally
            Me.Cursor = Cursors.Default
            ExcelSheet = Nothing
            Call MakeProgress(100, "IMPORT")
            Try
                ExcelWorkbook.Close()
            Catch ex As Exception

            End Try
            ExcelWorkbook = Nothing
            Try
                ExcelApp.Quit()
            Catch ex As Exception
            End Try
            ExcelApp = Nothing
            DropTable("tempcllx")
            System.GC.Collect()
        End Try

    End Sub

    ''' <summary>
    ''' This handler, not the unwired one above, is the one attached to cmbPp and drives the combo
    ''' cascade.
    ''' </summary>
    Private Sub cmbPp_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPp.SelectedIndexChanged
        BindCX()
    End Sub
End Class
