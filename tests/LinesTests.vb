Imports System.Reflection
Imports AutoWOGeneration.UI
Imports AutoWOGeneration.DataModel
Imports DevExpress.XtraGrid.Views.Grid
Imports GssLibrary.Controls.Alerts

''' <summary>J5-J10: the proposal lines grid and the right dock's functions, on the lines Refresh generates.</summary>
Public Class LinesTests

    Private Shared Function Alerts() As List(Of String)
        Return OnUi(Function() M_Alerts.NotificationManager.History.Select(Function(a) a.Text).ToList())
    End Function

    ''' <summary>The alert texts shown while the action ran (on the UI thread).</summary>
    Private Shared Function AlertsOf(action As Action) As List(Of String)
        ' The history only grows while the action runs, so its length beforehand marks where the
        ' new alerts start; with 3 entries before and 5 after, the last 2 are returned.
        Dim before = Alerts().Count
        OnUi(action)
        ' Gives queued UI work time to run, so alerts raised after the action returns are in the
        ' history before it is read again.
        Pump(200)
        Dim after = Alerts()
        ' The texts are already captured, so every shown alert is closed to keep them from piling
        ' up on screen across tests.
        OnUi(Sub() M_Alerts.NotificationManager.CloseAll())
        ' Skip(before) drops the alerts that were already in the history when the action started.
        Return after.Skip(before).ToList()
    End Function

    Private Shared Function LinesOf(form As Form1) As U_Lines
        ' The cast throws InvalidCastException if the current content's Lines is not a U_Lines.
        Return CType(form.CurrentContent.Lines, U_Lines)
    End Function

    Private Shared Function Saved(sql As String) As DataTable
        ' The sql argument is appended right after the planner filter, so callers pass further AND
        ' conditions and optionally an ORDER BY, each starting with a space-free keyword.
        Return Query("SELECT * FROM automated_work_orders WHERE user_name = 'planner' " & sql)
    End Function

    ''' <summary>A left click on a cell of the grid, as the DataGridView reports it (x from the cell's right edge when negative).</summary>
    Private Shared Sub ClickCell(view As GridView, row As Integer, fieldName As String, x As Integer)
        ' The click goes to the first DataGridView child of the grid control; First throws if
        ' there is none.
        Dim dgv = view.GridControl.Controls.OfType(Of DataGridView)().First()
        ' Columns are matched by reference through Tag, which must hold the GridView column for
        ' the requested field.
        Dim col = dgv.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Tag Is view.Columns(fieldName))
        Dim rect = dgv.GetCellDisplayRectangle(col.Index, row, False)
        ' A negative x counts back from the right edge, so -4 on a cell 100 pixels wide becomes
        ' 96.
        If x < 0 Then x = rect.Width + x
        ' The cell arguments carry cell-relative coordinates, while the inner MouseEventArgs
        ' carries the same point in grid coordinates by adding the cell rectangle's origin; y is
        ' always the cell's vertical middle.
        Dim args As New DataGridViewCellMouseEventArgs(col.Index, row, x, rect.Height \ 2, New MouseEventArgs(MouseButtons.Left, 1, rect.X + x, rect.Y + rect.Height \ 2, 0))
        ' OnCellMouseClick is protected, so reflection raises the CellMouseClick handling as a
        ' real click would, without moving the mouse.
        GetType(DataGridView).GetMethod("OnCellMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dgv, {args})
    End Sub

    ''' <summary>Types text into a cell's editor and closes it, as the user edits a cell.</summary>
    Private Shared Sub EditCell(view As GridView, row As Integer, fieldName As String, text As String)
        ' The row and column are focused first so that ShowEditor opens its editor on exactly this
        ' cell.
        view.FocusedRowHandle = row
        view.FocusedColumn = view.Columns(fieldName)
        view.ShowEditor()
        ' ActiveEditor must be non-null here; setting its Text stands in for typing into the cell.
        view.ActiveEditor.Text = text
        ' Closing the editor posts the typed value to the row, and the tests then expect it to
        ' have been saved.
        view.CloseEditor()
    End Sub

    <Fact>
    Public Sub EditLines_SavesEditsLookupsAndCopies()
        Dim form = MainForm
        ' Each test starts from a fresh Refresh, so unsorted row handles line up with sequence
        ' numbers: handle 1 is sequence 2, handle 2 is sequence 3.
        GenerateTests.Refresh(form)
        Dim lines = LinesOf(form), view = lines.dgvAutoWO
        Dim due = Date.Today.AddDays(40)
        OnUi(Sub()
                 EditCell(view, 1, "Scheduling.DueDate", due.ToShortDateString())
                 EditCell(view, 1, "Scheduling.Quantity.Run", "77")
                 EditCell(view, 1, "Scheduling.PriorityCode", "9")
                 EditCell(view, 2, "Scheduling.Quantity.Run", "0")   ' a zero run quantity is not written
             End Sub)
        ' Row handle 1 is sequence 2, so its saved record must carry all three edits from the
        ' first three EditCell calls.
        Dim a2000 = Saved("AND sequence_number = 2").Rows(0)
        Assert.Equal(due, CDate(a2000("due_date")))
        Assert.Equal(77D, CDec(a2000("run_quantity")))
        Assert.Equal(9, CInt(a2000("priority_code")))
        ' Sequence 3 keeps its generated run quantity of 8, because the 0 typed into row 2 is not
        ' written.
        Assert.Equal(8D, CDec(Saved("AND sequence_number = 3").Rows(0)("run_quantity")))

        ' Project lookup on A-1000 (customer-less line: all projects), then its phase lookup, with the
        ' grid sorted by part descending so that A-1000 is the last row.
        OnUi(Sub()
                 ' The project and phase columns are made visible so ClickCell can find their
                 ' DataGridView columns; they are hidden again afterwards.
                 view.Columns("Project.ProjectNumber").Visible = True
                 view.Columns("ProjectPhase.ProjectPhaseCode").Visible = True
                 view.Columns("DisplayPart").SortOrder = DevExpress.XtraGrid.Columns.GridColumnSortOrder.Descending
             End Sub)
        ' Clicking the phase cell near its right edge before a project is chosen yields only an
        ' alert.
        Dim noProject = AlertsOf(Sub() ClickCell(view, 6, "ProjectPhase.ProjectPhaseCode", -4))
        Assert.Contains("A project number must be entered to select its phases.", noProject)
        OnUi(Sub()
                 ClickCell(view, 6, "Project.ProjectNumber", -4)
                 ' MakeSelection(1) takes the second project in the lookup, which the assertion
                 ' below expects to be P2000; the phase lookup's MakeSelection(0) takes the first
                 ' phase, expected to be 10.
                 lines.U_LookupProjectNumber.MakeSelection(1)
                 ClickCell(view, 6, "ProjectPhase.ProjectPhaseCode", -4)
                 lines.U_LookupProjectPhase.MakeSelection(0)
                 ' Hiding both lookups and restoring the columns and sort order leave the grid in
                 ' the state the later steps use.
                 lines.U_LookupProjectNumber.HideLookup()
                 lines.U_LookupProjectPhase.HideLookup()
                 view.Columns("Project.ProjectNumber").Visible = False
                 view.Columns("ProjectPhase.ProjectPhaseCode").Visible = False
                 view.ClearSorting()
             End Sub)
        ' The lookup choices are written straight to sequence 1's saved record, without any
        ' further save step.
        Dim a1000 = Saved("AND sequence_number = 1").Rows(0)
        Assert.Equal("P2000", CStr(a1000("project_number")))
        Assert.Equal("10", CStr(a1000("project_phase_code")))

        ' Right-click menu Copy Row: a copy of the focused line with the next sequence and no due date (shown blank).
        OnUi(Sub()
                 view.FocusedRowHandle = 2
                 lines.BarButtonItem1.PerformClick()
             End Sub)
        ' Gives the copy's insert and the grid's reload time to finish before the rows are
        ' counted.
        Pump(200)
        ' Seven generated lines plus the one copy make 8 rows.
        Assert.Equal(8, OnUi(Function() view.RowCount))
        Dim copy = Saved("AND sequence_number = 8").Rows(0)
        Assert.Equal("A-3000", CStr(copy("part_number")))
        ' The saved copy stores 1/1/1900 for its missing due date, while the grid shows that date
        ' blank.
        Assert.Equal(#1/1/1900#, CDate(copy("due_date")))
        ' The copy takes row 2 and the original A-3000 moves to row 3, which still shows its date.
        Assert.Equal("", OnUi(Function() view.GetRowCellDisplayText(2, "Scheduling.DueDate")))
        Assert.NotEqual("", OnUi(Function() view.GetRowCellDisplayText(3, "Scheduling.DueDate")))
    End Sub

    <Fact>
    Public Sub SelectLines_ObeysTheRulesAndIsRestoredAtStart()
        Dim form = MainForm
        GenerateTests.Refresh(form)
        Dim lines = LinesOf(form), view = lines.dgvAutoWO
        ' Row 3 is A-4000, whose router is inactive, so selecting it is refused with an alert.
        Assert.Contains("Router Is Inactive.", AlertsOf(Sub() view.SelectRow(3)))
        OnUi(Sub()
                 view.FocusedRowHandle = 2
                 lines.BarButtonItem1.PerformClick()   ' a copy of A-3000 at row 2, without due date
             End Sub)
        ' The copy now at row 2 has no due date, so selecting it is refused as well.
        Assert.Contains("Due date And quantity must be entered.", AlertsOf(Sub() view.SelectRow(2)))
        OnUi(Sub()
                 view.SelectRow(0)
                 view.SelectRow(5)
             End Sub)
        ' Only the two allowed rows stay selected in the grid.
        Assert.Equal({0, 5}, OnUi(Function() view.GetSelectedRows()))
        ' After the copy, row 0 is sequence 1 and row 5 is sequence 5, so the saved flags are on 1
        ' and 5; ORDER BY 2 sorts by the table's second column.
        Assert.Equal({1, 5}, Saved("AND is_selected ORDER BY 2").Rows.Cast(Of DataRow).Select(Function(r) CInt(r("sequence_number"))))

        ' The header check selects, then clears, every line.
        OnUi(Sub() view.SelectAll())
        ' The header check selects every one of the eight lines, including the copy and the
        ' inactive-router line.
        Assert.Equal(8, Saved("AND is_selected").Rows.Count)
        OnUi(Sub() view.ClearSelection())
        Assert.Equal(0, Saved("AND is_selected").Rows.Count)

        ' A new start restores the saved selection (M-100 and M-300) in sequence order.
        OnUi(Sub()
                 view.SelectRow(5)
                 view.SelectRow(6)
                 ' LoadPreviousRunAutoWOData is private and is called by reflection as a new start
                 ' would call it, after rows 5 and 6 were selected.
                 GetType(Form1).GetMethod("LoadPreviousRunAutoWOData", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, Nothing)
             End Sub)
        ' Each selected handle is mapped to its part number so that both the identity and the
        ' order of the restored lines can be checked.
        Dim restored = OnUi(Function() view.GetSelectedRows().Select(Function(h) CStr(view.GetRowCellValue(h, "Part.PartNumber"))).ToList())
        Assert.Equal({"M-100", "M-300"}, restored)
        ' Clicks after the restore are checked again.
        Assert.Contains("Router Is Inactive.", AlertsOf(Sub() view.SelectRow(3)))
    End Sub

    Private Shared Function NextWorkOrderNumber() As Integer
        ' The company's next work order number is read before scheduling so the expected numbers
        ' can be built from it.
        Return CInt(Query("SELECT next_work_order_number FROM company_options").Rows(0)(0))
    End Function

    ''' <summary>Work orders a test created are open supply: removed so later Refreshes see the sample demand.</summary>
    Private Shared Sub RemoveWorkOrdersFrom(number As Integer)
        ' Work order numbers are stored as six-digit zero-padded strings, so 42 becomes 000042 and
        ' the text comparison >= orders them correctly because every number has the same width.
        Query("DELETE FROM work_orders WHERE work_order_number >= @n", "@n", number.ToString("000000"))
    End Sub

    Private Shared Function WorkOrderCells(view As GridView, rows As IEnumerable(Of Integer)) As List(Of String)
        ' Each row's number and suffix are joined with a dash; a row with no work order gives just
        ' "-", as expected for row 2 below.
        Return OnUi(Function() rows.Select(Function(r) CStr(view.GetRowCellValue(r, "WorkOrder.WorkOrderNumber")) & "-" & CStr(view.GetRowCellValue(r, "WorkOrder.WorkOrderSuffix"))).ToList())
    End Function

    <Fact>
    Public Sub ScheduleSelected_CreatesWorkOrdersAndAlertsEachRule()
        Dim form = MainForm
        GenerateTests.Refresh(form)
        Dim lines = LinesOf(form), view = lines.dgvAutoWO, link = form.U_RightDock1.accScheduleSelected
        ' With nothing selected, the link only raises an alert.
        Assert.Contains("Please select the Work Orders to schedule.", AlertsOf(Sub() link.PerformClick()))
        ' The header check also selects A-4000, whose router is inactive.
        OnUi(Sub() view.SelectAll())
        ' Scheduling checks the router of every selected line, not only when a row is clicked.
        Assert.Contains("Router Is Inactive.", AlertsOf(Sub() link.PerformClick()))
        OnUi(Sub() view.ClearSelection())
        ' A copy has no due date; a German culture writes dates otherwise, and the check still finds it.
        OnUi(Sub()
                 view.FocusedRowHandle = 0
                 lines.BarButtonItem1.PerformClick()
                 view.SelectAll()
             End Sub)
        Assert.Contains("Due date And quantity must be entered for all selected Work Orders.", AlertsOf(Sub()
                                                                                                         ' The culture is switched only for the click and
                                                                                                         ' restored in Finally so that later code formats
                                                                                                         ' dates as before.
                                                                                                         Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                                                                                                         Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.GetCultureInfo("de-DE")
                                                                                                         Try
                                                                                                             link.PerformClick()
                                                                                                         Finally
                                                                                                             Threading.Thread.CurrentThread.CurrentCulture = culture
                                                                                                         End Try
                                                                                                     End Sub))
        OnUi(Sub() view.ClearSelection())
        ' A fresh Refresh discards the copy before the real scheduling run.
        GenerateTests.Refresh(form)

        ' The post-process hook (53212) runs a script that notes it ran.
        Dim hookLog = Path.Combine(Path.GetTempPath(), "t_lines_postprocess.log")
        ' The script appends "ran" and the value of GAB_HOOK to the log; the log is deleted first
        ' so only this run's line is read.
        Dim script = Path.Combine(Path.GetTempPath(), "t_lines_postprocess.sh")
        File.Delete(hookLog)
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ran $GAB_HOOK >> " & hookLog & vbLf)
        ' First throws if no hook with this ID is loaded.
        Dim hook = GssLibrary.Controls.GAB.GAB.Hooks.First(Function(h) h.ID = 53212)
        ' The hook's Active state is saved here, and both it and the added sequence are put back
        ' in Finally.
        Dim wasActive = hook.Active
        Dim seq As New GssLibrary.Controls.GAB.GAB.HookSequence With {.SequenceNumber = 99, .ScriptName = script, .Active = True}
        ' Captured before scheduling so the expected numbers and the cleanup both start from it.
        Dim number = NextWorkOrderNumber()
        Try
            hook.Active = True
            hook.Sequences.Add(seq)
            OnUi(Sub()
                     view.SelectRow(0)
                     view.SelectRow(1)
                     link.PerformClick()
                 End Sub)
            Pump(300)
            ' Rows 0 and 1 get consecutive numbers with suffix 000, so a next number of 1234 gives
            ' 001234-000 and 001235-000; row 2, not selected, stays empty.
            Assert.Equal({number.ToString("000000") & "-000", (number + 1).ToString("000000") & "-000", "-"}, WorkOrderCells(view, {0, 1, 2}))
            ' The first new work order's quantity is looked up by its padded number and must be
            ' 75.
            Assert.Equal(75D, CDec(Query("SELECT quantity FROM work_orders WHERE work_order_number = @n", "@n", number.ToString("000000")).Rows(0)(0)))
            Assert.True(OnUi(Function() form.U_RightDock1.accPrintAllWO.Visible))
            ' The log holds one line, so the hook ran once, with GAB_HOOK set to 53212.
            Assert.Equal("ran 53212", File.ReadAllText(hookLog).Trim())
            ' A line that already has a work order cannot be selected again until it is copied.
            Assert.Contains("Work Order already created.  Must copy the  line before another work order can be created.", AlertsOf(Sub() view.SelectRow(0)))
            ' With all lines selected, scheduling names A-1000, whose work order was already
            ' created.
            Assert.Contains("Work Order already created for part number: A-1000", AlertsOf(Sub()
                                                                                               view.SelectAll()
                                                                                               link.PerformClick()
                                                                                           End Sub))
            OnUi(Sub() view.ClearSelection())

            ' The data layer's codes, when the saved lines changed under the grid.
            OnUi(Sub() view.SelectRow(2))
            ' The saved flags are cleared behind the grid while row 2 stays selected there, so the
            ' data layer finds nothing selected.
            Query("UPDATE automated_work_orders SET is_selected = false WHERE user_name = 'planner'")
            Assert.Contains("Nothing was selected", AlertsOf(Sub() link.PerformClick()))
            ' The line is flagged again but with a zero run quantity, which leaves nothing to
            ' schedule.
            Query("UPDATE automated_work_orders SET is_selected = true, run_quantity = 0 WHERE user_name = 'planner' AND sequence_number = 3")
            Assert.Contains("Nothing was scheduled", AlertsOf(Sub() link.PerformClick()))
            ' With no saved lines at all for the planner, the data layer reports that nothing was
            ' generated.
            Query("DELETE FROM automated_work_orders WHERE user_name = 'planner'")
            Assert.Contains("No data was generated.", AlertsOf(Sub() link.PerformClick()))
        Finally
            hook.Sequences.Remove(seq)
            hook.Active = wasActive
            ' The created work orders are removed even when an assertion fails, so later Refreshes
            ' see the sample demand.
            RemoveWorkOrdersFrom(number)
        End Try
    End Sub

    <Fact>
    Public Sub MultiPartWO_OneNumberForTheSelectedLines()
        Dim form = MainForm
        GenerateTests.Refresh(form)
        Dim view = LinesOf(form).dgvAutoWO, link = form.U_RightDock1.accMultiPartWO
        ' With nothing selected, the multi-part link only raises an alert.
        Assert.Contains("Nothing Is selected", AlertsOf(Sub() link.PerformClick()))
        OnUi(Sub() view.SelectRow(4))
        ' A single selected line is refused; a multi-part work order needs at least two.
        Assert.Contains("Must select more than one line to create multi-part work order.", AlertsOf(Sub() link.PerformClick()))
        Dim number = NextWorkOrderNumber()
        Try
            OnUi(Sub()
                     view.SelectRow(5)
                     view.SelectRow(6)
                     link.PerformClick()
                 End Sub)
            Dim n = number.ToString("000000")
            ' Rows 4 to 6 share one work order number and take suffixes 001 to 003 in row order.
            Assert.Equal({n & "-001", n & "-002", n & "-003"}, WorkOrderCells(view, {4, 5, 6}))
            Assert.True(OnUi(Function() form.U_RightDock1.accPrintAllWO.Visible))
        Finally
            RemoveWorkOrdersFrom(number)
        End Try

        ' Company option off: the link is hidden.
        Query("UPDATE company_options SET multi_part_option = false")
        Try
            Assert.False(OnUi(Function()
                                  ' A new U_RightDock reads the company option in SetItems; Using
                                  ' disposes it once the link's visibility is read.
                                  Using dock As New U_RightDock()
                                      dock.SetItems()
                                      Return dock.accMultiPartWO.Visible
                                  End Using
                              End Function))
        Finally
            ' The option is turned back on even when the assertion fails, so later tests see the
            ' link.
            Query("UPDATE company_options SET multi_part_option = true")
        End Try
    End Sub

    <Fact>
    Public Sub PrintAllWO_WritesTheCreatedWorkOrders()
        Dim form = MainForm
        GenerateTests.Refresh(form)
        Dim view = LinesOf(form).dgvAutoWO, dock = form.U_RightDock1
        ' With nothing selected, printing only raises an alert.
        Assert.Contains("Nothing Is selected", AlertsOf(Sub() dock.accPrintAllWO.PerformClick()))
        Dim number = NextWorkOrderNumber()
        Try
            OnUi(Sub()
                     view.SelectRow(1)
                     dock.accScheduleSelected.PerformClick()
                     ' Scheduling and printing run in one UI call, so the print sees the work
                     ' order just created for row 1.
                     dock.accPrintAllWO.PerformClick()
                 End Sub)
            ' AutomatedWOInfo is a private field, read by reflection to find the file the last
            ' print wrote.
            Dim data = CType(GetType(Form1).GetField("AutomatedWOInfo", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), AutomatedWOData)
            ' The first two lines of the print file are skipped; what remains must be exactly the
            ' one expected row.
            Dim rows = File.ReadAllLines(data.LastPrintFile).Skip(2).ToList()
            ' The row is tab-separated: number, suffix 000, part A-2000, revision B, location 01,
            ' then 20, a due date 14 days out written as yyyy-MM-dd, and 50.
            Assert.Equal({String.Join(vbTab, number.ToString("000000"), "000", "A-2000", "B", "01", "20", Date.Today.AddDays(14).ToString("yyyy-MM-dd"), "50")}, rows)
            ' Printing marks exactly one saved line as printed.
            Assert.Equal(1, Saved("AND is_printed").Rows.Count)
        Finally
            RemoveWorkOrdersFrom(number)
        End Try
    End Sub

    <Fact>
    Public Sub PartLink_StartsSupplyAndDemandWithThePart()
        Dim log = Path.Combine(Path.GetTempPath(), "t_lines_snd.log")
        File.Delete(log)
        ' Both variables are set before the part link is clicked, so the program it starts can
        ' read them; the test then reads the file named by SUPPLYANDDEMAND_LOG.
        Environment.SetEnvironmentVariable("SUPPLYANDDEMAND_LOG", log)
        Environment.SetEnvironmentVariable("SUPPLYANDDEMAND_CLOSE_AFTER", "300")
        Dim form = MainForm
        GenerateTests.Refresh(form)
        Dim view = LinesOf(form).dgvAutoWO
        ' A click 10 pixels in from the left of row 1's part cell hits the part link for A-2000.
        OnUi(Sub() ClickCell(view, 1, "DisplayPart", 10))
        Assert.True(WaitFor(Function() File.Exists(log), 30), "SupplyAndDemand did not start")
        ' The log must name the part, its revision and its location as key=value pairs separated
        ' by semicolons.
        Assert.Equal("PARTNUMBER=A-2000;PARTNUMBERREVISION=B;LOCATIONCODE=01", File.ReadAllText(log).Trim())
    End Sub
End Class
