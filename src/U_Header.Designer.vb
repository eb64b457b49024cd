Partial Class U_Header
    Inherits GssLibrary.Controls.Content.ContentBaseTypes.GssHeaderBase

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim GridFormatRule1 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleValue1 As DevExpress.XtraEditors.FormatConditionRuleValue = New DevExpress.XtraEditors.FormatConditionRuleValue()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(U_Header))
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim GridFormatRule2 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleValue2 As DevExpress.XtraEditors.FormatConditionRuleValue = New DevExpress.XtraEditors.FormatConditionRuleValue()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim GridFormatRule3 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleValue3 As DevExpress.XtraEditors.FormatConditionRuleValue = New DevExpress.XtraEditors.FormatConditionRuleValue()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject17 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject18 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject19 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject20 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim GridFormatRule4 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleValue4 As DevExpress.XtraEditors.FormatConditionRuleValue = New DevExpress.XtraEditors.FormatConditionRuleValue()
        Dim EditorButtonImageOptions6 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject21 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject22 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject23 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject24 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions7 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject25 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject26 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject27 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject28 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions8 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject29 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject30 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject31 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject32 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions9 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject33 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject34 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject35 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject36 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions10 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject37 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject38 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject39 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject40 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions11 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject41 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject42 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject43 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject44 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions12 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject45 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject46 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject47 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject48 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions13 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject49 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject50 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject51 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject52 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim ButtonImageOptions1 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions2 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions3 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Me.layCtrlHeader = New DevExpress.XtraLayout.LayoutControl()
        Me.tglAllLocations = New DevExpress.XtraEditors.ToggleSwitch()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.tglAllSortCodes = New DevExpress.XtraEditors.ToggleSwitch()
        Me.tglAllPL = New DevExpress.XtraEditors.ToggleSwitch()
        Me.tglAllParts = New DevExpress.XtraEditors.ToggleSwitch()
        Me.txtBySortCodeEndSortCode = New DevExpress.XtraEditors.ButtonEdit()
        Me.dgSortCodeRange = New DevExpress.XtraGrid.GridControl()
        Me.dgvSortCodeRange = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colBegSortCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cmdBegSortCodeLookUp = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colEndSortCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit9 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemButtonEdit10 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.dgPLRange = New DevExpress.XtraGrid.GridControl()
        Me.dgvPLRange = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.BegPLCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cmdBegPLLookup = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.EndPLCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemButtonEdit6 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.dgPartRange = New DevExpress.XtraGrid.GridControl()
        Me.dgvPartRange = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colBegPart = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cmdBegPartLookUpGrid = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colBegRev = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBegLoc = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEndPart = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEndRev = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEndLoc = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemButtonEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.dgMultipleLocation = New DevExpress.XtraGrid.GridControl()
        Me.dgvMultipleLocation = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colSelect = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLocationCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLocationName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnSingleEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.btnSingleNoEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.chkUseLeadTime = New DevExpress.XtraEditors.CheckEdit()
        Me.txtEndLocation = New DevExpress.XtraEditors.ButtonEdit()
        Me.txtByPartBegPart = New DevExpress.XtraEditors.ButtonEdit()
        Me.txtByPartBegRev = New DevExpress.XtraEditors.TextEdit()
        Me.txtByPartEndRev = New DevExpress.XtraEditors.TextEdit()
        Me.txtAdjustPercentage = New DevExpress.XtraEditors.TextEdit()
        Me.chkIncludeNonInventoryParts = New DevExpress.XtraEditors.CheckEdit()
        Me.chkUseCutoffDate = New DevExpress.XtraEditors.CheckEdit()
        Me.dtpCutoffDate = New DevExpress.XtraEditors.DateEdit()
        Me.chkDoNotUserShipSched = New DevExpress.XtraEditors.CheckEdit()
        Me.chkDoNotDisplaySO = New DevExpress.XtraEditors.CheckEdit()
        Me.dtpDateRangeEndDate = New DevExpress.XtraEditors.DateEdit()
        Me.dtpDateRangeBegDate = New DevExpress.XtraEditors.DateEdit()
        Me.chkCalcRunQty = New DevExpress.XtraEditors.CheckEdit()
        Me.chkRequiredQtyGreaterThanOrderQty = New DevExpress.XtraEditors.CheckEdit()
        Me.chkBreakOutQtyIntoMultipleWO = New DevExpress.XtraEditors.CheckEdit()
        Me.chkUseMaxDetQty = New DevExpress.XtraEditors.CheckEdit()
        Me.txtPriority = New DevExpress.XtraEditors.TextEdit()
        Me.ddlPartSource = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtByPartEndPart = New DevExpress.XtraEditors.ButtonEdit()
        Me.txtByPLBegPL = New DevExpress.XtraEditors.ButtonEdit()
        Me.txtByPLEndPL = New DevExpress.XtraEditors.ButtonEdit()
        Me.txtBySortCodeBegSortCode = New DevExpress.XtraEditors.ButtonEdit()
        Me.txtBegLocation = New DevExpress.XtraEditors.ButtonEdit()
        Me.cmdAddPLRange = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdAddSortCodeRange = New DevExpress.XtraEditors.SimpleButton()
        Me.txtByPartBegLoc = New DevExpress.XtraEditors.TextEdit()
        Me.txtByPartEndLoc = New DevExpress.XtraEditors.TextEdit()
        Me.cmdPartRangeAdd = New DevExpress.XtraEditors.SimpleButton()
        Me.layGrpRoot = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.layGrpItemInfo = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.layGrpPartRangeGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayGroupBegPart = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layControlPartRange = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layItemBegPartGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayItemByPartBegPart = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layItemByPartBegRev = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layItemByPartBegLoc = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layItemEndPartGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.layItemByPartEndRev = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layItemByPartEndLoc = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layItemByPartEndPart = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layItemCmdAddPartRange = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layGrpPLRangeGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayItemBegPL = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayItemEndPL = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layItemCmdAddPlRange = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layControlPLRange = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layGrpSortCodeRange = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.layControlSortCodeRange = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layItemBySortCodeEndSortCode = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layItemBySortCodeBegSortCode = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layItemCmdAddSortCodeRange = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layGrpItemStatus = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayCtrlGrpBreakOutSORequirement = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layCtrlGroupUseDateRange = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayCtrlGrpCalculateNetSelectedLocations = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup8 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.layItemEndLocation = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.layItemBegLocation = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemDataWrapperBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.U_LookupByPart = New GssLibrary.Lookup.Controls.GssLookupControl()
        Me.U_LookupByPL = New GssLibrary.Lookup.Controls.GssLookupControl()
        Me.U_LookupByLocation = New GssLibrary.Lookup.Controls.GssLookupControl()
        Me.U_LookupBySortCode = New GssLibrary.Lookup.Controls.GssLookupControl()
        Me.LayoutControlGroup6 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.PartValidationProvider = New GssLibrary.Controls.UiHelpers.Validation.GssValidationProvider(Me.components)
        Me.PLValidationProvider = New GssLibrary.Controls.UiHelpers.Validation.GssValidationProvider(Me.components)
        Me.SortCodeValidationProvider = New GssLibrary.Controls.UiHelpers.Validation.GssValidationProvider(Me.components)
        Me.LocationValidationProvider = New GssLibrary.Controls.UiHelpers.Validation.GssValidationProvider(Me.components)
        Me.GssTranslationProvider1 = New GssLibrary.Translation.GssTranslationProvider(Me.components)
        CType(Me.layCtrlHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.layCtrlHeader.SuspendLayout()
        CType(Me.tglAllLocations.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tglAllSortCodes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tglAllPL.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tglAllParts.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBySortCodeEndSortCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgSortCodeRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSortCodeRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdBegSortCodeLookUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgPLRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPLRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdBegPLLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgPartRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPartRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdBegPartLookUpGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgMultipleLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMultipleLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSingleEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSingleNoEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUseLeadTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEndLocation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtByPartBegPart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtByPartBegRev.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtByPartEndRev.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdjustPercentage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIncludeNonInventoryParts.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUseCutoffDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpCutoffDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpCutoffDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDoNotUserShipSched.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDoNotDisplaySO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpDateRangeEndDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpDateRangeEndDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpDateRangeBegDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpDateRangeBegDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCalcRunQty.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRequiredQtyGreaterThanOrderQty.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBreakOutQtyIntoMultipleWO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUseMaxDetQty.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPriority.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlPartSource.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtByPartEndPart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtByPLBegPL.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtByPLEndPL.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBySortCodeBegSortCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBegLocation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtByPartBegLoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtByPartEndLoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layGrpRoot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layGrpItemInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layGrpPartRangeGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayGroupBegPart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layControlPartRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemBegPartGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayItemByPartBegPart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemByPartBegRev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemByPartBegLoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemEndPartGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemByPartEndRev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemByPartEndLoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemByPartEndPart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemCmdAddPartRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layGrpPLRangeGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayItemBegPL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayItemEndPL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemCmdAddPlRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layControlPLRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layGrpSortCodeRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layControlSortCodeRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemBySortCodeEndSortCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemBySortCodeBegSortCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemCmdAddSortCodeRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layGrpItemStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayCtrlGrpBreakOutSORequirement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layCtrlGroupUseDateRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayCtrlGrpCalculateNetSelectedLocations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemEndLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemBegLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemDataWrapperBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartValidationProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PLValidationProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SortCodeValidationProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocationValidationProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'layCtrlHeader
        '
        Me.layCtrlHeader.Controls.Add(Me.tglAllLocations)
        Me.layCtrlHeader.Controls.Add(Me.tglAllSortCodes)
        Me.layCtrlHeader.Controls.Add(Me.tglAllPL)
        Me.layCtrlHeader.Controls.Add(Me.tglAllParts)
        Me.layCtrlHeader.Controls.Add(Me.txtBySortCodeEndSortCode)
        Me.layCtrlHeader.Controls.Add(Me.dgSortCodeRange)
        Me.layCtrlHeader.Controls.Add(Me.dgPLRange)
        Me.layCtrlHeader.Controls.Add(Me.dgPartRange)
        Me.layCtrlHeader.Controls.Add(Me.dgMultipleLocation)
        Me.layCtrlHeader.Controls.Add(Me.chkUseLeadTime)
        Me.layCtrlHeader.Controls.Add(Me.txtEndLocation)
        Me.layCtrlHeader.Controls.Add(Me.txtByPartBegPart)
        Me.layCtrlHeader.Controls.Add(Me.txtByPartBegRev)
        Me.layCtrlHeader.Controls.Add(Me.txtByPartEndRev)
        Me.layCtrlHeader.Controls.Add(Me.txtAdjustPercentage)
        Me.layCtrlHeader.Controls.Add(Me.chkIncludeNonInventoryParts)
        Me.layCtrlHeader.Controls.Add(Me.chkUseCutoffDate)
        Me.layCtrlHeader.Controls.Add(Me.dtpCutoffDate)
        Me.layCtrlHeader.Controls.Add(Me.chkDoNotUserShipSched)
        Me.layCtrlHeader.Controls.Add(Me.chkDoNotDisplaySO)
        Me.layCtrlHeader.Controls.Add(Me.dtpDateRangeEndDate)
        Me.layCtrlHeader.Controls.Add(Me.dtpDateRangeBegDate)
        Me.layCtrlHeader.Controls.Add(Me.chkCalcRunQty)
        Me.layCtrlHeader.Controls.Add(Me.chkRequiredQtyGreaterThanOrderQty)
        Me.layCtrlHeader.Controls.Add(Me.chkBreakOutQtyIntoMultipleWO)
        Me.layCtrlHeader.Controls.Add(Me.chkUseMaxDetQty)
        Me.layCtrlHeader.Controls.Add(Me.txtPriority)
        Me.layCtrlHeader.Controls.Add(Me.ddlPartSource)
        Me.layCtrlHeader.Controls.Add(Me.txtByPartEndPart)
        Me.layCtrlHeader.Controls.Add(Me.txtByPLBegPL)
        Me.layCtrlHeader.Controls.Add(Me.txtByPLEndPL)
        Me.layCtrlHeader.Controls.Add(Me.txtBySortCodeBegSortCode)
        Me.layCtrlHeader.Controls.Add(Me.txtBegLocation)
        Me.layCtrlHeader.Controls.Add(Me.cmdAddPLRange)
        Me.layCtrlHeader.Controls.Add(Me.cmdAddSortCodeRange)
        Me.layCtrlHeader.Controls.Add(Me.txtByPartBegLoc)
        Me.layCtrlHeader.Controls.Add(Me.txtByPartEndLoc)
        Me.layCtrlHeader.Controls.Add(Me.cmdPartRangeAdd)
        Me.layCtrlHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.layCtrlHeader.Location = New System.Drawing.Point(0, 0)
        Me.layCtrlHeader.Name = "layCtrlHeader"
        Me.layCtrlHeader.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(683, 328, 769, 462))
        Me.layCtrlHeader.OptionsFocus.MoveFocusRightToLeft = False
        Me.layCtrlHeader.Root = Me.layGrpRoot
        Me.layCtrlHeader.Size = New System.Drawing.Size(1100, 762)
        Me.layCtrlHeader.TabIndex = 0
        Me.layCtrlHeader.Text = "LayoutControl1"
        '
        'tglAllLocations
        '
        Me.tglAllLocations.AutoSizeInLayoutControl = True
        Me.tglAllLocations.Location = New System.Drawing.Point(76, 378)
        Me.tglAllLocations.MenuManager = Me.BarManager1
        Me.tglAllLocations.Name = "tglAllLocations"
        Me.tglAllLocations.Properties.OffText = "Off"
        Me.tglAllLocations.Properties.OnText = "On"
        Me.tglAllLocations.Properties.ShowText = False
        Me.tglAllLocations.Size = New System.Drawing.Size(57, 20)
        Me.tglAllLocations.StyleController = Me.layCtrlHeader
        Me.tglAllLocations.TabIndex = 96
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.MaxItemId = 9
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1100, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 762)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1100, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 762)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1100, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 762)
        '
        'tglAllSortCodes
        '
        Me.tglAllSortCodes.AutoSizeInLayoutControl = True
        Me.tglAllSortCodes.Location = New System.Drawing.Point(92, 242)
        Me.tglAllSortCodes.MenuManager = Me.BarManager1
        Me.tglAllSortCodes.Name = "tglAllSortCodes"
        Me.tglAllSortCodes.Properties.OffText = "Off"
        Me.tglAllSortCodes.Properties.OnText = "On"
        Me.tglAllSortCodes.Properties.ShowText = False
        Me.tglAllSortCodes.Size = New System.Drawing.Size(57, 20)
        Me.tglAllSortCodes.StyleController = Me.layCtrlHeader
        Me.tglAllSortCodes.TabIndex = 95
        '
        'tglAllPL
        '
        Me.tglAllPL.AutoSizeInLayoutControl = True
        Me.tglAllPL.Location = New System.Drawing.Point(103, 110)
        Me.tglAllPL.MenuManager = Me.BarManager1
        Me.tglAllPL.Name = "tglAllPL"
        Me.tglAllPL.Properties.OffText = "Off"
        Me.tglAllPL.Properties.OnText = "On"
        Me.tglAllPL.Properties.ShowText = False
        Me.tglAllPL.Size = New System.Drawing.Size(57, 20)
        Me.tglAllPL.StyleController = Me.layCtrlHeader
        Me.tglAllPL.TabIndex = 94
        '
        'tglAllParts
        '
        Me.tglAllParts.AutoSizeInLayoutControl = True
        Me.tglAllParts.Location = New System.Drawing.Point(56, -25)
        Me.tglAllParts.MenuManager = Me.BarManager1
        Me.tglAllParts.Name = "tglAllParts"
        Me.tglAllParts.Properties.OffText = "Off"
        Me.tglAllParts.Properties.OnText = "On"
        Me.tglAllParts.Properties.ShowText = False
        Me.tglAllParts.Size = New System.Drawing.Size(57, 20)
        Me.tglAllParts.StyleController = Me.layCtrlHeader
        Me.tglAllParts.TabIndex = 92
        '
        'txtBySortCodeEndSortCode
        '
        Me.txtBySortCodeEndSortCode.Location = New System.Drawing.Point(639, 266)
        Me.txtBySortCodeEndSortCode.MenuManager = Me.BarManager1
        Me.txtBySortCodeEndSortCode.Name = "txtBySortCodeEndSortCode"
        EditorButtonImageOptions1.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.txtBySortCodeEndSortCode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtBySortCodeEndSortCode.Size = New System.Drawing.Size(410, 20)
        Me.txtBySortCodeEndSortCode.StyleController = Me.layCtrlHeader
        Me.txtBySortCodeEndSortCode.TabIndex = 86
        '
        'dgSortCodeRange
        '
        Me.dgSortCodeRange.Location = New System.Drawing.Point(14, 290)
        Me.dgSortCodeRange.MainView = Me.dgvSortCodeRange
        Me.dgSortCodeRange.MenuManager = Me.BarManager1
        Me.dgSortCodeRange.MinimumSize = New System.Drawing.Size(0, 80)
        Me.dgSortCodeRange.Name = "dgSortCodeRange"
        Me.dgSortCodeRange.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit9, Me.RepositoryItemButtonEdit10, Me.cmdBegSortCodeLookUp})
        Me.dgSortCodeRange.Size = New System.Drawing.Size(1055, 80)
        Me.dgSortCodeRange.TabIndex = 83
        Me.dgSortCodeRange.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvSortCodeRange})
        '
        'dgvSortCodeRange
        '
        Me.dgvSortCodeRange.Appearance.ViewCaption.Options.UseTextOptions = True
        Me.dgvSortCodeRange.Appearance.ViewCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.dgvSortCodeRange.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.dgvSortCodeRange.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colBegSortCode, Me.colEndSortCode})
        Me.dgvSortCodeRange.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        GridFormatRule1.Name = "Format0"
        GridFormatRule1.Rule = FormatConditionRuleValue1
        Me.dgvSortCodeRange.FormatRules.Add(GridFormatRule1)
        Me.dgvSortCodeRange.GridControl = Me.dgSortCodeRange
        Me.dgvSortCodeRange.Name = "dgvSortCodeRange"
        Me.dgvSortCodeRange.OptionsCustomization.AllowSort = False
        Me.dgvSortCodeRange.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.dgvSortCodeRange.OptionsView.EnableAppearanceEvenRow = True
        Me.dgvSortCodeRange.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.dgvSortCodeRange.OptionsView.ShowGroupPanel = False
        Me.dgvSortCodeRange.OptionsView.ShowIndicator = False
        Me.dgvSortCodeRange.ViewCaption = "Single View"
        '
        'colBegSortCode
        '
        Me.colBegSortCode.Caption = "From"
        Me.colBegSortCode.ColumnEdit = Me.cmdBegSortCodeLookUp
        Me.colBegSortCode.FieldName = "SortCodeBeg"
        Me.colBegSortCode.Name = "colBegSortCode"
        Me.colBegSortCode.OptionsColumn.AllowEdit = False
        Me.colBegSortCode.OptionsColumn.ReadOnly = True
        Me.GssTranslationProvider1.GetTranslations(Me.colBegSortCode).Add(CType(resources.GetObject("colBegSortCode"), GssLibrary.Translation.GssTranslationObject))
        Me.colBegSortCode.Visible = True
        Me.colBegSortCode.VisibleIndex = 0
        '
        'cmdBegSortCodeLookUp
        '
        Me.cmdBegSortCodeLookUp.AutoHeight = False
        Me.cmdBegSortCodeLookUp.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis)})
        Me.cmdBegSortCodeLookUp.Name = "cmdBegSortCodeLookUp"
        '
        'colEndSortCode
        '
        Me.colEndSortCode.Caption = "To"
        Me.colEndSortCode.FieldName = "SortCodeEnd"
        Me.colEndSortCode.Name = "colEndSortCode"
        Me.colEndSortCode.OptionsColumn.AllowEdit = False
        Me.colEndSortCode.OptionsColumn.ReadOnly = True
        Me.GssTranslationProvider1.GetTranslations(Me.colEndSortCode).Add(CType(resources.GetObject("colEndSortCode"), GssLibrary.Translation.GssTranslationObject))
        Me.colEndSortCode.Visible = True
        Me.colEndSortCode.VisibleIndex = 1
        '
        'RepositoryItemButtonEdit9
        '
        Me.RepositoryItemButtonEdit9.AutoHeight = False
        EditorButtonImageOptions2.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.RepositoryItemButtonEdit9.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.RepositoryItemButtonEdit9.Name = "RepositoryItemButtonEdit9"
        Me.RepositoryItemButtonEdit9.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'RepositoryItemButtonEdit10
        '
        Me.RepositoryItemButtonEdit10.AutoHeight = False
        Me.RepositoryItemButtonEdit10.Name = "RepositoryItemButtonEdit10"
        Me.RepositoryItemButtonEdit10.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'dgPLRange
        '
        Me.dgPLRange.Location = New System.Drawing.Point(14, 158)
        Me.dgPLRange.MainView = Me.dgvPLRange
        Me.dgPLRange.MenuManager = Me.BarManager1
        Me.dgPLRange.MinimumSize = New System.Drawing.Size(0, 80)
        Me.dgPLRange.Name = "dgPLRange"
        Me.dgPLRange.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit5, Me.RepositoryItemButtonEdit6, Me.cmdBegPLLookup})
        Me.dgPLRange.Size = New System.Drawing.Size(1055, 80)
        Me.dgPLRange.TabIndex = 80
        Me.dgPLRange.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvPLRange})
        '
        'dgvPLRange
        '
        Me.dgvPLRange.Appearance.ViewCaption.Options.UseTextOptions = True
        Me.dgvPLRange.Appearance.ViewCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.dgvPLRange.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.dgvPLRange.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.BegPLCode, Me.EndPLCode})
        Me.dgvPLRange.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        GridFormatRule2.Name = "Format0"
        GridFormatRule2.Rule = FormatConditionRuleValue2
        Me.dgvPLRange.FormatRules.Add(GridFormatRule2)
        Me.dgvPLRange.GridControl = Me.dgPLRange
        Me.dgvPLRange.Name = "dgvPLRange"
        Me.dgvPLRange.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.dgvPLRange.OptionsCustomization.AllowSort = False
        Me.dgvPLRange.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.dgvPLRange.OptionsView.EnableAppearanceEvenRow = True
        Me.dgvPLRange.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.dgvPLRange.OptionsView.ShowGroupPanel = False
        Me.dgvPLRange.OptionsView.ShowIndicator = False
        Me.dgvPLRange.ViewCaption = "Single View"
        '
        'BegPLCode
        '
        Me.BegPLCode.Caption = "From"
        Me.BegPLCode.ColumnEdit = Me.cmdBegPLLookup
        Me.BegPLCode.FieldName = "PLCodeBeg"
        Me.BegPLCode.Name = "BegPLCode"
        Me.BegPLCode.OptionsColumn.AllowEdit = False
        Me.BegPLCode.OptionsColumn.ReadOnly = True
        Me.GssTranslationProvider1.GetTranslations(Me.BegPLCode).Add(CType(resources.GetObject("BegPLCode"), GssLibrary.Translation.GssTranslationObject))
        Me.BegPLCode.Visible = True
        Me.BegPLCode.VisibleIndex = 0
        '
        'cmdBegPLLookup
        '
        Me.cmdBegPLLookup.AutoHeight = False
        Me.cmdBegPLLookup.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis)})
        Me.cmdBegPLLookup.Name = "cmdBegPLLookup"
        '
        'EndPLCode
        '
        Me.EndPLCode.Caption = "To"
        Me.EndPLCode.FieldName = "PLCodeEnd"
        Me.EndPLCode.Name = "EndPLCode"
        Me.EndPLCode.OptionsColumn.AllowEdit = False
        Me.EndPLCode.OptionsColumn.ReadOnly = True
        Me.GssTranslationProvider1.GetTranslations(Me.EndPLCode).Add(CType(resources.GetObject("EndPLCode"), GssLibrary.Translation.GssTranslationObject))
        Me.EndPLCode.Visible = True
        Me.EndPLCode.VisibleIndex = 1
        '
        'RepositoryItemButtonEdit5
        '
        Me.RepositoryItemButtonEdit5.AutoHeight = False
        EditorButtonImageOptions3.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.RepositoryItemButtonEdit5.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.RepositoryItemButtonEdit5.Name = "RepositoryItemButtonEdit5"
        Me.RepositoryItemButtonEdit5.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'RepositoryItemButtonEdit6
        '
        Me.RepositoryItemButtonEdit6.AutoHeight = False
        Me.RepositoryItemButtonEdit6.Name = "RepositoryItemButtonEdit6"
        Me.RepositoryItemButtonEdit6.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'dgPartRange
        '
        Me.dgPartRange.Location = New System.Drawing.Point(14, 25)
        Me.dgPartRange.MainView = Me.dgvPartRange
        Me.dgPartRange.MenuManager = Me.BarManager1
        Me.dgPartRange.MinimumSize = New System.Drawing.Size(0, 80)
        Me.dgPartRange.Name = "dgPartRange"
        Me.dgPartRange.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1, Me.RepositoryItemButtonEdit2, Me.cmdBegPartLookUpGrid})
        Me.dgPartRange.Size = New System.Drawing.Size(1055, 81)
        Me.dgPartRange.TabIndex = 78
        Me.dgPartRange.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvPartRange})
        '
        'dgvPartRange
        '
        Me.dgvPartRange.Appearance.ViewCaption.Options.UseTextOptions = True
        Me.dgvPartRange.Appearance.ViewCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.dgvPartRange.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.dgvPartRange.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colBegPart, Me.colBegRev, Me.colBegLoc, Me.colEndPart, Me.colEndRev, Me.colEndLoc})
        Me.dgvPartRange.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        GridFormatRule3.Name = "Format0"
        GridFormatRule3.Rule = FormatConditionRuleValue3
        Me.dgvPartRange.FormatRules.Add(GridFormatRule3)
        Me.dgvPartRange.GridControl = Me.dgPartRange
        Me.dgvPartRange.Name = "dgvPartRange"
        Me.dgvPartRange.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.dgvPartRange.OptionsCustomization.AllowSort = False
        Me.dgvPartRange.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.dgvPartRange.OptionsView.EnableAppearanceEvenRow = True
        Me.dgvPartRange.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.dgvPartRange.OptionsView.ShowGroupPanel = False
        Me.dgvPartRange.OptionsView.ShowIndicator = False
        Me.dgvPartRange.ViewCaption = "Single View"
        '
        'colBegPart
        '
        Me.colBegPart.Caption = "Part From"
        Me.colBegPart.ColumnEdit = Me.cmdBegPartLookUpGrid
        Me.colBegPart.FieldName = "PartNumberBeg"
        Me.colBegPart.Name = "colBegPart"
        Me.colBegPart.OptionsColumn.AllowEdit = False
        Me.colBegPart.OptionsColumn.ReadOnly = True
        Me.GssTranslationProvider1.GetTranslations(Me.colBegPart).Add(CType(resources.GetObject("colBegPart"), GssLibrary.Translation.GssTranslationObject))
        Me.colBegPart.Visible = True
        Me.colBegPart.VisibleIndex = 0
        Me.colBegPart.Width = 66
        '
        'cmdBegPartLookUpGrid
        '
        Me.cmdBegPartLookUpGrid.AutoHeight = False
        EditorButtonImageOptions4.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        EditorButtonImageOptions4.SvgImage = CType(resources.GetObject("EditorButtonImageOptions4.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.cmdBegPartLookUpGrid.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis, "", -1, True, True, False, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.cmdBegPartLookUpGrid.Name = "cmdBegPartLookUpGrid"
        '
        'colBegRev
        '
        Me.colBegRev.Caption = "Rev"
        Me.colBegRev.FieldName = "PartNumberRevisionBeg"
        Me.colBegRev.Name = "colBegRev"
        Me.colBegRev.OptionsColumn.AllowEdit = False
        Me.colBegRev.OptionsColumn.ReadOnly = True
        Me.GssTranslationProvider1.GetTranslations(Me.colBegRev).Add(CType(resources.GetObject("colBegRev"), GssLibrary.Translation.GssTranslationObject))
        Me.colBegRev.Visible = True
        Me.colBegRev.VisibleIndex = 1
        Me.colBegRev.Width = 20
        '
        'colBegLoc
        '
        Me.colBegLoc.Caption = "Location"
        Me.colBegLoc.FieldName = "LocationCodeBeg"
        Me.colBegLoc.Name = "colBegLoc"
        Me.colBegLoc.OptionsColumn.AllowEdit = False
        Me.colBegLoc.OptionsColumn.ReadOnly = True
        Me.GssTranslationProvider1.GetTranslations(Me.colBegLoc).Add(CType(resources.GetObject("colBegLoc"), GssLibrary.Translation.GssTranslationObject))
        Me.colBegLoc.Visible = True
        Me.colBegLoc.VisibleIndex = 2
        Me.colBegLoc.Width = 20
        '
        'colEndPart
        '
        Me.colEndPart.Caption = "Through Part"
        Me.colEndPart.FieldName = "PartNumberEnd"
        Me.colEndPart.Name = "colEndPart"
        Me.colEndPart.OptionsColumn.AllowEdit = False
        Me.colEndPart.OptionsColumn.ReadOnly = True
        Me.GssTranslationProvider1.GetTranslations(Me.colEndPart).Add(CType(resources.GetObject("colEndPart"), GssLibrary.Translation.GssTranslationObject))
        Me.colEndPart.Visible = True
        Me.colEndPart.VisibleIndex = 3
        Me.colEndPart.Width = 20
        '
        'colEndRev
        '
        Me.colEndRev.Caption = "Rev"
        Me.colEndRev.FieldName = "PartNumberRevisionEnd"
        Me.colEndRev.Name = "colEndRev"
        Me.colEndRev.OptionsColumn.AllowEdit = False
        Me.colEndRev.OptionsColumn.ReadOnly = True
        Me.GssTranslationProvider1.GetTranslations(Me.colEndRev).Add(CType(resources.GetObject("colEndRev"), GssLibrary.Translation.GssTranslationObject))
        Me.colEndRev.Visible = True
        Me.colEndRev.VisibleIndex = 4
        Me.colEndRev.Width = 20
        '
        'colEndLoc
        '
        Me.colEndLoc.Caption = "Location"
        Me.colEndLoc.FieldName = "LocationCodeEnd"
        Me.colEndLoc.Name = "colEndLoc"
        Me.colEndLoc.OptionsColumn.AllowEdit = False
        Me.colEndLoc.OptionsColumn.ReadOnly = True
        Me.GssTranslationProvider1.GetTranslations(Me.colEndLoc).Add(CType(resources.GetObject("colEndLoc"), GssLibrary.Translation.GssTranslationObject))
        Me.colEndLoc.Visible = True
        Me.colEndLoc.VisibleIndex = 5
        Me.colEndLoc.Width = 20
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        EditorButtonImageOptions5.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject17, SerializableAppearanceObject18, SerializableAppearanceObject19, SerializableAppearanceObject20, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        Me.RepositoryItemButtonEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'RepositoryItemButtonEdit2
        '
        Me.RepositoryItemButtonEdit2.AutoHeight = False
        Me.RepositoryItemButtonEdit2.Name = "RepositoryItemButtonEdit2"
        Me.RepositoryItemButtonEdit2.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'dgMultipleLocation
        '
        Me.dgMultipleLocation.Location = New System.Drawing.Point(547, 606)
        Me.dgMultipleLocation.MainView = Me.dgvMultipleLocation
        Me.dgMultipleLocation.MenuManager = Me.BarManager1
        Me.dgMultipleLocation.Name = "dgMultipleLocation"
        Me.dgMultipleLocation.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnSingleEdit, Me.btnSingleNoEdit2})
        Me.dgMultipleLocation.Size = New System.Drawing.Size(522, 132)
        Me.dgMultipleLocation.TabIndex = 77
        Me.dgMultipleLocation.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvMultipleLocation})
        '
        'dgvMultipleLocation
        '
        Me.dgvMultipleLocation.Appearance.ViewCaption.Options.UseTextOptions = True
        Me.dgvMultipleLocation.Appearance.ViewCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.dgvMultipleLocation.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.dgvMultipleLocation.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colSelect, Me.colLocationCode, Me.colLocationName})
        Me.dgvMultipleLocation.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        GridFormatRule4.Name = "Format0"
        GridFormatRule4.Rule = FormatConditionRuleValue4
        Me.dgvMultipleLocation.FormatRules.Add(GridFormatRule4)
        Me.dgvMultipleLocation.GridControl = Me.dgMultipleLocation
        Me.dgvMultipleLocation.Name = "dgvMultipleLocation"
        Me.dgvMultipleLocation.OptionsCustomization.AllowSort = False
        Me.dgvMultipleLocation.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.dgvMultipleLocation.OptionsView.EnableAppearanceEvenRow = True
        Me.dgvMultipleLocation.OptionsView.ShowGroupPanel = False
        Me.dgvMultipleLocation.OptionsView.ShowIndicator = False
        Me.dgvMultipleLocation.ViewCaption = "Single View"
        '
        'colSelect
        '
        Me.colSelect.Caption = "Select"
        Me.colSelect.FieldName = "Select"
        Me.colSelect.Name = "colSelect"
        Me.GssTranslationProvider1.GetTranslations(Me.colSelect).Add(CType(resources.GetObject("colSelect"), GssLibrary.Translation.GssTranslationObject))
        Me.colSelect.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        Me.colSelect.Visible = True
        Me.colSelect.VisibleIndex = 0
        '
        'colLocationCode
        '
        Me.colLocationCode.Caption = "Location Code"
        Me.colLocationCode.FieldName = "LOCATIONCODE"
        Me.colLocationCode.Name = "colLocationCode"
        Me.colLocationCode.OptionsColumn.AllowEdit = False
        Me.colLocationCode.OptionsColumn.ReadOnly = True
        Me.GssTranslationProvider1.GetTranslations(Me.colLocationCode).Add(CType(resources.GetObject("colLocationCode"), GssLibrary.Translation.GssTranslationObject))
        Me.colLocationCode.Visible = True
        Me.colLocationCode.VisibleIndex = 1
        '
        'colLocationName
        '
        Me.colLocationName.Caption = "Location"
        Me.colLocationName.FieldName = "SHIPPING-ADDRESS-NAME"
        Me.colLocationName.Name = "colLocationName"
        Me.colLocationName.OptionsColumn.AllowEdit = False
        Me.colLocationName.OptionsColumn.ReadOnly = True
        Me.GssTranslationProvider1.GetTranslations(Me.colLocationName).Add(CType(resources.GetObject("colLocationName"), GssLibrary.Translation.GssTranslationObject))
        Me.colLocationName.Visible = True
        Me.colLocationName.VisibleIndex = 2
        '
        'btnSingleEdit
        '
        Me.btnSingleEdit.AutoHeight = False
        EditorButtonImageOptions6.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.btnSingleEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions6, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject21, SerializableAppearanceObject22, SerializableAppearanceObject23, SerializableAppearanceObject24, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.btnSingleEdit.Name = "btnSingleEdit"
        Me.btnSingleEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'btnSingleNoEdit2
        '
        Me.btnSingleNoEdit2.AutoHeight = False
        Me.btnSingleNoEdit2.Name = "btnSingleNoEdit2"
        Me.btnSingleNoEdit2.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'chkUseLeadTime
        '
        Me.chkUseLeadTime.Location = New System.Drawing.Point(14, 526)
        Me.chkUseLeadTime.MenuManager = Me.BarManager1
        Me.chkUseLeadTime.Name = "chkUseLeadTime"
        Me.chkUseLeadTime.Properties.Caption = "Use Lead Time to Calculate Due Date When Based on Reorder Point"
        Me.chkUseLeadTime.Size = New System.Drawing.Size(529, 20)
        Me.chkUseLeadTime.StyleController = Me.layCtrlHeader
        Me.chkUseLeadTime.TabIndex = 50
        Me.GssTranslationProvider1.GetTranslations(Me.chkUseLeadTime).Add(CType(resources.GetObject("chkUseLeadTime"), GssLibrary.Translation.GssTranslationObject))
        '
        'txtEndLocation
        '
        Me.txtEndLocation.EditValue = ""
        Me.txtEndLocation.Location = New System.Drawing.Point(630, 402)
        Me.txtEndLocation.MenuManager = Me.BarManager1
        Me.txtEndLocation.Name = "txtEndLocation"
        EditorButtonImageOptions7.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        EditorButtonImageOptions7.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.txtEndLocation.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions7, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject25, SerializableAppearanceObject26, SerializableAppearanceObject27, SerializableAppearanceObject28, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtEndLocation.Properties.MaxLength = 2
        Me.txtEndLocation.Size = New System.Drawing.Size(441, 20)
        Me.txtEndLocation.StyleController = Me.layCtrlHeader
        Me.txtEndLocation.TabIndex = 43
        '
        'txtByPartBegPart
        '
        Me.txtByPartBegPart.EditValue = ""
        Me.txtByPartBegPart.Location = New System.Drawing.Point(64, -1)
        Me.txtByPartBegPart.MenuManager = Me.BarManager1
        Me.txtByPartBegPart.Name = "txtByPartBegPart"
        EditorButtonImageOptions8.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.txtByPartBegPart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions8, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject29, SerializableAppearanceObject30, SerializableAppearanceObject31, SerializableAppearanceObject32, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtByPartBegPart.Size = New System.Drawing.Size(307, 20)
        Me.txtByPartBegPart.StyleController = Me.layCtrlHeader
        Me.txtByPartBegPart.TabIndex = 30
        '
        'txtByPartBegRev
        '
        Me.txtByPartBegRev.EditValue = ""
        Me.txtByPartBegRev.Location = New System.Drawing.Point(397, -1)
        Me.txtByPartBegRev.Name = "txtByPartBegRev"
        Me.txtByPartBegRev.Size = New System.Drawing.Size(50, 20)
        Me.txtByPartBegRev.StyleController = Me.layCtrlHeader
        Me.txtByPartBegRev.TabIndex = 28
        '
        'txtByPartEndRev
        '
        Me.txtByPartEndRev.EditValue = ""
        Me.txtByPartEndRev.Location = New System.Drawing.Point(926, -1)
        Me.txtByPartEndRev.MenuManager = Me.BarManager1
        Me.txtByPartEndRev.Name = "txtByPartEndRev"
        Me.txtByPartEndRev.Size = New System.Drawing.Size(50, 20)
        Me.txtByPartEndRev.StyleController = Me.layCtrlHeader
        Me.txtByPartEndRev.TabIndex = 38
        '
        'txtAdjustPercentage
        '
        Me.txtAdjustPercentage.EditValue = "100"
        Me.txtAdjustPercentage.Location = New System.Drawing.Point(265, 454)
        Me.txtAdjustPercentage.MenuManager = Me.BarManager1
        Me.txtAdjustPercentage.Name = "txtAdjustPercentage"
        Me.txtAdjustPercentage.Properties.Mask.EditMask = "P2"
        Me.txtAdjustPercentage.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtAdjustPercentage.Properties.MaxLength = 6
        Me.txtAdjustPercentage.Properties.NullText = "0"
        Me.txtAdjustPercentage.Size = New System.Drawing.Size(278, 20)
        Me.txtAdjustPercentage.StyleController = Me.layCtrlHeader
        Me.txtAdjustPercentage.TabIndex = 46
        '
        'chkIncludeNonInventoryParts
        '
        Me.chkIncludeNonInventoryParts.Location = New System.Drawing.Point(14, 502)
        Me.chkIncludeNonInventoryParts.MenuManager = Me.BarManager1
        Me.chkIncludeNonInventoryParts.Name = "chkIncludeNonInventoryParts"
        Me.chkIncludeNonInventoryParts.Properties.Caption = "Include Non Inventory Parts"
        Me.chkIncludeNonInventoryParts.Size = New System.Drawing.Size(529, 20)
        Me.chkIncludeNonInventoryParts.StyleController = Me.layCtrlHeader
        Me.chkIncludeNonInventoryParts.TabIndex = 49
        Me.GssTranslationProvider1.GetTranslations(Me.chkIncludeNonInventoryParts).Add(CType(resources.GetObject("chkIncludeNonInventoryParts"), GssLibrary.Translation.GssTranslationObject))
        '
        'chkUseCutoffDate
        '
        Me.chkUseCutoffDate.Location = New System.Drawing.Point(14, 550)
        Me.chkUseCutoffDate.Name = "chkUseCutoffDate"
        Me.chkUseCutoffDate.Properties.Caption = "Use Cutoff Date"
        Me.chkUseCutoffDate.Size = New System.Drawing.Size(101, 20)
        Me.chkUseCutoffDate.StyleController = Me.layCtrlHeader
        Me.chkUseCutoffDate.TabIndex = 49
        Me.GssTranslationProvider1.GetTranslations(Me.chkUseCutoffDate).Add(CType(resources.GetObject("chkUseCutoffDate"), GssLibrary.Translation.GssTranslationObject))
        '
        'dtpCutoffDate
        '
        Me.dtpCutoffDate.EditValue = Nothing
        Me.dtpCutoffDate.Location = New System.Drawing.Point(119, 550)
        Me.dtpCutoffDate.MenuManager = Me.BarManager1
        Me.dtpCutoffDate.Name = "dtpCutoffDate"
        Me.dtpCutoffDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpCutoffDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpCutoffDate.Size = New System.Drawing.Size(112, 20)
        Me.dtpCutoffDate.StyleController = Me.layCtrlHeader
        Me.dtpCutoffDate.TabIndex = 51
        '
        'chkDoNotUserShipSched
        '
        Me.chkDoNotUserShipSched.Location = New System.Drawing.Point(24, 613)
        Me.chkDoNotUserShipSched.MenuManager = Me.BarManager1
        Me.chkDoNotUserShipSched.Name = "chkDoNotUserShipSched"
        Me.chkDoNotUserShipSched.Properties.Caption = "Do Not Use Ship Schedule to Determine if WO Already Exists"
        Me.chkDoNotUserShipSched.Size = New System.Drawing.Size(509, 20)
        Me.chkDoNotUserShipSched.StyleController = Me.layCtrlHeader
        Me.chkDoNotUserShipSched.TabIndex = 53
        Me.GssTranslationProvider1.GetTranslations(Me.chkDoNotUserShipSched).Add(CType(resources.GetObject("chkDoNotUserShipSched"), GssLibrary.Translation.GssTranslationObject))
        '
        'chkDoNotDisplaySO
        '
        Me.chkDoNotDisplaySO.Location = New System.Drawing.Point(24, 637)
        Me.chkDoNotDisplaySO.Name = "chkDoNotDisplaySO"
        Me.chkDoNotDisplaySO.Properties.Caption = "Do Not Display Sales Order if Requirement Filled"
        Me.chkDoNotDisplaySO.Size = New System.Drawing.Size(511, 20)
        Me.chkDoNotDisplaySO.StyleController = Me.layCtrlHeader
        Me.chkDoNotDisplaySO.TabIndex = 53
        Me.GssTranslationProvider1.GetTranslations(Me.chkDoNotDisplaySO).Add(CType(resources.GetObject("chkDoNotDisplaySO"), GssLibrary.Translation.GssTranslationObject))
        '
        'dtpDateRangeEndDate
        '
        Me.dtpDateRangeEndDate.EditValue = Nothing
        Me.dtpDateRangeEndDate.Location = New System.Drawing.Point(340, 698)
        Me.dtpDateRangeEndDate.MenuManager = Me.BarManager1
        Me.dtpDateRangeEndDate.Name = "dtpDateRangeEndDate"
        Me.dtpDateRangeEndDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpDateRangeEndDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpDateRangeEndDate.Size = New System.Drawing.Size(182, 20)
        Me.dtpDateRangeEndDate.StyleController = Me.layCtrlHeader
        Me.dtpDateRangeEndDate.TabIndex = 54
        '
        'dtpDateRangeBegDate
        '
        Me.dtpDateRangeBegDate.EditValue = Nothing
        Me.dtpDateRangeBegDate.Location = New System.Drawing.Point(118, 698)
        Me.dtpDateRangeBegDate.MenuManager = Me.BarManager1
        Me.dtpDateRangeBegDate.Name = "dtpDateRangeBegDate"
        Me.dtpDateRangeBegDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpDateRangeBegDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpDateRangeBegDate.Size = New System.Drawing.Size(157, 20)
        Me.dtpDateRangeBegDate.StyleController = Me.layCtrlHeader
        Me.dtpDateRangeBegDate.TabIndex = 56
        '
        'chkCalcRunQty
        '
        Me.chkCalcRunQty.EditValue = True
        Me.chkCalcRunQty.Location = New System.Drawing.Point(547, 454)
        Me.chkCalcRunQty.Name = "chkCalcRunQty"
        Me.chkCalcRunQty.Properties.Caption = "Calc Run Qty in Increments of Order Qty"
        Me.chkCalcRunQty.Size = New System.Drawing.Size(524, 20)
        Me.chkCalcRunQty.StyleController = Me.layCtrlHeader
        Me.chkCalcRunQty.TabIndex = 49
        Me.GssTranslationProvider1.GetTranslations(Me.chkCalcRunQty).Add(CType(resources.GetObject("chkCalcRunQty"), GssLibrary.Translation.GssTranslationObject))
        '
        'chkRequiredQtyGreaterThanOrderQty
        '
        Me.chkRequiredQtyGreaterThanOrderQty.Location = New System.Drawing.Point(547, 478)
        Me.chkRequiredQtyGreaterThanOrderQty.Name = "chkRequiredQtyGreaterThanOrderQty"
        Me.chkRequiredQtyGreaterThanOrderQty.Properties.Caption = "If Required Qty Greater than Order Qty, Use Required Qty"
        Me.chkRequiredQtyGreaterThanOrderQty.Size = New System.Drawing.Size(524, 20)
        Me.chkRequiredQtyGreaterThanOrderQty.StyleController = Me.layCtrlHeader
        Me.chkRequiredQtyGreaterThanOrderQty.TabIndex = 49
        Me.GssTranslationProvider1.GetTranslations(Me.chkRequiredQtyGreaterThanOrderQty).Add(CType(resources.GetObject("chkRequiredQtyGreaterThanOrderQty"), GssLibrary.Translation.GssTranslationObject))
        '
        'chkBreakOutQtyIntoMultipleWO
        '
        Me.chkBreakOutQtyIntoMultipleWO.Location = New System.Drawing.Point(547, 502)
        Me.chkBreakOutQtyIntoMultipleWO.Name = "chkBreakOutQtyIntoMultipleWO"
        Me.chkBreakOutQtyIntoMultipleWO.Properties.Caption = "Break Out Qty Into Multiple WO's where Run Qty equals Order Qty"
        Me.chkBreakOutQtyIntoMultipleWO.Size = New System.Drawing.Size(524, 20)
        Me.chkBreakOutQtyIntoMultipleWO.StyleController = Me.layCtrlHeader
        Me.chkBreakOutQtyIntoMultipleWO.TabIndex = 49
        Me.GssTranslationProvider1.GetTranslations(Me.chkBreakOutQtyIntoMultipleWO).Add(CType(resources.GetObject("chkBreakOutQtyIntoMultipleWO"), GssLibrary.Translation.GssTranslationObject))
        '
        'chkUseMaxDetQty
        '
        Me.chkUseMaxDetQty.Location = New System.Drawing.Point(547, 526)
        Me.chkUseMaxDetQty.Name = "chkUseMaxDetQty"
        Me.chkUseMaxDetQty.Properties.Caption = "Use Max to Determine Quantity"
        Me.chkUseMaxDetQty.Size = New System.Drawing.Size(524, 20)
        Me.chkUseMaxDetQty.StyleController = Me.layCtrlHeader
        Me.chkUseMaxDetQty.TabIndex = 49
        Me.GssTranslationProvider1.GetTranslations(Me.chkUseMaxDetQty).Add(CType(resources.GetObject("chkUseMaxDetQty"), GssLibrary.Translation.GssTranslationObject))
        '
        'txtPriority
        '
        Me.txtPriority.EditValue = ""
        Me.txtPriority.Location = New System.Drawing.Point(640, 550)
        Me.txtPriority.Name = "txtPriority"
        Me.txtPriority.Properties.Mask.EditMask = "n0"
        Me.txtPriority.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtPriority.Properties.MaxLength = 3
        Me.txtPriority.Size = New System.Drawing.Size(82, 20)
        Me.txtPriority.StyleController = Me.layCtrlHeader
        Me.txtPriority.TabIndex = 46
        '
        'ddlPartSource
        '
        Me.ddlPartSource.Location = New System.Drawing.Point(265, 478)
        Me.ddlPartSource.MenuManager = Me.BarManager1
        Me.ddlPartSource.Name = "ddlPartSource"
        Me.ddlPartSource.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.ddlPartSource.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ddlPartSource.Properties.DropDownRows = 3
        Me.ddlPartSource.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ddlPartSource.Size = New System.Drawing.Size(278, 20)
        Me.ddlPartSource.StyleController = Me.layCtrlHeader
        Me.ddlPartSource.TabIndex = 57
        '
        'txtByPartEndPart
        '
        Me.txtByPartEndPart.Location = New System.Drawing.Point(607, -1)
        Me.txtByPartEndPart.MenuManager = Me.BarManager1
        Me.txtByPartEndPart.Name = "txtByPartEndPart"
        EditorButtonImageOptions9.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.txtByPartEndPart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions9, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject33, SerializableAppearanceObject34, SerializableAppearanceObject35, SerializableAppearanceObject36, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtByPartEndPart.Size = New System.Drawing.Size(293, 20)
        Me.txtByPartEndPart.StyleController = Me.layCtrlHeader
        Me.txtByPartEndPart.TabIndex = 71
        '
        'txtByPLBegPL
        '
        Me.txtByPLBegPL.Location = New System.Drawing.Point(103, 134)
        Me.txtByPLBegPL.MenuManager = Me.BarManager1
        Me.txtByPLBegPL.Name = "txtByPLBegPL"
        EditorButtonImageOptions10.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.txtByPLBegPL.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions10, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject37, SerializableAppearanceObject38, SerializableAppearanceObject39, SerializableAppearanceObject40, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtByPLBegPL.Size = New System.Drawing.Size(438, 20)
        Me.txtByPLBegPL.StyleController = Me.layCtrlHeader
        Me.txtByPLBegPL.TabIndex = 72
        '
        'txtByPLEndPL
        '
        Me.txtByPLEndPL.Location = New System.Drawing.Point(650, 134)
        Me.txtByPLEndPL.MenuManager = Me.BarManager1
        Me.txtByPLEndPL.Name = "txtByPLEndPL"
        EditorButtonImageOptions11.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.txtByPLEndPL.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions11, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject41, SerializableAppearanceObject42, SerializableAppearanceObject43, SerializableAppearanceObject44, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtByPLEndPL.Size = New System.Drawing.Size(399, 20)
        Me.txtByPLEndPL.StyleController = Me.layCtrlHeader
        Me.txtByPLEndPL.TabIndex = 73
        '
        'txtBySortCodeBegSortCode
        '
        Me.txtBySortCodeBegSortCode.Location = New System.Drawing.Point(92, 266)
        Me.txtBySortCodeBegSortCode.MenuManager = Me.BarManager1
        Me.txtBySortCodeBegSortCode.Name = "txtBySortCodeBegSortCode"
        EditorButtonImageOptions12.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.txtBySortCodeBegSortCode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions12, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject45, SerializableAppearanceObject46, SerializableAppearanceObject47, SerializableAppearanceObject48, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtBySortCodeBegSortCode.Size = New System.Drawing.Size(449, 20)
        Me.txtBySortCodeBegSortCode.StyleController = Me.layCtrlHeader
        Me.txtBySortCodeBegSortCode.TabIndex = 74
        '
        'txtBegLocation
        '
        Me.txtBegLocation.Location = New System.Drawing.Point(82, 402)
        Me.txtBegLocation.MenuManager = Me.BarManager1
        Me.txtBegLocation.Name = "txtBegLocation"
        EditorButtonImageOptions13.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.txtBegLocation.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions13, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject49, SerializableAppearanceObject50, SerializableAppearanceObject51, SerializableAppearanceObject52, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtBegLocation.Properties.MaxLength = 2
        Me.txtBegLocation.Size = New System.Drawing.Size(458, 20)
        Me.txtBegLocation.StyleController = Me.layCtrlHeader
        Me.txtBegLocation.TabIndex = 76
        '
        'cmdAddPLRange
        '
        Me.cmdAddPLRange.AutoWidthInLayoutControl = True
        Me.cmdAddPLRange.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.cmdAddPLRange.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmdAddPLRange.Location = New System.Drawing.Point(1053, 134)
        Me.cmdAddPLRange.Name = "cmdAddPLRange"
        Me.cmdAddPLRange.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.cmdAddPLRange.Size = New System.Drawing.Size(16, 20)
        Me.cmdAddPLRange.StyleController = Me.layCtrlHeader
        Me.cmdAddPLRange.TabIndex = 85
        '
        'cmdAddSortCodeRange
        '
        Me.cmdAddSortCodeRange.AutoWidthInLayoutControl = True
        Me.cmdAddSortCodeRange.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.cmdAddSortCodeRange.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmdAddSortCodeRange.Location = New System.Drawing.Point(1053, 266)
        Me.cmdAddSortCodeRange.Name = "cmdAddSortCodeRange"
        Me.cmdAddSortCodeRange.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.cmdAddSortCodeRange.Size = New System.Drawing.Size(16, 20)
        Me.cmdAddSortCodeRange.StyleController = Me.layCtrlHeader
        Me.cmdAddSortCodeRange.TabIndex = 87
        '
        'txtByPartBegLoc
        '
        Me.txtByPartBegLoc.Location = New System.Drawing.Point(470, -1)
        Me.txtByPartBegLoc.MenuManager = Me.BarManager1
        Me.txtByPartBegLoc.Name = "txtByPartBegLoc"
        Me.txtByPartBegLoc.Size = New System.Drawing.Size(67, 20)
        Me.txtByPartBegLoc.StyleController = Me.layCtrlHeader
        Me.txtByPartBegLoc.TabIndex = 89
        '
        'txtByPartEndLoc
        '
        Me.txtByPartEndLoc.Location = New System.Drawing.Point(999, -1)
        Me.txtByPartEndLoc.MenuManager = Me.BarManager1
        Me.txtByPartEndLoc.Name = "txtByPartEndLoc"
        Me.txtByPartEndLoc.Size = New System.Drawing.Size(50, 20)
        Me.txtByPartEndLoc.StyleController = Me.layCtrlHeader
        Me.txtByPartEndLoc.TabIndex = 90
        '
        'cmdPartRangeAdd
        '
        Me.cmdPartRangeAdd.AutoWidthInLayoutControl = True
        Me.cmdPartRangeAdd.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.cmdPartRangeAdd.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmdPartRangeAdd.Location = New System.Drawing.Point(1053, -1)
        Me.cmdPartRangeAdd.Name = "cmdPartRangeAdd"
        Me.cmdPartRangeAdd.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.cmdPartRangeAdd.Size = New System.Drawing.Size(16, 22)
        Me.cmdPartRangeAdd.StyleController = Me.layCtrlHeader
        Me.cmdPartRangeAdd.TabIndex = 93
        '
        'layGrpRoot
        '
        Me.layGrpRoot.CustomizationFormText = "Root"
        Me.layGrpRoot.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.layGrpRoot.GroupBordersVisible = False
        Me.layGrpRoot.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layGrpItemInfo, Me.layGrpItemStatus, Me.LayoutControlGroup8, Me.LayoutControlItem4})
        Me.layGrpRoot.Name = "Root"
        Me.layGrpRoot.Size = New System.Drawing.Size(1083, 827)
        Me.layGrpRoot.TextVisible = False
        '
        'layGrpItemInfo
        '
        Me.layGrpItemInfo.CustomizationFormText = "Part Range"
        Me.layGrpItemInfo.ExpandButtonVisible = True
        Me.layGrpItemInfo.GroupStyle = DevExpress.Utils.GroupStyle.Title
        Me.layGrpItemInfo.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layGrpPartRangeGroup, Me.layGrpPLRangeGroup, Me.layGrpSortCodeRange})
        Me.layGrpItemInfo.Location = New System.Drawing.Point(0, 0)
        Me.layGrpItemInfo.Name = "layGrpItemInfo"
        Me.layGrpItemInfo.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeGroup.AlignLocal
        Me.layGrpItemInfo.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.layGrpItemInfo.Size = New System.Drawing.Size(1063, 431)
        Me.layGrpItemInfo.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 2)
        Me.layGrpItemInfo.Text = "Part Range"
        '
        'layGrpPartRangeGroup
        '
        Me.layGrpPartRangeGroup.CustomizationFormText = "PartRangeGroup"
        Me.layGrpPartRangeGroup.GroupBordersVisible = False
        Me.layGrpPartRangeGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayGroupBegPart})
        Me.layGrpPartRangeGroup.Location = New System.Drawing.Point(0, 0)
        Me.layGrpPartRangeGroup.Name = "layGrpPartRangeGroup"
        Me.layGrpPartRangeGroup.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layGrpPartRangeGroup.Size = New System.Drawing.Size(1059, 135)
        Me.layGrpPartRangeGroup.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        '
        'LayGroupBegPart
        '
        Me.LayGroupBegPart.CustomizationFormText = "From Part"
        Me.LayGroupBegPart.GroupBordersVisible = False
        Me.LayGroupBegPart.GroupStyle = DevExpress.Utils.GroupStyle.Title
        Me.LayGroupBegPart.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayGroupBegPart.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.layControlPartRange, Me.layItemBegPartGroup, Me.layItemEndPartGroup})
        Me.LayGroupBegPart.Location = New System.Drawing.Point(0, 0)
        Me.LayGroupBegPart.Name = "LayGroupBegPart"
        Me.LayGroupBegPart.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayGroupBegPart.Size = New System.Drawing.Size(1059, 135)
        Me.LayGroupBegPart.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 5, 2, 0)
        Me.LayGroupBegPart.Text = "From Part"
        Me.LayGroupBegPart.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.tglAllParts
        Me.LayoutControlItem3.CustomizationFormText = "All Parts"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(1059, 24)
        Me.LayoutControlItem3.Text = "All Parts"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(39, 13)
        Me.GssTranslationProvider1.GetTranslations(Me.LayoutControlItem3).Add(CType(resources.GetObject("LayoutControlItem3"), GssLibrary.Translation.GssTranslationObject))
        '
        'layControlPartRange
        '
        Me.layControlPartRange.Control = Me.dgPartRange
        Me.layControlPartRange.CustomizationFormText = "layControlBegPart"
        Me.layControlPartRange.Location = New System.Drawing.Point(0, 50)
        Me.layControlPartRange.MinSize = New System.Drawing.Size(24, 85)
        Me.layControlPartRange.Name = "layControlPartRange"
        Me.layControlPartRange.Size = New System.Drawing.Size(1059, 85)
        Me.layControlPartRange.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layControlPartRange.TextSize = New System.Drawing.Size(0, 0)
        Me.layControlPartRange.TextVisible = False
        '
        'layItemBegPartGroup
        '
        Me.layItemBegPartGroup.CustomizationFormText = "layItemBegPartGroup"
        Me.layItemBegPartGroup.GroupBordersVisible = False
        Me.layItemBegPartGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayItemByPartBegPart, Me.layItemByPartBegRev, Me.layItemByPartBegLoc})
        Me.layItemBegPartGroup.Location = New System.Drawing.Point(0, 24)
        Me.layItemBegPartGroup.Name = "layItemBegPartGroup"
        Me.layItemBegPartGroup.Size = New System.Drawing.Size(527, 26)
        '
        'LayItemByPartBegPart
        '
        Me.LayItemByPartBegPart.Control = Me.txtByPartBegPart
        Me.LayItemByPartBegPart.CustomizationFormText = "Example Property 1"
        Me.LayItemByPartBegPart.Location = New System.Drawing.Point(0, 0)
        Me.LayItemByPartBegPart.Name = "LayItemByPartBegPart"
        Me.LayItemByPartBegPart.Size = New System.Drawing.Size(361, 26)
        Me.LayItemByPartBegPart.Text = "From Part"
        Me.LayItemByPartBegPart.TextSize = New System.Drawing.Size(47, 13)
        Me.GssTranslationProvider1.GetTranslations(Me.LayItemByPartBegPart).Add(CType(resources.GetObject("LayItemByPartBegPart"), GssLibrary.Translation.GssTranslationObject))
        '
        'layItemByPartBegRev
        '
        Me.layItemByPartBegRev.Control = Me.txtByPartBegRev
        Me.layItemByPartBegRev.CustomizationFormText = "Example Property 2"
        Me.layItemByPartBegRev.Location = New System.Drawing.Point(361, 0)
        Me.layItemByPartBegRev.Name = "layItemByPartBegRev"
        Me.layItemByPartBegRev.Size = New System.Drawing.Size(76, 26)
        Me.layItemByPartBegRev.Text = "Rev"
        Me.layItemByPartBegRev.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.layItemByPartBegRev.TextSize = New System.Drawing.Size(19, 13)
        Me.layItemByPartBegRev.TextToControlDistance = 3
        Me.GssTranslationProvider1.GetTranslations(Me.layItemByPartBegRev).Add(CType(resources.GetObject("layItemByPartBegRev"), GssLibrary.Translation.GssTranslationObject))
        '
        'layItemByPartBegLoc
        '
        Me.layItemByPartBegLoc.Control = Me.txtByPartBegLoc
        Me.layItemByPartBegLoc.CustomizationFormText = "Loc"
        Me.layItemByPartBegLoc.Location = New System.Drawing.Point(437, 0)
        Me.layItemByPartBegLoc.Name = "layItemByPartBegLoc"
        Me.layItemByPartBegLoc.Size = New System.Drawing.Size(90, 26)
        Me.layItemByPartBegLoc.Text = "Loc"
        Me.layItemByPartBegLoc.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.layItemByPartBegLoc.TextSize = New System.Drawing.Size(16, 13)
        Me.layItemByPartBegLoc.TextToControlDistance = 3
        Me.GssTranslationProvider1.GetTranslations(Me.layItemByPartBegLoc).Add(CType(resources.GetObject("layItemByPartBegLoc"), GssLibrary.Translation.GssTranslationObject))
        '
        'layItemEndPartGroup
        '
        Me.layItemEndPartGroup.CustomizationFormText = "layItemEndPartGroup"
        Me.layItemEndPartGroup.GroupBordersVisible = False
        Me.layItemEndPartGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layItemByPartEndRev, Me.layItemByPartEndLoc, Me.layItemByPartEndPart, Me.layItemCmdAddPartRange})
        Me.layItemEndPartGroup.Location = New System.Drawing.Point(527, 24)
        Me.layItemEndPartGroup.Name = "layItemEndPartGroup"
        Me.layItemEndPartGroup.Size = New System.Drawing.Size(532, 26)
        '
        'layItemByPartEndRev
        '
        Me.layItemByPartEndRev.Control = Me.txtByPartEndRev
        Me.layItemByPartEndRev.CustomizationFormText = "Example Property 4"
        Me.layItemByPartEndRev.Location = New System.Drawing.Point(363, 0)
        Me.layItemByPartEndRev.Name = "layItemByPartEndRev"
        Me.layItemByPartEndRev.Size = New System.Drawing.Size(76, 26)
        Me.layItemByPartEndRev.Text = "Rev"
        Me.layItemByPartEndRev.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.layItemByPartEndRev.TextSize = New System.Drawing.Size(19, 13)
        Me.layItemByPartEndRev.TextToControlDistance = 3
        Me.GssTranslationProvider1.GetTranslations(Me.layItemByPartEndRev).Add(CType(resources.GetObject("layItemByPartEndRev"), GssLibrary.Translation.GssTranslationObject))
        '
        'layItemByPartEndLoc
        '
        Me.layItemByPartEndLoc.Control = Me.txtByPartEndLoc
        Me.layItemByPartEndLoc.CustomizationFormText = "Loc"
        Me.layItemByPartEndLoc.Location = New System.Drawing.Point(439, 0)
        Me.layItemByPartEndLoc.Name = "layItemByPartEndLoc"
        Me.layItemByPartEndLoc.Size = New System.Drawing.Size(73, 26)
        Me.layItemByPartEndLoc.Text = "Loc"
        Me.layItemByPartEndLoc.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.layItemByPartEndLoc.TextSize = New System.Drawing.Size(16, 13)
        Me.layItemByPartEndLoc.TextToControlDistance = 3
        Me.GssTranslationProvider1.GetTranslations(Me.layItemByPartEndLoc).Add(CType(resources.GetObject("layItemByPartEndLoc"), GssLibrary.Translation.GssTranslationObject))
        '
        'layItemByPartEndPart
        '
        Me.layItemByPartEndPart.Control = Me.txtByPartEndPart
        Me.layItemByPartEndPart.CustomizationFormText = "To Part"
        Me.layItemByPartEndPart.Location = New System.Drawing.Point(0, 0)
        Me.layItemByPartEndPart.Name = "layItemByPartEndPart"
        Me.layItemByPartEndPart.Size = New System.Drawing.Size(363, 26)
        Me.layItemByPartEndPart.Text = "Through Part"
        Me.layItemByPartEndPart.TextSize = New System.Drawing.Size(63, 13)
        Me.GssTranslationProvider1.GetTranslations(Me.layItemByPartEndPart).Add(CType(resources.GetObject("layItemByPartEndPart"), GssLibrary.Translation.GssTranslationObject))
        '
        'layItemCmdAddPartRange
        '
        Me.layItemCmdAddPartRange.Control = Me.cmdPartRangeAdd
        Me.layItemCmdAddPartRange.CustomizationFormText = "layItemCmdAddPartRange"
        Me.layItemCmdAddPartRange.Location = New System.Drawing.Point(512, 0)
        Me.layItemCmdAddPartRange.MaxSize = New System.Drawing.Size(20, 26)
        Me.layItemCmdAddPartRange.MinSize = New System.Drawing.Size(20, 26)
        Me.layItemCmdAddPartRange.Name = "layItemCmdAddPartRange"
        Me.layItemCmdAddPartRange.Size = New System.Drawing.Size(20, 26)
        Me.layItemCmdAddPartRange.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layItemCmdAddPartRange.TextSize = New System.Drawing.Size(0, 0)
        Me.layItemCmdAddPartRange.TextVisible = False
        '
        'layGrpPLRangeGroup
        '
        Me.layGrpPLRangeGroup.CustomizationFormText = "PLRangeGroup"
        Me.layGrpPLRangeGroup.GroupBordersVisible = False
        Me.layGrpPLRangeGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup3})
        Me.layGrpPLRangeGroup.Location = New System.Drawing.Point(0, 135)
        Me.layGrpPLRangeGroup.Name = "layGrpPLRangeGroup"
        Me.layGrpPLRangeGroup.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layGrpPLRangeGroup.Size = New System.Drawing.Size(1059, 132)
        Me.layGrpPLRangeGroup.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layGrpPLRangeGroup.TextVisible = False
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.CustomizationFormText = "Product Line Range"
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.GroupStyle = DevExpress.Utils.GroupStyle.Title
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayItemBegPL, Me.LayItemEndPL, Me.layItemCmdAddPlRange, Me.layControlPLRange})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(1059, 132)
        Me.LayoutControlGroup3.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 5, 2, 0)
        Me.LayoutControlGroup3.Text = "Product Line Range"
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.tglAllPL
        Me.LayoutControlItem2.CustomizationFormText = "All Product Lines"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(1059, 24)
        Me.LayoutControlItem2.Text = "All Product Lines"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(86, 13)
        Me.GssTranslationProvider1.GetTranslations(Me.LayoutControlItem2).Add(CType(resources.GetObject("LayoutControlItem2"), GssLibrary.Translation.GssTranslationObject))
        '
        'LayItemBegPL
        '
        Me.LayItemBegPL.Control = Me.txtByPLBegPL
        Me.LayItemBegPL.CustomizationFormText = "From Product Line"
        Me.LayItemBegPL.Location = New System.Drawing.Point(0, 24)
        Me.LayItemBegPL.Name = "LayItemBegPL"
        Me.LayItemBegPL.Size = New System.Drawing.Size(531, 24)
        Me.LayItemBegPL.Text = "From Product Line"
        Me.LayItemBegPL.TextSize = New System.Drawing.Size(86, 13)
        Me.GssTranslationProvider1.GetTranslations(Me.LayItemBegPL).Add(CType(resources.GetObject("LayItemBegPL"), GssLibrary.Translation.GssTranslationObject))
        '
        'LayItemEndPL
        '
        Me.LayItemEndPL.Control = Me.txtByPLEndPL
        Me.LayItemEndPL.CustomizationFormText = "To Product Line"
        Me.LayItemEndPL.Location = New System.Drawing.Point(531, 24)
        Me.LayItemEndPL.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayItemEndPL.MinSize = New System.Drawing.Size(159, 24)
        Me.LayItemEndPL.Name = "LayItemEndPL"
        Me.LayItemEndPL.Size = New System.Drawing.Size(508, 24)
        Me.LayItemEndPL.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayItemEndPL.Text = "Through Product Line"
        Me.LayItemEndPL.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayItemEndPL.TextSize = New System.Drawing.Size(102, 13)
        Me.LayItemEndPL.TextToControlDistance = 3
        Me.GssTranslationProvider1.GetTranslations(Me.LayItemEndPL).Add(CType(resources.GetObject("LayItemEndPL"), GssLibrary.Translation.GssTranslationObject))
        '
        'layItemCmdAddPlRange
        '
        Me.layItemCmdAddPlRange.Control = Me.cmdAddPLRange
        Me.layItemCmdAddPlRange.CustomizationFormText = "layItemCmdAddPlRange"
        Me.layItemCmdAddPlRange.Location = New System.Drawing.Point(1039, 24)
        Me.layItemCmdAddPlRange.MaxSize = New System.Drawing.Size(20, 24)
        Me.layItemCmdAddPlRange.MinSize = New System.Drawing.Size(20, 24)
        Me.layItemCmdAddPlRange.Name = "layItemCmdAddPlRange"
        Me.layItemCmdAddPlRange.Size = New System.Drawing.Size(20, 24)
        Me.layItemCmdAddPlRange.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layItemCmdAddPlRange.TextSize = New System.Drawing.Size(0, 0)
        Me.layItemCmdAddPlRange.TextVisible = False
        '
        'layControlPLRange
        '
        Me.layControlPLRange.Control = Me.dgPLRange
        Me.layControlPLRange.CustomizationFormText = "layControlBegPL"
        Me.layControlPLRange.Location = New System.Drawing.Point(0, 48)
        Me.layControlPLRange.Name = "layControlPLRange"
        Me.layControlPLRange.Size = New System.Drawing.Size(1059, 84)
        Me.layControlPLRange.TextSize = New System.Drawing.Size(0, 0)
        Me.layControlPLRange.TextVisible = False
        '
        'layGrpSortCodeRange
        '
        Me.layGrpSortCodeRange.CustomizationFormText = "SortCodeRangeGroup"
        Me.layGrpSortCodeRange.GroupBordersVisible = False
        Me.layGrpSortCodeRange.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup5})
        Me.layGrpSortCodeRange.Location = New System.Drawing.Point(0, 267)
        Me.layGrpSortCodeRange.Name = "layGrpSortCodeRange"
        Me.layGrpSortCodeRange.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layGrpSortCodeRange.Size = New System.Drawing.Size(1059, 132)
        Me.layGrpSortCodeRange.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layGrpSortCodeRange.TextVisible = False
        '
        'LayoutControlGroup5
        '
        Me.LayoutControlGroup5.CustomizationFormText = "FromSortCode"
        Me.LayoutControlGroup5.GroupBordersVisible = False
        Me.LayoutControlGroup5.GroupStyle = DevExpress.Utils.GroupStyle.Title
        Me.LayoutControlGroup5.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layControlSortCodeRange, Me.LayoutControlItem5, Me.layItemBySortCodeEndSortCode, Me.layItemBySortCodeBegSortCode, Me.layItemCmdAddSortCodeRange})
        Me.LayoutControlGroup5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup5.Name = "LayoutControlGroup5"
        Me.LayoutControlGroup5.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(1059, 132)
        Me.LayoutControlGroup5.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 5, 2, 0)
        Me.LayoutControlGroup5.Text = "From Sort Code"
        Me.LayoutControlGroup5.TextVisible = False
        '
        'layControlSortCodeRange
        '
        Me.layControlSortCodeRange.Control = Me.dgSortCodeRange
        Me.layControlSortCodeRange.CustomizationFormText = "layControlSortCodeRange"
        Me.layControlSortCodeRange.Location = New System.Drawing.Point(0, 48)
        Me.layControlSortCodeRange.Name = "layControlSortCodeRange"
        Me.layControlSortCodeRange.Size = New System.Drawing.Size(1059, 84)
        Me.layControlSortCodeRange.TextSize = New System.Drawing.Size(0, 0)
        Me.layControlSortCodeRange.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.tglAllSortCodes
        Me.LayoutControlItem5.CustomizationFormText = "All Sort Codes"
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(1059, 24)
        Me.LayoutControlItem5.Text = "All Sort Codes"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(75, 13)
        Me.GssTranslationProvider1.GetTranslations(Me.LayoutControlItem5).Add(CType(resources.GetObject("LayoutControlItem5"), GssLibrary.Translation.GssTranslationObject))
        '
        'layItemBySortCodeEndSortCode
        '
        Me.layItemBySortCodeEndSortCode.Control = Me.txtBySortCodeEndSortCode
        Me.layItemBySortCodeEndSortCode.CustomizationFormText = "ToSortCode"
        Me.layItemBySortCodeEndSortCode.Location = New System.Drawing.Point(531, 24)
        Me.layItemBySortCodeEndSortCode.Name = "layItemBySortCodeEndSortCode"
        Me.layItemBySortCodeEndSortCode.Size = New System.Drawing.Size(508, 24)
        Me.layItemBySortCodeEndSortCode.Text = "Through Sort Code"
        Me.layItemBySortCodeEndSortCode.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.layItemBySortCodeEndSortCode.TextSize = New System.Drawing.Size(91, 13)
        Me.layItemBySortCodeEndSortCode.TextToControlDistance = 3
        Me.GssTranslationProvider1.GetTranslations(Me.layItemBySortCodeEndSortCode).Add(CType(resources.GetObject("layItemBySortCodeEndSortCode"), GssLibrary.Translation.GssTranslationObject))
        '
        'layItemBySortCodeBegSortCode
        '
        Me.layItemBySortCodeBegSortCode.Control = Me.txtBySortCodeBegSortCode
        Me.layItemBySortCodeBegSortCode.CustomizationFormText = "From Sort Code"
        Me.layItemBySortCodeBegSortCode.Location = New System.Drawing.Point(0, 24)
        Me.layItemBySortCodeBegSortCode.Name = "layItemBySortCodeBegSortCode"
        Me.layItemBySortCodeBegSortCode.Size = New System.Drawing.Size(531, 24)
        Me.layItemBySortCodeBegSortCode.Text = "From Sort Code"
        Me.layItemBySortCodeBegSortCode.TextSize = New System.Drawing.Size(75, 13)
        Me.GssTranslationProvider1.GetTranslations(Me.layItemBySortCodeBegSortCode).Add(CType(resources.GetObject("layItemBySortCodeBegSortCode"), GssLibrary.Translation.GssTranslationObject))
        '
        'layItemCmdAddSortCodeRange
        '
        Me.layItemCmdAddSortCodeRange.Control = Me.cmdAddSortCodeRange
        Me.layItemCmdAddSortCodeRange.CustomizationFormText = "layItemCmdAddSortCodeRange"
        Me.layItemCmdAddSortCodeRange.Location = New System.Drawing.Point(1039, 24)
        Me.layItemCmdAddSortCodeRange.MaxSize = New System.Drawing.Size(20, 24)
        Me.layItemCmdAddSortCodeRange.MinSize = New System.Drawing.Size(20, 24)
        Me.layItemCmdAddSortCodeRange.Name = "layItemCmdAddSortCodeRange"
        Me.layItemCmdAddSortCodeRange.Size = New System.Drawing.Size(20, 24)
        Me.layItemCmdAddSortCodeRange.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layItemCmdAddSortCodeRange.TextSize = New System.Drawing.Size(0, 0)
        Me.layItemCmdAddSortCodeRange.TextVisible = False
        '
        'layGrpItemStatus
        '
        Me.layGrpItemStatus.CustomizationFormText = "Options"
        Me.layGrpItemStatus.ExpandButtonVisible = True
        Me.layGrpItemStatus.GroupStyle = DevExpress.Utils.GroupStyle.Title
        Me.layGrpItemStatus.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem8, Me.LayoutControlItem9, Me.LayoutControlItem12, Me.LayoutControlItem11, Me.LayoutControlItem13, Me.LayoutControlItem21, Me.LayoutControlItem22, Me.LayoutControlItem23, Me.LayoutControlItem24, Me.LayoutControlItem25, Me.LayoutControlItem26, Me.EmptySpaceItem1, Me.LayCtrlGrpBreakOutSORequirement, Me.LayCtrlGrpCalculateNetSelectedLocations, Me.EmptySpaceItem2, Me.EmptySpaceItem3})
        Me.layGrpItemStatus.Location = New System.Drawing.Point(0, 479)
        Me.layGrpItemStatus.Name = "layGrpItemStatus"
        Me.layGrpItemStatus.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.layGrpItemStatus.Size = New System.Drawing.Size(1063, 328)
        Me.layGrpItemStatus.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layGrpItemStatus.Text = "Options"
        Me.GssTranslationProvider1.GetTranslations(Me.layGrpItemStatus).Add(CType(resources.GetObject("layGrpItemStatus"), GssLibrary.Translation.GssTranslationObject))
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.txtAdjustPercentage
        Me.LayoutControlItem8.CustomizationFormText = "Reorder Point Seasonal Adj % Manuf to Stock Parts"
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(533, 24)
        Me.LayoutControlItem8.Text = "Reorder Point Seasonal Adj % Manuf to Stock Parts"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(248, 13)
        Me.GssTranslationProvider1.GetTranslations(Me.LayoutControlItem8).Add(CType(resources.GetObject("LayoutControlItem8"), GssLibrary.Translation.GssTranslationObject))
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.chkIncludeNonInventoryParts
        Me.LayoutControlItem9.CustomizationFormText = "LayoutControlItem9"
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(533, 24)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.chkUseCutoffDate
        Me.LayoutControlItem12.CustomizationFormText = "Use Cutoff Date"
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(105, 24)
        Me.LayoutControlItem12.Text = "Use Cutoff Date"
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.chkUseLeadTime
        Me.LayoutControlItem11.CustomizationFormText = "Use Lead Time to Calculate Due Date When Based on Reord Point"
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(533, 24)
        Me.LayoutControlItem11.Text = "Use Lead Time to Calculate Due Date When Based on Reord Point"
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.dtpCutoffDate
        Me.LayoutControlItem13.CustomizationFormText = "LayoutControlItem13"
        Me.LayoutControlItem13.Location = New System.Drawing.Point(105, 96)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(116, 24)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.chkCalcRunQty
        Me.LayoutControlItem21.CustomizationFormText = "Calc Run Qty in Increments of Order Qty"
        Me.LayoutControlItem21.Location = New System.Drawing.Point(533, 0)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 0, 2, 2)
        Me.LayoutControlItem21.Size = New System.Drawing.Size(526, 24)
        Me.LayoutControlItem21.Text = "Calc Run Qty in Increments of Order Qty"
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextVisible = False
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.chkRequiredQtyGreaterThanOrderQty
        Me.LayoutControlItem22.CustomizationFormText = "If Required Qty Greater than Order Qty, Use Required Qty"
        Me.LayoutControlItem22.Location = New System.Drawing.Point(533, 24)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 0, 2, 2)
        Me.LayoutControlItem22.Size = New System.Drawing.Size(526, 24)
        Me.LayoutControlItem22.Text = "If Required Qty Greater than Order Qty, Use Required Qty"
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem22.TextVisible = False
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.chkBreakOutQtyIntoMultipleWO
        Me.LayoutControlItem23.CustomizationFormText = "Break Out Qty Into Multiple WO's where Run Qty equals Order Qty"
        Me.LayoutControlItem23.Location = New System.Drawing.Point(533, 48)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 0, 2, 2)
        Me.LayoutControlItem23.Size = New System.Drawing.Size(526, 24)
        Me.LayoutControlItem23.Text = "Break Out Qty Into Multiple WO's where Run Qty equals Order Qty"
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextVisible = False
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.Control = Me.chkUseMaxDetQty
        Me.LayoutControlItem24.CustomizationFormText = "Use Max to Determine Quantity"
        Me.LayoutControlItem24.Location = New System.Drawing.Point(533, 72)
        Me.LayoutControlItem24.Name = "LayoutControlItem24"
        Me.LayoutControlItem24.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 0, 2, 2)
        Me.LayoutControlItem24.Size = New System.Drawing.Size(526, 24)
        Me.LayoutControlItem24.Text = "Use Max to Determine Quantity"
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem24.TextVisible = False
        '
        'LayoutControlItem25
        '
        Me.LayoutControlItem25.Control = Me.txtPriority
        Me.LayoutControlItem25.CustomizationFormText = "Change Priority to"
        Me.LayoutControlItem25.Location = New System.Drawing.Point(533, 96)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 0, 2, 2)
        Me.LayoutControlItem25.Size = New System.Drawing.Size(177, 24)
        Me.LayoutControlItem25.Text = "Change Priority to"
        Me.LayoutControlItem25.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(90, 13)
        Me.LayoutControlItem25.TextToControlDistance = 3
        Me.GssTranslationProvider1.GetTranslations(Me.LayoutControlItem25).Add(CType(resources.GetObject("LayoutControlItem25"), GssLibrary.Translation.GssTranslationObject))
        '
        'LayoutControlItem26
        '
        Me.LayoutControlItem26.Control = Me.ddlPartSource
        Me.LayoutControlItem26.CustomizationFormText = "Source"
        Me.LayoutControlItem26.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem26.Name = "LayoutControlItem26"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(533, 24)
        Me.LayoutControlItem26.Text = "Source"
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(248, 13)
        Me.GssTranslationProvider1.GetTranslations(Me.LayoutControlItem26).Add(CType(resources.GetObject("LayoutControlItem26"), GssLibrary.Translation.GssTranslationObject))
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.CustomizationFormText = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 288)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(1059, 10)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayCtrlGrpBreakOutSORequirement
        '
        ButtonImageOptions1.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Button", False, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.CheckButton, "", -1, True, Nothing, True, False, True, Nothing, -1)})
        Me.LayCtrlGrpBreakOutSORequirement.CustomizationFormText = "Break Out Sales Order Requirements"
        Me.LayCtrlGrpBreakOutSORequirement.GroupStyle = DevExpress.Utils.GroupStyle.Title
        Me.LayCtrlGrpBreakOutSORequirement.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayCtrlGrpBreakOutSORequirement.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem15, Me.LayoutControlItem16, Me.layCtrlGroupUseDateRange})
        Me.LayCtrlGrpBreakOutSORequirement.Location = New System.Drawing.Point(0, 120)
        Me.LayCtrlGrpBreakOutSORequirement.Name = "LayCtrlGrpBreakOutSORequirement"
        Me.LayCtrlGrpBreakOutSORequirement.Padding = New DevExpress.XtraLayout.Utils.Padding(8, 8, 7, 7)
        Me.LayCtrlGrpBreakOutSORequirement.Size = New System.Drawing.Size(533, 168)
        Me.LayCtrlGrpBreakOutSORequirement.Spacing = New DevExpress.XtraLayout.Utils.Padding(2, 2, 6, 2)
        Me.LayCtrlGrpBreakOutSORequirement.Text = "Break Out Sales Order Requirements"
        Me.GssTranslationProvider1.GetTranslations(Me.LayCtrlGrpBreakOutSORequirement).Add(CType(resources.GetObject("LayCtrlGrpBreakOutSORequirement"), GssLibrary.Translation.GssTranslationObject))
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.chkDoNotUserShipSched
        Me.LayoutControlItem15.CustomizationFormText = "Do Not Use Ship Schedule to Determine if WO Already Exists"
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(513, 24)
        Me.LayoutControlItem15.Text = "Do Not Use Ship Schedule to Determine if WO Already Exists"
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextVisible = False
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.chkDoNotDisplaySO
        Me.LayoutControlItem16.CustomizationFormText = "Do Not Display Sales Order if Requirement Filled"
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 0, 2, 2)
        Me.LayoutControlItem16.Size = New System.Drawing.Size(513, 24)
        Me.LayoutControlItem16.Text = "Do Not Display Sales Order if Requirement Filled"
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextVisible = False
        '
        'layCtrlGroupUseDateRange
        '
        Me.layCtrlGroupUseDateRange.AppearanceGroup.BorderColor = System.Drawing.Color.Transparent
        Me.layCtrlGroupUseDateRange.AppearanceGroup.Options.UseBorderColor = True
        ButtonImageOptions2.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.layCtrlGroupUseDateRange.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Button", False, ButtonImageOptions2, DevExpress.XtraBars.Docking2010.ButtonStyle.CheckButton, "", -1, True, Nothing, True, False, True, Nothing, -1)})
        Me.layCtrlGroupUseDateRange.CustomizationFormText = "Use Due Date Range"
        Me.layCtrlGroupUseDateRange.GroupStyle = DevExpress.Utils.GroupStyle.Title
        Me.layCtrlGroupUseDateRange.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.layCtrlGroupUseDateRange.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem20, Me.LayoutControlItem19})
        Me.layCtrlGroupUseDateRange.Location = New System.Drawing.Point(0, 48)
        Me.layCtrlGroupUseDateRange.Name = "layCtrlGroupUseDateRange"
        Me.layCtrlGroupUseDateRange.Size = New System.Drawing.Size(513, 72)
        Me.layCtrlGroupUseDateRange.Text = "Use Due Date Range"
        Me.GssTranslationProvider1.GetTranslations(Me.layCtrlGroupUseDateRange).Add(CType(resources.GetObject("layCtrlGroupUseDateRange"), GssLibrary.Translation.GssTranslationObject))
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.Control = Me.dtpDateRangeBegDate
        Me.LayoutControlItem20.CustomizationFormText = "Beginning Date"
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 2, 2, 2)
        Me.LayoutControlItem20.Size = New System.Drawing.Size(244, 24)
        Me.LayoutControlItem20.Text = "Beginning Date"
        Me.LayoutControlItem20.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(72, 13)
        Me.LayoutControlItem20.TextToControlDistance = 3
        Me.GssTranslationProvider1.GetTranslations(Me.LayoutControlItem20).Add(CType(resources.GetObject("LayoutControlItem20"), GssLibrary.Translation.GssTranslationObject))
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.dtpDateRangeEndDate
        Me.LayoutControlItem19.CustomizationFormText = "Ending Date"
        Me.LayoutControlItem19.Location = New System.Drawing.Point(244, 0)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(247, 24)
        Me.LayoutControlItem19.Text = "Ending Date"
        Me.LayoutControlItem19.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(58, 13)
        Me.LayoutControlItem19.TextToControlDistance = 3
        Me.GssTranslationProvider1.GetTranslations(Me.LayoutControlItem19).Add(CType(resources.GetObject("LayoutControlItem19"), GssLibrary.Translation.GssTranslationObject))
        '
        'LayCtrlGrpCalculateNetSelectedLocations
        '
        ButtonImageOptions3.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Button", False, ButtonImageOptions3, DevExpress.XtraBars.Docking2010.ButtonStyle.CheckButton, "", -1, True, Nothing, True, False, True, Nothing, -1)})
        Me.LayCtrlGrpCalculateNetSelectedLocations.CustomizationFormText = "Calculate Net Using Selected Locations - Manuf to Stock Parts"
        Me.LayCtrlGrpCalculateNetSelectedLocations.GroupStyle = DevExpress.Utils.GroupStyle.Title
        Me.LayCtrlGrpCalculateNetSelectedLocations.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayCtrlGrpCalculateNetSelectedLocations.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.LayCtrlGrpCalculateNetSelectedLocations.Location = New System.Drawing.Point(533, 120)
        Me.LayCtrlGrpCalculateNetSelectedLocations.Name = "LayCtrlGrpCalculateNetSelectedLocations"
        Me.LayCtrlGrpCalculateNetSelectedLocations.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayCtrlGrpCalculateNetSelectedLocations.Size = New System.Drawing.Size(526, 168)
        Me.LayCtrlGrpCalculateNetSelectedLocations.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 6, 0)
        Me.LayCtrlGrpCalculateNetSelectedLocations.Text = "Calculate Net Using Selected Locations - Manuf to Stock Parts"
        Me.GssTranslationProvider1.GetTranslations(Me.LayCtrlGrpCalculateNetSelectedLocations).Add(CType(resources.GetObject("LayCtrlGrpCalculateNetSelectedLocations"), GssLibrary.Translation.GssTranslationObject))
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.dgMultipleLocation
        Me.LayoutControlItem1.CustomizationFormText = "LayoutControlItem1"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(526, 136)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(221, 96)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(312, 24)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(710, 96)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(349, 24)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup8
        '
        Me.LayoutControlGroup8.CustomizationFormText = "LocRangeGroup"
        Me.LayoutControlGroup8.ExpandButtonVisible = True
        Me.LayoutControlGroup8.GroupBordersVisible = False
        Me.LayoutControlGroup8.GroupStyle = DevExpress.Utils.GroupStyle.Title
        Me.LayoutControlGroup8.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2, Me.LayoutControlGroup1})
        Me.LayoutControlGroup8.Location = New System.Drawing.Point(0, 455)
        Me.LayoutControlGroup8.Name = "LayoutControlGroup8"
        Me.LayoutControlGroup8.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.LayoutControlGroup8.Size = New System.Drawing.Size(1063, 24)
        Me.LayoutControlGroup8.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup8.Text = "Location Range"
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.CustomizationFormText = "To Location"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.GroupStyle = DevExpress.Utils.GroupStyle.Title
        Me.LayoutControlGroup2.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layItemEndLocation})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(532, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(531, 24)
        Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.Text = "To Location"
        Me.LayoutControlGroup2.TextVisible = False
        '
        'layItemEndLocation
        '
        Me.layItemEndLocation.Control = Me.txtEndLocation
        Me.layItemEndLocation.CustomizationFormText = "To Location"
        Me.layItemEndLocation.Location = New System.Drawing.Point(0, 0)
        Me.layItemEndLocation.Name = "layItemEndLocation"
        Me.layItemEndLocation.Size = New System.Drawing.Size(531, 24)
        Me.layItemEndLocation.Text = "Through Location"
        Me.layItemEndLocation.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.layItemEndLocation.TextSize = New System.Drawing.Size(83, 13)
        Me.layItemEndLocation.TextToControlDistance = 3
        Me.GssTranslationProvider1.GetTranslations(Me.layItemEndLocation).Add(CType(resources.GetObject("layItemEndLocation"), GssLibrary.Translation.GssTranslationObject))
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "FromLocation"
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.GroupStyle = DevExpress.Utils.GroupStyle.Title
        Me.LayoutControlGroup1.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layItemBegLocation})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(532, 24)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 5, 0, 0)
        Me.LayoutControlGroup1.Text = "From Location"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'layItemBegLocation
        '
        Me.layItemBegLocation.Control = Me.txtBegLocation
        Me.layItemBegLocation.CustomizationFormText = "From Location"
        Me.layItemBegLocation.Location = New System.Drawing.Point(0, 0)
        Me.layItemBegLocation.Name = "layItemBegLocation"
        Me.layItemBegLocation.Size = New System.Drawing.Size(532, 24)
        Me.layItemBegLocation.Text = "From Location"
        Me.layItemBegLocation.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.layItemBegLocation.TextSize = New System.Drawing.Size(67, 13)
        Me.layItemBegLocation.TextToControlDistance = 3
        Me.GssTranslationProvider1.GetTranslations(Me.layItemBegLocation).Add(CType(resources.GetObject("layItemBegLocation"), GssLibrary.Translation.GssTranslationObject))
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.tglAllLocations
        Me.LayoutControlItem4.CustomizationFormText = "All Locations"
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 431)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(1063, 24)
        Me.LayoutControlItem4.Text = "All Locations"
        Me.LayoutControlItem4.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(59, 13)
        Me.LayoutControlItem4.TextToControlDistance = 5
        Me.GssTranslationProvider1.GetTranslations(Me.LayoutControlItem4).Add(CType(resources.GetObject("LayoutControlItem4"), GssLibrary.Translation.GssTranslationObject))
        '
        'U_LookupByPart
        '
        Me.U_LookupByPart.AssociatedControl = Nothing
        Me.U_LookupByPart.BeakLocation = DevExpress.Utils.BeakPanelBeakLocation.Right
        Me.U_LookupByPart.CustomAppendToggleCaption = "Append to Open Parts"
        Me.U_LookupByPart.CustomKeepOpenToggleCaption = "Keep Lookup Open"
        Me.U_LookupByPart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.U_LookupByPart.DockManager = Nothing
        Me.U_LookupByPart.Location = New System.Drawing.Point(0, 0)
        Me.U_LookupByPart.LookupBasisSettings = Nothing
        Me.U_LookupByPart.LookupSize = New System.Drawing.Size(0, 0)
        Me.U_LookupByPart.Multiselect = False
        Me.U_LookupByPart.Name = "U_LookupByPart"
        Me.U_LookupByPart.PreferredMode = GssLibrary.Lookup.PreferredModes.AlphaNumeric
        Me.U_LookupByPart.RefreshButtonVisible = Microsoft.VisualBasic.TriState.UseDefault
        Me.U_LookupByPart.ShowAppendToggle = False
        Me.U_LookupByPart.ShowKeepOpenToggle = False
        Me.U_LookupByPart.Size = New System.Drawing.Size(534, 497)
        Me.U_LookupByPart.StayOpen = False
        Me.U_LookupByPart.TabIndex = 0
        Me.U_LookupByPart.Title = Nothing
        '
        'U_LookupByPL
        '
        Me.U_LookupByPL.AssociatedControl = Nothing
        Me.U_LookupByPL.BeakLocation = DevExpress.Utils.BeakPanelBeakLocation.Right
        Me.U_LookupByPL.CustomAppendToggleCaption = "Append to Open Parts"
        Me.U_LookupByPL.CustomKeepOpenToggleCaption = "Keep Lookup Open"
        Me.U_LookupByPL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.U_LookupByPL.DockManager = Nothing
        Me.U_LookupByPL.Location = New System.Drawing.Point(0, 0)
        Me.U_LookupByPL.LookupBasisSettings = Nothing
        Me.U_LookupByPL.LookupSize = New System.Drawing.Size(0, 0)
        Me.U_LookupByPL.Multiselect = False
        Me.U_LookupByPL.Name = "U_LookupByPL"
        Me.U_LookupByPL.PreferredMode = GssLibrary.Lookup.PreferredModes.AlphaNumeric
        Me.U_LookupByPL.RefreshButtonVisible = Microsoft.VisualBasic.TriState.UseDefault
        Me.U_LookupByPL.ShowAppendToggle = False
        Me.U_LookupByPL.ShowKeepOpenToggle = False
        Me.U_LookupByPL.Size = New System.Drawing.Size(534, 497)
        Me.U_LookupByPL.StayOpen = False
        Me.U_LookupByPL.TabIndex = 0
        Me.U_LookupByPL.Title = Nothing
        '
        'U_LookupByLocation
        '
        Me.U_LookupByLocation.AssociatedControl = Nothing
        Me.U_LookupByLocation.BeakLocation = DevExpress.Utils.BeakPanelBeakLocation.Right
        Me.U_LookupByLocation.CustomAppendToggleCaption = "Append to Open Parts"
        Me.U_LookupByLocation.CustomKeepOpenToggleCaption = "Keep Lookup Open"
        Me.U_LookupByLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.U_LookupByLocation.DockManager = Nothing
        Me.U_LookupByLocation.Location = New System.Drawing.Point(0, 0)
        Me.U_LookupByLocation.LookupBasisSettings = Nothing
        Me.U_LookupByLocation.LookupSize = New System.Drawing.Size(0, 0)
        Me.U_LookupByLocation.Multiselect = False
        Me.U_LookupByLocation.Name = "U_LookupByLocation"
        Me.U_LookupByLocation.PreferredMode = GssLibrary.Lookup.PreferredModes.AlphaNumeric
        Me.U_LookupByLocation.RefreshButtonVisible = Microsoft.VisualBasic.TriState.UseDefault
        Me.U_LookupByLocation.ShowAppendToggle = False
        Me.U_LookupByLocation.ShowKeepOpenToggle = False
        Me.U_LookupByLocation.Size = New System.Drawing.Size(534, 497)
        Me.U_LookupByLocation.StayOpen = False
        Me.U_LookupByLocation.TabIndex = 0
        Me.U_LookupByLocation.Title = Nothing
        '
        'U_LookupBySortCode
        '
        Me.U_LookupBySortCode.AssociatedControl = Nothing
        Me.U_LookupBySortCode.BeakLocation = DevExpress.Utils.BeakPanelBeakLocation.Right
        Me.U_LookupBySortCode.CustomAppendToggleCaption = "Append to Open Parts"
        Me.U_LookupBySortCode.CustomKeepOpenToggleCaption = "Keep Lookup Open"
        Me.U_LookupBySortCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.U_LookupBySortCode.DockManager = Nothing
        Me.U_LookupBySortCode.Location = New System.Drawing.Point(0, 0)
        Me.U_LookupBySortCode.LookupBasisSettings = Nothing
        Me.U_LookupBySortCode.LookupSize = New System.Drawing.Size(0, 0)
        Me.U_LookupBySortCode.Multiselect = False
        Me.U_LookupBySortCode.Name = "U_LookupBySortCode"
        Me.U_LookupBySortCode.PreferredMode = GssLibrary.Lookup.PreferredModes.AlphaNumeric
        Me.U_LookupBySortCode.RefreshButtonVisible = Microsoft.VisualBasic.TriState.UseDefault
        Me.U_LookupBySortCode.ShowAppendToggle = False
        Me.U_LookupBySortCode.ShowKeepOpenToggle = False
        Me.U_LookupBySortCode.Size = New System.Drawing.Size(534, 497)
        Me.U_LookupBySortCode.StayOpen = False
        Me.U_LookupBySortCode.TabIndex = 0
        Me.U_LookupBySortCode.Title = Nothing
        '
        'LayoutControlGroup6
        '
        Me.LayoutControlGroup6.CustomizationFormText = "To Sort Code"
        Me.LayoutControlGroup6.GroupStyle = DevExpress.Utils.GroupStyle.Title
        Me.LayoutControlGroup6.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutControlGroup6.Location = New System.Drawing.Point(0, 196)
        Me.LayoutControlGroup6.Name = "LayoutControlGroup6"
        Me.LayoutControlGroup6.Size = New System.Drawing.Size(1059, 28)
        Me.LayoutControlGroup6.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 2, 0)
        Me.LayoutControlGroup6.Text = "To Sort Code"
        '
        'PartValidationProvider
        '
        Me.PartValidationProvider.ValidationMode = DevExpress.XtraEditors.DXErrorProvider.ValidationMode.Manual
        '
        'PLValidationProvider
        '
        Me.PLValidationProvider.ValidationMode = DevExpress.XtraEditors.DXErrorProvider.ValidationMode.Manual
        '
        'SortCodeValidationProvider
        '
        Me.SortCodeValidationProvider.ValidationMode = DevExpress.XtraEditors.DXErrorProvider.ValidationMode.Manual
        '
        'LocationValidationProvider
        '
        Me.LocationValidationProvider.ValidationMode = DevExpress.XtraEditors.DXErrorProvider.ValidationMode.Manual
        '
        'U_Header
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.layCtrlHeader)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.InitialHeight = 320
        Me.Name = "U_Header"
        Me.Size = New System.Drawing.Size(1100, 762)
        CType(Me.layCtrlHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.layCtrlHeader.ResumeLayout(False)
        CType(Me.tglAllLocations.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tglAllSortCodes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tglAllPL.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tglAllParts.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBySortCodeEndSortCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgSortCodeRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSortCodeRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdBegSortCodeLookUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgPLRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPLRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdBegPLLookup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgPartRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPartRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdBegPartLookUpGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgMultipleLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMultipleLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSingleEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSingleNoEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUseLeadTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEndLocation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtByPartBegPart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtByPartBegRev.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtByPartEndRev.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdjustPercentage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIncludeNonInventoryParts.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUseCutoffDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpCutoffDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpCutoffDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDoNotUserShipSched.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDoNotDisplaySO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpDateRangeEndDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpDateRangeEndDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpDateRangeBegDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpDateRangeBegDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCalcRunQty.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRequiredQtyGreaterThanOrderQty.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBreakOutQtyIntoMultipleWO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUseMaxDetQty.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPriority.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlPartSource.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtByPartEndPart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtByPLBegPL.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtByPLEndPL.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBySortCodeBegSortCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBegLocation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtByPartBegLoc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtByPartEndLoc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layGrpRoot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layGrpItemInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layGrpPartRangeGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayGroupBegPart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layControlPartRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemBegPartGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayItemByPartBegPart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemByPartBegRev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemByPartBegLoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemEndPartGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemByPartEndRev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemByPartEndLoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemByPartEndPart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemCmdAddPartRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layGrpPLRangeGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayItemBegPL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayItemEndPL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemCmdAddPlRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layControlPLRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layGrpSortCodeRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layControlSortCodeRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemBySortCodeEndSortCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemBySortCodeBegSortCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemCmdAddSortCodeRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layGrpItemStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayCtrlGrpBreakOutSORequirement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layCtrlGroupUseDateRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayCtrlGrpCalculateNetSelectedLocations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemEndLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemBegLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemDataWrapperBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartValidationProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PLValidationProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SortCodeValidationProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocationValidationProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
