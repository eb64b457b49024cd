<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class U_Lines
    Inherits GssLibrary.Controls.Content.ContentBaseTypes.GssLinesBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(U_Lines))
        Dim GridFormatRule1 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleValue1 As DevExpress.XtraEditors.FormatConditionRuleValue = New DevExpress.XtraEditors.FormatConditionRuleValue()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.DueDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.lblBarGridTitle = New DevExpress.XtraBars.BarHeaderItem()
        Me.cmdBarExport = New DevExpress.XtraBars.BarButtonItem()
        Me.cmdBarPopOut = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.barItemToggleView = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemToggleSwitch1 = New DevExpress.XtraEditors.Repository.RepositoryItemToggleSwitch()
        Me.barItemToggleVert = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemToggleSwitch2 = New DevExpress.XtraEditors.Repository.RepositoryItemToggleSwitch()
        Me.barItemToggleOptionalData = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemToggleSwitch3 = New DevExpress.XtraEditors.Repository.RepositoryItemToggleSwitch()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarHeaderItem2 = New DevExpress.XtraBars.BarHeaderItem()
        Me.dgAutoWO = New DevExpress.XtraGrid.GridControl()
        Me.dgvAutoWO = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colSelect = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DisplayPart = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DisplayRev = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PartNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PartNumberRevision = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LocationCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PartDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ProductLine = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SortCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.QtyOnHand = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SalesOrderNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SOLineNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BOMReviewed = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RouterReviewed = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RouterInactive = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RunQty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositorytxtNumOnly = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.WOCreated = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Priority = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryPriorityCode = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.ShortQty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NextSupplyQty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NextSupplyDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.WorkOrder = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.WorkOrderSuffix = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ProjectNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cmdProjectNumberLookUpGrid = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.ProjectPhase = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cmdProjectPhaseLookUpGrid = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.LeadTime = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.UnitMeasure = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CustomerPO = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CustomerNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CustomerName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ReorderPoint = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.OnOrderWO = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.OnOrderPO = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Required = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Net = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnSingleEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.btnSingleNoEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.ItemDataWrapperBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.navFrameGrids = New DevExpress.XtraBars.Navigation.NavigationFrame()
        Me.navPageAutoWO = New DevExpress.XtraBars.Navigation.NavigationPage()
        Me.navPageLoad = New DevExpress.XtraBars.Navigation.NavigationPage()
        Me.ProgressPanel1 = New DevExpress.XtraWaitForm.ProgressPanel()
        Me.prgLoading = New DevExpress.XtraWaitForm.ProgressPanel()
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.U_LookupProjectNumber = New GssLibrary.Lookup.Controls.GssLookupControl()
        Me.U_LookupProjectPhase = New GssLibrary.Lookup.Controls.GssLookupControl()
        Me.GssTranslationProvider1 = New GssLibrary.Translation.GssTranslationProvider(Me.components)
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemToggleSwitch1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemToggleSwitch2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemToggleSwitch3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgAutoWO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAutoWO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositorytxtNumOnly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryPriorityCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdProjectNumberLookUpGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdProjectPhaseLookUpGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSingleEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSingleNoEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemDataWrapperBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.navFrameGrids, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.navFrameGrids.SuspendLayout()
        Me.navPageAutoWO.SuspendLayout()
        Me.navPageLoad.SuspendLayout()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DueDate
        '
        Me.DueDate.Caption = "Due Date"
        Me.DueDate.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.DueDate.FieldName = "Scheduling.DueDate"
        Me.DueDate.Name = "DueDate"
        Me.DueDate.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.GssTranslationProvider1.GetTranslations(Me.DueDate).Add(CType(resources.GetObject("DueDate"), GssLibrary.Translation.GssTranslationObject))
        Me.DueDate.Visible = True
        Me.DueDate.VisibleIndex = 13
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.lblBarGridTitle, Me.cmdBarPopOut, Me.barItemToggleView, Me.barItemToggleVert, Me.barItemToggleOptionalData, Me.cmdBarExport, Me.BarButtonItem1, Me.BarHeaderItem2})
        Me.BarManager1.MaxItemId = 9
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemToggleSwitch1, Me.RepositoryItemToggleSwitch2, Me.RepositoryItemToggleSwitch3})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.lblBarGridTitle), New DevExpress.XtraBars.LinkPersistInfo(Me.cmdBarExport), New DevExpress.XtraBars.LinkPersistInfo(Me.cmdBarPopOut, True)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Tools"
        '
        'lblBarGridTitle
        '
        Me.lblBarGridTitle.Id = 0
        Me.lblBarGridTitle.Name = "lblBarGridTitle"
        '
        'cmdBarExport
        '
        Me.cmdBarExport.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.cmdBarExport.Caption = "Export"
        Me.cmdBarExport.Id = 5
        Me.cmdBarExport.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmdBarExport.Name = "cmdBarExport"
        '
        'cmdBarPopOut
        '
        Me.cmdBarPopOut.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.cmdBarPopOut.Caption = "Pop-Out"
        Me.cmdBarPopOut.Id = 1
        Me.cmdBarPopOut.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmdBarPopOut.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmdBarPopOut.Name = "cmdBarPopOut"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(851, 29)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 521)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(851, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 29)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 492)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(851, 29)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 492)
        '
        'barItemToggleView
        '
        Me.barItemToggleView.AutoFillWidthInMenu = DevExpress.Utils.DefaultBoolean.[True]
        Me.barItemToggleView.Edit = Me.RepositoryItemToggleSwitch1
        Me.barItemToggleView.EditValue = True
        Me.barItemToggleView.Id = 3
        Me.barItemToggleView.Name = "barItemToggleView"
        '
        'RepositoryItemToggleSwitch1
        '
        Me.RepositoryItemToggleSwitch1.AutoHeight = False
        Me.RepositoryItemToggleSwitch1.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.RepositoryItemToggleSwitch1.Name = "RepositoryItemToggleSwitch1"
        Me.RepositoryItemToggleSwitch1.OffText = "Switch to Split View"
        Me.RepositoryItemToggleSwitch1.OnText = "Switch to Single View"
        '
        'barItemToggleVert
        '
        Me.barItemToggleVert.Caption = "Vertical Split"
        Me.barItemToggleVert.Edit = Me.RepositoryItemToggleSwitch2
        Me.barItemToggleVert.EditValue = True
        Me.barItemToggleVert.Id = 4
        Me.barItemToggleVert.Name = "barItemToggleVert"
        '
        'RepositoryItemToggleSwitch2
        '
        Me.RepositoryItemToggleSwitch2.AutoHeight = False
        Me.RepositoryItemToggleSwitch2.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.RepositoryItemToggleSwitch2.Name = "RepositoryItemToggleSwitch2"
        Me.RepositoryItemToggleSwitch2.OffText = "Vertical Split"
        Me.RepositoryItemToggleSwitch2.OnText = "Vertical Split"
        '
        'barItemToggleOptionalData
        '
        Me.barItemToggleOptionalData.Caption = "Optional Data Property"
        Me.barItemToggleOptionalData.Edit = Me.RepositoryItemToggleSwitch3
        Me.barItemToggleOptionalData.Id = 8
        Me.barItemToggleOptionalData.Name = "barItemToggleOptionalData"
        '
        'RepositoryItemToggleSwitch3
        '
        Me.RepositoryItemToggleSwitch3.AutoHeight = False
        Me.RepositoryItemToggleSwitch3.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.RepositoryItemToggleSwitch3.Name = "RepositoryItemToggleSwitch3"
        Me.RepositoryItemToggleSwitch3.OffText = "Show Optional Data"
        Me.RepositoryItemToggleSwitch3.OnText = "Show Optional Data"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Copy Row"
        Me.BarButtonItem1.Id = 6
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarHeaderItem2
        '
        Me.BarHeaderItem2.Caption = "BarHeaderItem2"
        Me.BarHeaderItem2.Id = 7
        Me.BarHeaderItem2.Name = "BarHeaderItem2"
        '
        'dgAutoWO
        '
        Me.dgAutoWO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgAutoWO.Location = New System.Drawing.Point(0, 0)
        Me.dgAutoWO.MainView = Me.dgvAutoWO
        Me.dgAutoWO.MenuManager = Me.BarManager1
        Me.dgAutoWO.Name = "dgAutoWO"
        Me.dgAutoWO.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnSingleEdit, Me.btnSingleNoEdit2, Me.cmdProjectNumberLookUpGrid, Me.cmdProjectPhaseLookUpGrid, Me.RepositoryItemDateEdit1, Me.RepositorytxtNumOnly, Me.RepositoryPriorityCode})
        Me.dgAutoWO.Size = New System.Drawing.Size(851, 492)
        Me.dgAutoWO.TabIndex = 4
        Me.dgAutoWO.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvAutoWO})
        '
        'dgvAutoWO
        '
        Me.dgvAutoWO.Appearance.ViewCaption.Options.UseTextOptions = True
        Me.dgvAutoWO.Appearance.ViewCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.dgvAutoWO.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.dgvAutoWO.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colSelect, Me.DisplayPart, Me.DisplayRev, Me.PartNumber, Me.PartNumberRevision, Me.LocationCode, Me.PartDescription, Me.ProductLine, Me.SortCode, Me.QtyOnHand, Me.SalesOrderNumber, Me.SOLineNumber, Me.BOMReviewed, Me.RouterReviewed, Me.RouterInactive, Me.DueDate, Me.RunQty, Me.WOCreated, Me.Priority, Me.ShortQty, Me.NextSupplyQty, Me.NextSupplyDate, Me.WorkOrder, Me.WorkOrderSuffix, Me.ProjectNumber, Me.ProjectPhase, Me.LeadTime, Me.UnitMeasure, Me.CustomerPO, Me.CustomerNumber, Me.CustomerName, Me.ReorderPoint, Me.OnOrderWO, Me.OnOrderPO, Me.Required, Me.Net})
        Me.dgvAutoWO.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        GridFormatRule1.Name = "Format0"
        GridFormatRule1.Rule = FormatConditionRuleValue1
        Me.dgvAutoWO.FormatRules.Add(GridFormatRule1)
        Me.dgvAutoWO.GridControl = Me.dgAutoWO
        Me.dgvAutoWO.Name = "dgvAutoWO"
        Me.dgvAutoWO.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.dgvAutoWO.OptionsSelection.MultiSelect = True
        Me.dgvAutoWO.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.dgvAutoWO.OptionsView.EnableAppearanceEvenRow = True
        Me.dgvAutoWO.OptionsView.ShowIndicator = False
        Me.dgvAutoWO.ViewCaption = "Single View"
        '
        'colSelect
        '
        Me.colSelect.Caption = "Select"
        Me.colSelect.FieldName = "Information.IsSelected"
        Me.colSelect.Name = "colSelect"
        '
        'DisplayPart
        '
        Me.DisplayPart.Caption = "Part Number"
        Me.DisplayPart.FieldName = "DisplayPart"
        Me.DisplayPart.Name = "DisplayPart"
        Me.GssTranslationProvider1.GetTranslations(Me.DisplayPart).Add(CType(resources.GetObject("DisplayPart"), GssLibrary.Translation.GssTranslationObject))
        Me.DisplayPart.Visible = True
        Me.DisplayPart.VisibleIndex = 1
        '
        'DisplayRev
        '
        Me.DisplayRev.Caption = "Rev"
        Me.DisplayRev.FieldName = "DisplayRev"
        Me.DisplayRev.Name = "DisplayRev"
        Me.GssTranslationProvider1.GetTranslations(Me.DisplayRev).Add(CType(resources.GetObject("DisplayRev"), GssLibrary.Translation.GssTranslationObject))
        Me.DisplayRev.Visible = True
        Me.DisplayRev.VisibleIndex = 2
        '
        'PartNumber
        '
        Me.PartNumber.Caption = "Part Number"
        Me.PartNumber.FieldName = "Part.PartNumber"
        Me.PartNumber.MinWidth = 80
        Me.PartNumber.Name = "PartNumber"
        Me.PartNumber.Width = 100
        '
        'PartNumberRevision
        '
        Me.PartNumberRevision.Caption = "Rev"
        Me.PartNumberRevision.FieldName = "Part.PartNumberRevision"
        Me.PartNumberRevision.MinWidth = 36
        Me.PartNumberRevision.Name = "PartNumberRevision"
        Me.PartNumberRevision.Width = 86
        '
        'LocationCode
        '
        Me.LocationCode.Caption = "Loc"
        Me.LocationCode.FieldName = "Part.LocationCode"
        Me.LocationCode.Name = "LocationCode"
        Me.GssTranslationProvider1.GetTranslations(Me.LocationCode).Add(CType(resources.GetObject("LocationCode"), GssLibrary.Translation.GssTranslationObject))
        Me.LocationCode.Visible = True
        Me.LocationCode.VisibleIndex = 3
        '
        'PartDescription
        '
        Me.PartDescription.Caption = "Part Description"
        Me.PartDescription.FieldName = "Part.Description.Primary"
        Me.PartDescription.Name = "PartDescription"
        Me.GssTranslationProvider1.GetTranslations(Me.PartDescription).Add(CType(resources.GetObject("PartDescription"), GssLibrary.Translation.GssTranslationObject))
        Me.PartDescription.Visible = True
        Me.PartDescription.VisibleIndex = 4
        '
        'ProductLine
        '
        Me.ProductLine.Caption = "PL"
        Me.ProductLine.FieldName = "Part.Information.ProductLine.ProductLineCode"
        Me.ProductLine.Name = "ProductLine"
        Me.GssTranslationProvider1.GetTranslations(Me.ProductLine).Add(CType(resources.GetObject("ProductLine"), GssLibrary.Translation.GssTranslationObject))
        Me.ProductLine.Visible = True
        Me.ProductLine.VisibleIndex = 5
        '
        'SortCode
        '
        Me.SortCode.Caption = "Sort Code"
        Me.SortCode.FieldName = "Part.UserDefined.SortCode"
        Me.SortCode.Name = "SortCode"
        Me.GssTranslationProvider1.GetTranslations(Me.SortCode).Add(CType(resources.GetObject("SortCode"), GssLibrary.Translation.GssTranslationObject))
        Me.SortCode.Visible = True
        Me.SortCode.VisibleIndex = 6
        '
        'QtyOnHand
        '
        Me.QtyOnHand.Caption = "Quantity On Hand"
        Me.QtyOnHand.FieldName = "Part.InventoryStatus.OnHand"
        Me.QtyOnHand.Name = "QtyOnHand"
        Me.GssTranslationProvider1.GetTranslations(Me.QtyOnHand).Add(CType(resources.GetObject("QtyOnHand"), GssLibrary.Translation.GssTranslationObject))
        Me.QtyOnHand.Visible = True
        Me.QtyOnHand.VisibleIndex = 7
        '
        'SalesOrderNumber
        '
        Me.SalesOrderNumber.Caption = "Sales Order"
        Me.SalesOrderNumber.FieldName = "SalesOrderLine.SalesOrderNumber"
        Me.SalesOrderNumber.Name = "SalesOrderNumber"
        Me.GssTranslationProvider1.GetTranslations(Me.SalesOrderNumber).Add(CType(resources.GetObject("SalesOrderNumber"), GssLibrary.Translation.GssTranslationObject))
        Me.SalesOrderNumber.Visible = True
        Me.SalesOrderNumber.VisibleIndex = 8
        '
        'SOLineNumber
        '
        Me.SOLineNumber.Caption = "Line"
        Me.SOLineNumber.FieldName = "SalesOrderLine.SalesOrderLineNumber"
        Me.SOLineNumber.Name = "SOLineNumber"
        Me.GssTranslationProvider1.GetTranslations(Me.SOLineNumber).Add(CType(resources.GetObject("SOLineNumber"), GssLibrary.Translation.GssTranslationObject))
        Me.SOLineNumber.Visible = True
        Me.SOLineNumber.VisibleIndex = 9
        '
        'BOMReviewed
        '
        Me.BOMReviewed.Caption = "BOM Reviewed"
        Me.BOMReviewed.FieldName = "Information.IsReviewed"
        Me.BOMReviewed.Name = "BOMReviewed"
        Me.GssTranslationProvider1.GetTranslations(Me.BOMReviewed).Add(CType(resources.GetObject("BOMReviewed"), GssLibrary.Translation.GssTranslationObject))
        Me.BOMReviewed.Visible = True
        Me.BOMReviewed.VisibleIndex = 10
        '
        'RouterReviewed
        '
        Me.RouterReviewed.Caption = "Router Reviewed"
        Me.RouterReviewed.FieldName = "Router.Information.IsComplete"
        Me.RouterReviewed.Name = "RouterReviewed"
        Me.GssTranslationProvider1.GetTranslations(Me.RouterReviewed).Add(CType(resources.GetObject("RouterReviewed"), GssLibrary.Translation.GssTranslationObject))
        Me.RouterReviewed.Visible = True
        Me.RouterReviewed.VisibleIndex = 11
        '
        'RouterInactive
        '
        Me.RouterInactive.Caption = "Router Inactive"
        Me.RouterInactive.FieldName = "Router.Information.IsInactive"
        Me.RouterInactive.Name = "RouterInactive"
        Me.GssTranslationProvider1.GetTranslations(Me.RouterInactive).Add(CType(resources.GetObject("RouterInactive"), GssLibrary.Translation.GssTranslationObject))
        Me.RouterInactive.Visible = True
        Me.RouterInactive.VisibleIndex = 12
        '
        'RunQty
        '
        Me.RunQty.Caption = "Run Quantity"
        Me.RunQty.ColumnEdit = Me.RepositorytxtNumOnly
        Me.RunQty.FieldName = "Scheduling.Quantity.Run"
        Me.RunQty.Name = "RunQty"
        Me.GssTranslationProvider1.GetTranslations(Me.RunQty).Add(CType(resources.GetObject("RunQty"), GssLibrary.Translation.GssTranslationObject))
        Me.RunQty.Visible = True
        Me.RunQty.VisibleIndex = 14
        '
        'RepositorytxtNumOnly
        '
        Me.RepositorytxtNumOnly.AutoHeight = False
        Me.RepositorytxtNumOnly.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RepositorytxtNumOnly.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RepositorytxtNumOnly.Mask.EditMask = "n2"
        Me.RepositorytxtNumOnly.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RepositorytxtNumOnly.Name = "RepositorytxtNumOnly"
        '
        'WOCreated
        '
        Me.WOCreated.Caption = "WO Created"
        Me.WOCreated.FieldName = "Information.CreatedWorkOrder"
        Me.WOCreated.Name = "WOCreated"
        Me.GssTranslationProvider1.GetTranslations(Me.WOCreated).Add(CType(resources.GetObject("WOCreated"), GssLibrary.Translation.GssTranslationObject))
        Me.WOCreated.Visible = True
        Me.WOCreated.VisibleIndex = 15
        '
        'Priority
        '
        Me.Priority.Caption = "Priority"
        Me.Priority.ColumnEdit = Me.RepositoryPriorityCode
        Me.Priority.FieldName = "Scheduling.PriorityCode"
        Me.Priority.Name = "Priority"
        Me.GssTranslationProvider1.GetTranslations(Me.Priority).Add(CType(resources.GetObject("Priority"), GssLibrary.Translation.GssTranslationObject))
        Me.Priority.Visible = True
        Me.Priority.VisibleIndex = 16
        '
        'RepositoryPriorityCode
        '
        Me.RepositoryPriorityCode.AutoHeight = False
        Me.RepositoryPriorityCode.Mask.EditMask = "n0"
        Me.RepositoryPriorityCode.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RepositoryPriorityCode.Name = "RepositoryPriorityCode"
        '
        'ShortQty
        '
        Me.ShortQty.Caption = "Short Quantity"
        Me.ShortQty.FieldName = "Information.ShortQuantity"
        Me.ShortQty.Name = "ShortQty"
        Me.GssTranslationProvider1.GetTranslations(Me.ShortQty).Add(CType(resources.GetObject("ShortQty"), GssLibrary.Translation.GssTranslationObject))
        '
        'NextSupplyQty
        '
        Me.NextSupplyQty.Caption = "Next Supply Quantity"
        Me.NextSupplyQty.FieldName = "Information.NextSupplyQuantity"
        Me.NextSupplyQty.Name = "NextSupplyQty"
        Me.GssTranslationProvider1.GetTranslations(Me.NextSupplyQty).Add(CType(resources.GetObject("NextSupplyQty"), GssLibrary.Translation.GssTranslationObject))
        '
        'NextSupplyDate
        '
        Me.NextSupplyDate.Caption = "Next Supply Date"
        Me.NextSupplyDate.FieldName = "Information.NextSupplyDate"
        Me.NextSupplyDate.Name = "NextSupplyDate"
        Me.GssTranslationProvider1.GetTranslations(Me.NextSupplyDate).Add(CType(resources.GetObject("NextSupplyDate"), GssLibrary.Translation.GssTranslationObject))
        '
        'WorkOrder
        '
        Me.WorkOrder.Caption = "Work Order"
        Me.WorkOrder.FieldName = "WorkOrder.WorkOrderNumber"
        Me.WorkOrder.Name = "WorkOrder"
        Me.GssTranslationProvider1.GetTranslations(Me.WorkOrder).Add(CType(resources.GetObject("WorkOrder"), GssLibrary.Translation.GssTranslationObject))
        '
        'WorkOrderSuffix
        '
        Me.WorkOrderSuffix.Caption = "Work Order Suffix"
        Me.WorkOrderSuffix.FieldName = "WorkOrder.WorkOrderSuffix"
        Me.WorkOrderSuffix.Name = "WorkOrderSuffix"
        Me.GssTranslationProvider1.GetTranslations(Me.WorkOrderSuffix).Add(CType(resources.GetObject("WorkOrderSuffix"), GssLibrary.Translation.GssTranslationObject))
        '
        'ProjectNumber
        '
        Me.ProjectNumber.Caption = "Project Number"
        Me.ProjectNumber.ColumnEdit = Me.cmdProjectNumberLookUpGrid
        Me.ProjectNumber.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.ProjectNumber.FieldName = "Project.ProjectNumber"
        Me.ProjectNumber.Name = "ProjectNumber"
        Me.ProjectNumber.OptionsColumn.ReadOnly = True
        Me.ProjectNumber.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.GssTranslationProvider1.GetTranslations(Me.ProjectNumber).Add(CType(resources.GetObject("ProjectNumber"), GssLibrary.Translation.GssTranslationObject))
        '
        'cmdProjectNumberLookUpGrid
        '
        Me.cmdProjectNumberLookUpGrid.AutoHeight = False
        Me.cmdProjectNumberLookUpGrid.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Search)})
        Me.cmdProjectNumberLookUpGrid.Name = "cmdProjectNumberLookUpGrid"
        '
        'ProjectPhase
        '
        Me.ProjectPhase.Caption = "Project Phase"
        Me.ProjectPhase.ColumnEdit = Me.cmdProjectPhaseLookUpGrid
        Me.ProjectPhase.FieldName = "ProjectPhase.ProjectPhaseCode"
        Me.ProjectPhase.Name = "ProjectPhase"
        Me.ProjectPhase.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.GssTranslationProvider1.GetTranslations(Me.ProjectPhase).Add(CType(resources.GetObject("ProjectPhase"), GssLibrary.Translation.GssTranslationObject))
        '
        'cmdProjectPhaseLookUpGrid
        '
        Me.cmdProjectPhaseLookUpGrid.AutoHeight = False
        Me.cmdProjectPhaseLookUpGrid.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Search)})
        Me.cmdProjectPhaseLookUpGrid.Name = "cmdProjectPhaseLookUpGrid"
        '
        'LeadTime
        '
        Me.LeadTime.Caption = "Lead Time"
        Me.LeadTime.FieldName = "Part.Scheduling.LeadTime"
        Me.LeadTime.Name = "LeadTime"
        Me.GssTranslationProvider1.GetTranslations(Me.LeadTime).Add(CType(resources.GetObject("LeadTime"), GssLibrary.Translation.GssTranslationObject))
        '
        'UnitMeasure
        '
        Me.UnitMeasure.Caption = "Unit of Measure"
        Me.UnitMeasure.FieldName = "Part.Information.UnitOfMeasure.UnitOfMeasureCode"
        Me.UnitMeasure.Name = "UnitMeasure"
        Me.GssTranslationProvider1.GetTranslations(Me.UnitMeasure).Add(CType(resources.GetObject("UnitMeasure"), GssLibrary.Translation.GssTranslationObject))
        '
        'CustomerPO
        '
        Me.CustomerPO.Caption = "Customer PO"
        Me.CustomerPO.FieldName = "SalesOrder.Information.CustomerPurchaseOrderNumber"
        Me.CustomerPO.Name = "CustomerPO"
        Me.GssTranslationProvider1.GetTranslations(Me.CustomerPO).Add(CType(resources.GetObject("CustomerPO"), GssLibrary.Translation.GssTranslationObject))
        '
        'CustomerNumber
        '
        Me.CustomerNumber.Caption = "Customer No"
        Me.CustomerNumber.FieldName = "Customer.CustomerNumber"
        Me.CustomerNumber.Name = "CustomerNumber"
        Me.GssTranslationProvider1.GetTranslations(Me.CustomerNumber).Add(CType(resources.GetObject("CustomerNumber"), GssLibrary.Translation.GssTranslationObject))
        '
        'CustomerName
        '
        Me.CustomerName.Caption = "Customer Name"
        Me.CustomerName.FieldName = "Customer.Billing.Address.Name"
        Me.CustomerName.Name = "CustomerName"
        Me.GssTranslationProvider1.GetTranslations(Me.CustomerName).Add(CType(resources.GetObject("CustomerName"), GssLibrary.Translation.GssTranslationObject))
        '
        'ReorderPoint
        '
        Me.ReorderPoint.Caption = "Reorder Point"
        Me.ReorderPoint.FieldName = "Part.InventoryStatus.Reorder"
        Me.ReorderPoint.Name = "ReorderPoint"
        Me.GssTranslationProvider1.GetTranslations(Me.ReorderPoint).Add(CType(resources.GetObject("ReorderPoint"), GssLibrary.Translation.GssTranslationObject))
        '
        'OnOrderWO
        '
        Me.OnOrderWO.Caption = "On Order Work Order"
        Me.OnOrderWO.FieldName = "Part.InventoryStatus.OnOrderWorkOrder"
        Me.OnOrderWO.Name = "OnOrderWO"
        Me.GssTranslationProvider1.GetTranslations(Me.OnOrderWO).Add(CType(resources.GetObject("OnOrderWO"), GssLibrary.Translation.GssTranslationObject))
        '
        'OnOrderPO
        '
        Me.OnOrderPO.Caption = "On Order Purchase Order"
        Me.OnOrderPO.FieldName = "Part.InventoryStatus.OnOrderPurchaseOrder"
        Me.OnOrderPO.Name = "OnOrderPO"
        Me.GssTranslationProvider1.GetTranslations(Me.OnOrderPO).Add(CType(resources.GetObject("OnOrderPO"), GssLibrary.Translation.GssTranslationObject))
        '
        'Required
        '
        Me.Required.Caption = "Required"
        Me.Required.FieldName = "Part.InventoryStatus.Required"
        Me.Required.Name = "Required"
        Me.GssTranslationProvider1.GetTranslations(Me.Required).Add(CType(resources.GetObject("Required"), GssLibrary.Translation.GssTranslationObject))
        '
        'Net
        '
        Me.Net.Caption = "Net"
        Me.Net.FieldName = "InventoryStatus.Net"
        Me.Net.Name = "Net"
        Me.GssTranslationProvider1.GetTranslations(Me.Net).Add(CType(resources.GetObject("Net"), GssLibrary.Translation.GssTranslationObject))
        '
        'btnSingleEdit
        '
        Me.btnSingleEdit.AutoHeight = False
        EditorButtonImageOptions1.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.btnSingleEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.btnSingleEdit.Name = "btnSingleEdit"
        Me.btnSingleEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'btnSingleNoEdit2
        '
        Me.btnSingleNoEdit2.AutoHeight = False
        Me.btnSingleNoEdit2.Name = "btnSingleNoEdit2"
        Me.btnSingleNoEdit2.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'navFrameGrids
        '
        Me.navFrameGrids.AllowTransitionAnimation = DevExpress.Utils.DefaultBoolean.[False]
        Me.navFrameGrids.Controls.Add(Me.navPageAutoWO)
        Me.navFrameGrids.Controls.Add(Me.navPageLoad)
        Me.navFrameGrids.Dock = System.Windows.Forms.DockStyle.Fill
        Me.navFrameGrids.Location = New System.Drawing.Point(0, 29)
        Me.navFrameGrids.Name = "navFrameGrids"
        Me.navFrameGrids.Pages.AddRange(New DevExpress.XtraBars.Navigation.NavigationPageBase() {Me.navPageAutoWO, Me.navPageLoad})
        Me.navFrameGrids.SelectedPage = Me.navPageAutoWO
        Me.navFrameGrids.Size = New System.Drawing.Size(851, 492)
        Me.navFrameGrids.TabIndex = 9
        Me.navFrameGrids.Text = "NavigationFrame1"
        Me.navFrameGrids.TransitionAnimationProperties.FrameCount = 0
        '
        'navPageAutoWO
        '
        Me.navPageAutoWO.Controls.Add(Me.dgAutoWO)
        Me.navPageAutoWO.Name = "navPageAutoWO"
        Me.navPageAutoWO.Size = New System.Drawing.Size(851, 492)
        '
        'navPageLoad
        '
        Me.navPageLoad.Controls.Add(Me.ProgressPanel1)
        Me.navPageLoad.Name = "navPageLoad"
        Me.navPageLoad.Size = New System.Drawing.Size(851, 492)
        '
        'ProgressPanel1
        '
        Me.ProgressPanel1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ProgressPanel1.Appearance.Options.UseBackColor = True
        Me.ProgressPanel1.BarAnimationElementThickness = 2
        Me.ProgressPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressPanel1.Location = New System.Drawing.Point(0, 0)
        Me.ProgressPanel1.Name = "ProgressPanel1"
        Me.ProgressPanel1.Padding = New System.Windows.Forms.Padding(100, 0, 0, 0)
        Me.ProgressPanel1.Size = New System.Drawing.Size(851, 492)
        Me.ProgressPanel1.TabIndex = 0
        Me.ProgressPanel1.Text = "ProgressPanel1"
        '
        'prgLoading
        '
        Me.prgLoading.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.prgLoading.Appearance.Options.UseBackColor = True
        Me.prgLoading.BarAnimationElementThickness = 2
        Me.prgLoading.Caption = "Loading Data"
        Me.prgLoading.Description = "Please Wait"
        Me.prgLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prgLoading.ImageHorzOffset = 30
        Me.prgLoading.Location = New System.Drawing.Point(0, 29)
        Me.prgLoading.Name = "prgLoading"
        Me.prgLoading.Size = New System.Drawing.Size(851, 492)
        Me.prgLoading.TabIndex = 14
        Me.prgLoading.Text = "Loading Data"
        Me.GssTranslationProvider1.GetTranslations(Me.prgLoading).Add(CType(resources.GetObject("prgLoading"), GssLibrary.Translation.GssTranslationObject))
        Me.GssTranslationProvider1.GetTranslations(Me.prgLoading).Add(CType(resources.GetObject("prgLoading1"), GssLibrary.Translation.GssTranslationObject))
        Me.prgLoading.Visible = False
        '
        'PopupMenu1
        '
        Me.PopupMenu1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1)})
        Me.PopupMenu1.Manager = Me.BarManager1
        Me.PopupMenu1.Name = "PopupMenu1"
        '
        'U_LookupProjectNumber
        '
        Me.U_LookupProjectNumber.AssociatedControl = Nothing
        Me.U_LookupProjectNumber.BeakLocation = DevExpress.Utils.BeakPanelBeakLocation.Left
        Me.U_LookupProjectNumber.CustomAppendToggleCaption = "Append to Open Parts"
        Me.U_LookupProjectNumber.CustomKeepOpenToggleCaption = "Keep Lookup Open"
        Me.U_LookupProjectNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.U_LookupProjectNumber.DockManager = Nothing
        Me.U_LookupProjectNumber.Location = New System.Drawing.Point(0, 0)
        Me.U_LookupProjectNumber.LookupBasisSettings = Nothing
        Me.U_LookupProjectNumber.LookupSize = New System.Drawing.Size(0, 0)
        Me.U_LookupProjectNumber.Multiselect = False
        Me.U_LookupProjectNumber.Name = "U_LookupProjectNumber"
        Me.U_LookupProjectNumber.PreferredMode = GssLibrary.Lookup.PreferredModes.Attached
        Me.U_LookupProjectNumber.RefreshButtonVisible = Microsoft.VisualBasic.TriState.UseDefault
        Me.U_LookupProjectNumber.ShowAppendToggle = False
        Me.U_LookupProjectNumber.ShowKeepOpenToggle = False
        Me.U_LookupProjectNumber.Size = New System.Drawing.Size(534, 497)
        Me.U_LookupProjectNumber.StayOpen = False
        Me.U_LookupProjectNumber.TabIndex = 0
        Me.U_LookupProjectNumber.Title = Nothing
        '
        'U_LookupProjectPhase
        '
        Me.U_LookupProjectPhase.AssociatedControl = Nothing
        Me.U_LookupProjectPhase.BeakLocation = DevExpress.Utils.BeakPanelBeakLocation.Left
        Me.U_LookupProjectPhase.CustomAppendToggleCaption = "Append to Open Parts"
        Me.U_LookupProjectPhase.CustomKeepOpenToggleCaption = "Keep Lookup Open"
        Me.U_LookupProjectPhase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.U_LookupProjectPhase.DockManager = Nothing
        Me.U_LookupProjectPhase.Location = New System.Drawing.Point(0, 0)
        Me.U_LookupProjectPhase.LookupBasisSettings = Nothing
        Me.U_LookupProjectPhase.LookupSize = New System.Drawing.Size(0, 0)
        Me.U_LookupProjectPhase.Multiselect = False
        Me.U_LookupProjectPhase.Name = "U_LookupProjectPhase"
        Me.U_LookupProjectPhase.PreferredMode = GssLibrary.Lookup.PreferredModes.Attached
        Me.U_LookupProjectPhase.RefreshButtonVisible = Microsoft.VisualBasic.TriState.UseDefault
        Me.U_LookupProjectPhase.ShowAppendToggle = False
        Me.U_LookupProjectPhase.ShowKeepOpenToggle = False
        Me.U_LookupProjectPhase.Size = New System.Drawing.Size(534, 497)
        Me.U_LookupProjectPhase.StayOpen = False
        Me.U_LookupProjectPhase.TabIndex = 0
        Me.U_LookupProjectPhase.Title = Nothing
        '
        'U_Lines
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.navFrameGrids)
        Me.Controls.Add(Me.prgLoading)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.MainMenuHeaderText = Me.lblBarGridTitle
        Me.Name = "U_Lines"
        Me.Size = New System.Drawing.Size(851, 521)
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemToggleSwitch1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemToggleSwitch2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemToggleSwitch3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgAutoWO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAutoWO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositorytxtNumOnly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryPriorityCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdProjectNumberLookUpGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdProjectPhaseLookUpGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSingleEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSingleNoEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemDataWrapperBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.navFrameGrids, System.ComponentModel.ISupportInitialize).EndInit()
        Me.navFrameGrids.ResumeLayout(False)
        Me.navPageAutoWO.ResumeLayout(False)
        Me.navPageLoad.ResumeLayout(False)
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents lblBarGridTitle As DevExpress.XtraBars.BarHeaderItem
    Friend WithEvents cmdBarPopOut As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents dgAutoWO As DevExpress.XtraGrid.GridControl
    Friend WithEvents dgvAutoWO As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btnSingleEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents PartNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents PartNumberRevision As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barItemToggleView As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemToggleSwitch1 As DevExpress.XtraEditors.Repository.RepositoryItemToggleSwitch
    Friend WithEvents navFrameGrids As DevExpress.XtraBars.Navigation.NavigationFrame
    Friend WithEvents navPageAutoWO As DevExpress.XtraBars.Navigation.NavigationPage
    Friend WithEvents barItemToggleVert As DevExpress.XtraBars.BarEditItem
    Friend WithEvents barItemToggleOptionalData As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemToggleSwitch2 As DevExpress.XtraEditors.Repository.RepositoryItemToggleSwitch
    Friend WithEvents RepositoryItemToggleSwitch3 As DevExpress.XtraEditors.Repository.RepositoryItemToggleSwitch
    Friend WithEvents cmdBarExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents prgLoading As DevExpress.XtraWaitForm.ProgressPanel
    Friend WithEvents btnSingleNoEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents btnSingleNoEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents ItemDataWrapperBindingSource1 As BindingSource
    Friend WithEvents LocationCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents PartDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SortCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents QtyOnHand As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SalesOrderNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SOLineNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BOMReviewed As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RouterReviewed As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RouterInactive As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DueDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RunQty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents WOCreated As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Priority As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ShortQty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NextSupplyQty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NextSupplyDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents WorkOrder As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents WorkOrderSuffix As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ProjectNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ProjectPhase As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LeadTime As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents UnitMeasure As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CustomerPO As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CustomerNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CustomerName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ReorderPoint As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents OnOrderWO As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents OnOrderPO As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Required As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Net As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSelect As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents navPageLoad As DevExpress.XtraBars.Navigation.NavigationPage
    Friend WithEvents ProgressPanel1 As DevExpress.XtraWaitForm.ProgressPanel
    Friend WithEvents ProductLine As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents PopupMenu1 As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents U_LookupProjectNumber As GssLibrary.Lookup.Controls.GssLookupControl
    Friend WithEvents U_LookupProjectPhase As GssLibrary.Lookup.Controls.GssLookupControl
    Friend WithEvents cmdProjectNumberLookUpGrid As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents cmdProjectPhaseLookUpGrid As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents BarHeaderItem2 As DevExpress.XtraBars.BarHeaderItem
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents RepositorytxtNumOnly As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryPriorityCode As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents DisplayPart As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DisplayRev As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GssTranslationProvider1 As GssLibrary.Translation.GssTranslationProvider
End Class
