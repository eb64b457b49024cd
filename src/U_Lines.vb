' Shows automated work order lines from the form's AutoWORepo in a DevExpress grid. In the grid
' the user picks the lines to turn into work orders, edits due date, run quantity and priority,
' fills project number and phase through lookup popups, copies lines, exports, and opens the
' Supply And Demand program for a part. The parent form drives the setup: PopulateGrid binds the
' list, AssignPropertiesToGrid locks and hides columns, and SetSelectedRows restores saved
' selections while bFirstLoad keeps the selection handler quiet. Grid edits, selection changes and
' lookup picks are written back to the matching repo item and saved at once with its Update. Rows
' are mapped between grid handles and list positions with GetDataSourceRowIndex and GetRowHandle,
' so sorting or filtering the grid does not change which item is updated.
Imports GssLibrary.Controls.Content.ContentBaseTypes
Imports GssLibrary.Permissions
Imports GssLibrary.Controls
Imports GssLibrary.Controls.UiHelpers.Grids
Imports GssLibrary.Shared.Utils
Imports GssLibrary.Icons
Imports GssLibrary.Lookup
Imports GssLibrary.Translation
Imports GssLibrary.ProjectTools.AppData
Imports AutoWOGeneration.UI.Logging
Imports AutoWOGeneration.UI.Security

Friend Class U_Lines
    Inherits GssLinesBase

#Region " Declarations "
    Public Event SetFunctionLinkVisibility(ByVal sender As Object, ByVal e As UiEvents.KeyValueEventArgs)

    ''' <summary>
    ''' Created in SetColumnsVisibility and read again in RowCellClick for the part link, so
    ''' AssignPropertiesToGrid must run before a part link is clicked.
    ''' </summary>
    Private GssCompanyOptions As Interfaces.DataModel.iGssCompanyOptions
    ''' <summary>
    ''' Parent form; each handler that changes data reaches the repo through its GetAutoWORepo, and
    ''' both lookups dock into its DockManager1.
    ''' </summary>
    Private WithEvents _form As Form1
#End Region

    Public Sub New(ByVal form As GssLibrary.Controls.Content.ContentBaseTypes.IGssForm)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'set the pop out button
        MainMenuPopoutButton = cmdBarPopOut

        M_GridHelpers.SetGridDisplayTrimming(dgvAutoWO, True)

        InitializeImages()
        SetViewConditions()

        'The Workorder grid settings will be owned by this usercontrol
        Dim argsAO As New GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Grid.GridSettingsArgs With {.GridID = "dgvSingleView", .ColumnPropertiesToSave = {"Caption"}} 'NOTE: Making the Caption the only column property we are going to save.....not sure if we should save all the same properties we save in the Lines grid (layout manager options?)
        ' Registers the grid with the shared grid settings under the ID dgvSingleView so its
        ' layout is saved and restored; only the Caption property of each column is kept.
        Form1.GridSettings.AddManagedObject(dgvAutoWO, argsAO)
        ' Stored last; nothing earlier in the constructor uses _form, but the data handlers and
        ' lookups below all depend on it.
        _form = form
    End Sub

