Imports AutoWOGeneration.UI
Imports AutoWOGeneration.DataModel
Imports A = AutoWOGeneration.Interfaces.SQLProcParamsWOGen.WOGenArgs

''' <summary>The data layer's rules (shared/GENERATION.md) through AutomatedWOData, for a user of its own.</summary>
Public Class DataRulesTests
    ''' <summary>
    ''' User name for every generation in this class. Mark and the raw SQL in
    ''' ScheduleMultiPartAndPrint_ResultCodes filter saved lines by it, so this class's lines stay
    ''' apart from other users' lines.
    ''' </summary>
    Private Const User As String = "ruletest"
    ''' <summary>
    ''' Read once, so the default dates in the argument list and the expected dates in the
    ''' assertions share one base day.
    ''' </summary>
    Private Shared ReadOnly Today As Date = Date.Today

    ''' <summary>The list U_Header.getWOGenerationScreenArgs builds, set to the default criteria (locations 01-02).</summary>
    Private Shared Function DefaultArgs() As List(Of Object)
        ' Starts from the screen's own argument list, built on the UI thread, so the list has the
        ' real length and slot layout. Only the values are overwritten below.
        Dim args = OnUi(Function() MainForm.CurrentContent.getWOGenerationScreenArgs())
        ' Keyed by the WOGenArgs enum, so each value lands at the slot its member numbers.
        ' Percentage and priority are strings, as the screen's text boxes give them. The range
        ' lists are Nothing here, and tests that filter supply their own lists.
        Dim values As New Dictionary(Of A, Object) From {
            {A.User, User}, {A.RangeMode, 0}, {A.BegLocation, "01"}, {A.EndLocation, "02"}, {A.AllLocations, False},
            {A.AdjustPercentage, "100"}, {A.PartSource, 0}, {A.UseLeadTime, False}, {A.IncludeNonInventoryParts, False},
            {A.UseCutoffDate, False}, {A.CutoffDate, Today}, {A.BreakOutSORequirement, False}, {A.CalculateRunQuantity, True},
            {A.RequiredQtyGreaterThanOrderQty, False}, {A.DoNotUseShipSchedule, False}, {A.DoNotDisplaySO, False},
            {A.BreakOutQtyIntoMultipleWO, False}, {A.UseDateRange, False}, {A.DateRangeBegin, Today}, {A.DateRangeEnd, Today},
            {A.UseMaxDetailQty, False}, {A.Priority, "50"}, {A.PartRanges, Nothing}, {A.SortCodeRanges, Nothing},
            {A.ProductLineRanges, Nothing}, {A.CalculateNetUsingSelectedLocations, False}, {A.SelectedLocations, Nothing}}
        ' Guards the layout. If the screen's list and the enum count differ, indexing by enum
        ' member would write values into the wrong slots, so the test stops here instead.
        Assert.Equal(CInt(A.Count), args.Count)
        For Each kv In values
            ' The enum member widens to its Integer value, which serves as the list index.
            args(kv.Key) = kv.Value
        Next
        Return args
    End Function

    ''' <summary>Generates with the default criteria changed as given (pairs of position and value).</summary>
    Private Shared Function Generate(ParamArray changes() As Object) As List(Of ItemWrapper)
        Dim args = DefaultArgs()
        ' Changes are read in pairs: the even entry is the slot and the odd entry is its value.
        ' For example, Generate(A.AdjustPercentage, "50") puts "50" in the AdjustPercentage slot.
        ' An odd count makes changes(i + 1) run past the array and throw.
        For i = 0 To changes.Length - 1 Step 2
            ' CInt is needed because ParamArray As Object boxes the enum member.
            args(CInt(changes(i))) = changes(i + 1)
        Next
        ' A new AutomatedWOData per call, so LastError and AutoWORepo reflect only this run.
        Dim data As New AutomatedWOData()
        data.GetAutomatedWOInfo(args)
        ' The data layer reports failure through LastError instead of throwing, so it is checked
        ' before the lines are read.
        Assert.Null(data.LastError)
        ' The lines come back in repository order, which the tests compare against as sequence
        ' order.
        Return data.AutoWORepo.AutoWOObject.ToList()
    End Function

    ''' <summary>"part run" per line, e.g. "A-1000 75".</summary>
    Private Shared Function Runs(lines As List(Of ItemWrapper)) As String
        ' The "0.##" format drops trailing zeros, so 75 prints as "75" and 12.5 as "12.5". The
        ' whole joined string is compared, so order counts too.
        Return String.Join(", ", lines.Select(Function(l) l.Part.PartNumber & " " & CDec(l.Scheduling.Quantity.Run).ToString("0.##")))
    End Function

    Private Shared Function Line(lines As List(Of ItemWrapper), part As String) As ItemWrapper
        ' First throws when the part has no line, so a missing part fails at lookup. When a part
        ' is split over several lines, this returns the earliest one.
        Return lines.First(Function(l) l.Part.PartNumber = part)
    End Function

    <Fact>
    Public Sub Generate_CandidatesNetAndRunQuantity()
        Dim lines = Generate()
        Assert.Equal("A-1000 75, A-2000 20, A-3000 8, A-4000 20, M-100 50, M-300 80, M-400 25", Runs(lines))
        Assert.Equal({1, 2, 3, 4, 5, 6, 7}, lines.Select(Function(l) l.AutomatedWorkOrderSequence))
        Dim a1000 = Line(lines, "A-1000")
        ' Net = on hand 10 + on work order 5 + on purchase order 0 - required 20 = -5. The 55
        ' short is then raised to the run of 75 asserted above.
        Assert.Equal({10D, 5D, 0D, 20D, -5D, 55D}, {a1000.Part.InventoryStatus.OnHand, a1000.Part.InventoryStatus.OnOrderWorkOrder,
                     a1000.Part.InventoryStatus.OnOrderPurchaseOrder, a1000.Part.InventoryStatus.Required, a1000.InventoryStatus.Net, a1000.Information.ShortQuantity})
        ' The next supply, 9 days out for 5 units, matches the 5 already on work order.
        Assert.Equal({Today.AddDays(7), Today.AddDays(9)}, {a1000.Scheduling.DueDate, a1000.Information.NextSupplyDate})
        Assert.Equal(5D, CDec(a1000.Information.NextSupplyQuantity))
        Assert.Equal(50, CInt(a1000.Scheduling.PriorityCode))
        ' A freshly generated line is reviewed but neither selected nor turned into a work order.
        ' Scheduling later acts only on lines marked selected.
        Assert.True(a1000.Information.IsReviewed AndAlso Not a1000.Information.IsSelected AndAlso Not a1000.Information.CreatedWorkOrder)
        ' A part whose router is inactive still gets a line.
        Assert.True(Line(lines, "A-4000").Router.Information.IsInactive)

        ' Adjust 50 halves make-to-stock reorder points; part source and non-inventory parts.
        Assert.Equal("A-1000 50, A-3000 8, A-4000 10, M-300 40, M-400 25", Runs(Generate(A.AdjustPercentage, "50")))
        ' With part source 1, A-3000 drops out. With part source 2 below, it is the only inventory
        ' part left.
        Assert.DoesNotContain("A-3000", Runs(Generate(A.AdjustPercentage, "", A.PartSource, 1)))
        ' S-500 appears once non-inventory parts are included, with a due date 20 days out.
        Dim jobs = Generate(A.AdjustPercentage, "", A.PartSource, 2, A.IncludeNonInventoryParts, True)
        Assert.Equal("A-3000 8, S-500 3", Runs(jobs))
        Assert.Equal(Today.AddDays(20), Line(jobs, "S-500").Scheduling.DueDate)

        ' Range modes and locations.
        Assert.Equal("A-1000 75, A-2000 20", Runs(Generate(A.PartRanges, New List(Of String) From {"A-1000*!*A*!*A-2000*!*B"})))
        ' Range mode 1 reads the product line ranges. Line SA yields the M- parts.
        Assert.Equal("M-100 50, M-300 80, M-400 25", Runs(Generate(A.RangeMode, 1, A.ProductLineRanges, New List(Of String) From {"SA*!*SA"})))
        ' Range mode 2 reads the sort code ranges. Code ASSY yields the A- parts.
        Assert.Equal("A-1000 75, A-2000 20, A-3000 8, A-4000 20", Runs(Generate(A.RangeMode, 2, A.SortCodeRanges, New List(Of String) From {"ASSY*!*ASSY"})))
        Assert.Equal("M-400 25", Runs(Generate(A.BegLocation, "02", A.EndLocation, "02")))
        ' Computing net over the selected locations 01 and 02 leaves A-1000 with no shortage.
        Assert.DoesNotContain("A-1000", Runs(Generate(A.CalculateNetUsingSelectedLocations, True, A.SelectedLocations, New List(Of String) From {"01", "02"})))
    End Sub

    <Fact>
    Public Sub Generate_DemandDatesAndLeadTime()
        Dim lead = Generate(A.UseLeadTime, True)
        Assert.Equal({Today.AddDays(7), Today.AddDays(7), Today.AddDays(2)}, {"A-1000", "A-4000", "M-100"}.Select(Function(p) Line(lead, p).Scheduling.DueDate))
        ' Without lead time, the A-4000 due date falls back from 7 days out to today.
        Assert.Equal(Today, Line(Generate(), "A-4000").Scheduling.DueDate)

        ' A cutoff 10 days out counts only 10 of A-1000's 20 required, so short falls from 55 to
        ' 45. A-2000 and A-3000 drop out.
        Dim cutoff = Generate(A.AdjustPercentage, "", A.UseCutoffDate, True, A.CutoffDate, Today.AddDays(10))
        Assert.Equal({10D, 45D}, {Line(cutoff, "A-1000").Part.InventoryStatus.Required, Line(cutoff, "A-1000").Information.ShortQuantity})
        Assert.DoesNotContain("A-2000", Runs(cutoff))
        Assert.DoesNotContain("A-3000", Runs(cutoff))
        Dim noSchedule = Generate(A.AdjustPercentage, "", A.UseCutoffDate, True, A.CutoffDate, Today.AddDays(10), A.DoNotUseShipSchedule, True)
        ' Ignoring the ship schedule removes those 10 required as well: required 0 and short 35,
        ' exactly 10 less than 45.
        Assert.Equal({0D, 35D}, {Line(noSchedule, "A-1000").Part.InventoryStatus.Required, Line(noSchedule, "A-1000").Information.ShortQuantity})

        ' A range from day 10 to day 25 counts 10 required and moves A-1000's due date to day 21.
        Dim range = Generate(A.UseDateRange, True, A.DateRangeBegin, Today.AddDays(10), A.DateRangeEnd, Today.AddDays(25))
        Assert.Equal(10D, CDec(Line(range, "A-1000").Part.InventoryStatus.Required))
        Assert.Equal(Today.AddDays(21), Line(range, "A-1000").Scheduling.DueDate)
        Assert.Contains("A-2000", Runs(range))

        ' With run calculation off and required greater than order quantity on, each run equals
        ' the short. For example, A-1000 gets 55, the short asserted for the default run.
        Assert.Equal("A-1000 55, A-2000 20, A-3000 8, A-4000 13, M-100 50, M-300 50, M-400 25", Runs(Generate(A.AdjustPercentage, "", A.CalculateRunQuantity, False, A.RequiredQtyGreaterThanOrderQty, True)))
    End Sub

    <Fact>
    Public Sub Generate_SalesOrderAndQuantityBreakOut()
        ' Breaking out sales order requirement copies sales order, line, customer and customer PO
        ' onto each line. A-1000 and A-2000 share order 5001.
        Dim so = Generate(A.BreakOutSORequirement, True, A.UseCutoffDate, True, A.CutoffDate, Today.AddDays(60))
        Dim a1000 = Line(so, "A-1000")
        Assert.Equal({"5001/1", "C100", "Acme Industrial", "PO-7781"}, {a1000.SalesOrderLine.SalesOrderNumber & "/" & a1000.SalesOrderLine.SalesOrderLineNumber,
                     a1000.Customer.CustomerNumber, a1000.Customer.Billing.Address.Name, a1000.SalesOrder.Information.CustomerPurchaseOrderNumber})
        Assert.Equal(5001, CInt(Line(so, "A-2000").SalesOrderLine.SalesOrderNumber))
        Assert.Equal({"5002/1", "C200"}, {Line(so, "A-3000").SalesOrderLine.SalesOrderNumber & "/" & Line(so, "A-3000").SalesOrderLine.SalesOrderLineNumber, Line(so, "A-3000").Customer.CustomerNumber})
        Dim hidden = Generate(A.BreakOutSORequirement, True, A.UseCutoffDate, True, A.CutoffDate, Today.AddDays(60), A.DoNotDisplaySO, True)
        Assert.Equal(Runs(so), Runs(hidden))
        ' Hiding sales orders keeps the same runs but blanks the order number to 0 and the
        ' customer to "".
        Assert.True(hidden.All(Function(l) l.SalesOrderLine.SalesOrderNumber = 0 AndAlso l.Customer.CustomerNumber = ""))

        ' Max detail quantity splits A-1000's run into 40 and 35, which together are the default
        ' run of 75.
        Assert.Equal("A-1000 40, A-1000 35", Runs(Generate(A.AdjustPercentage, "", A.UseMaxDetailQty, True, A.PartRanges, New List(Of String) From {"A-1000*!*A*!*A-1000*!*A"})))

        ' Break out by order quantity only with work order numbering 4 (or 7).
        Dim numbering = Query("SELECT work_order_numbering FROM company_options").Rows(0)(0)
        ' company_options is shared by every test, so the numbering read above is written back in
        ' Finally even if an assertion fails.
        Try
            Query("UPDATE company_options SET work_order_numbering = 1")
            ' With numbering 1, the break-out-by-quantity option has no effect: still 7 lines.
            Assert.Equal(7, Generate(A.AdjustPercentage, "", A.BreakOutQtyIntoMultipleWO, True).Count)
            Query("UPDATE company_options SET work_order_numbering = 4")
            Dim split = Runs(Generate(A.AdjustPercentage, "", A.BreakOutQtyIntoMultipleWO, True))
            ' With numbering 4, each run splits into order-quantity pieces. A-1000's 75 becomes
            ' three of 25, A-3000's 8 becomes eight of 1, A-4000 becomes two of 10 and M-300 two
            ' of 40.
            Assert.StartsWith("A-1000 25, A-1000 25, A-1000 25, A-2000 20, " & String.Join(", ", Enumerable.Repeat("A-3000 1", 8)) & ", A-4000 10, A-4000 10", split)
            Assert.Contains("M-300 40, M-300 40", split)
        Finally
            Query("UPDATE company_options SET work_order_numbering = @n", "@n", numbering)
        End Try
    End Sub

    Private Shared Sub Mark(ParamArray sequences() As Integer)
        ' Reads the user's saved lines afresh, then marks those whose sequence is listed and
        ' stores each one through Update.
        For Each l In New AutoWORepo(User).AutoWOObject.Where(Function(x) sequences.Contains(x.AutomatedWorkOrderSequence))
            l.Information.IsSelected = True
            l.Update()
        Next
    End Sub

    <Fact>
    Public Sub ScheduleMultiPartAndPrint_ResultCodes()
        Dim data As New AutomatedWOData()
        ' The same input checks apply to all three entry points before anything is generated. A
        ' blank first argument, a blank second argument (a single space counts as blank) or a
        ' blank user gives 35. An unknown user gives 1, and first argument "zz" gives 99.
        For Each f As Func(Of String, String, String, Integer) In New Func(Of String, String, String, Integer)() {AddressOf data.ScheduleSelectedWO, AddressOf data.MultiPartsWorkOrders, AddressOf data.PrintWorkOrders}
            Assert.Equal({35, 35, 35, 1, 99}, {f("", "AutoWOGeneration", User), f("01", " ", User), f("01", "AutoWOGeneration", ""),
                         f("01", "AutoWOGeneration", "nobody"), f("zz", "AutoWOGeneration", User)})
        Next
        Generate()
        ' With lines generated but none selected, each entry point returns 2.
        Assert.Equal({2, 2, 2}, {data.ScheduleSelectedWO("01", "AutoWOGeneration", User), data.MultiPartsWorkOrders("01", "AutoWOGeneration", User), data.PrintWorkOrders("01", "AutoWOGeneration", User)})
        Query("UPDATE automated_work_orders SET run_quantity = 0 WHERE user_name = @u AND sequence_number = 3", "@u", User)
        Mark(3)
        ' A selected line whose run quantity is 0 makes scheduling return 3.
        Assert.Equal(3, data.ScheduleSelectedWO("01", "AutoWOGeneration", User))

        ' The next work order number is captured to predict the new numbers and to delete the
        ' created orders afterwards.
        Dim n = CInt(Query("SELECT next_work_order_number FROM company_options").Rows(0)(0))
        Try
            ' Clears every selection, including sequence 3 from above, so only the marks below
            ' count.
            Query("UPDATE automated_work_orders SET is_selected = false WHERE user_name = @u", "@u", User)
            Mark(1, 2)
            Assert.Equal(0, data.ScheduleSelectedWO("01", "AutoWOGeneration", User))
            Mark(5, 6, 7)
            Assert.Equal(0, data.MultiPartsWorkOrders("01", "AutoWOGeneration", User))
            ' Formats n + i as six digits. For example, n = 42 and i = 2 give "000044".
            Dim wo = Function(i As Integer) (n + i).ToString("000000")
            Dim saved = New AutoWORepo(User).AutoWOObject
            ' Sequences 1 and 2 became separate orders with suffix 000. Sequences 5 to 7 became
            ' one order with suffixes 001 to 003. Sequence 3 got none, and every created line was
            ' unselected.
            Assert.Equal({wo(0) & "-000 True False", wo(1) & "-000 True False", "- False False", wo(2) & "-001 True False", wo(2) & "-002 True False", wo(2) & "-003 True False"},
                         saved.Where(Function(l) l.AutomatedWorkOrderSequence <> 4).Select(Function(l) $"{l.WorkOrder.WorkOrderNumber}-{l.WorkOrder.WorkOrderSuffix} {l.Information.CreatedWorkOrder} {l.Information.IsSelected}"))
            Assert.Equal({75D, 20D}, {wo(0), wo(1)}.Select(Function(x) CDec(Query("SELECT quantity FROM work_orders WHERE work_order_number = @n", "@n", x).Rows(0)(0))))
            ' Three orders were made, so the next number moved on by 3.
            Assert.Equal(n + 3, CInt(Query("SELECT next_work_order_number FROM company_options").Rows(0)(0)))

            Assert.Equal(0, data.PrintWorkOrders("01", "AutoWOGeneration", User))
            ' The first two lines of the print file are skipped, and the 5 non-blank lines left
            ' match the 5 lines that received work orders.
            Assert.Equal(5, File.ReadAllLines(data.LastPrintFile).Skip(2).Count(Function(x) x <> ""))
            Assert.Equal(5, New AutoWORepo(User).AutoWOObject.Where(Function(l) l.Information.IsPrinted).Count())
        Finally
            ' A string comparison is enough here because the numbers are zero-padded to one width.
            Query("DELETE FROM work_orders WHERE work_order_number >= @n", "@n", n.ToString("000000"))
        End Try
    End Sub
End Class
