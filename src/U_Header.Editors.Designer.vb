Partial Class U_Header
    Inherits GssLibrary.Controls.Content.ContentBaseTypes.GssHeaderBase

    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents txtByPartBegRev As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemDataWrapperBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents txtByPartEndRev As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtEndLocation As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents txtAdjustPercentage As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkUseLeadTime As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkIncludeNonInventoryParts As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkUseCutoffDate As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents dtpCutoffDate As DevExpress.XtraEditors.DateEdit
    Friend WithEvents chkDoNotUserShipSched As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkDoNotDisplaySO As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents dtpDateRangeEndDate As DevExpress.XtraEditors.DateEdit
    Friend WithEvents dtpDateRangeBegDate As DevExpress.XtraEditors.DateEdit
    Friend WithEvents chkCalcRunQty As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkRequiredQtyGreaterThanOrderQty As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkBreakOutQtyIntoMultipleWO As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkUseMaxDetQty As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtPriority As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ddlPartSource As DevExpress.XtraEditors.ComboBoxEdit
    Public WithEvents txtByPartBegPart As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents txtByPartEndPart As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents txtByPLBegPL As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents txtByPLEndPL As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents txtBySortCodeBegSortCode As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents txtBegLocation As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents U_LookupByPart As GssLibrary.Lookup.Controls.GssLookupControl
    Friend WithEvents U_LookupByPL As GssLibrary.Lookup.Controls.GssLookupControl
    Friend WithEvents U_LookupByLocation As GssLibrary.Lookup.Controls.GssLookupControl
    Friend WithEvents U_LookupBySortCode As GssLibrary.Lookup.Controls.GssLookupControl
    Friend WithEvents dgMultipleLocation As DevExpress.XtraGrid.GridControl
    Friend WithEvents dgvMultipleLocation As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colSelect As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnSingleEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents btnSingleNoEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colLocationCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLocationName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents dgPartRange As DevExpress.XtraGrid.GridControl
    Friend WithEvents dgvPartRange As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colBegPart As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colBegRev As DevExpress.XtraGrid.Columns.GridColumn
End Class
