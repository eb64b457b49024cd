' Stand-in for the GSSEO inventory part object (GSSEO.Inventory.Part): a part at a location with the
' nested members the program's grid binds to, read from the parts table.
Namespace GSSEO.Inventory

    Public Class PartDescription
        Public Property Primary As String = ""
    End Class

    Public Class PartProductLine
        Public Property ProductLineCode As String = ""
        Public Property Description As String = ""
    End Class

    Public Class PartUnitOfMeasure
        Public Property UnitOfMeasureCode As String = ""
    End Class

    Public Class PartInformation
        Public Property ProductLine As New PartProductLine
        Public Property UnitOfMeasure As New PartUnitOfMeasure
        ''' <summary>"S" make-to-stock, "J" make-to-job, "P" purchased.</summary>
        Public Property Source As String = "S"
        Public Property IsInventory As Boolean = True
    End Class

    Public Class PartUserDefined
        Public Property SortCode As String = ""
    End Class

    Public Class PartScheduling
        ''' <summary>Lead time in days.</summary>
        Public Property LeadTime As Integer
        Public Property OrderQuantity As Decimal
        Public Property MaximumDetailQuantity As Decimal
    End Class

    Public Class PartInventoryStatus
        Public Property OnHand As Decimal
        Public Property OnOrderPurchaseOrder As Decimal
        Public Property OnOrderWorkOrder As Decimal
        ''' <summary>Reorder point.</summary>
        Public Property Reorder As Decimal
        ''' <summary>Open sales order quantity.</summary>
        Public Property Required As Decimal
    End Class

    ''' <summary>A part (number, revision) at a location.</summary>
    Public Class Part
        Inherits EOShared

        Public Property PartNumber As String = ""
        Public Property PartNumberRevision As String = ""
        Public Property LocationCode As String = ""
        Public Property Description As New PartDescription
        Public Property Information As New PartInformation
        Public Property UserDefined As New PartUserDefined
        Public Property Scheduling As New PartScheduling
        Public Property InventoryStatus As New PartInventoryStatus

        Public Sub New()
        End Sub

        Public Sub New(ByVal db As DataAccess.DB)
            MyBase.New(db)
        End Sub

        ''' <summary>Copy: a new Part with the same values.</summary>
        Public Sub New(ByVal source As Part)
            MyBase.New()
            If source Is Nothing Then Return
            PartNumber = source.PartNumber
            PartNumberRevision = source.PartNumberRevision
            LocationCode = source.LocationCode
            Description.Primary = source.Description.Primary
            Information.ProductLine.ProductLineCode = source.Information.ProductLine.ProductLineCode
            Information.ProductLine.Description = source.Information.ProductLine.Description
            Information.UnitOfMeasure.UnitOfMeasureCode = source.Information.UnitOfMeasure.UnitOfMeasureCode
            Information.Source = source.Information.Source
            Information.IsInventory = source.Information.IsInventory
            UserDefined.SortCode = source.UserDefined.SortCode
            Scheduling.LeadTime = source.Scheduling.LeadTime
            Scheduling.OrderQuantity = source.Scheduling.OrderQuantity
            Scheduling.MaximumDetailQuantity = source.Scheduling.MaximumDetailQuantity
            InventoryStatus.OnHand = source.InventoryStatus.OnHand
            InventoryStatus.OnOrderPurchaseOrder = source.InventoryStatus.OnOrderPurchaseOrder
            InventoryStatus.OnOrderWorkOrder = source.InventoryStatus.OnOrderWorkOrder
            InventoryStatus.Reorder = source.InventoryStatus.Reorder
            InventoryStatus.Required = source.InventoryStatus.Required
        End Sub

        Public Overrides Function ToString() As String
            Return PartNumber & If(PartNumberRevision <> "", " " & PartNumberRevision, "") & If(LocationCode <> "", " / " & LocationCode, "")
        End Function

        ' The part row plus open work order, purchase order and sales order quantities at its location.
        Private Const SelectSql As String =
            "SELECT p.*, pl.description AS product_line_description, " &
            " COALESCE((SELECT SUM(w.quantity - w.quantity_completed) FROM work_orders w WHERE w.status = 'O' AND w.part_number = p.part_number AND w.part_revision = p.part_revision AND w.location_code = p.location_code), 0) AS on_order_work_order, " &
            " COALESCE((SELECT SUM(o.quantity_ordered - o.quantity_received) FROM purchase_order_lines o WHERE o.status = 'O' AND o.part_number = p.part_number AND o.part_revision = p.part_revision AND o.location_code = p.location_code), 0) AS on_order_purchase_order, " &
            " COALESCE((SELECT SUM(l.quantity_ordered - l.quantity_shipped) FROM sales_order_lines l JOIN sales_orders s ON s.sales_order_number = l.sales_order_number WHERE s.status = 'O' AND l.status = 'O' AND l.part_number = p.part_number AND l.part_revision = p.part_revision AND l.location_code = p.location_code), 0) AS required_quantity " &
            "FROM parts p LEFT JOIN product_lines pl ON pl.product_line_code = p.product_line_code "

        ''' <summary>A Part from a row of the parts table (columns as in schema.sql; the computed quantities when present).</summary>
        Public Shared Function FromDataRow(ByVal db As DataAccess.DB, ByVal r As DataRow) As Part
            Dim p As New Part(db)
            Dim has = Function(c As String) r.Table.Columns.Contains(c)
            p.PartNumber = Str(r("part_number"))
            p.PartNumberRevision = Str(r("part_revision"))
            p.LocationCode = Str(r("location_code"))
            p.Description.Primary = Str(r("description"))
            p.Information.ProductLine.ProductLineCode = Str(r("product_line_code"))
            If has("product_line_description") Then p.Information.ProductLine.Description = Str(r("product_line_description"))
            p.Information.UnitOfMeasure.UnitOfMeasureCode = Str(r("unit_of_measure"))
            p.Information.Source = Str(r("source"))
            p.Information.IsInventory = Bool(r("is_inventory"))
            p.UserDefined.SortCode = Str(r("sort_code"))
            p.Scheduling.LeadTime = Int(r("lead_time_days"))
            p.Scheduling.OrderQuantity = Dec(r("order_quantity"))
            p.Scheduling.MaximumDetailQuantity = Dec(r("max_detail_quantity"))
            p.InventoryStatus.OnHand = Dec(r("on_hand"))
            p.InventoryStatus.Reorder = Dec(r("reorder_point"))
            If has("on_order_work_order") Then p.InventoryStatus.OnOrderWorkOrder = Dec(r("on_order_work_order"))
            If has("on_order_purchase_order") Then p.InventoryStatus.OnOrderPurchaseOrder = Dec(r("on_order_purchase_order"))
            If has("required_quantity") Then p.InventoryStatus.Required = Dec(r("required_quantity"))
            Return p
        End Function

        ''' <summary>
        ''' The company's parts as Part objects, ordered by part, revision, location (for lookups).
        ''' inventoryOnly: only parts kept in inventory.
        ''' </summary>
        Public Shared Function GetParts(ByVal db As DataAccess.DB, Optional ByVal inventoryOnly As Boolean = True) As List(Of Part)
            Dim sql As String = SelectSql & If(inventoryOnly, "WHERE p.is_inventory ", "") & "ORDER BY p.part_number, p.part_revision, p.location_code"
            Dim list As New List(Of Part)
            For Each r As DataRow In db.GetDataTable(sql).Rows
                list.Add(FromDataRow(db, r))
            Next
            Return list
        End Function

        ''' <summary>The company's inventory parts (GetParts(db, True)).</summary>
        Public Shared Function GetInventoryParts(ByVal db As DataAccess.DB) As List(Of Part)
            Return GetParts(db, True)
        End Function

        ''' <summary>One part at a location, or Nothing.</summary>
        Public Shared Function Load(ByVal db As DataAccess.DB, ByVal partNumber As String, ByVal revision As String, ByVal locationCode As String) As Part
            Dim r As DataRow = db.GetDataRow(SelectSql & "WHERE p.part_number = @p AND p.part_revision = @r AND p.location_code = @l",
                                             "@p", If(partNumber, ""), "@r", If(revision, ""), "@l", If(locationCode, ""))
            If r Is Nothing Then Return Nothing
            Return FromDataRow(db, r)
        End Function

        ''' <summary>
        ''' Parts as a table: PARTNUMBER, PARTNUMBERREVISION, LOCATIONCODE, DESCRIPTION-PRIMARY,
        ''' INFORMATION-PRODUCTLINE, USERDEFINED-SORTCODE, INFORMATION-UNITOFMEASURE, INFORMATION-SOURCE,
        ''' INFORMATION-ISINVENTORY. parameters: begin part, end part (blank/Nothing = no bound); mode 1 = inventory parts only.
        ''' </summary>
        Public Function ToDataTable(ByVal tableName As String, ByVal mode As Integer, ByVal ParamArray parameters() As Object) As DataTable
            Dim beg As String = RangeValue(parameters, 0)
            Dim [end] As String = RangeValue(parameters, 1)
            Dim sql As String = "SELECT part_number AS ""PARTNUMBER"", part_revision AS ""PARTNUMBERREVISION"", location_code AS ""LOCATIONCODE"", " &
                "description AS ""DESCRIPTION-PRIMARY"", COALESCE(product_line_code, '') AS ""INFORMATION-PRODUCTLINE"", COALESCE(sort_code, '') AS ""USERDEFINED-SORTCODE"", " &
                "unit_of_measure AS ""INFORMATION-UNITOFMEASURE"", source AS ""INFORMATION-SOURCE"", is_inventory AS ""INFORMATION-ISINVENTORY"" " &
                "FROM parts WHERE (@b = '' OR part_number COLLATE ""C"" >= @b) AND (@e = '' OR part_number COLLATE ""C"" <= @e)" &
                If(mode = 1, " AND is_inventory", "") & " ORDER BY part_number, part_revision, location_code"
            Dim dt As DataTable = Database.GetDataTable(sql, "@b", beg, "@e", [end])
            dt.TableName = tableName
            Return dt
        End Function

        Friend Shared Function RangeValue(ByVal parameters() As Object, ByVal index As Integer) As String
            If parameters Is Nothing OrElse parameters.Length <= index Then Return ""
            Dim v As Object = parameters(index)
            If v Is Nothing OrElse v Is DBNull.Value Then Return ""
            Return CStr(v).Trim()
        End Function

        ''' <summary>Writes the part's row (description, codes, planning values, on hand).</summary>
        Public Overrides Sub Update()
            Dim n As Integer = Database.ExecuteNonQuery(
                "UPDATE parts SET description = @d, product_line_code = NULLIF(@pl, ''), sort_code = NULLIF(@sc, ''), unit_of_measure = @u, source = @s, " &
                "is_inventory = @inv, lead_time_days = @lt, reorder_point = @rp, order_quantity = @oq, max_detail_quantity = @mq, on_hand = @oh " &
                "WHERE part_number = @p AND part_revision = @r AND location_code = @l", Params())
            If n = 0 Then Insert()
        End Sub

        Public Overrides Sub Insert()
            Database.ExecuteNonQuery(
                "INSERT INTO parts (part_number, part_revision, location_code, description, product_line_code, sort_code, unit_of_measure, source, " &
                "is_inventory, lead_time_days, reorder_point, order_quantity, max_detail_quantity, on_hand) VALUES " &
                "(@p, @r, @l, @d, NULLIF(@pl, ''), NULLIF(@sc, ''), @u, @s, @inv, @lt, @rp, @oq, @mq, @oh)", Params())
        End Sub

        Private Function Params() As Object()
            Return New Object() {"@p", PartNumber, "@r", If(PartNumberRevision, ""), "@l", LocationCode, "@d", If(Description.Primary, ""),
                "@pl", If(Information.ProductLine.ProductLineCode, ""), "@sc", If(UserDefined.SortCode, ""),
                "@u", If(Information.UnitOfMeasure.UnitOfMeasureCode, "EA"), "@s", If(String.IsNullOrEmpty(Information.Source), "S", Information.Source),
                "@inv", Information.IsInventory, "@lt", Scheduling.LeadTime, "@rp", InventoryStatus.Reorder, "@oq", Scheduling.OrderQuantity,
                "@mq", Scheduling.MaximumDetailQuantity, "@oh", InventoryStatus.OnHand}
        End Function

    End Class

End Namespace
