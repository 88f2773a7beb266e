<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The commission screen's jobs, through the real form against the PostgreSQL test database named
''' by OESPERCOMM_TEST_DB (default below). Every dialog a test opens is answered by the test.
''' </summary>
Public Class OESperCommTests
    Implements IDisposable

    Private frm As OESperComm
    Private answered As New List(Of String)
    Private keyFilter As New KeyPreprocessing

    ' Application.DoEvents, which the tests pump with, leaves out the key handling that the
    ' program's message loop does before a key reaches its control (ProcessCmdKey, dialog keys);
    ' this filter does it for them.
    Private Class KeyPreprocessing
        Implements IMessageFilter

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Dim ctl = Control.FromHandle(m.HWnd)
            Return (m.Msg = &H100 OrElse m.Msg = &H102) AndAlso ctl IsNot Nothing AndAlso ctl.PreProcessMessage(m)
        End Function
    End Class

    Public Sub New()
        dsnCompType = "PostgreSQL"
        dsnCompStr = If(Environment.GetEnvironmentVariable("OESPERCOMM_TEST_DB"), "Host=localhost;Database=oespercomm_test;Username=postgres;Password=postgres")
        sComponentPath = AppDomain.CurrentDomain.BaseDirectory
        sMenudesc = "Commission" : sCompName = "ACME" : sUserId = "tester" : sAccess = "1100"
        snoofbranches = 2 : sBranCode = "1" : sYearTag = ""
        Application.AddMessageFilter(keyFilter)
        Assert.Equal("", exec_sql(dsnCompType, dsnCompStr,
            "delete from glspercomm; delete from glaccts; delete from icitembrands; delete from glbranches; " &
            "insert into glbranches values (1,'Main'),(2,'North'); " &
            "insert into glaccts values (1,'S1','Alice'),(1,'S2','Bob'),(1,'O''B','Quote'),(2,'S1','Alice North'); " &
            "insert into icitembrands values (1,'Acme',0),(2,'Bolt',null),(3,'Old',1),(4,'Gone',1); " &
            "insert into glspercomm values (1,'S1',2,2.5,0),(1,'S1',4,1,0),(2,'S1',1,7.5,0)"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Application.RemoveMessageFilter(keyFilter)
        If frm IsNot Nothing Then frm.Dispose()
    End Sub

    Private Sub Open()
        frm = New OESperComm
        frm.Show()
        frm.Activate()
        Pump()
    End Sub

    Private Sub Refresh(ByVal code As String)
        frm.spercode.Text = code
        frm.cmdRefr.PerformClick()
    End Sub

    Private Shared Sub Pump()
        For i = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ' Answers the next modal dialog, once it shows, with the given action, and notes its title.
    Private Sub Answer(ByVal action As Action(Of Form))
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim dlg = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                               If dlg Is Nothing Then Exit Sub
                               If Form.ActiveForm IsNot dlg Then dlg.Activate() : Exit Sub
                               t.Dispose()
                               answered.Add(dlg.Text)
                               action(dlg)
                           End Sub
        t.Start()
    End Sub

    ' Picks a row of the lookup list with Enter, or leaves the list with Esc when row is -1. The key
    ' goes in as the message loop hands it on (Mono's SendKeys sends Esc as no key).
    Private Sub AnswerHelp(ByVal row As Integer)
        Answer(Sub(dlg)
                   Dim grd = DirectCast(dlg, frmHelp).grdHelp
                   If row >= 0 Then grd.CurrentCell = grd.Rows(row).Cells(0)
                   grd.PreProcessMessage(Message.Create(grd.Handle, &H100, New IntPtr(If(row >= 0, Keys.Enter, Keys.Escape)), IntPtr.Zero))
               End Sub)
    End Sub

    Private Function Grid() As String
        Return String.Join(";", frm.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue))))
    End Function

    Private Function Stored() As String
        Dim dt = getdata(dsnCompType, dsnCompStr, "select brancode,spercode,brandcode,commpct from glspercomm" & sYearTag & " order by 1,2,3")
        Return String.Join(";", dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray)))
    End Function

    <Fact>
    Public Sub Load_ShowsTitleBranchAndRights()
        sAccess = "0011" : snoofbranches = 1
        Open()
        Assert.Equal("Commission @ ACME (tester) Rel. ", frm.Text)
        Assert.Equal("1", frm.brancode.Text)
        Assert.False(frm.cmdSav.Enabled)
        Assert.False(frm.cmdSwBranch.Visible)
        frm.Dispose()
        sAccess = "01" : snoofbranches = 2
        Open()
        Assert.True(frm.cmdSav.Enabled)
        Assert.True(frm.cmdSwBranch.Visible)
    End Sub

    <Fact>
    Public Sub Lookup_ButtonPicksWithEnter_F2EscKeepsCode()
        Open()
        AnswerHelp(1)
        frm.h_spercode.PerformClick()
        Assert.Equal("S1", frm.spercode.Text)
        AnswerHelp(-1)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.spercode, {New KeyEventArgs(Keys.F2)})
        Assert.Equal("S1", frm.spercode.Text)
        Assert.Equal({"OESperComm - spercode", "OESperComm - spercode"}, answered)
    End Sub

    <Fact>
    Public Sub LeavingCode_ShowsDescription_UnknownLeavesBlank()
        Open()
        For Each pair In {({"O'B", "Quote"}), ({"ZZ", ""})}
            frm.spercode.Focus()
            frm.spercode.Text = pair(0)
            frm.cmdRefr.Focus()
            Pump()
            Assert.Equal(pair(1), frm.sperdesc.Text)
        Next
    End Sub

    <Fact>
    Public Sub Refresh_ListsActiveBrandsWithStoredRates()
        Open()
        Refresh("S1")
        Assert.Equal("1|1|Acme|0;2|2|Bolt|2.5000;3|4|Gone|1.0000", Grid())
    End Sub

    <Fact>
    Public Sub CommissionColumn_TakesOnlyDigitsAndOnePoint()
        Open()
        Refresh("S1")
        Dim grd = frm.DataGridView1
        grd.Focus()
        grd.CurrentCell = grd.Rows(0).Cells("branddesc")
        Assert.False(grd.BeginEdit(True))
        grd.CurrentCell = grd.Rows(0).Cells("commpct")
        Assert.True(grd.BeginEdit(True))
        SendKeys.SendWait("1a.5.3x{BS}4")
        Pump()
        Assert.Equal("1.54", grd.EditingControl.Text)
    End Sub

    <Fact>
    Public Sub Save_ReplacesStoredRatesAndClears()
        Open()
        Refresh("S1")
        frm.DataGridView1.Rows(0).Cells("commpct").Value = "3.25"
        frm.DataGridView1.Rows(1).Cells("commpct").Value = "0"
        frm.cmdSav.PerformClick()
        Assert.Equal("1,S1,1,3.2500;1,S1,4,1.0000;2,S1,1,7.5000", Stored())
        Assert.Equal("", frm.spercode.Text & Grid())
    End Sub

    <Fact>
    Public Sub Save_AllRatesZero_OnlyDeletes()
        Open()
        Refresh("S1")
        For Each row As DataGridViewRow In frm.DataGridView1.Rows
            row.Cells("commpct").Value = "0"
        Next
        frm.cmdSav.PerformClick()
        Assert.Equal("2,S1,1,7.5000", Stored())
        Assert.Equal("", frm.txtMessage.Text)
    End Sub

    <Fact>
    Public Sub Save_RefusesWithoutRowsOrCode_BeforeAnySql()
        Assert.Equal("", exec_sql(dsnCompType, dsnCompStr, "insert into glspercomm values (1,'',1,9,0)"))
        Dim before = Stored()
        Open()
        frm.spercode.Text = "S1"
        Answer(Sub(dlg) dlg.Close())
        frm.cmdSav.PerformClick()
        Refresh("S1")
        frm.spercode.Text = ""
        Answer(Sub(dlg) dlg.Close())
        frm.cmdSav.PerformClick()
        Assert.Equal({"WARNING", "WARNING"}, answered)
        Assert.Equal(before, Stored())
    End Sub

    <Fact>
    Public Sub New_ClearsCodeDescriptionAndGrid()
        Open()
        Refresh("S1")
        frm.sperdesc.Text = "Alice"
        frm.cmdNew.PerformClick()
        Assert.Equal("", frm.spercode.Text & frm.sperdesc.Text & Grid())
    End Sub

    <Fact>
    Public Sub CloseAndExitMenus_CloseTheForm()
        For Each pick In New Func(Of OESperComm, ToolStripItem)() {Function(f) f.cmdExt, Function(f) f.ExitToolStripMenuItem2, Function(f) f.ExitToolStripMenuItem}
            Open()
            pick(frm).PerformClick()
            Pump()
            Assert.True(frm.IsDisposed)
        Next
    End Sub

    <Fact>
    Public Sub Enter_MovesOnFromFields_GridKeepsIt()
        Open()
        frm.spercode.Focus()
        frm.spercode.Text = "S1"
        SendKeys.SendWait("{ENTER}")
        Pump()
        Assert.NotSame(frm.spercode, frm.ActiveControl)
        Assert.Equal("Alice", frm.sperdesc.Text)
        frm.cmdRefr.PerformClick()
        frm.DataGridView1.Focus()
        frm.DataGridView1.CurrentCell = frm.DataGridView1.Rows(0).Cells(1)
        SendKeys.SendWait("{ENTER}")
        Pump()
        Assert.Same(frm.DataGridView1, frm.ActiveControl)
        Assert.Equal(1, frm.DataGridView1.CurrentCell.RowIndex)
    End Sub

    <Fact>
    Public Sub SwitchBranch_SavesAndRefreshesThatBranch()
        Open()
        AnswerHelp(-1)
        frm.cmdSwBranch.PerformClick()
        Assert.Equal("1", sBranCode)
        AnswerHelp(1)
        frm.cmdSwBranch.PerformClick()
        Assert.Equal("2", frm.brancode.Text)
        Refresh("S1")
        Assert.Equal("1|1|Acme|7.5000;2|2|Bolt|0", Grid())
        frm.DataGridView1.Rows(1).Cells("commpct").Value = "4"
        frm.cmdSav.PerformClick()
        Assert.Equal("1,S1,2,2.5000;1,S1,4,1.0000;2,S1,1,7.5000;2,S1,2,4.0000", Stored())
    End Sub

    <Fact>
    Public Sub YearTag_SavedRateShowsAgainOnRefresh()
        Assert.Equal("", exec_sql(dsnCompType, dsnCompStr, "drop table if exists glspercomm_y, glaccts_y; create table glspercomm_y (like glspercomm); create table glaccts_y (like glaccts)"))
        sYearTag = "_y"
        Open()
        Refresh("S1")
        frm.DataGridView1.Rows(0).Cells("commpct").Value = "3"
        frm.cmdSav.PerformClick()
        Refresh("S1")
        Assert.Equal("1|1|Acme|3.0000;2|2|Bolt|0", Grid())
    End Sub

    <Fact>
    Public Sub Export_WritesHeaderAndRowsToTheChosenFile()
        Open()
        Refresh("S1")
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        Answer(Sub(dlg)
                   SendKeys.SendWait(path)
                   dlg.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
               End Sub)
        frm.ExportToExcelToolStripMenuItem.PerformClick()
        Assert.Equal({"""#."",""Code"",""Description"",""Commission %""", """1"",""1"",""Acme"",""0""", """2"",""2"",""Bolt"",""2.5000""", """3"",""4"",""Gone"",""1.0000"""}, IO.File.ReadAllLines(path))
    End Sub
End Class