#Region "Initialize Component Procedures"
    ''' <summary>
    ''' DisplayPart cells are styled as links only for users with inventory view rights;
    ''' RowCellClick starts Supply And Demand only when CellIsALink reports a link, so without this
    ''' right a part click does nothing.
    ''' </summary>
    Private Sub SetViewConditions()
        M_LoggingHelper.DL("U_Lines.SetViewConditions- Setting up conditional formatting", GssLibrary.ProjectTools.Logging.DebugLevelType.Verbose, Nothing)
        If AutoWOGeneration.UI.Security.FunctionalSecurity.AllowInventoryView Then
            M_GridHelpers.SetGridColumnLinkStyle(Me.DisplayPart, New M_GridHelpers.ColumnLinkStyleArgs(), True)
        End If

    End Sub

    ''' <summary>
    ''' Unbinding leaves the grid empty until PopulateGrid binds a list again.
    ''' </summary>
    Friend Sub ClearResultsGrid()
        Me.dgAutoWO.DataSource = Nothing
    End Sub

    Private Sub InitializeImages()
        Me.cmdBarExport.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_export_color")
        Me.cmdBarPopOut.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_undock_color")
        Me.btnSingleEdit.Buttons.First.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_edit_color")
    End Sub

    Private Sub ApplySettings()
        Me.ApplyGridOrientation()
        Me.ApplyDefaultPage()
    End Sub

    Friend Sub ApplyGridOrientation()
        ' The toggle holds the opposite of the saved orientation: GridOrientation True puts False
        ' in the toggle.
        Me.barItemToggleVert.EditValue = Not My.Settings.GridOrientation
    End Sub

    Friend Sub ApplyDefaultPage()
        ' ViewPage 1 clears the toggle and shows the work order page; any other value sets the
        ' toggle and leaves the selected page as it is.
        Select Case My.Settings.ViewPage
            Case 1
                Me.barItemToggleView.EditValue = False
                Me.navFrameGrids.SelectedPage = navPageAutoWO
            Case Else
                Me.barItemToggleView.EditValue = True
        End Select
    End Sub

    Protected Overrides Sub OnFirstLoad()
        MyBase.OnFirstLoad()
        ' Skipped in the designer so no handler is attached there; at run time the handler lets
        ' translations be applied later if they were not loaded yet.
        If Not M_Tools.IsInDesigner(Me) Then
            AddHandler ProjectTranslationManager.Translations.TranslationsLoaded, AddressOf ApplyTranslationsHandler
            Me.ApplyTranslations()
        End If

    End Sub

    Private Sub ApplyTranslations()
        ' Static locals in an instance method belong to the instance, so translations are applied
        ' at most once per control; if the provider is not initialized yet the flag stays True and
        ' the TranslationsLoaded handler tries again.
        Static bApply As Boolean = True
        If GssTranslationProvider.IsInitialized AndAlso bApply Then
            bApply = False
            GssTranslationProvider1.ApplyTranslations(True)
        End If
    End Sub

    Private Sub ApplyTranslationsHandler(e As EventArgs)
        ApplyTranslations()
    End Sub

    ''' <summary>
    ''' Binds the repo's list directly, so each grid row is an item of that list.
    ''' </summary>
    Friend Sub PopulateGrid(ByVal data As DataModel.AutoWORepo)
        dgAutoWO.DataSource = data.AutoWOObject

    End Sub

    ''' <summary>
    ''' Restores selection from each item's IsSelected flag; i is the list position, turned into a
    ''' grid handle with GetRowHandle so a sorted grid still selects the matching row.
    ''' </summary>
    Friend Sub SetSelectedRows(ByVal data As DataModel.AutoWORepo)
        For i As Integer = 0 To data.AutoWOObject.Count - 1
            Dim row As GSSEO.Manufacturing.AutomatedWorkOrder = data.AutoWOObject(i)
            If row.Information.IsSelected Then
                dgvAutoWO.SelectRow(dgvAutoWO.GetRowHandle(i))
            End If
        Next
        ' Selection handling stays off until here: SelectRow raises SelectionChanged, and while
        ' bFirstLoad is True that handler returns without touching the repo. Clearing it lets
        ' later user selections be checked and saved.
        bFirstLoad = False
    End Sub

    ''' <summary>
    ''' Columns are found here by field name (Scheduling.DueDate), while the edit handlers compare
    ''' the column Name (DueDate), so renaming either side breaks one of them.
    ''' </summary>
    Friend Sub AssignPropertiesToGrid()
        SetGridProperties()
        SetColumnsProperties()
        SetColumnsVisibility()
    End Sub

    Private Sub SetGridProperties()
        ' Master view mode off keeps the grid flat without detail views; auto width off lets
        ' columns keep their own widths and scroll sideways.
        Me.dgvAutoWO.OptionsDetail.EnableMasterViewMode = False
        Me.dgvAutoWO.OptionsView.ColumnAutoWidth = False
    End Sub

    Private Sub SetColumnsProperties()
        'the user should only be able to modify the quantity, due date and priority columns

        'Loop through all columns and set AllowEdit = False. Set appearance Header alignment to near so headings are consistent 
        For i As Integer = 0 To Me.dgvAutoWO.Columns.Count - 1
            Me.dgvAutoWO.Columns(i).AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
            Me.dgvAutoWO.Columns(i).OptionsColumn.AllowEdit = False
            Me.dgvAutoWO.Columns(i).OptionsColumn.ReadOnly = True
        Next

        ' Only due date, run quantity and priority are unlocked again; project number and phase
        ' stay read-only because they are filled by the lookups, which write through
        ' SetRowCellValue instead of the cell editor.
        Me.dgvAutoWO.Columns("Scheduling.DueDate").OptionsColumn.AllowEdit = True
        Me.dgvAutoWO.Columns("Scheduling.DueDate").OptionsColumn.ReadOnly = False
        Me.dgvAutoWO.Columns("Scheduling.Quantity.Run").OptionsColumn.AllowEdit = True
        Me.dgvAutoWO.Columns("Scheduling.Quantity.Run").OptionsColumn.ReadOnly = False
        Me.dgvAutoWO.Columns("Scheduling.PriorityCode").OptionsColumn.AllowEdit = True
        Me.dgvAutoWO.Columns("Scheduling.PriorityCode").OptionsColumn.ReadOnly = False
        Me.dgvAutoWO.Columns("Project.ProjectNumber").OptionsColumn.AllowEdit = False
        Me.dgvAutoWO.Columns("Project.ProjectNumber").OptionsColumn.ReadOnly = True
        Me.dgvAutoWO.Columns("ProjectPhase.ProjectPhaseCode").OptionsColumn.AllowEdit = False
        Me.dgvAutoWO.Columns("ProjectPhase.ProjectPhaseCode").OptionsColumn.ReadOnly = True
    End Sub

    Friend Sub SetColumnsVisibility()
        ' These columns stay in the grid but the user cannot bring them back from the column
        ' chooser.
        Me.dgvAutoWO.Columns("Part.PartNumber").OptionsColumn.ShowInCustomizationForm = False
        Me.dgvAutoWO.Columns("Part.PartNumberRevision").OptionsColumn.ShowInCustomizationForm = False
        Me.dgvAutoWO.Columns("Information.IsSelected").OptionsColumn.ShowInCustomizationForm = False
        Me.dgvAutoWO.Columns("Information.IsSelected").OptionsColumn.ShowInCustomizationForm = False
        ' Company options decide two more columns: DisplayRev when revisions are off and
        ' Part.LocationCode when only one location is used; each is hidden and kept out of the
        ' chooser.
        GssCompanyOptions = New DataModel.CompanyOptionsRepo
        If Not GssCompanyOptions.UseRev Then
            Me.dgvAutoWO.Columns("DisplayRev").Visible = False
            Me.dgvAutoWO.Columns("DisplayRev").OptionsColumn.ShowInCustomizationForm = False
        End If
        If Not GssCompanyOptions.UseMultipleLocations Then
            Me.dgvAutoWO.Columns("Part.LocationCode").Visible = False
            Me.dgvAutoWO.Columns("Part.LocationCode").OptionsColumn.ShowInCustomizationForm = False
        End If
    End Sub

    ''' <summary>
    ''' Switches between the loading page and the grid page; GetActiveGridView returns Nothing while
    ''' the loading page is shown.
    ''' </summary>
    Friend Sub SetLinesLoading(ByVal isLoading As Boolean)
        If isLoading Then
            Me.navFrameGrids.SelectedPage = Me.navPageLoad
        Else
            Me.navFrameGrids.SelectedPage = Me.navPageAutoWO
        End If
    End Sub

#End Region

    Public Overrides Sub SetDockedUI(IsDocked As Boolean)
        MyBase.SetDockedUI(IsDocked)

    End Sub

    ''' <summary>
    ''' Handles three kinds of click: the button of the ProjectNumber or ProjectPhase editor opens
    ''' the matching lookup, and a DisplayPart link starts Supply And Demand. The repo item is found
    ''' by data source index so it matches the clicked row after sorting.
    ''' </summary>
    Private Sub GridView_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvAutoWO.RowCellClick
        'Project Number
        Dim autowoData As DataModel.AutoWORepo = _form.GetAutoWORepo
        Dim rowIndex As Integer = dgvAutoWO.GetDataSourceRowIndex(e.RowHandle)
        If e.Column.Name = "ProjectNumber" Then
            ' The hit point is moved into the cell's value area by GetCellPoint so
            ' ButtonInfoByPoint can tell a click on the editor button from a click on its text;
            ' only a button hit opens the lookup.
            Dim view As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo = TryCast(dgvAutoWO.GetViewInfo(), DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo)
            Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = dgvAutoWO.CalcHitInfo(e.Location)
            Dim cellInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo = view.GetGridCellInfo(hi)
            Dim beInfo As DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo = TryCast(cellInfo.ViewInfo, DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo)
            Dim pt As Point = Me.GetCellPoint(cellInfo, e.Location)
            If beInfo.ButtonInfoByPoint(pt) IsNot Nothing Then
                ' The row is remembered because the lookup answers later through SelectionMade,
                ' whose handler writes the pick back to this row.
                Me.iCurrentRowIndex = rowIndex
                Me.InitializeProjectNumberLookUp()
                Me.ShowLookupProjectNumber()
            End If
            ' Every ProjectNumber click ends here, whether or not the button was hit.
            Return
        ElseIf e.Column.Name = "ProjectPhase" Then
            Dim view As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo = TryCast(dgvAutoWO.GetViewInfo(), DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo)
            Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = dgvAutoWO.CalcHitInfo(e.Location)
            Dim cellInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo = view.GetGridCellInfo(hi)
            Dim beInfo As DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo = TryCast(cellInfo.ViewInfo, DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo)
            Dim pt As Point = Me.GetCellPoint(cellInfo, e.Location)
            If beInfo.ButtonInfoByPoint(pt) IsNot Nothing Then
                ' Phases are listed per project, so a blank or all-space project number shows a
                ' five-second warning instead of the lookup.
                If autowoData.AutoWOObject(rowIndex).Project.ProjectNumber.Trim = "" Then
                    Dim info = New Alerts.GssAlertInfo("Invalid Input",
                                        "A project number must be entered to select its phases.",
                                                        New Alerts.SvgImageArguments("icon_warning_black"))
                    info.PopupDurationInMS = 5000
                    Alerts.NotificationManager.ShowNotification(info)
                Else
                    Me.iCurrentRowIndex = rowIndex
                    Me.InitializeProjectPhaseLookUp()
                    Me.ShowLookupProjectPhase()
                End If


            End If
            Return
        ElseIf e.Column.Name = "DisplayPart" AndAlso CellIsALink(e) = True Then

            ' The part, and the revision and location when the company uses them, are handed over
            ' in environment variables of this process, which a started process receives.
            Environment.SetEnvironmentVariable("PARTNUMBER", autowoData.AutoWOObject(rowIndex).Part.PartNumber)
            If Me.GssCompanyOptions.UseRev Then Environment.SetEnvironmentVariable("PARTNUMBERREVISION", autowoData.AutoWOObject(rowIndex).Part.PartNumberRevision)
            If Me.GssCompanyOptions.UseMultipleLocations Then Environment.SetEnvironmentVariable("LOCATIONCODE", autowoData.AutoWOObject(rowIndex).Part.LocationCode)

            Try
                ' GSSTEMP names the folder holding bin\SupplyAndDemand.exe; if it is unset,
                ' GetEnvironmentVariable gives Nothing, Trim throws, and the Catch shows the
                ' start-failed alert, as it does for any failure of Start.
                If (Environment.GetEnvironmentVariable("GSSTEMP").Trim <> "") Then
                    Dim start As New Process
                    start.StartInfo = New ProcessStartInfo(String.Format("{0}\bin\SupplyAndDemand.exe", Environment.GetEnvironmentVariable("GSSTEMP")))

                    ' Using disposes the Process object after Start; the started program keeps
                    ' running.
                    Using start
                        start.Start()
                    End Using
                End If
            Catch ex As Exception
                Alerts.NotificationManager.ShowNotification(
                    New Alerts.GssAlertInfo(String.Format(GssLibrary.Translation.GssTranslationProvider.GetTranslation(473206, "Process Start Failed")),
                                            String.Format(GssLibrary.Translation.GssTranslationProvider.GetTranslation(987303, "Unable to start Supply And Demand process.")),
                                            New Alerts.SvgImageArguments("icon_warning_black")))


            End Try
        End If
    End Sub


    Private Sub dgvAutoWO_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles dgvAutoWO.SelectionChanged
        ' Selections made by SetSelectedRows during loading are neither checked nor saved.
        If Me.bFirstLoad Then
            Return
        End If

        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)

        ' A valid row handle means a single row changed; otherwise the change covers the whole
        ' view, and the state of the first row decides between selecting and clearing all rows.
        If view.IsValidRowHandle(e.ControllerRow) Then
            'Row selected

            Dim rowIndex As Integer = dgvAutoWO.GetDataSourceRowIndex(e.ControllerRow)
            Dim autowoData As DataModel.AutoWORepo = _form.GetAutoWORepo

            ' The repo flag, not the grid, tells which way the change goes: False means the user
            ' is selecting the row, True means deselecting it.
            If autowoData.AutoWOObject(rowIndex).Information.IsSelected = False Then 'Needs to be selected
                ' A row can be selected only with a real due date and a run quantity other than 0.
                ' Example: a copied row has DueDate 1900-01-01, or Date.MinValue after
                ' ShowingEditor, so it is refused until a date is entered.
                If ((autowoData.AutoWOObject(rowIndex).Scheduling.DueDate = Date.MinValue) Or (autowoData.AutoWOObject(rowIndex).Scheduling.DueDate = #01/01/1900#) Or (autowoData.AutoWOObject(rowIndex).Scheduling.Quantity.Run = "0")) Then
                    'must provide the due date and quantity greater than 0.  
                    If Not bAlertDisplayed Then
                        Dim info = New Alerts.GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"),
                                        GssTranslationProvider.GetTranslation(799042, "Due date And quantity must be entered."),
                                                           New Alerts.SvgImageArguments("icon_warning_black"))
                        info.PopupDurationInMS = 5000
                        Alerts.NotificationManager.ShowNotification(info)
                        bAlertDisplayed = True
                    End If
                    ' The row is unselected in the grid so grid and repo agree, since IsSelected
                    ' was not changed.
                    view.UnselectRow(e.ControllerRow)
                ElseIf autowoData.AutoWOObject(rowIndex).Router.Information.IsInactive Then
                    If Not bAlertDisplayed Then
                        Dim info = New Alerts.GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"),
                                        GssTranslationProvider.GetTranslation(799010, "Router Is Inactive."),
                                                New Alerts.SvgImageArguments("icon_warning_black"))
                        info.PopupDurationInMS = 5000
                        Alerts.NotificationManager.ShowNotification(info)
                        bAlertDisplayed = True
                    End If
                    view.UnselectRow(e.ControllerRow)
                ElseIf autowoData.AutoWOObject(rowIndex).Information.CreatedWorkOrder Then
                    If Not bAlertDisplayed Then
                        Dim info = New Alerts.GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"),
                                        "Work Order already created.  Must copy the  line before another work order can be created.",
                                                New Alerts.SvgImageArguments("icon_warning_black"))
                        info.PopupDurationInMS = 5000
                        Alerts.NotificationManager.ShowNotification(info)
                        bAlertDisplayed = True
                    End If
                    view.UnselectRow(e.ControllerRow)
                Else
                    ' Only a row passing all three checks gets IsSelected True, saved at once with
                    ' Update.
                    autowoData.AutoWOObject(rowIndex).Information.IsSelected = True
                    autowoData.AutoWOObject(rowIndex).Update()
                End If

                ' Reset after each selection attempt so the next refused row can alert again.
                bAlertDisplayed = False
            Else 'Needs to be un-selected
                autowoData.AutoWOObject(rowIndex).Information.IsSelected = False
                autowoData.AutoWOObject(rowIndex).Update()
            End If

        Else
            ' Example: if the first row is selected after the change, every row is marked
            ' selected; otherwise every row is cleared.
            If view.IsRowSelected(0) Then
                SelectAllWorkOrders()
            Else
                DeselectAllWorkOrders()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaves the link test to the grid helper for the clicked column and row.
    ''' </summary>
    Private Function CellIsALink(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) As Boolean
        Return M_GridHelpers.GridViewCellIsHyperlink(e.Column, e.RowHandle)
    End Function

    ''' <summary>
    ''' Turns a point in grid coordinates into one relative to the cell's value area. Example: a
    ''' click at (120, 40) in a cell whose value rectangle starts at (100, 30) becomes (20, 10). Any
    ''' object that is not a GridCellInfo returns the point unchanged.
    ''' </summary>
    Protected Function GetCellPoint(ByVal cellInfo As Object, ByVal [point] As Point) As Point
        Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo = TryCast(cellInfo, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo)
        If info IsNot Nothing Then
            [point].Offset(-info.CellValueRect.X, -info.CellValueRect.Y)
        End If
        Return [point]
    End Function

    ''' <summary>
    ''' Opens the project number lookup for the row held in iCurrentRowIndex.
    ''' </summary>
    Private Sub cmdProjectNumberLookUpGrid_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles cmdProjectNumberLookUpGrid.ButtonClick
        Me.InitializeProjectNumberLookUp()
        Me.ShowLookupProjectNumber()
    End Sub

    ''' <summary>
    ''' A right-click anywhere on the grid opens the popup menu at the cursor; its copy item is
    ''' handled by BarButtonItem1_ItemClick.
    ''' </summary>
    Private Sub dgAutoWO_MouseDown(sender As Object, e As MouseEventArgs) Handles dgAutoWO.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            'copy one row and insert into the grid
            Me.PopupMenu1.ShowPopup(Cursor.Position)

        End If
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        'copy one row and insert into the grid
        Dim autowoData As DataModel.AutoWORepo = _form.GetAutoWORepo()
        CopyRow(autowoData)
    End Sub

    ''' <summary>
    ''' Copies the focused row into a new line placed at the focused row's index, which pushes the
    ''' original and the rows after it down by one.
    ''' </summary>
    Friend Sub CopyRow(ByVal data As DataModel.AutoWORepo)

        Dim rowIndex As Integer = dgvAutoWO.GetDataSourceRowIndex(dgvAutoWO.FocusedRowHandle)
        Dim source As New GSSEO.Manufacturing.AutomatedWorkOrder(data.AutoWOObject(rowIndex))
        Dim newItemWrapper As New DataModel.ItemWrapper(source)
        ' The new sequence is one above the highest in the list; example: sequences 1, 2 and 5
        ' give 6.
        newItemWrapper.AutomatedWorkOrderSequence = data.AutoWOObject.ToList().Max(Function(item As DataModel.ItemWrapper) item.AutomatedWorkOrderSequence) + 1
        ' Work order, print and selection state are cleared and the due date is set to the 1900
        ' placeholder, so the copy shows a blank date and cannot be selected until the user enters
        ' one.
        newItemWrapper.Information.CreatedWorkOrder = False
        newItemWrapper.Information.IsPrinted = False
        newItemWrapper.WorkOrder.WorkOrderNumber = ""
        newItemWrapper.WorkOrder.WorkOrderSuffix = ""
        newItemWrapper.Information.IsSelected = False
        newItemWrapper.Scheduling.DueDate = #01/01/1900#

        ' With long part numbers the helper builds the shown part and revision from number and
        ' revision; otherwise they are shown as stored.
        If GssLibrary.ProjectTools.GssDataHelpers.PartsHelper.UseLongPart Then
            newItemWrapper.DisplayPart = GssLibrary.ProjectTools.GssDataHelpers.PartsHelper.GetDisplayPart(
                newItemWrapper.Part.PartNumber,
                newItemWrapper.Part.PartNumberRevision)
            newItemWrapper.DisplayRev = GssLibrary.ProjectTools.GssDataHelpers.PartsHelper.GetDisplayRev(
                newItemWrapper.Part.PartNumber,
                newItemWrapper.Part.PartNumberRevision)
        Else
            newItemWrapper.DisplayPart = newItemWrapper.Part.PartNumber
            newItemWrapper.DisplayRev = newItemWrapper.Part.PartNumberRevision
        End If

        ' Insert is called on source, the object built from the focused row, and only then is the
        ' wrapper added to the bound list.
        source.Insert()
        data.AutoWOObject.Insert(rowIndex, newItemWrapper)
    End Sub

    ''' <summary>
    ''' Saves every item in the list with Update, whether it changed or not.
    ''' </summary>
    Friend Sub SaveChanges(ByVal data As DataModel.AutoWORepo)

        For Each autoWO As GSSEO.Manufacturing.AutomatedWorkOrder In data.AutoWOObject
            autoWO.Update()
        Next
    End Sub

    Private Sub dgvSingleView_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles dgvAutoWO.CustomColumnDisplayText
        ' Dates on or before 1900-01-01 show as blank, which covers the copy placeholder and
        ' Date.MinValue.
        If IsDate(e.Value) AndAlso e.Value <= #01/01/1900# Then
            e.DisplayText = ""
        End If

        ' A sales order or line number of 0 also shows as blank.
        If e.Column.Name = "SalesOrderNumber" Then
            If e.Value = 0 Then
                e.DisplayText = ""
            End If
        ElseIf e.Column.Name = "SOLineNumber" Then
            If e.Value = 0 Then
                e.DisplayText = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs as the editor value changes, before it is posted, so each change goes straight to the
    ''' repo item and is saved with Update.
    ''' </summary>
    Private Sub dgvSingleView_CellValueChanging(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles dgvAutoWO.CellValueChanging
        Dim rowIndex As Integer = dgvAutoWO.GetDataSourceRowIndex(e.RowHandle)

        ''Update DueDate and qty on change
        If e.Column.Name = "DueDate" Then

            Dim autowoData As DataModel.AutoWORepo = _form.GetAutoWORepo()
            ' Due dates are written whatever their value.
            autowoData.AutoWOObject(rowIndex).Scheduling.DueDate = e.Value
            autowoData.AutoWOObject(rowIndex).Update()
        End If
        ' Run quantity is written only when it is numeric and not 0; example: typing 0 leaves the
        ' last nonzero quantity in the repo.
        If e.Column.Name = "RunQty" AndAlso IsNumeric(e.Value) Then
            If e.Value <> 0 Then
                Dim autowoData As DataModel.AutoWORepo = _form.GetAutoWORepo()
                autowoData.AutoWOObject(rowIndex).Scheduling.Quantity.Run = e.Value
                autowoData.AutoWOObject(rowIndex).Update()
            End If

        End If

        'update Priority on change
        If e.Column.Name = "Priority" Then
            ' An emptied priority is not written, so the previous code stays in the repo.
            If e.Value <> "" Then
                Dim autowoData As DataModel.AutoWORepo = _form.GetAutoWORepo()
                autowoData.AutoWOObject(rowIndex).Scheduling.PriorityCode = e.Value
                autowoData.AutoWOObject(rowIndex).Update()
            End If


        End If

    End Sub

    ''' <summary>
    ''' Project number and phase are locked for editing and arrive here from the lookups'
    ''' SetRowCellValue; empty values are not written.
    ''' </summary>
    Private Sub dgvSingleView_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles dgvAutoWO.CellValueChanged
        Dim rowIndex As Integer = dgvAutoWO.GetDataSourceRowIndex(e.RowHandle)

        ''Update Project on change
        If e.Column.Name = "ProjectNumber" Then
            If e.Value <> "" Then
                Dim autowoData As DataModel.AutoWORepo = _form.GetAutoWORepo()
                autowoData.AutoWOObject(rowIndex).Project.ProjectNumber = e.Value
                autowoData.AutoWOObject(rowIndex).Update()
            End If

        End If

        ''Update Project Phase on change
        If e.Column.Name = "ProjectPhase" Then
            If e.Value <> "" Then
                Dim autowoData As DataModel.AutoWORepo = _form.GetAutoWORepo()
                autowoData.AutoWOObject(rowIndex).ProjectPhase.ProjectPhaseCode = e.Value
                autowoData.AutoWOObject(rowIndex).Update()
            End If

        End If
    End Sub

    Private Sub dgvAutoWO_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dgvAutoWO.ShowingEditor
        ' When the due date editor opens it starts empty, and a date of 1900 or earlier is
        ' replaced by Nothing, which for a Date is Date.MinValue; that value still shows as blank
        ' and still blocks selection.
        If dgvAutoWO.FocusedColumn Is DueDate Then
            Me.dgvAutoWO.EditingValue = Nothing
            Dim row As GSSEO.Manufacturing.AutomatedWorkOrder = dgvAutoWO.GetRow(dgvAutoWO.FocusedRowHandle)
            If row.Scheduling.DueDate <= #01/01/1900# Then row.Scheduling.DueDate = Nothing
        End If

    End Sub
    Private Sub cmdBarExport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles cmdBarExport.ItemClick
        M_LoggingHelper.DL("U_Lines.ExportGrids- Exporting the grids", GssLibrary.ProjectTools.Logging.DebugLevelType.Normal, Nothing)

        ' The selection column is left out of the export, each grid goes on its own page with
        ' headers, and the file is not opened afterwards.
        Dim exportOptions As New PelderixGridExportOptions
        exportOptions.ColumnsToHide = {Me.colSelect}.ToList()
        exportOptions.IncludeHeaderOnPage = True
        exportOptions.OpenInExcelAutomatically = False
        exportOptions.UseSeparatePagesPerGrid = True

        M_ExportGridHelper.ExportGridsToExcel(exportOptions, dgAutoWO)
    End Sub


    Friend Sub SelectAllWorkOrders()
        ' Loops over grid row handles 0 to RowCount - 1 and maps each to its list position; the
        ' cell and the repo item are both set, and each item is saved at once. No due date,
        ' quantity, router or created checks are applied here, unlike a single-row selection.
        For i As Integer = 0 To dgvAutoWO.RowCount - 1


            dgvAutoWO.SetRowCellValue(i, "Information.IsSelected", True)
            Dim autowoData As DataModel.AutoWORepo = _form.GetAutoWORepo()
            Dim rowIndex As Integer = dgvAutoWO.GetDataSourceRowIndex(i)
            autowoData.AutoWOObject(rowIndex).Information.IsSelected = True
            autowoData.AutoWOObject(rowIndex).Update()
        Next
    End Sub
    Friend Sub DeselectAllWorkOrders()
        ' Mirror of SelectAllWorkOrders, clearing IsSelected on every row.
        For i As Integer = 0 To dgvAutoWO.RowCount - 1


            dgvAutoWO.SetRowCellValue(i, "Information.IsSelected", False)
            Dim autowoData As DataModel.AutoWORepo = _form.GetAutoWORepo()
            Dim rowIndex As Integer = dgvAutoWO.GetDataSourceRowIndex(i)
            autowoData.AutoWOObject(rowIndex).Information.IsSelected = False
            autowoData.AutoWOObject(rowIndex).Update()
        Next
    End Sub

#Region "Acquire Gridview Procedures"
    ''' <summary>
    ''' Returns Nothing unless the work order page is showing, for example while SetLinesLoading
    ''' shows the loading page.
    ''' </summary>
    Friend Function GetActiveGridView() As DevExpress.XtraGrid.Views.Grid.GridView
        Dim gridview As DevExpress.XtraGrid.Views.Grid.GridView

        If Me.navFrameGrids.SelectedPage Is Me.navPageAutoWO Then
            gridview = Me.dgvAutoWO
        Else
            gridview = Nothing

        End If
        Return gridview
    End Function

    Friend Sub ChangeView(ByVal viewInfo As Descriptors.ViewInfo)
        M_LoggingHelper.DL($"U_Lines.ChangeView- Changing the view to '{viewInfo?.Caption}'.", GssLibrary.ProjectTools.Logging.DebugLevelType.Normal, Nothing)
        ' Only a view with non-blank serialized settings changes the grid; Nothing or blank
        ' settings leave the layout as it is.
        If viewInfo IsNot Nothing AndAlso viewInfo.GridSettingsSerialized <> Nothing AndAlso viewInfo.GridSettingsSerialized.Trim <> String.Empty Then
            M_LoggingHelper.DL("U_Lines.ChangeView- Grid settings found, applying.", GssLibrary.ProjectTools.Logging.DebugLevelType.Normal, Nothing)
            ' GetActiveGridView gives Nothing while the loading page is shown, so this part needs
            ' the work order page to be selected.
            Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = GetActiveGridView()
            gv.GridControl.SuspendLayout()
            ' Both options are set before the restore so the saved layout brings back all view
            ' options and data settings such as sorting and grouping.
            gv.OptionsLayout.StoreAllOptions = True
            gv.OptionsLayout.StoreDataSettings = True
            ' The stored text has its escaped characters restored and is read as UTF-8 bytes
            ' through a memory stream.
            Dim viewStream As String = viewInfo.GridSettingsSerialized.XmlRestoreEscapedCharacters
            Using stream As New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(viewStream))
                gv.RestoreLayoutFromStream(stream)
            End Using
            gv.GridControl.ResumeLayout()
            ' Groups from the restored layout are opened so no rows stay hidden under collapsed
            ' groups.
            gv.ExpandAllGroups()
        End If
    End Sub

