' The program's own data layer: proposal generation, scheduling and printing (namespace AutoWOGeneration.DataModel).
Imports AutoWOGeneration.DataModel.Helpers
Imports AutoWOGeneration.Interfaces.DataModel.Shared
Imports GSSEO.Manufacturing

Namespace AutoWOGeneration.DataModel

    ''' <summary>
    ''' What the main form calls: GetAutomatedWOInfo computes the user's proposal lines (GENERATION.md), and
    ''' ScheduleSelectedWO / MultiPartsWorkOrders / PrintWorkOrders act on the user's saved lines and return a
    ''' WOResultCode (0 done, 1 no lines, 2 nothing selected/created, 3 nothing created, 35 bad parameters, 99 error).
    ''' </summary>
    Public Class AutomatedWOData

        ''' <summary>Nothing until generated or restored.</summary>
        Public Property AutoWORepo As AutoWORepo

        ''' <summary>The file the last PrintWorkOrders wrote ("" before).</summary>
        Public Property LastPrintFile As String = ""

        ''' <summary>The last exception caught (code 99), or Nothing.</summary>
        Public Property LastError As Exception

        ''' <summary>
        ''' Computes the proposal lines for the criteria list U_Header.getWOGenerationScreenArgs builds, replaces
        ''' the user's earlier lines with them (sequence 1..n) and sets AutoWORepo to the user's new lines.
        ''' </summary>
        Public Sub GetAutomatedWOInfo(args As List(Of Object))
            ' Generate does all the work, so an exception from reading the criteria, generating,
            ' the transaction or the reload lands here. The caller then finds AutoWORepo Nothing
            ' and LastError set. Failed's result code is dropped because this method is a Sub.
            Try
                Generate(args)
            Catch ex As Exception
                ' The form awaits this on a worker thread and shows "No Work Orders generated" for Nothing.
                Me.AutoWORepo = Nothing
                Failed("GetAutomatedWOInfo", ex)
            End Try
        End Sub

        ''' <summary>
        ''' The steps run in a fixed order: read the criteria, pick the database, read the company
        ''' options, compute the lines, replace the stored lines in one transaction, then reload.
        ''' Because the lines are computed before RunInTransaction, a failure in generation leaves
        ''' the user's earlier lines untouched.
        ''' </summary>
        Private Sub Generate(args As List(Of Object))
            ' Clears the error from an earlier call, so a successful run leaves LastError Nothing.
            LastError = Nothing
            Dim c As WOGenerationCriteria = WOGenerationCriteria.FromArgs(args)
            ' FromArgs turns a missing company code into "", so Trim is safe here. A blank code
            ' uses the default-company DB; any other code is trimmed first.
            Dim db As GSSEO.DataAccess.DB = If(c.CoCode.Trim() = "", New GSSEO.DataAccess.DB(), New GSSEO.DataAccess.DB(c.CoCode.Trim()))
            Dim options As New CompanyOptionsRepo(db)
            Dim lines As List(Of ProposalLine) = New WOGenerator(db).Generate(c, options.WorkOrderNumbering)

            ' Deleting the old lines and inserting the new ones both go through tx, the database
            ' object the callback receives, not db.
            db.RunInTransaction(
                Sub(tx As GSSEO.DataAccess.DB)
                    AutomatedWorkOrder.DeleteForUser(tx, c.User)
                    ' Lines are numbered in the order the generator returned them; three lines get
                    ' sequences 1, 2 and 3. AutoWORepo sorts by this sequence, so the grid shows
                    ' the lines in generation order.
                    Dim seq As Integer = 0
                    For Each pl In lines
                        seq += 1
                        ' Each row is bound to tx, so Insert writes it inside the same transaction
                        ' as the delete.
                        Dim awo As New AutomatedWorkOrder(tx)
                        Fill(awo, pl, c.User, seq)
                        awo.Insert()
                    Next
                End Sub)

            ' Reads the rows back through db after the transaction returns. The repo therefore
            ' holds what was stored, wrapped as ItemWrapper and ordered by sequence.
            Me.AutoWORepo = New AutoWORepo(c.User, db)
        End Sub

        ''' <summary>
        ''' Copies one ProposalLine onto a new row. Only the user, the sequence, the status flags
        ''' and the blank work order fields are set here rather than taken from the proposal.
        ''' </summary>
        Private Shared Sub Fill(awo As AutomatedWorkOrder, pl As ProposalLine, user As String, seq As Integer)
            awo.UserName = user
            awo.AutomatedWorkOrderSequence = seq
            With awo.Information
                ' These flags gate the later actions. CreateWorkOrders reads IsSelected and
                ' CreatedWorkOrder, and PrintWorkOrders reads CreatedWorkOrder, so a fresh line is
                ' not selected, not created and not yet printed.
                .IsSelected = False
                .CreatedWorkOrder = False
                .IsPrinted = False
                .IsReviewed = pl.BomIsReviewed
                .ShortQuantity = pl.ShortQuantity
                .NextSupplyQuantity = pl.NextSupplyQuantity
                .NextSupplyDate = pl.NextSupplyDate
            End With
            With awo.Scheduling
                .DueDate = pl.DueDate
                .PriorityCode = pl.Priority
                .Quantity.Run = pl.RunQuantity
                .Quantity.Required = pl.LineRequired
            End With
            With awo.Part
                .PartNumber = pl.PartNumber
                .PartNumberRevision = pl.PartRevision
                .LocationCode = pl.LocationCode
                .Description.Primary = pl.Description
                .Information.ProductLine.ProductLineCode = pl.ProductLineCode
                .Information.UnitOfMeasure.UnitOfMeasureCode = pl.UnitOfMeasure
                .UserDefined.SortCode = pl.SortCode
                .Scheduling.LeadTime = pl.LeadTimeDays
                .InventoryStatus.OnHand = pl.OnHand
                .InventoryStatus.OnOrderWorkOrder = pl.OnOrderWorkOrder
                .InventoryStatus.OnOrderPurchaseOrder = pl.OnOrderPurchaseOrder
                .InventoryStatus.Reorder = pl.Reorder
                .InventoryStatus.Required = pl.Required
            End With
            awo.InventoryStatus.Net = pl.Net
            awo.Router.Information.IsComplete = pl.RouterIsComplete
            awo.Router.Information.IsInactive = pl.RouterIsInactive
            ' The number and suffix stay blank until CreateWorkOrders fills them. PrintWorkOrders
            ' skips a line whose number is blank.
            awo.WorkOrder.WorkOrderNumber = ""
            awo.WorkOrder.WorkOrderSuffix = ""
            awo.SalesOrderLine.SalesOrderNumber = pl.SalesOrderNumber
            awo.SalesOrderLine.SalesOrderLineNumber = pl.SalesOrderLineNumber
            awo.SalesOrder.Information.CustomerPurchaseOrderNumber = pl.CustomerPO
            awo.Customer.CustomerNumber = pl.CustomerNumber
            awo.Customer.Billing.Address.Name = pl.CustomerName
        End Sub

