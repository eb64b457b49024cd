' Stand-in for the GSSEO automated work order object (GSSEO.Manufacturing.AutomatedWorkOrder): one
' proposal line of the Automated Work Order Generation program, per user, with the nested members the
' program's grid binds to; Update/Insert write its row of the automated_work_orders table.
Namespace GSSEO.Manufacturing

    Public Class AutomatedWorkOrderInformation
        Public Property IsSelected As Boolean
        Public Property CreatedWorkOrder As Boolean
        Public Property IsPrinted As Boolean
        ''' <summary>BOM reviewed.</summary>
        Public Property IsReviewed As Boolean
        Public Property ShortQuantity As Decimal
        Public Property NextSupplyQuantity As Decimal
        Public Property NextSupplyDate As Date = Common.EODefaults.EmptyDate
    End Class

    Public Class AutomatedWorkOrderQuantity
        Public Property Run As Decimal
        Public Property Required As Decimal
    End Class

    Public Class AutomatedWorkOrderScheduling
        Public Property DueDate As Date = Common.EODefaults.EmptyDate
        Public Property PriorityCode As Integer
        Public Property Quantity As New AutomatedWorkOrderQuantity
    End Class

    Public Class AutomatedWorkOrderInventoryStatus
        Public Property Net As Decimal
    End Class

    Public Class RouterInformation
        Public Property IsComplete As Boolean
        Public Property IsInactive As Boolean
    End Class

    Public Class RouterReference
        Public Property Information As New RouterInformation
    End Class

    Public Class WorkOrderReference
        Public Property WorkOrderNumber As String = ""
        Public Property WorkOrderSuffix As String = ""
    End Class

    Public Class ProjectReference
        Public Property ProjectNumber As String = ""
    End Class

    Public Class ProjectPhaseReference
        Public Property ProjectPhaseCode As String = ""
    End Class

    Public Class SalesOrderInformation
        Public Property CustomerPurchaseOrderNumber As String = ""
    End Class

    Public Class SalesOrderReference
        Public Property SalesOrderNumber As Integer
        Public Property Information As New SalesOrderInformation
    End Class

    Public Class SalesOrderLineReference
        Public Property SalesOrderNumber As Integer
        Public Property SalesOrderLineNumber As Integer
    End Class

    Public Class CustomerAddress
        Public Property Name As String = ""
    End Class

    Public Class CustomerBilling
        Public Property Address As New CustomerAddress
    End Class

    Public Class CustomerReference
        Public Property CustomerNumber As String = ""
        Public Property Billing As New CustomerBilling
    End Class

    ''' <summary>
    ''' One proposal line of a user (key UserName + AutomatedWorkOrderSequence). Update and Insert
    ''' both write the row (insert, or update when the key is already there).
    ''' </summary>
    Public Class AutomatedWorkOrder
        Inherits EOShared

        ' Key values live in a holder so that objects sharing state (New(source, True)) share them too.
        Private Class KeyHolder
            Public UserName As String = ""
            Public Sequence As Integer
        End Class

        Private _key As New KeyHolder

        ''' <summary>The user the line belongs to (uApp.User).</summary>
        <ComponentModel.Browsable(False)>
        Public Property UserName As String
            Get
                Return _key.UserName
            End Get
            Set(value As String)
                _key.UserName = If(value, "")
            End Set
        End Property

        Public Property AutomatedWorkOrderSequence As Integer
            Get
                Return _key.Sequence
            End Get
            Set(value As Integer)
                _key.Sequence = value
            End Set
        End Property

        Public Property Information As New AutomatedWorkOrderInformation
        Public Property Scheduling As New AutomatedWorkOrderScheduling
        Public Property Part As New Inventory.Part
        Public Property InventoryStatus As New AutomatedWorkOrderInventoryStatus
        Public Property Router As New RouterReference
        Public Property WorkOrder As New WorkOrderReference
        Public Property Project As New ProjectReference
        Public Property ProjectPhase As New ProjectPhaseReference
        Public Property SalesOrder As New SalesOrderReference
        Public Property SalesOrderLine As New SalesOrderLineReference
        Public Property Customer As New CustomerReference

        Public Sub New(ByVal db As DataAccess.DB)
            MyBase.New(db)
        End Sub

        Public Sub New(ByVal db As DataAccess.DB, ByVal userName As String, ByVal sequence As Integer)
            MyBase.New(db)
            Me.UserName = userName
            Me.AutomatedWorkOrderSequence = sequence
        End Sub

        ''' <summary>Copy: a new, independent object with the same values (same user and sequence).</summary>
        Public Sub New(ByVal source As AutomatedWorkOrder)
            Me.New(source, False)
        End Sub

        ''' <summary>
        ''' shareState False: an independent copy. shareState True: this object and source are two views
        ''' of one line (same nested objects and key), so a change through one shows through the other,
        ''' and source.Insert/Update writes what was set through this one.
        ''' </summary>
        Public Sub New(ByVal source As AutomatedWorkOrder, ByVal shareState As Boolean)
            MyBase.New()
            If source Is Nothing Then Return
            Me.Database = source.DatabaseIfSet
            If shareState Then
                _key = source._key
                Information = source.Information
                Scheduling = source.Scheduling
                Part = source.Part
                InventoryStatus = source.InventoryStatus
                Router = source.Router
                WorkOrder = source.WorkOrder
                Project = source.Project
                ProjectPhase = source.ProjectPhase
                SalesOrder = source.SalesOrder
                SalesOrderLine = source.SalesOrderLine
                Customer = source.Customer
                Return
            End If
            UserName = source.UserName
            AutomatedWorkOrderSequence = source.AutomatedWorkOrderSequence
            With source.Information
                Information.IsSelected = .IsSelected
                Information.CreatedWorkOrder = .CreatedWorkOrder
                Information.IsPrinted = .IsPrinted
                Information.IsReviewed = .IsReviewed
                Information.ShortQuantity = .ShortQuantity
                Information.NextSupplyQuantity = .NextSupplyQuantity
                Information.NextSupplyDate = .NextSupplyDate
            End With
            Scheduling.DueDate = source.Scheduling.DueDate
            Scheduling.PriorityCode = source.Scheduling.PriorityCode
            Scheduling.Quantity.Run = source.Scheduling.Quantity.Run
            Scheduling.Quantity.Required = source.Scheduling.Quantity.Required
            Part = New Inventory.Part(source.Part)
            InventoryStatus.Net = source.InventoryStatus.Net
            Router.Information.IsComplete = source.Router.Information.IsComplete
            Router.Information.IsInactive = source.Router.Information.IsInactive
            WorkOrder.WorkOrderNumber = source.WorkOrder.WorkOrderNumber
            WorkOrder.WorkOrderSuffix = source.WorkOrder.WorkOrderSuffix
            Project.ProjectNumber = source.Project.ProjectNumber
            ProjectPhase.ProjectPhaseCode = source.ProjectPhase.ProjectPhaseCode
            SalesOrder.SalesOrderNumber = source.SalesOrder.SalesOrderNumber
            SalesOrder.Information.CustomerPurchaseOrderNumber = source.SalesOrder.Information.CustomerPurchaseOrderNumber
            SalesOrderLine.SalesOrderNumber = source.SalesOrderLine.SalesOrderNumber
            SalesOrderLine.SalesOrderLineNumber = source.SalesOrderLine.SalesOrderLineNumber
            Customer.CustomerNumber = source.Customer.CustomerNumber
            Customer.Billing.Address.Name = source.Customer.Billing.Address.Name
        End Sub

        ''' <summary>The user's lines ordered by sequence.</summary>
        Public Shared Function LoadForUser(ByVal db As DataAccess.DB, ByVal userName As String) As List(Of AutomatedWorkOrder)
            Dim list As New List(Of AutomatedWorkOrder)
            For Each r As DataRow In db.GetDataTable("SELECT * FROM automated_work_orders WHERE user_name = @u ORDER BY sequence_number", "@u", If(userName, "")).Rows
                list.Add(FromDataRow(db, r))
            Next
            Return list
        End Function

        ''' <summary>Deletes all lines of the user; returns the number deleted.</summary>
        Public Shared Function DeleteForUser(ByVal db As DataAccess.DB, ByVal userName As String) As Integer
            Return db.ExecuteNonQuery("DELETE FROM automated_work_orders WHERE user_name = @u", "@u", If(userName, ""))
        End Function

        ''' <summary>An object from a row of automated_work_orders.</summary>
        Public Shared Function FromDataRow(ByVal db As DataAccess.DB, ByVal r As DataRow) As AutomatedWorkOrder
            Dim a As New AutomatedWorkOrder(db, Str(r("user_name")), Int(r("sequence_number")))
            a.Information.IsSelected = Bool(r("is_selected"))
            a.Information.CreatedWorkOrder = Bool(r("created_work_order"))
            a.Information.IsPrinted = Bool(r("is_printed"))
            a.Information.IsReviewed = Bool(r("is_reviewed"))
            a.Information.ShortQuantity = Dec(r("short_quantity"))
            a.Information.NextSupplyQuantity = Dec(r("next_supply_quantity"))
            a.Information.NextSupplyDate = Dat(r("next_supply_date"))
            a.Scheduling.DueDate = Dat(r("due_date"))
            a.Scheduling.PriorityCode = Int(r("priority_code"))
            a.Scheduling.Quantity.Run = Dec(r("run_quantity"))
            a.Scheduling.Quantity.Required = Dec(r("required_quantity"))
            Dim p As Inventory.Part = a.Part
            p.PartNumber = Str(r("part_number"))
            p.PartNumberRevision = Str(r("part_revision"))
            p.LocationCode = Str(r("location_code"))
            p.Description.Primary = Str(r("part_description"))
            p.Information.ProductLine.ProductLineCode = Str(r("product_line_code"))
            p.Information.UnitOfMeasure.UnitOfMeasureCode = Str(r("unit_of_measure"))
            p.UserDefined.SortCode = Str(r("sort_code"))
            p.Scheduling.LeadTime = Int(r("lead_time_days"))
            p.InventoryStatus.OnHand = Dec(r("on_hand"))
            p.InventoryStatus.OnOrderWorkOrder = Dec(r("on_order_work_order"))
            p.InventoryStatus.OnOrderPurchaseOrder = Dec(r("on_order_purchase_order"))
            p.InventoryStatus.Reorder = Dec(r("reorder_point"))
            p.InventoryStatus.Required = Dec(r("part_required"))
            a.InventoryStatus.Net = Dec(r("net_quantity"))
            a.Router.Information.IsComplete = Bool(r("router_is_complete"))
            a.Router.Information.IsInactive = Bool(r("router_is_inactive"))
            a.WorkOrder.WorkOrderNumber = Str(r("work_order_number"))
            a.WorkOrder.WorkOrderSuffix = Str(r("work_order_suffix"))
            a.Project.ProjectNumber = Str(r("project_number"))
            a.ProjectPhase.ProjectPhaseCode = Str(r("project_phase_code"))
            a.SalesOrder.SalesOrderNumber = Int(r("sales_order_number"))
            a.SalesOrder.Information.CustomerPurchaseOrderNumber = Str(r("customer_po_number"))
            a.SalesOrderLine.SalesOrderNumber = Int(r("sales_order_number"))
            a.SalesOrderLine.SalesOrderLineNumber = Int(r("sales_order_line_number"))
            a.Customer.CustomerNumber = Str(r("customer_number"))
            a.Customer.Billing.Address.Name = Str(r("customer_name"))
            Return a
        End Function

        Private Const ColumnList As String =
            "user_name, sequence_number, is_selected, created_work_order, is_printed, is_reviewed, short_quantity, next_supply_quantity, next_supply_date, " &
            "due_date, priority_code, run_quantity, required_quantity, part_number, part_revision, location_code, part_description, product_line_code, " &
            "unit_of_measure, sort_code, lead_time_days, on_hand, on_order_work_order, on_order_purchase_order, reorder_point, part_required, net_quantity, " &
            "router_is_complete, router_is_inactive, work_order_number, work_order_suffix, project_number, project_phase_code, sales_order_number, " &
            "sales_order_line_number, customer_po_number, customer_number, customer_name"

        Private Shared Function Nz(s As String) As String
            Return If(s, "")
        End Function

        Private Function Params() As Object()
            Dim user As String = UserName
            If user = "" Then user = If(Environment.GetEnvironmentVariable("GS_USER"), "")
            If user = "" Then Throw New InvalidOperationException("AutomatedWorkOrder.UserName is not set; cannot write the line.")
            Dim soNumber As Integer = If(SalesOrderLine.SalesOrderNumber <> 0, SalesOrderLine.SalesOrderNumber, SalesOrder.SalesOrderNumber)
            Dim dbDate = Function(d As Date) As Object
                             If d = Date.MinValue Then Return Nothing ' stored as 1900-01-01 by COALESCE below
                             Return d.Date
                         End Function
            Return New Object() {
                "@c0", user, "@c1", AutomatedWorkOrderSequence,
                "@c2", Information.IsSelected, "@c3", Information.CreatedWorkOrder, "@c4", Information.IsPrinted, "@c5", Information.IsReviewed,
                "@c6", Information.ShortQuantity, "@c7", Information.NextSupplyQuantity, New Npgsql.NpgsqlParameter("c8", NpgsqlTypes.NpgsqlDbType.Date) With {.Value = If(dbDate(Information.NextSupplyDate), DBNull.Value)},
                New Npgsql.NpgsqlParameter("c9", NpgsqlTypes.NpgsqlDbType.Date) With {.Value = If(dbDate(Scheduling.DueDate), DBNull.Value)},
                "@c10", Scheduling.PriorityCode, "@c11", Scheduling.Quantity.Run, "@c12", Scheduling.Quantity.Required,
                "@c13", Nz(Part.PartNumber), "@c14", Nz(Part.PartNumberRevision), "@c15", Nz(Part.LocationCode), "@c16", Nz(Part.Description.Primary),
                "@c17", Nz(Part.Information.ProductLine.ProductLineCode), "@c18", Nz(Part.Information.UnitOfMeasure.UnitOfMeasureCode), "@c19", Nz(Part.UserDefined.SortCode),
                "@c20", Part.Scheduling.LeadTime, "@c21", Part.InventoryStatus.OnHand, "@c22", Part.InventoryStatus.OnOrderWorkOrder,
                "@c23", Part.InventoryStatus.OnOrderPurchaseOrder, "@c24", Part.InventoryStatus.Reorder, "@c25", Part.InventoryStatus.Required,
                "@c26", InventoryStatus.Net, "@c27", Router.Information.IsComplete, "@c28", Router.Information.IsInactive,
                "@c29", Nz(WorkOrder.WorkOrderNumber), "@c30", Nz(WorkOrder.WorkOrderSuffix), "@c31", Nz(Project.ProjectNumber), "@c32", Nz(ProjectPhase.ProjectPhaseCode),
                "@c33", soNumber, "@c34", SalesOrderLine.SalesOrderLineNumber, "@c35", Nz(SalesOrder.Information.CustomerPurchaseOrderNumber),
                "@c36", Nz(Customer.CustomerNumber), "@c37", Nz(Customer.Billing.Address.Name)}
        End Function

        ''' <summary>Writes the line's row (inserted when the user/sequence is not there yet).</summary>
        Public Overrides Sub Update()
            Dim values As New List(Of String)
            Dim sets As New List(Of String)
            Dim cols() As String = ColumnList.Split(","c)
            For i As Integer = 0 To cols.Length - 1
                Dim v As String = "@c" & i
                If i = 8 OrElse i = 9 Then v = "COALESCE(" & v & ", DATE '1900-01-01')"
                values.Add(v)
                If i >= 2 Then sets.Add(cols(i).Trim() & " = EXCLUDED." & cols(i).Trim())
            Next
            Dim sql As String = "INSERT INTO automated_work_orders (" & ColumnList & ") VALUES (" & String.Join(", ", values) & ") " &
                                "ON CONFLICT (user_name, sequence_number) DO UPDATE SET " & String.Join(", ", sets)
            Database.ExecuteNonQuery(sql, Params())
        End Sub

        ''' <summary>Writes the line as a row (updates the row when the user/sequence is already there).</summary>
        Public Sub Insert()
            Update()
        End Sub

    End Class

End Namespace
