Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class U_LeftDock
    Inherits GssLibrary.Controls.Editors.GssAccordionControl

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim AccordionContextButton1 As DevExpress.XtraBars.Navigation.AccordionContextButton = New DevExpress.XtraBars.Navigation.AccordionContextButton()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(U_LeftDock))
        Dim AccordionContextButton2 As DevExpress.XtraBars.Navigation.AccordionContextButton = New DevExpress.XtraBars.Navigation.AccordionContextButton()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim AccordionContextButton3 As DevExpress.XtraBars.Navigation.AccordionContextButton = New DevExpress.XtraBars.Navigation.AccordionContextButton()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.accGrpStandardViews = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accItemStdDesigner1 = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accGrpCustomViews = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accGrpCustomSearchModes = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accGrpNavigation = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accItemNavByPart = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accItemNavByPL = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accItemNavBySortCode = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accGrpViews = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.mnuRightClick = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.cmdBarDeleteCustomView = New DevExpress.XtraBars.BarButtonItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.accGrpSearchModes = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.GssTranslationProvider1 = New GssLibrary.Translation.GssTranslationProvider(Me.components)
        CType(Me.mnuRightClick, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'accGrpStandardViews
        '
        Me.accGrpStandardViews.BeginsGroup = False
        AccordionContextButton1.AlignmentOptions.Panel = DevExpress.Utils.ContextItemPanel.OppositeCenter
        AccordionContextButton1.AlignmentOptions.Position = DevExpress.Utils.ContextItemPosition.Far
        AccordionContextButton1.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        AccordionContextButton1.Id = New System.Guid("2c83739f-be6b-4d61-a721-ab6647a185c6")
        AccordionContextButton1.ImageOptionsCollection.ItemNormal.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.CurrentSkin
        AccordionContextButton1.ImageOptionsCollection.ItemNormal.SvgImageSize = New System.Drawing.Size(16, 16)
        AccordionContextButton1.Name = "accBtnSaveStandard"
        ToolTipItem1.Text = "Export Settings for a Standard View"
        SuperToolTip1.Items.Add(ToolTipItem1)
        AccordionContextButton1.SuperTip = SuperToolTip1
        AccordionContextButton1.Visibility = DevExpress.Utils.ContextItemVisibility.Hidden
        Me.accGrpStandardViews.ContextButtons.Add(AccordionContextButton1)
        Me.accGrpStandardViews.Expanded = True
        Me.accGrpStandardViews.GroupID = -1
        Me.accGrpStandardViews.Name = "accGrpStandardViews"
        Me.accGrpStandardViews.SvgImage = Nothing
        Me.accGrpStandardViews.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accGrpStandardViews.Text = "Views"
        Me.GssTranslationProvider1.GetTranslations(Me.accGrpStandardViews).Add(CType(resources.GetObject("accGrpStandardViews"), GssLibrary.Translation.GssTranslationObject))
        '
        'accItemStdDesigner1
        '
        Me.accItemStdDesigner1.BeginsGroup = False
        Me.accItemStdDesigner1.Expanded = True
        Me.accItemStdDesigner1.GroupID = -1
        Me.accItemStdDesigner1.Name = "accItemStdDesigner1"
        Me.accItemStdDesigner1.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.accItemStdDesigner1.SvgImage = Nothing
        Me.accItemStdDesigner1.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accItemStdDesigner1.Text = "Example Designer Added (RG)"
        '
        'accGrpCustomViews
        '
        Me.accGrpCustomViews.BeginsGroup = False
        AccordionContextButton2.AlignmentOptions.Panel = DevExpress.Utils.ContextItemPanel.OppositeCenter
        AccordionContextButton2.AlignmentOptions.Position = DevExpress.Utils.ContextItemPosition.Far
        AccordionContextButton2.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        AccordionContextButton2.Id = New System.Guid("0cced58f-903e-4115-9694-f4e48dec417f")
        AccordionContextButton2.ImageOptionsCollection.ItemNormal.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.CurrentSkin
        AccordionContextButton2.ImageOptionsCollection.ItemNormal.SvgImageSize = New System.Drawing.Size(16, 16)
        AccordionContextButton2.Name = "accBtnSaveCustom"
        ToolTipItem2.Text = "Save Custom View"
        SuperToolTip2.Items.Add(ToolTipItem2)
        AccordionContextButton2.SuperTip = SuperToolTip2
        AccordionContextButton2.Visibility = DevExpress.Utils.ContextItemVisibility.Visible
        Me.accGrpCustomViews.ContextButtons.Add(AccordionContextButton2)
        Me.accGrpCustomViews.Expanded = True
        Me.accGrpCustomViews.GroupID = -1
        Me.accGrpCustomViews.Name = "accGrpCustomViews"
        Me.accGrpCustomViews.SvgImage = Nothing
        Me.accGrpCustomViews.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accGrpCustomViews.Text = "Custom Views"
        Me.GssTranslationProvider1.GetTranslations(Me.accGrpCustomViews).Add(CType(resources.GetObject("accGrpCustomViews"), GssLibrary.Translation.GssTranslationObject))
        '
        'accGrpCustomSearchModes
        '
        Me.accGrpCustomSearchModes.BeginsGroup = False
        AccordionContextButton3.AlignmentOptions.Panel = DevExpress.Utils.ContextItemPanel.OppositeCenter
        AccordionContextButton3.AlignmentOptions.Position = DevExpress.Utils.ContextItemPosition.Far
        AccordionContextButton3.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        AccordionContextButton3.Id = New System.Guid("0cced58f-903e-4115-9694-f4e48dec417f")
        AccordionContextButton3.ImageOptionsCollection.ItemNormal.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.CurrentSkin
        AccordionContextButton3.ImageOptionsCollection.ItemNormal.SvgImageSize = New System.Drawing.Size(16, 16)
        AccordionContextButton3.Name = "accBtnSaveCustomSearchMode"
        ToolTipItem3.Text = "Save Custom Search Mode"
        SuperToolTip3.Items.Add(ToolTipItem3)
        AccordionContextButton3.SuperTip = SuperToolTip3
        AccordionContextButton3.Visibility = DevExpress.Utils.ContextItemVisibility.Visible
        Me.accGrpCustomSearchModes.ContextButtons.Add(AccordionContextButton3)
        Me.accGrpCustomSearchModes.Expanded = True
        Me.accGrpCustomSearchModes.GroupID = -1
        Me.accGrpCustomSearchModes.Name = "accGrpCustomSearchModes"
        Me.accGrpCustomSearchModes.SvgImage = Nothing
        Me.accGrpCustomSearchModes.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accGrpCustomSearchModes.Text = "Custom Search Modes"
        Me.GssTranslationProvider1.GetTranslations(Me.accGrpCustomSearchModes).Add(CType(resources.GetObject("accGrpCustomSearchModes"), GssLibrary.Translation.GssTranslationObject))
        '
        'accGrpNavigation
        '
        Me.accGrpNavigation.BeginsGroup = False
        Me.accGrpNavigation.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.accItemNavByPart, Me.accItemNavByPL, Me.accItemNavBySortCode})
        Me.accGrpNavigation.Expanded = True
        Me.accGrpNavigation.GroupID = -1
        Me.accGrpNavigation.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.accGrpNavigation.ImageOptions.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.CurrentSkin
        Me.accGrpNavigation.Name = "accGrpNavigation"
        Me.accGrpNavigation.SvgImage = Nothing
        Me.accGrpNavigation.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accGrpNavigation.Text = "Navigation"
        Me.GssTranslationProvider1.GetTranslations(Me.accGrpNavigation).Add(CType(resources.GetObject("accGrpNavigation"), GssLibrary.Translation.GssTranslationObject))
        '
        'accItemNavByPart
        '
        Me.accItemNavByPart.Appearance.Normal.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.accItemNavByPart.Appearance.Normal.Options.UseFont = True
        Me.accItemNavByPart.BeginsGroup = False
        Me.accItemNavByPart.Expanded = True
        Me.accItemNavByPart.GroupID = -1
        Me.accItemNavByPart.Name = "accItemNavByPart"
        Me.accItemNavByPart.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.accItemNavByPart.SvgImage = Nothing
        Me.accItemNavByPart.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accItemNavByPart.Text = "By Part"
        Me.GssTranslationProvider1.GetTranslations(Me.accItemNavByPart).Add(CType(resources.GetObject("accItemNavByPart"), GssLibrary.Translation.GssTranslationObject))
        '
        'accItemNavByPL
        '
        Me.accItemNavByPL.BeginsGroup = False
        Me.accItemNavByPL.Expanded = True
        Me.accItemNavByPL.GroupID = -1
        Me.accItemNavByPL.Name = "accItemNavByPL"
        Me.accItemNavByPL.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.accItemNavByPL.SvgImage = Nothing
        Me.accItemNavByPL.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accItemNavByPL.Text = "By Product Line"
        Me.GssTranslationProvider1.GetTranslations(Me.accItemNavByPL).Add(CType(resources.GetObject("accItemNavByPL"), GssLibrary.Translation.GssTranslationObject))
        '
        'accItemNavBySortCode
        '
        Me.accItemNavBySortCode.BeginsGroup = False
        Me.accItemNavBySortCode.Expanded = True
        Me.accItemNavBySortCode.GroupID = -1
        Me.accItemNavBySortCode.Name = "accItemNavBySortCode"
        Me.accItemNavBySortCode.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.accItemNavBySortCode.SvgImage = Nothing
        Me.accItemNavBySortCode.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accItemNavBySortCode.Text = "By Sort Code"
        Me.GssTranslationProvider1.GetTranslations(Me.accItemNavBySortCode).Add(CType(resources.GetObject("accItemNavBySortCode"), GssLibrary.Translation.GssTranslationObject))
        '
        'accGrpViews
        '
        Me.accGrpViews.BeginsGroup = False
        Me.accGrpViews.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.accGrpStandardViews, Me.accGrpCustomViews})
        Me.accGrpViews.Expanded = True
        Me.accGrpViews.GroupID = -1
        Me.accGrpViews.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.accGrpViews.ImageOptions.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.CurrentSkin
        Me.accGrpViews.Name = "accGrpViews"
        Me.accGrpViews.SvgImage = Nothing
        Me.accGrpViews.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accGrpViews.Text = "View Modes"
        Me.GssTranslationProvider1.GetTranslations(Me.accGrpViews).Add(CType(resources.GetObject("accGrpViews"), GssLibrary.Translation.GssTranslationObject))
        '
        'mnuRightClick
        '
        Me.mnuRightClick.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.cmdBarDeleteCustomView)})
        Me.mnuRightClick.Manager = Me.BarManager1
        Me.mnuRightClick.Name = "mnuRightClick"
        '
        'cmdBarDeleteCustomView
        '
        Me.cmdBarDeleteCustomView.Caption = "Delete Custom View"
        Me.cmdBarDeleteCustomView.Id = 0
        Me.cmdBarDeleteCustomView.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmdBarDeleteCustomView.ImageOptions.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.CurrentSkin
        Me.cmdBarDeleteCustomView.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmdBarDeleteCustomView.Name = "cmdBarDeleteCustomView"
        '
        'BarManager1
        '
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.cmdBarDeleteCustomView})
        '
        'accGrpSearchModes
        '
        Me.accGrpSearchModes.BeginsGroup = False
        Me.accGrpSearchModes.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.accGrpCustomSearchModes})
        Me.accGrpSearchModes.Expanded = True
        Me.accGrpSearchModes.GroupID = -1
        Me.accGrpSearchModes.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.accGrpSearchModes.ImageOptions.SvgImage = CType(resources.GetObject("accGrpSearchModes.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.accGrpSearchModes.ImageOptions.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.CurrentSkin
        Me.accGrpSearchModes.Name = "accGrpSearchModes"
        Me.accGrpSearchModes.SvgImage = CType(resources.GetObject("accGrpSearchModes.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.accGrpSearchModes.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accGrpSearchModes.Text = "Search Modes"
        Me.GssTranslationProvider1.GetTranslations(Me.accGrpSearchModes).Add(CType(resources.GetObject("accGrpSearchModes"), GssLibrary.Translation.GssTranslationObject))
        '
        'U_LeftDock
        '
        Me.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.accGrpNavigation, Me.accGrpViews, Me.accGrpSearchModes})
        Me.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        CType(Me.mnuRightClick, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents accGrpStandardViews As GssLibrary.Controls.Editors.GssAccordionControlElement
    Friend WithEvents accGrpCustomViews As GssLibrary.Controls.Editors.GssAccordionControlElement
    Friend WithEvents accGrpCustomSearchModes As GssLibrary.Controls.Editors.GssAccordionControlElement
    Friend WithEvents accGrpNavigation As GssLibrary.Controls.Editors.GssAccordionControlElement
    Friend WithEvents accGrpViews As GssLibrary.Controls.Editors.GssAccordionControlElement
    Friend WithEvents accItemStdDesigner1 As GssLibrary.Controls.Editors.GssAccordionControlElement
    Friend WithEvents accItemNavByPart As GssLibrary.Controls.Editors.GssAccordionControlElement
    Friend WithEvents accItemNavByPL As GssLibrary.Controls.Editors.GssAccordionControlElement
    Friend WithEvents accItemNavBySortCode As GssLibrary.Controls.Editors.GssAccordionControlElement
    Friend WithEvents mnuRightClick As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents cmdBarDeleteCustomView As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents accGrpSearchModes As GssLibrary.Controls.Editors.GssAccordionControlElement
    Friend WithEvents GssTranslationProvider1 As GssLibrary.Translation.GssTranslationProvider
End Class
End Namespace