#End Region

    Private Sub dgvAutoWO_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles dgvAutoWO.CellValueChanged
    End Sub

#Region "Project Number Lookup"
    ''' <summary>
    ''' Data source index of the row whose lookup is open; the SelectionMade handlers turn it back
    ''' into a row handle to write the pick.
    ''' </summary>
    Private iCurrentRowIndex As Integer
    Private bAlertDisplayed As Boolean = False
    ''' <summary>
    ''' SetSelectedRows sets this to False, and nothing shown here sets it True, so the guard in
    ''' SelectionChanged only works if it is True before that call.
    ''' </summary>
    Friend bFirstLoad As Boolean

    Private Sub InitializeProjectNumberLookUp()
        ' Projects are read for the default company. When the row has a customer, the lookup call
        ' also receives that customer number; otherwise the call is made without it.
        Dim dbAutoWO As GSSEO.DataAccess.DB = New GSSEO.DataAccess.DB(M_AppData.uApp.DefaultCoCode)
        Dim objProject As New GSSEO.Manufacturing.Projects.Projects(dbAutoWO)
        Dim dt As DataTable

        If dgvAutoWO.GetRowCellValue(dgvAutoWO.GetRowHandle(iCurrentRowIndex), "Customer.CustomerNumber").ToString.Trim <> "" Then
            dt = objProject.ToDataTable("dtProject",
                                    4,
                                   "", "~~~~~~~",
                                    dgvAutoWO.GetRowCellValue(dgvAutoWO.GetRowHandle(iCurrentRowIndex), "Customer.CustomerNumber"))
        Else
            dt = objProject.ToDataTable("dtProject",
                                    3,
                                   "", "~~~~~~~")
        End If

        ' The lookup is filled from this table, attached to the grid, limited to one pick and
        ' docked into the form's dock manager.
        Dim dtSettingsPT As New GssLibrary.Lookup.GssLookupPopulateFromDataTableSettings With {.DataTable = dt}
        U_LookupProjectNumber.LookupBasisSettings = dtSettingsPT
        U_LookupProjectNumber.AssociatedControl = dgAutoWO
        U_LookupProjectNumber.Multiselect = False
        U_LookupProjectNumber.DockManager = _form.DockManager1

        U_LookupProjectNumber.InitializeLookupBasedOnSettings()
    End Sub

    Friend Sub ShowLookupProjectNumber()
        ' Lookup mode and stay-open state are read from the saved settings each time before
        ' showing.
        Me.SetLookupProjectNumberSettings()


        ' If the lookup was attached to another control, it is moved back onto the grid with its
        ' beak on the right; it is shown only when it is attached to something.
        If U_LookupProjectNumber.AssociatedControl IsNot Nothing AndAlso Not U_LookupProjectNumber.AssociatedControl Is dgAutoWO Then

            U_LookupProjectNumber.AssociatedControl = dgAutoWO
            U_LookupProjectNumber.BeakLocation = DevExpress.Utils.BeakPanelBeakLocation.Right
        End If

        If U_LookupProjectNumber.AssociatedControl IsNot Nothing Then
            U_LookupProjectNumber.ShowLookup()
        End If
    End Sub

    Private Sub SetLookupProjectNumberSettings()
        ' Settings are saved first; the mode then picks which stay-open setting applies, the
        ' attached one or the window/dock one.
        My.Settings.Save()

        Me.U_LookupProjectNumber.PreferredMode = CType(My.DbSettings.PreferredLookupMode, PreferredModes)
        Select Case Me.U_LookupProjectNumber.PreferredMode
            Case PreferredModes.Attached
                Me.U_LookupProjectNumber.StayOpen = My.DbSettings.KeepOpenAttached
            Case Else
                Me.U_LookupProjectNumber.StayOpen = My.DbSettings.KeepOpenWindowDock

        End Select
    End Sub

    Private Sub OpenProjectNumberLookupHandler(ByVal sender As GssLibrary.Lookup.Controls.GssLookupControl, ByVal e As GssLibrary.Lookup.Controls.GssLookupReturnEventArgs) Handles U_LookupProjectNumber.SelectionMade
        If U_LookupProjectNumber.AssociatedControl Is dgAutoWO Then

            ' Takes the third value of the first returned row as the project number; writing it
            ' through SetRowCellValue raises CellValueChanged, which stores it in the repo item.
            dgvAutoWO.SetRowCellValue(dgvAutoWO.GetRowHandle(iCurrentRowIndex), "Project.ProjectNumber", e.ReturnValues.Item(0).Item(2).Value)


        End If

    End Sub

    Private Sub U_LookupProjectNumber_PropertyChanged(sender As Object, e As ComponentModel.PropertyChangedEventArgs) Handles U_LookupProjectNumber.PropertyChanged
        ' Keeps the saved settings in step with the user's changes in the lookup, but only once it
        ' is initialized. A mode change is saved and that mode's stay-open value is then loaded; a
        ' stay-open change is saved under the current mode. The equality checks end the loop when
        ' setting StayOpen raises this event again.
        If U_LookupProjectNumber.IsInitialized Then
            Select Case e.PropertyName
                Case NameOf(U_LookupProjectNumber.PreferredMode)
                    If My.DbSettings.PreferredLookupMode <> U_LookupProjectNumber.PreferredMode Then My.DbSettings.PreferredLookupMode = U_LookupProjectNumber.PreferredMode

                    Select Case U_LookupProjectNumber.PreferredMode
                        Case PreferredModes.Attached
                            If My.DbSettings.KeepOpenAttached = U_LookupProjectNumber.StayOpen Then Return
                            U_LookupProjectNumber.StayOpen = My.DbSettings.KeepOpenAttached
                        Case Else
                            If My.DbSettings.KeepOpenWindowDock = U_LookupProjectNumber.StayOpen Then Return
                            U_LookupProjectNumber.StayOpen = My.DbSettings.KeepOpenWindowDock
                    End Select
                Case NameOf(U_LookupProjectNumber.StayOpen)

                    Select Case My.DbSettings.PreferredLookupMode
                        Case PreferredModes.Attached
                            If My.DbSettings.KeepOpenAttached <> U_LookupProjectNumber.StayOpen Then My.DbSettings.KeepOpenAttached = U_LookupProjectNumber.StayOpen
                        Case Else
                            If My.DbSettings.KeepOpenWindowDock <> U_LookupProjectNumber.StayOpen Then My.DbSettings.KeepOpenWindowDock = U_LookupProjectNumber.StayOpen


                    End Select
            End Select
        End If

    End Sub

