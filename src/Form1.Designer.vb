Imports DevExpress.XtraBars
Imports GssLibrary.Controls

Partial Class Form1
    Inherits DevExpress.XtraEditors.XtraForm

    Private WithEvents barManager1 As GssLibrary.Controls.Bar.GssBarManager
    Private WithEvents barMain As Bar
    Private WithEvents barDockControlTop As BarDockControl
    Private WithEvents barDockControlBottom As BarDockControl
    Private WithEvents barDockControlLeft As BarDockControl
    Private WithEvents barDockControlRight As BarDockControl
    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents GssDockManagerHelper1 As GssLibrary.Controls.Docking.GssDockManagerHelper
    Friend WithEvents DocumentManager1 As DevExpress.XtraBars.Docking2010.DocumentManager
    Friend WithEvents dockSplitTop As GssLibrary.Controls.Docking.GssDockSplitter
    Friend WithEvents dockSplitBottom As GssLibrary.Controls.Docking.GssDockSplitter
    Friend WithEvents dockSplitRight As GssLibrary.Controls.Docking.GssDockSplitter
    Friend WithEvents pnlMainContainer As DevExpress.XtraEditors.PanelControl
    Friend WithEvents NoDocumentsView1 As DevExpress.XtraBars.Docking2010.Views.NoDocuments.NoDocumentsView
    Friend WithEvents dockFunctionsContainer As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents cmdBarRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cmdBarShare As GssLibrary.Controls.Bar.GssShareButton
    Friend WithEvents cmdBarGabScript As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuGabScripts As DevExpress.XtraBars.PopupMenu
    Friend WithEvents cmdBarScript1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cmdBarScript2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cmdBarScript3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents dockOpenListContainer As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents cmdLogo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cmdBarSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cmdBarCollapseExpand As DevExpress.XtraBars.BarButtonItem

    Friend WithEvents imgCollapseExpand As DevExpress.Utils.SvgImageCollection

    Friend WithEvents TaskbarAssistant1 As DevExpress.Utils.Taskbar.TaskbarAssistant
    Friend WithEvents cmdBarHelp As GssLibrary.Controls.Bar.GssHelpButton

    Friend WithEvents cmdBarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cmdBarExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cmdBarPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cmdBarUndo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cmdBarRedo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cmdBarReset As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GssSearchBox1 As GssLibrary.Controls.Bar.GssSearchBox
    Friend WithEvents GssLayoutButton1 As GssLibrary.Controls.Bar.GssLayoutButton
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit5 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit6 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit7 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit8 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit9 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit10 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit12 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit11 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit14 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit13 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit15 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit16 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit18 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit17 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit19 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit20 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
End Class
