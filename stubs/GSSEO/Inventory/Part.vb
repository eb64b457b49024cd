' Stand-in for the GSSEO inventory part object (GSSEO.Inventory.Part): a part at a location with the
' nested members the program's grid binds to, read from the parts table (for the part lookups).
Namespace GSSEO.Inventory

    Public Class PartDescription
        Public Property Primary As String = ""
    End Class

    Public Class PartProductLine
        Public Property ProductLineCode As String = ""
    End Class

    Public Class PartUnitOfMeasure
        Public Property UnitOfMeasureCode As String = ""
    End Class

    Public Class PartInformation
        Public Property ProductLine As New PartProductLine
        Public Property UnitOfMeasure As New PartUnitOfMeasure
    End Class

    Public Class PartUserDefined
        Public Property SortCode As String = ""
    End Class

    Public Class PartScheduling
        ''' <summary>Lead time in days.</summary>
        Public Property LeadTime As Integer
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

        ''' <summary>Copy: a new Part with the same values.</summary>
        Public Sub New(ByVal source As Part)
            If source Is Nothing Then Return
            PartNumber = source.PartNumber
            PartNumberRevision = source.PartNumberRevision
            LocationCode = source.LocationCode
            Description.Primary = source.Description.Primary
            Information.ProductLine.ProductLineCode = source.Information.ProductLine.ProductLineCode
            Information.UnitOfMeasure.UnitOfMeasureCode = source.Information.UnitOfMeasure.UnitOfMeasureCode
            UserDefined.SortCode = source.UserDefined.SortCode
            Scheduling.LeadTime = source.Scheduling.LeadTime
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
            "SELECT p.*, " &
            " COALESCE((SELECT SUM(w.quantity - w.quantity_completed) FROM work_orders w WHERE w.status = 'O' AND w.part_number = p.part_number AND w.part_revision = p.part_revision AND w.location_code = p.location_code), 0) AS on_order_work_order, " &
            " COALESCE((SELECT SUM(o.quantity_ordered - o.quantity_received) FROM purchase_order_lines o WHERE o.status = 'O' AND o.part_number = p.part_number AND o.part_revision = p.part_revision AND o.location_code = p.location_code), 0) AS on_order_purchase_order, " &
            " COALESCE((SELECT SUM(l.quantity_ordered - l.quantity_shipped) FROM sales_order_lines l JOIN sales_orders s ON s.sales_order_number = l.sales_order_number WHERE s.status = 'O' AND l.status = 'O' AND l.part_number = p.part_number AND l.part_revision = p.part_revision AND l.location_code = p.location_code), 0) AS required_quantity " &
            "FROM parts p "

        ''' <summary>A Part from a row of SelectSql.</summary>
        Private Shared Function FromDataRow(ByVal r As DataRow) As Part
            Dim p As New Part()
            p.PartNumber = Str(r("part_number"))
            p.PartNumberRevision = Str(r("part_revision"))
            p.LocationCode = Str(r("location_code"))
            p.Description.Primary = Str(r("description"))
            p.Information.ProductLine.ProductLineCode = Str(r("product_line_code"))
            p.Information.UnitOfMeasure.UnitOfMeasureCode = Str(r("unit_of_measure"))
            p.UserDefined.SortCode = Str(r("sort_code"))
            p.Scheduling.LeadTime = Int(r("lead_time_days"))
            p.InventoryStatus.OnHand = Dec(r("on_hand"))
            p.InventoryStatus.Reorder = Dec(r("reorder_point"))
            p.InventoryStatus.OnOrderWorkOrder = Dec(r("on_order_work_order"))
            p.InventoryStatus.OnOrderPurchaseOrder = Dec(r("on_order_purchase_order"))
            p.InventoryStatus.Required = Dec(r("required_quantity"))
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
                list.Add(FromDataRow(r))
            Next
            Return list
        End Function

    End Class

End Namespace