#End Region

#Region "Project Phase Lookup"

    ''' <summary>
    ''' Phases are read for the row's project number, which is passed twice along with the other
    ''' fixed arguments.
    ''' </summary>
    Private Sub InitializeProjectPhaseLookUp()
        Dim dbAutoWO As GSSEO.DataAccess.DB = New GSSEO.DataAccess.DB(M_AppData.uApp.DefaultCoCode)
        Dim objProjectPhase As New GSSEO.Manufacturing.Projects.ProjectPhases(dbAutoWO)

        Dim dt As DataTable = objProjectPhase.ToDataTable("dtProjectPhase",
                                3,
                               dgvAutoWO.GetRowCellValue(dgvAutoWO.GetRowHandle(iCurrentRowIndex), "Project.ProjectNumber"), "", dgvAutoWO.GetRowCellValue(dgvAutoWO.GetRowHandle(iCurrentRowIndex), "Project.ProjectNumber"),
                                "~~~~")

        ' Set up like the project lookup: one pick, attached to the grid, docked into the form.
        Dim dtSettingsPT As New GssLibrary.Lookup.GssLookupPopulateFromDataTableSettings With {.DataTable = dt}
        U_LookupProjectPhase.LookupBasisSettings = dtSettingsPT
        U_LookupProjectPhase.AssociatedControl = dgAutoWO
        U_LookupProjectPhase.Multiselect = False
        U_LookupProjectPhase.DockManager = _form.DockManager1

        U_LookupProjectPhase.InitializeLookupBasedOnSettings()
    End Sub

    Friend Sub ShowLookupProjectPhase()
        Me.SetLookupProjectPhaseSettings()


        ' Same reattachment as the project lookup, but the beak location is left unchanged.
        If U_LookupProjectPhase.AssociatedControl IsNot Nothing AndAlso Not U_LookupProjectPhase.AssociatedControl Is dgAutoWO Then

            U_LookupProjectPhase.AssociatedControl = dgAutoWO
        End If

        If U_LookupProjectPhase.AssociatedControl IsNot Nothing Then
            U_LookupProjectPhase.ShowLookup()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as SetLookupProjectNumberSettings, applied to the phase lookup and using the same
    ''' saved settings.
    ''' </summary>
    Private Sub SetLookupProjectPhaseSettings()
        My.Settings.Save()

        Me.U_LookupProjectPhase.PreferredMode = CType(My.DbSettings.PreferredLookupMode, PreferredModes)
        Select Case Me.U_LookupProjectPhase.PreferredMode
            Case PreferredModes.Attached
                Me.U_LookupProjectPhase.StayOpen = My.DbSettings.KeepOpenAttached
            Case Else
                Me.U_LookupProjectPhase.StayOpen = My.DbSettings.KeepOpenWindowDock

        End Select
    End Sub

    Private Sub OpenProjectPhaseLookupHandler(ByVal sender As GssLibrary.Lookup.Controls.GssLookupControl, ByVal e As GssLibrary.Lookup.Controls.GssLookupReturnEventArgs) Handles U_LookupProjectPhase.SelectionMade
        If U_LookupProjectPhase.AssociatedControl Is dgAutoWO Then

            ' Takes the second value of the first returned row as the phase code; CellValueChanged
            ' then writes it to the repo item.
            dgvAutoWO.SetRowCellValue(dgvAutoWO.GetRowHandle(iCurrentRowIndex), "ProjectPhase.ProjectPhaseCode", e.ReturnValues.Item(0).Item(1).Value)


        End If

    End Sub

    Private Sub U_LookupProjectPhase_PropertyChanged(sender As Object, e As ComponentModel.PropertyChangedEventArgs) Handles U_LookupProjectPhase.PropertyChanged
        ' Same sync as the project lookup; both lookups read and write the same DbSettings values,
        ' so a change made in one applies to the other the next time it is shown.
        If U_LookupProjectPhase.IsInitialized Then
            Select Case e.PropertyName
                Case NameOf(U_LookupProjectPhase.PreferredMode)
                    If My.DbSettings.PreferredLookupMode <> U_LookupProjectPhase.PreferredMode Then My.DbSettings.PreferredLookupMode = U_LookupProjectPhase.PreferredMode

                    Select Case U_LookupProjectPhase.PreferredMode
                        Case PreferredModes.Attached
                            If My.DbSettings.KeepOpenAttached = U_LookupProjectPhase.StayOpen Then Return
                            U_LookupProjectPhase.StayOpen = My.DbSettings.KeepOpenAttached
                        Case Else
                            If My.DbSettings.KeepOpenWindowDock = U_LookupProjectPhase.StayOpen Then Return
                            U_LookupProjectPhase.StayOpen = My.DbSettings.KeepOpenWindowDock
                    End Select
                Case NameOf(U_LookupProjectPhase.StayOpen)

                    Select Case My.DbSettings.PreferredLookupMode
                        Case PreferredModes.Attached
                            If My.DbSettings.KeepOpenAttached <> U_LookupProjectPhase.StayOpen Then My.DbSettings.KeepOpenAttached = U_LookupProjectPhase.StayOpen
                        Case Else
                            If My.DbSettings.KeepOpenWindowDock <> U_LookupProjectPhase.StayOpen Then My.DbSettings.KeepOpenWindowDock = U_LookupProjectPhase.StayOpen


                    End Select

            End Select

        End If
    End Sub

#End Region


End Class
