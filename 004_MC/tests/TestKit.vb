Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

' The program keeps one connection in modPublic: the tests take turns.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a database of their own through the SQL Server stand-in (started by
''' stubs/start.sh) with the program's state as a fresh login leaves it, forms opened as the menu
''' opens them, private handlers called, and every window they open answered and noted.
''' </summary>
Module TestKit

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>modPublic's flags with the values the program starts with.</summary>
    Private ReadOnly Flags As FieldInfo() = GetType(GlobalPara).DeclaringType.GetFields(BindingFlags.Static Or BindingFlags.Public).Where(Function(f) f.FieldType Is GetType(String) OrElse f.FieldType.IsValueType).ToArray
    Private ReadOnly Defaults As Object() = Flags.Select(Function(f) f.GetValue(Nothing)).ToArray

    ''' <summary>The file name a save dialog is given.</summary>
    Public SaveAs As String = ""

    ''' <summary>How many windows the last Answered met.</summary>
    Public Asked As Integer

    Private answering As Boolean

    ''' <summary>
    ''' Connects the program (and, as the login does, the DMS connectors) to the database, resets
    ''' the program's flags, runs SVW.sql, upgrades the database once and runs the data file of
    ''' tests/data; cards are typed.
    ''' </summary>
    Public Sub SetUp(ByVal db As String, Optional ByVal data As String = "", Optional ByVal upgrade As Boolean = True)
        For i As Integer = 0 To Flags.Length - 1
            Flags(i).SetValue(Nothing, Defaults(i))
        Next
        gPara = New GlobalPara
        SaveAs = ""
        Dim conn As String = "Persist Security Info=False;User ID=sa;Password=Club2026;Initial Catalog=" & db & ";Server=127.0.0.1;Connection timeout=30"
        OpenConnect(conn)
        DBUtility.DbHelperSQL.connectionString = conn
        Crs.CrsCls.strConn = conn
        Crs.CrsCls.str_SvwName = db
        BRADETO.BRADETOCls.strConn = conn
        BRADETO.BRADETOCls.str_SvwName = db
        MiteFen.MiteFen.strConn = conn
        MiteFen.MiteFen.str_SvwName = db
        RunScript("004_MC/db/SVW.sql")
        If upgrade AndAlso GetScalar("select count(*) from syscolumns where name='fTotalPoint' and object_name(id)='tb_card_member'") = 0 Then funAlterDB()
        If data <> "" Then RunScript("004_MC/tests/data/" & data)
        gPara.gstrSSTCODE = "10001"
        PIcType = "C"
    End Sub

    Private Sub RunScript(ByVal file As String)
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        While Not IO.File.Exists(Path.Combine(dir, file))
            dir = Path.GetDirectoryName(dir)
        End While
        For Each batch As String In Regex.Split(IO.File.ReadAllText(Path.Combine(dir, file)), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            If batch.Trim <> "" Then subExcuteSQL(batch)
        Next
    End Sub

    ''' <summary>A control or field of the form by name.</summary>
    Public Function C(ByVal frm As Object, ByVal name As String) As Object
        Dim p As PropertyInfo = frm.GetType.GetProperty(name, Any)
        If p IsNot Nothing Then Return p.GetValue(frm, Nothing)
        Return frm.GetType.GetField(name, Any).GetValue(frm)
    End Function

    ''' <summary>
    ''' Calls a (private) member of the form; a handler gets no sender and the given or empty
    ''' arguments. A window it opens outside Answered is answered OK.
    ''' </summary>
    Public Function Press(ByVal frm As Object, ByVal name As String, Optional ByVal e As EventArgs = Nothing) As Object
        Dim m As MethodInfo = frm.GetType.GetMethod(name, Any)
        If e Is Nothing AndAlso m.GetParameters.Length > 1 Then e = If(m.GetParameters(1).ParameterType Is GetType(CancelEventArgs), New CancelEventArgs, EventArgs.Empty)
        Dim result As Object = Nothing
        Dim args As Object() = (New Object() {Nothing, e}).Skip(2 - m.GetParameters.Length).ToArray
        Dim invoke As Action = Sub() result = m.Invoke(frm, args)
        If answering Then invoke() Else Answered(DialogResult.OK, invoke)
        Return result
    End Function

    ''' <summary>Calls a handler as Press does, answering OK to what it asks; returns what was asked.</summary>
    Public Function Pressed(ByVal frm As Object, ByVal name As String, Optional ByVal e As EventArgs = Nothing) As String
        Return Answered(DialogResult.OK, Sub() Press(frm, name, e))
    End Function

    ''' <summary>The windows of a control and all inside it (a date picker shows its text only once it has one).</summary>
    Private Sub Made(ByVal ctl As Control)
        ctl.Handle.ToString()
        For Each child As Control In ctl.Controls
            Made(child)
        Next
    End Sub

    ''' <summary>
    ''' Runs the body with the card reader stand-in on a card file of its own (MC_CARD_FILE), which
    ''' is put back and removed (with a .new one beside it) afterwards.
    ''' </summary>
    Public Sub OnACardFile(ByVal body As Action(Of String))
        Dim before As String = Environment.GetEnvironmentVariable("MC_CARD_FILE")
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "mc-card-" & Guid.NewGuid().ToString("N") & ".txt")
        Try
            Environment.SetEnvironmentVariable("MC_CARD_FILE", file)
            body(file)
        Finally
            Environment.SetEnvironmentVariable("MC_CARD_FILE", before)
            IO.File.Delete(file)
            IO.File.Delete(file & ".new")
        End Try
    End Sub

    ''' <summary>A new contactless card with the number, on the reader of the card file.</summary>
    Public Sub PutCard(ByVal file As String, ByVal number As String)
        Environment.SetEnvironmentVariable("MC_CARD_FILE", file)
        IO.File.Delete(file)
        Assert.True(dev_init())
        Assert.NotEqual("-1", m1_getCarNo())
        Assert.True(m1_init(True))
        Assert.True(rf_WriteText(36, number))
        rf_closeDevice()
    End Sub

    ''' <summary>The form made and loaded as the menu opens it.</summary>
    Public Function Opened(Of T As Form)(ByVal frm As T) As T
        Made(frm)
        Press(frm, "OnLoad", EventArgs.Empty)
        Return frm
    End Function

    ''' <summary>
    ''' Runs the action and answers every modal window it opens: a tick list gets the given entries
    ''' ticked and OK, a message box the given answer. Returns each window's title and texts.
    ''' </summary>
    Public Function Answered(ByVal answer As DialogResult, ByVal action As Action, ByVal ParamArray ticks As String()) As String
        Return Answered(answer, action, Nothing, ticks)
    End Function

    ''' <summary>As above; a window of the program's own (not a message box) is given to fill first.</summary>
    Public Function Answered(ByVal answer As DialogResult, ByVal action As Action, ByVal fill As Action(Of Form), ByVal ParamArray ticks As String()) As String
        Dim seen As New List(Of String)
        Dim done As New HashSet(Of Form)
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                     If Not f.Modal OrElse f.DialogResult <> DialogResult.None OrElse Not f.Visible OrElse done.Contains(f) Then Continue For
                                     done.Add(f)
                                     Dim text As String = f.Text
                                     For Each fi As FieldInfo In f.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                                         If fi.FieldType Is GetType(String) Then text &= "|" & CStr(fi.GetValue(f))
                                     Next
                                     For Each box As Control In f.Controls.Find("txtBzsm", True)
                                         text &= "|" & box.Text
                                     Next
                                     seen.Add(text)
                                     If fill IsNot Nothing AndAlso f.GetType.Assembly Is GetType(FormBasePage).Assembly Then
                                         f.BeginInvoke(Sub()
                                                           Try
                                                               fill(f)
                                                           Catch ex As Exception
                                                               seen.Add(ex.ToString)
                                                           Finally
                                                               If f.Visible Then f.DialogResult = answer
                                                           End Try
                                                       End Sub)
                                     ElseIf f.GetType.FullName.EndsWith("CommonDialog+DialogForm") Then
                                         If SaveAs <> "" Then f.Controls.OfType(Of ComboBox).Where(Function(x) x.GetType Is GetType(ComboBox)).Last.Text = SaveAs
                                         f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                                     ElseIf TypeOf f Is frmIcLook Then
                                         For Each r As DataGridViewRow In CType(C(f, "dgvLook"), DataGridView).Rows
                                             r.Cells("colSel").Value = ticks.Contains(r.Cells("colValue").Value.ToString)
                                         Next
                                         GetType(frmIcLook).GetMethod("BtnOK_Click", Any).Invoke(f, New Object() {Nothing, EventArgs.Empty})
                                     Else
                                         f.DialogResult = answer
                                     End If
                                 Next
                             End Sub
        Dim outer As Boolean = answering
        answering = True
        tmr.Start()
        Try
            action()
        Finally
            tmr.Dispose()
            answering = outer
        End Try
        Asked = seen.Count
        Return String.Join(vbLf, seen)
    End Function

    Public Function Scalar(ByVal sql As String) As String
        Return Convert.ToString(GetScalar(sql)).Trim
    End Function

End Module