#Region "Schedule, multi-part, print"

        ''' <summary>Each selected, not yet created line becomes an open work order with suffix 000.</summary>
        Public Function ScheduleSelectedWO(coCode As String, program As String, user As String) As Integer
            ' With multiPart False, each qualifying line takes its own new number and keeps suffix
            ' "000".
            Return CreateWorkOrders(coCode, program, user, False)
        End Function

        ''' <summary>The selected lines become one work order number with suffixes 001, 002, ... in line order.</summary>
        Public Function MultiPartsWorkOrders(coCode As String, program As String, user As String) As Integer
            Return CreateWorkOrders(coCode, program, user, True)
        End Function

        ''' <summary>Checks the arguments, loads the user's lines and runs work on them; a failure gives Failed(name).</summary>
        Private Function WithLines(coCode As String, program As String, user As String, name As String,
                                   work As Func(Of GSSEO.DataAccess.DB, AutoWORepo, Integer)) As Integer
            LastError = Nothing
            ' A Nothing, empty or whitespace-only argument returns 35 before the database is
            ' touched, and LastError stays Nothing.
            If IsBlank(coCode) OrElse IsBlank(program) OrElse IsBlank(user) Then Return WOResultCode.InvalidParameters
            Try
                ' Unlike Generate, a company code is required here, so the default-company DB is
                ' never used.
                Dim db As New GSSEO.DataAccess.DB(coCode.Trim())
                Dim repo As New AutoWORepo(user, db)
                ' A user with no saved lines gets 1, and work is not run.
                If repo.AutoWOObject.Count = 0 Then Return WOResultCode.NoLines
                Return work(db, repo)
            Catch ex As Exception
                ' An exception from loading or from inside work gives 99, with LastError and the
                ' logs set by Failed.
                Return Failed(name, ex)
            End Try
        End Function

        ''' <summary>
        ''' The name passed to WithLines is used only for logging. The lambda returns 2, 3 or 0, and
        ''' WithLines supplies 35, 1 or 99.
        ''' </summary>
        Private Function CreateWorkOrders(coCode As String, program As String, user As String, multiPart As Boolean) As Integer
            Return WithLines(coCode, program, user, If(multiPart, "MultiPartsWorkOrders", "ScheduleSelectedWO"),
              Function(db, repo)
                ' Selection is read from the rows just loaded from the database, not from any list
                ' already in memory.
                Dim selected = repo.AutoWOObject.Where(Function(x) x.Information.IsSelected).ToList()
                ' With no selected line the result is 2. When lines are selected but none
                ' qualifies, the result is 3.
                If selected.Count = 0 Then Return WOResultCode.NothingSelected
                ' A line can become a work order when none was created for it yet and it has a run quantity and a due date.
                Dim toCreate = selected.Where(Function(x) Not x.Information.CreatedWorkOrder AndAlso x.Scheduling.Quantity.Run > 0 AndAlso
                                                  x.Scheduling.DueDate > New Date(1900, 1, 1)).ToList()
                ' Example: a selected line with Run 0, or with a due date that is not after
                ' 1900-01-01, such as Date.MinValue, is dropped here.
                If toCreate.Count = 0 Then Return WOResultCode.NothingCreated

                db.RunInTransaction(
                    Sub(tx As GSSEO.DataAccess.DB)
                        ' number and suffix live across the loop. In multi-part mode the number is
                        ' fetched once, for the first line, and the suffix counts up: three lines
                        ' give one number with "001", "002" and "003". In single mode the suffix
                        ' stays 0, so each line gets "000" and a new number.
                        Dim number As String = ""
                        Dim suffix As Integer = 0
                        For Each line In toCreate
                            If multiPart Then
                                If number = "" Then number = NextWorkOrderNumber(tx)
                                suffix += 1
                            Else
                                number = NextWorkOrderNumber(tx)
                            End If
                            ' The "000" format pads to three digits; a suffix of 1000 would print
                            ' as "1000".
                            Dim sfx As String = suffix.ToString("000")
                            ' The insert is parameterized, and a missing revision, location,
                            ' project or phase is written as "". quantity_completed starts at 0.
                            tx.ExecuteNonQuery(
                                "INSERT INTO work_orders (work_order_number, work_order_suffix, part_number, part_revision, location_code, " &
                                "quantity, quantity_completed, due_date, priority, project_number, project_phase_code, status, created_by) " &
                                "VALUES (@wo, @sfx, @part, @rev, @loc, @qty, 0, @due, @prio, @proj, @phase, 'O', @user)",
                                "@wo", number, "@sfx", sfx, "@part", line.Part.PartNumber, "@rev", If(line.Part.PartNumberRevision, ""),
                                "@loc", If(line.Part.LocationCode, ""), "@qty", CDec(line.Scheduling.Quantity.Run),
                                "@due", line.Scheduling.DueDate.Date, "@prio", CInt(line.Scheduling.PriorityCode),
                                "@proj", If(line.Project.ProjectNumber, "").Trim(), "@phase", If(line.ProjectPhase.ProjectPhaseCode, "").Trim(),
                                "@user", user)
                            ' The row is written back in the same transaction: it is marked
                            ' created with its number and suffix, and it is deselected. A second
                            ' call therefore does not create it again.
                            line.WorkOrder.WorkOrderNumber = number
                            line.WorkOrder.WorkOrderSuffix = sfx
                            line.Information.CreatedWorkOrder = True
                            line.Information.IsSelected = False
                            ' Points the row at tx, so Update runs inside the transaction rather
                            ' than on the connection it was loaded with.
                            line.Database = tx
                            line.Update()
                        Next
                    End Sub)
                Return WOResultCode.Done
              End Function)
        End Function

        ''' <summary>
        ''' Writes the created work orders (number, suffix, part, revision, location, quantity, due date, priority)
        ''' to a text file in the user's temp folder and marks those lines printed.
        ''' </summary>
        Public Function PrintWorkOrders(coCode As String, program As String, user As String) As Integer
            ' Reads back the created work orders and writes one tab-separated text file. The
            ' printed flags are set only after the file is written.
            Return WithLines(coCode, program, user, "PrintWorkOrders",
              Function(db, repo)
                ' A line counts as created only when the flag is set and its work order number is
                ' not blank.
                Dim created = repo.AutoWOObject.Where(Function(x) x.Information.CreatedWorkOrder AndAlso Not IsBlank(x.WorkOrder.WorkOrderNumber)).ToList()
                ' When nothing has been created, this returns 2 (NothingSelected), not 3.
                If created.Count = 0 Then Return WOResultCode.NothingSelected

                Dim sb As New System.Text.StringBuilder()
                ' The report has a header line with company, user and time, then a heading row.
                ' Each later row has the same eight tab-separated fields in the heading's order.
                sb.AppendLine($"Automated Work Order Generation - company {coCode.Trim()} - user {user} - {Date.Now:yyyy-MM-dd HH:mm:ss}")
                sb.AppendLine(String.Join(vbTab, "Work Order", "Suffix", "Part", "Revision", "Location", "Quantity", "Due Date", "Priority"))
                For Each line In created
                    ' The work order as it was created; the line's own values when the work order row is gone.
                    Dim wo As DataRow = db.GetDataRow(
                        "SELECT part_number, part_revision, location_code, quantity, due_date, priority FROM work_orders " &
                        "WHERE work_order_number = @wo AND work_order_suffix = @sfx",
                        "@wo", line.WorkOrder.WorkOrderNumber.Trim(), "@sfx", If(line.WorkOrder.WorkOrderSuffix, "").Trim())
                    ' The line's own values are the defaults. When the work order row is found,
                    ' its stored values replace them.
                    Dim part As String = line.Part.PartNumber, rev As String = line.Part.PartNumberRevision, loc As String = line.Part.LocationCode
                    Dim qty As Decimal = line.Scheduling.Quantity.Run, due As Date = line.Scheduling.DueDate, prio As Integer = line.Scheduling.PriorityCode
                    If wo IsNot Nothing Then
                        part = CStr(wo("part_number")).Trim() : rev = CStr(wo("part_revision")).Trim() : loc = CStr(wo("location_code")).Trim()
                        qty = CDec(wo("quantity")) : due = CDate(wo("due_date")) : prio = CInt(wo("priority"))
                    End If
                    ' The quantity uses invariant "0.####": 10 prints as "10", 12.5 as "12.5", and
                    ' 1.23456 as "1.2346".
                    sb.AppendLine(String.Join(vbTab, line.WorkOrder.WorkOrderNumber, line.WorkOrder.WorkOrderSuffix, part, rev, loc,
                                              qty.ToString("0.####", Globalization.CultureInfo.InvariantCulture),
                                              due.ToString("yyyy-MM-dd"), prio.ToString()))
                Next
                ' Invalid file-name characters in the user name become "_". The timestamp includes
                ' milliseconds, so two prints within the same second still get different names.
                Dim path As String = IO.Path.Combine(UserTempFolder(), $"AutoWO_{SafeName(user)}_{Date.Now:yyyyMMdd_HHmmss_fff}.txt")
                ' If writing the file throws, no line is marked printed and the result is 99.
                IO.File.WriteAllText(path, sb.ToString())
                LastPrintFile = path

                ' Each line is updated on its own, outside any transaction.
                For Each line In created
                    line.Information.IsPrinted = True
                    line.Update()
                Next
                Return WOResultCode.Done
              End Function)
        End Function

        ''' <summary>
        ''' The UPDATE raises the counter and returns its value from before the increment, padded to
        ''' six digits. Example: counter 41 becomes 42, and the method returns "000041". If that
        ''' number is already in work_orders, the loop takes 42, and so on, consuming each skipped
        ''' number. Values above 999999 print with more digits.
        ''' </summary>
        Private Shared Function NextWorkOrderNumber(tx As GSSEO.DataAccess.DB) As String
            Do
                Dim n As Object = tx.ExecuteScalar(
                    "UPDATE company_options SET next_work_order_number = next_work_order_number + 1 RETURNING next_work_order_number - 1")
                ' With no company_options row, the exception ends the enclosing transaction
                ' callback, and the caller returns 99.
                If n Is Nothing Then Throw New InvalidOperationException("company_options has no row")
                Dim number As String = CInt(n).ToString("000000")
                Dim exists As Object = tx.ExecuteScalar("SELECT 1 FROM work_orders WHERE work_order_number = @wo LIMIT 1", "@wo", number)
                If exists Is Nothing Then Return number
            Loop
        End Function

        ''' <summary>
        ''' Treats Nothing, "" and whitespace-only text alike.
        ''' </summary>
        Private Shared Function IsBlank(s As String) As Boolean
            Return s Is Nothing OrElse s.Trim() = ""
        End Function

        ''' <summary>
        ''' Callers pass a user that WithLines has already checked to be non-blank.
        ''' </summary>
        Private Shared Function SafeName(s As String) As String
            For Each ch In IO.Path.GetInvalidFileNameChars()
                s = s.Replace(ch, "_"c)
            Next
            Return s.Trim()
        End Function

        ''' <summary>The program's temp folder (uApp.TempDir), else the system's temp folder.</summary>
        Private Shared Function UserTempFolder() As String
            Dim dir As String = ""
            ' Any exception while reading the program's TempDir counts as no folder configured.
            Try
                dir = GssLibrary.ProjectTools.AppData.M_AppData.uApp.TempDir
            Catch ex As Exception
                dir = ""
            End Try
            If IsBlank(dir) Then dir = IO.Path.GetTempPath()
            ' Backslashes become the platform's separator, and the folder is created if it is
            ' missing.
            dir = dir.Replace("\", IO.Path.DirectorySeparatorChar)
            If Not IO.Directory.Exists(dir) Then IO.Directory.CreateDirectory(dir)
            Return dir
        End Function

        ''' <summary>
        ''' Records the exception, writes it in full to Trace and, if available, to the library log.
        ''' A logging failure is swallowed so that 99 is still returned.
        ''' </summary>
        Private Function Failed(where As String, ex As Exception) As Integer
            LastError = ex
            Trace.WriteLine($"AutomatedWOData.{where}: {ex}")
            Try
                Dim log = GssLibrary.ProjectTools.Logging.M_GssLog.LibraryLog
                If log IsNot Nothing Then log.DLException(ex, $"AutomatedWOData.{where} failed")
            Catch
            End Try
            Return WOResultCode.Failed
        End Function

#End Region

    End Class

End Namespace
