' The program's own data layer: the work order proposal rules (GENERATION.md steps 1-6).
Imports AutoWOGeneration.DataModel.Helpers

Namespace AutoWOGeneration.DataModel.Helpers

    ''' <summary>One computed proposal line, before it becomes an AutomatedWorkOrder.</summary>
    Public Class ProposalLine
        ''' <summary>
        ''' String fields start as "" so a line with no sales order or customer data carries empty
        ''' text rather than Nothing.
        ''' </summary>
        Public PartNumber As String = ""
        Public PartRevision As String = ""
        Public LocationCode As String = ""
        Public Description As String = ""
        Public ProductLineCode As String = ""
        Public SortCode As String = ""
        Public UnitOfMeasure As String = ""
        Public LeadTimeDays As Integer
        ''' <summary>
        ''' OnHand, OnOrderWorkOrder and OnOrderPurchaseOrder are sums over every location used for
        ''' netting: the part's own location, or each selected location when netting uses selected
        ''' locations.
        ''' </summary>
        Public OnHand As Decimal
        Public OnOrderWorkOrder As Decimal
        Public OnOrderPurchaseOrder As Decimal
        Public Reorder As Decimal
        ''' <summary>
        ''' Required is the part's total open demand at its own location. Net is OnHand plus both
        ''' on-order amounts minus Required.
        ''' </summary>
        Public Required As Decimal
        Public Net As Decimal
        Public ShortQuantity As Decimal
        ''' <summary>Demand of this line's group (the sales order line's, or the part's).</summary>
        Public LineRequired As Decimal
        ''' <summary>
        ''' RunQuantity is the quantity of this one line after any splitting, so one part can
        ''' produce several lines.
        ''' </summary>
        Public RunQuantity As Decimal
        Public DueDate As Date
        Public Priority As Integer
        Public NextSupplyQuantity As Decimal
        ''' <summary>
        ''' This stays at 1900-01-01, with NextSupplyQuantity 0, when the part has no open work or
        ''' purchase order at the netting locations.
        ''' </summary>
        Public NextSupplyDate As Date = New Date(1900, 1, 1)
        Public RouterIsComplete As Boolean
        Public RouterIsInactive As Boolean
        Public BomIsReviewed As Boolean
        ''' <summary>
        ''' Sales order and customer fields stay 0 or "" unless sales order requirements are broken
        ''' out and displayed.
        ''' </summary>
        Public SalesOrderNumber As Integer
        Public SalesOrderLineNumber As Integer
        Public CustomerNumber As String = ""
        Public CustomerName As String = ""
        Public CustomerPO As String = ""
    End Class

    ''' <summary>
    ''' Computes the proposal lines from the criteria and the company's parts, on-hand, sales orders, work
    ''' orders and purchase orders.
    ''' </summary>
    Public Class WOGenerator
        ''' <summary>
        ''' One dated piece of open sales order demand, taken from a ship schedule entry or from the
        ''' line's own due date. One sales order line can yield several of these.
        ''' </summary>
        Private Class Demand
            Public SalesOrderNumber As Integer
            Public LineNumber As Integer
            Public CustomerNumber As String
            Public CustomerName As String
            Public CustomerPO As String
            Public DemandDate As Date
            Public Quantity As Decimal
        End Class

        ''' <summary>
        ''' Holds open work and purchase order quantities, and is also reused in LoadDemand for open
        ''' ship schedule entries.
        ''' </summary>
        Private Class Supply
            Public Quantity As Decimal
            Public DueDate As Date
        End Class

        Private ReadOnly _db As GSSEO.DataAccess.DB

        Public Sub New(db As GSSEO.DataAccess.DB)
            _db = db
        End Sub

        ''' <summary>
        ''' Each part is trimmed and joined with ChrW(1), so ("AB","","C") and ("A","BC","") give
        ''' different keys, and "P1 " matches "P1".
        ''' </summary>
        Private Shared Function Key(part As String, rev As String, loc As String) As String
            Return part.Trim() & ChrW(1) & rev.Trim() & ChrW(1) & loc.Trim()
        End Function

        ''' <summary>
        ''' Null and DBNull both become "", and other values are trimmed, so lookups and comparisons
        ''' never see padding.
        ''' </summary>
        Private Shared Function S(o As Object) As String
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return ""
            Return o.ToString().Trim()
        End Function

        ''' <summary>
        ''' Null and DBNull count as 0. Any other value goes through CDec.
        ''' </summary>
        Private Shared Function D(o As Object) As Decimal
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return 0D
            Return CDec(o)
        End Function

        ''' <summary>
        ''' Builds the proposal lines in candidate order (part, revision, location).
        ''' workOrderNumbering 4 or 7 is required before the break-out option can split runs by
        ''' order quantity.
        ''' </summary>
        Public Function Generate(c As WOGenerationCriteria, workOrderNumbering As Integer) As List(Of ProposalLine)
            Dim result As New List(Of ProposalLine)
            Dim today As Date = Date.Today

            ' 1. candidate parts: manufactured, by source, inventory, range mode and location range.
            Dim sql As String =
                "SELECT p.part_number, p.part_revision, p.location_code, p.description, " &
                "COALESCE(p.product_line_code,'') AS product_line_code, COALESCE(p.sort_code,'') AS sort_code, " &
                "p.unit_of_measure, p.source, p.is_inventory, p.lead_time_days, p.reorder_point, p.order_quantity, " &
                "p.max_detail_quantity, p.on_hand, " &
                "COALESCE(r.is_complete, false) AS router_is_complete, COALESCE(r.is_inactive, false) AS router_is_inactive, " &
                "COALESCE(b.is_reviewed, false) AS bom_is_reviewed " &
                "FROM parts p " &
                "LEFT JOIN routers r ON r.part_number = p.part_number AND r.part_revision = p.part_revision " &
                "LEFT JOIN bom_reviews b ON b.part_number = p.part_number AND b.part_revision = p.part_revision " &
                "WHERE p.source IN ('S','J') AND (@src = '' OR p.source = @src) AND (@noninv OR p.is_inventory) " &
                "ORDER BY p.part_number, p.part_revision, p.location_code"
            ' PartSource 1 selects 'S' and 2 selects 'J'. Any other value gives "", and the @src =
            ' '' test in the query then keeps both sources.
            Dim src As String = If(c.PartSource = 1, "S", If(c.PartSource = 2, "J", ""))
            Dim parts As DataTable = _db.GetDataTable(sql, "@src", src, "@noninv", c.IncludeNonInventoryParts)

            Dim candidates As New List(Of DataRow)
            ' The range mode picks whether these ranges are matched against part and revision,
            ' product line code or sort code. Any other mode applies no range filter.
            Dim ranges As List(Of String) = c.ActiveRanges()
            For Each row As DataRow In parts.Rows
                Dim loc As String = S(row("location_code"))
                ' The location range is skipped entirely when AllLocations is set.
                If Not c.AllLocations AndAlso Not WOGenerationCriteria.InRange(loc, c.BegLocation, c.EndLocation) Then Continue For
                Select Case c.Mode
                    Case Interfaces.SQLProcParamsWOGen.RangeMode.Part
                        If Not WOGenerationCriteria.InPartRanges(S(row("part_number")), S(row("part_revision")), ranges) Then Continue For
                    Case Interfaces.SQLProcParamsWOGen.RangeMode.ProductLine
                        If Not WOGenerationCriteria.InCodeRanges(S(row("product_line_code")), ranges) Then Continue For
                    Case Interfaces.SQLProcParamsWOGen.RangeMode.SortCode
                        If Not WOGenerationCriteria.InCodeRanges(S(row("sort_code")), ranges) Then Continue For
                End Select
                candidates.Add(row)
            Next
            ' No candidate parts means no proposals, and the on-hand, supply and demand queries
            ' are never run.
            If candidates.Count = 0 Then Return result

            ' 2. on hand of every part row (for netting over selected locations), open supply, open demand.
            Dim onHand As New Dictionary(Of String, Decimal)
            ' Reads every part row, not only the candidates, because netting over selected
            ' locations can take in locations outside the candidate range. A repeated key keeps
            ' the last row's value.
            For Each row As DataRow In _db.GetDataTable("SELECT part_number, part_revision, location_code, on_hand FROM parts").Rows
                onHand(Key(S(row(0)), S(row(1)), S(row(2)))) = D(row(3))
            Next
            ' Open supply is the uncompleted remainder of open work orders, and below the
            ' unreceived remainder of open purchase order lines. Rows already fully met are
            ' excluded.
            Dim woSupply = LoadSupply("SELECT part_number, part_revision, location_code, quantity - quantity_completed AS qty, due_date " &
                                      "FROM work_orders WHERE status = 'O' AND quantity > quantity_completed")
            Dim poSupply = LoadSupply("SELECT part_number, part_revision, location_code, quantity_ordered - quantity_received AS qty, due_date " &
                                      "FROM purchase_order_lines WHERE status = 'O' AND quantity_ordered > quantity_received")
            ' Demand is keyed by part, revision and location, and is already limited by the cutoff
            ' and date range rules.
            Dim demand = LoadDemand(c)

            ' Nothing here means each candidate nets at its own location only.
            Dim selectedLocs As List(Of String) = Nothing
            If c.CalculateNetUsingSelectedLocations Then
                ' Entries are trimmed and de-duplicated so a location listed twice is not counted
                ' twice. A Nothing list gives an empty list, which nets no on-hand or supply at
                ' all.
                selectedLocs = If(c.SelectedLocations, New List(Of String)).Where(Function(x) x IsNot Nothing).Select(Function(x) x.Trim()).Distinct().ToList()
            End If

            Dim adjust As Decimal = c.AdjustPercentage
            ' Priority is truncated, so 3.9 becomes 3.
            Dim priority As Integer = CInt(Math.Truncate(WOGenerationCriteria.Num(c.Priority)))
            Dim splitByOrderQty As Boolean = c.BreakOutQtyIntoMultipleWO AndAlso (workOrderNumbering = 4 OrElse workOrderNumbering = 7)

            For Each row As DataRow In candidates
                Dim part As String = S(row("part_number")), rev As String = S(row("part_revision")), loc As String = S(row("location_code"))
                Dim k As String = Key(part, rev, loc)
                Dim supplyLocs As List(Of String) = If(selectedLocs, New List(Of String) From {loc})

                Dim oh As Decimal = 0, wo As Decimal = 0, po As Decimal = 0
                Dim supplies As New List(Of Supply)
                For Each l In supplyLocs
                    Dim lk As String = Key(part, rev, l)
                    If onHand.ContainsKey(lk) Then oh += onHand(lk)
                    ' Supplies from every netting location are kept to find the next supply date.
                    If woSupply.ContainsKey(lk) Then wo += woSupply(lk).Sum(Function(x) x.Quantity) : supplies.AddRange(woSupply(lk))
                    If poSupply.ContainsKey(lk) Then po += poSupply(lk).Sum(Function(x) x.Quantity) : supplies.AddRange(poSupply(lk))
                Next
                ' Demand is read only at the part's own location, even when supply is netted over
                ' several locations.
                Dim partDemand As List(Of Demand) = If(demand.ContainsKey(k), demand(k), New List(Of Demand))
                Dim required As Decimal = partDemand.Sum(Function(x) x.Quantity)

                ' 3. net and short quantity.
                Dim net As Decimal = oh + wo + po - required
                Dim reorder As Decimal = D(row("reorder_point"))
                ' The adjustment percentage applies only to source 'S' parts. For example, a
                ' reorder point of 200 with adjust 150 becomes 300. An adjustment of 0 leaves the
                ' reorder point as it is.
                If S(row("source")) = "S" AndAlso adjust <> 0 Then reorder = reorder * adjust / 100D
                ' For example, on hand 40, work orders 10, purchase orders 0 and required 80 give
                ' net -30. A reorder point of 20 then gives short 50.
                Dim shortQty As Decimal = Math.Max(0D, reorder - net)
                ' A part with no shortage produces no lines.
                If shortQty <= 0 Then Continue For

                ' 4. run quantity from the part's order quantity, rounded up.
                Dim orderQty As Decimal = D(row("order_quantity"))
                ' With short 50 and order quantity 24, CalculateRunQuantity rounds up to whole
                ' orders: 3 × 24 = 72. Otherwise RequiredQtyGreaterThanOrderQty gives max(24, 50)
                ' = 50, and with neither option the run stays at 50.
                Dim baseQty As Decimal = shortQty
                If c.CalculateRunQuantity AndAlso orderQty > 0 Then
                    baseQty = Math.Ceiling(shortQty / orderQty) * orderQty
                ElseIf c.RequiredQtyGreaterThanOrderQty Then
                    baseQty = Math.Max(orderQty, shortQty)
                End If
                ' The final ceiling makes every run a whole number, so 12.5 becomes 13.
                Dim runQty As Decimal = Math.Ceiling(baseQty)

                ' 5. groups: one per demanding sales order line (break out), else one for the part.
                Dim groups As New List(Of KeyValuePair(Of Demand, Decimal))   ' demand (Nothing = none) -> quantity
                ' Demand rows of the same sales order line are merged, dated by their earliest
                ' date, and served earliest first.
                If c.BreakOutSORequirement AndAlso partDemand.Count > 0 Then
                    Dim soLines = partDemand.GroupBy(Function(x) New With {Key x.SalesOrderNumber, Key x.LineNumber}).
                        Select(Function(g) New Demand With {
                            .SalesOrderNumber = g.Key.SalesOrderNumber, .LineNumber = g.Key.LineNumber,
                            .CustomerNumber = g.First().CustomerNumber, .CustomerName = g.First().CustomerName,
                            .CustomerPO = g.First().CustomerPO, .DemandDate = g.Min(Function(x) x.DemandDate),
                            .Quantity = g.Sum(Function(x) x.Quantity)}).
                        OrderBy(Function(x) x.DemandDate).ThenBy(Function(x) x.SalesOrderNumber).ThenBy(Function(x) x.LineNumber).ToList()
                    Dim remaining As Decimal = runQty
                    For i As Integer = 0 To soLines.Count - 1
                        If remaining <= 0 Then Exit For
                        ' Each sales order line gets at most its own quantity, and the last line
                        ' takes all that is left. For example, run 72 with lines of 30 and 20
                        ' gives 30 and then 42. Run 25 gives 25 to the first line, and the loop
                        ' then stops.
                        Dim q As Decimal = If(i = soLines.Count - 1, remaining, Math.Min(soLines(i).Quantity, remaining))
                        If q <= 0 Then Continue For
                        groups.Add(New KeyValuePair(Of Demand, Decimal)(soLines(i), q))
                        remaining -= q
                    Next
                Else
                    ' Without break-out there is one group for the whole run, dated by the
                    ' earliest demand. Its key is Nothing when the part has no demand.
                    Dim first As Demand = Nothing
                    If partDemand.Count > 0 Then
                        first = New Demand With {.DemandDate = partDemand.Min(Function(x) x.DemandDate), .Quantity = required}
                    End If
                    groups.Add(New KeyValuePair(Of Demand, Decimal)(first, runQty))
                End If

                ' 6. next supply: the earliest open work or purchase order.
                Dim nextSupply As Supply = supplies.OrderBy(Function(x) x.DueDate).FirstOrDefault()
                Dim leadTime As Integer = CInt(row("lead_time_days"))
                Dim maxDetail As Decimal = D(row("max_detail_quantity"))

                For Each grp In groups
                    Dim chunks As New List(Of Decimal) From {grp.Value}
                    ' Splitting by order quantity happens first, then by max detail quantity on
                    ' each piece. For example, 72 with order quantity 24 gives 24, 24, 24, and max
                    ' detail 20 then gives 20, 4, 20, 4, 20, 4.
                    If splitByOrderQty AndAlso orderQty > 0 Then chunks = SplitQty(chunks, orderQty)
                    If c.UseMaxDetailQty AndAlso maxDetail > 0 Then chunks = SplitQty(chunks, maxDetail)
                    ' Demand groups use their demand date. A group with no demand is due today, or
                    ' today plus the lead time when UseLeadTime is set.
                    Dim due As Date = If(grp.Key IsNot Nothing, grp.Key.DemandDate, If(c.UseLeadTime, today.AddDays(leadTime), today))
                    For Each q In chunks
                        ' Every piece repeats the part-level totals (on hand, net, short and
                        ' required), so those must not be summed across a part's lines.
                        Dim pl As New ProposalLine With {
                            .PartNumber = part, .PartRevision = rev, .LocationCode = loc,
                            .Description = S(row("description")), .ProductLineCode = S(row("product_line_code")),
                            .SortCode = S(row("sort_code")), .UnitOfMeasure = S(row("unit_of_measure")),
                            .LeadTimeDays = leadTime, .OnHand = oh, .OnOrderWorkOrder = wo, .OnOrderPurchaseOrder = po,
                            .Reorder = reorder, .Required = required, .Net = net, .ShortQuantity = shortQty,
                            .LineRequired = If(grp.Key Is Nothing, 0D, grp.Key.Quantity),
                            .RunQuantity = q, .DueDate = due, .Priority = priority,
                            .RouterIsComplete = CBool(row("router_is_complete")), .RouterIsInactive = CBool(row("router_is_inactive")),
                            .BomIsReviewed = CBool(row("bom_is_reviewed"))}
                        If nextSupply IsNot Nothing Then
                            pl.NextSupplyQuantity = nextSupply.Quantity
                            pl.NextSupplyDate = nextSupply.DueDate
                        End If
                        ' Only break-out groups carry a non-zero sales order number. The
                        ' single-group path leaves it 0, so those lines never get customer
                        ' details.
                        If c.BreakOutSORequirement AndAlso Not c.DoNotDisplaySO AndAlso grp.Key IsNot Nothing AndAlso grp.Key.SalesOrderNumber <> 0 Then
                            pl.SalesOrderNumber = grp.Key.SalesOrderNumber
                            pl.SalesOrderLineNumber = grp.Key.LineNumber
                            pl.CustomerNumber = grp.Key.CustomerNumber
                            pl.CustomerName = grp.Key.CustomerName
                            pl.CustomerPO = grp.Key.CustomerPO
                        End If
                        result.Add(pl)
                    Next
                Next
            Next
            Return result
        End Function

        ''' <summary>Splits each quantity into pieces of at most size (the last piece holds the rest).</summary>
        Private Shared Function SplitQty(quantities As List(Of Decimal), size As Decimal) As List(Of Decimal)
            ' For example, 50 with size 20 gives 20, 20, 10, and 40 gives 20, 20. A quantity of 0
            ' adds nothing. Callers pass only a size greater than 0, because the loop never ends
            ' otherwise.
            Dim r As New List(Of Decimal)
            For Each q In quantities
                Dim rest As Decimal = q
                While rest > size
                    r.Add(size)
                    rest -= size
                End While
                If rest > 0 Then r.Add(rest)
            Next
            Return r
        End Function

        ''' <summary>
        ''' Expects columns in a fixed order: part, revision and location, then quantity, then due
        ''' date.
        ''' </summary>
        Private Function LoadSupply(sql As String) As Dictionary(Of String, List(Of Supply))
            Dim r As New Dictionary(Of String, List(Of Supply))
            For Each row As DataRow In _db.GetDataTable(sql).Rows
                Dim k As String = Key(S(row(0)), S(row(1)), S(row(2)))
                If Not r.ContainsKey(k) Then r(k) = New List(Of Supply)
                r(k).Add(New Supply With {.Quantity = D(row(3)), .DueDate = CDate(row(4))})
            Next
            Return r
        End Function

        ''' <summary>
        ''' Open sales order demand per part/revision/location within the date rule: by ship schedule (lines
        ''' that have schedules) or by the line's due date (lines without, or when do not use ship schedule).
        ''' </summary>
        Private Function LoadDemand(c As WOGenerationCriteria) As Dictionary(Of String, List(Of Demand))
            ' Only open lines on open sales orders are read. has_schedules flags lines that have
            ' any ship schedule row, shipped or not.
            Dim lines As DataTable = _db.GetDataTable(
                "SELECT l.sales_order_number, l.line_number, l.part_number, l.part_revision, l.location_code, " &
                "l.quantity_ordered - l.quantity_shipped AS open_qty, l.due_date, s.customer_number, s.customer_po_number, " &
                "COALESCE(cu.billing_name, '') AS customer_name, " &
                "EXISTS (SELECT 1 FROM sales_order_ship_schedules x WHERE x.sales_order_number = l.sales_order_number AND x.line_number = l.line_number) AS has_schedules " &
                "FROM sales_order_lines l JOIN sales_orders s ON s.sales_order_number = l.sales_order_number " &
                "LEFT JOIN customers cu ON cu.customer_number = s.customer_number " &
                "WHERE l.status = 'O' AND s.status = 'O' ORDER BY l.sales_order_number, l.line_number")
            ' Keyed by "order/line". Entries are added in ship date order, and only schedules with
            ' an unshipped remainder are loaded.
            Dim schedules As New Dictionary(Of String, List(Of Supply))
            If Not c.DoNotUseShipSchedule Then
                For Each row As DataRow In _db.GetDataTable(
                    "SELECT sc.sales_order_number, sc.line_number, sc.quantity - sc.quantity_shipped AS open_qty, sc.ship_date " &
                    "FROM sales_order_ship_schedules sc WHERE sc.quantity > sc.quantity_shipped ORDER BY sc.ship_date").Rows
                    Dim k As String = CInt(row(0)) & "/" & CInt(row(1))
                    If Not schedules.ContainsKey(k) Then schedules(k) = New List(Of Supply)
                    schedules(k).Add(New Supply With {.Quantity = D(row(2)), .DueDate = CDate(row(3))})
                Next
            End If

            Dim r As New Dictionary(Of String, List(Of Demand))
            For Each row As DataRow In lines.Rows
                Dim so As Integer = CInt(row("sales_order_number")), ln As Integer = CInt(row("line_number"))
                Dim entries As New List(Of Supply)
                ' A line with schedules uses only its open schedule entries. If every schedule is
                ' fully shipped, the line adds no demand even when its own open quantity is above
                ' 0.
                If Not c.DoNotUseShipSchedule AndAlso CBool(row("has_schedules")) Then
                    Dim sk As String = so & "/" & ln
                    If schedules.ContainsKey(sk) Then entries.AddRange(schedules(sk))
                Else
                    Dim q As Decimal = D(row("open_qty"))
                    ' Lines without schedules, or all lines when ship schedules are not used,
                    ' contribute their open quantity once, on the line's due date, and only when
                    ' it is above 0.
                    If q > 0 Then entries.Add(New Supply With {.Quantity = q, .DueDate = CDate(row("due_date"))})
                End If
                For Each e In entries
                    ' The date rule is checked per entry, so one line can have some schedule
                    ' entries counted and others dropped.
                    If Not InDateRule(e.DueDate, c) Then Continue For
                    Dim k As String = Key(S(row("part_number")), S(row("part_revision")), S(row("location_code")))
                    If Not r.ContainsKey(k) Then r(k) = New List(Of Demand)
                    ' The time of day is removed so demand dates group and sort by day.
                    r(k).Add(New Demand With {.SalesOrderNumber = so, .LineNumber = ln,
                        .CustomerNumber = S(row("customer_number")), .CustomerName = S(row("customer_name")),
                        .CustomerPO = S(row("customer_po_number")), .DemandDate = e.DueDate.Date, .Quantity = e.Quantity})
                Next
            Next
            Return r
        End Function

        ''' <summary>
        ''' Only the date parts are compared and both bounds are inclusive. For example, with a
        ''' cutoff on the 10th, an entry at 15:00 on the 10th is kept. The cutoff and the date range
        ''' can both apply.
        ''' </summary>
        Private Shared Function InDateRule(d As Date, c As WOGenerationCriteria) As Boolean
            If c.UseCutoffDate AndAlso d.Date > c.CutoffDate.Date Then Return False
            If c.UseDateRange AndAlso (d.Date < c.DateRangeBegin.Date OrElse d.Date > c.DateRangeEnd.Date) Then Return False
            Return True
        End Function
    End Class

End Namespace
