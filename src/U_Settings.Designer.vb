<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class U_Settings
    Inherits DevExpress.Utils.FlyoutPanel

    'Form overrides dispose to clean up the component list.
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
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(U_Settings))
        Me.RecentItemControl1 = New DevExpress.XtraBars.Ribbon.RecentItemControl()
        Me.pnlDeveloperRecentContainerHookHeader = New DevExpress.XtraBars.Ribbon.RecentControlItemControlContainer()
        Me.lblDevAvailHooksTitle = New DevExpress.XtraEditors.LabelControl()
        Me.pnlLookupRecentControlContainer = New DevExpress.XtraBars.Ribbon.RecentControlItemControlContainer()
        Me.layCtrlLookup = New DevExpress.XtraLayout.LayoutControl()
        Me.tglWindowed = New DevExpress.XtraEditors.ToggleSwitch()
        Me.lblLookupKeepOpenTitle = New DevExpress.XtraEditors.LabelControl()
        Me.tglAttached = New DevExpress.XtraEditors.ToggleSwitch()
        Me.cboLookupDisplayMode = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.layLookupGrpMain = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.layLookupItemDisplayMode = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layLookupItemAttachedView = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layLookupItemKeepOpenTitle = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layLookupItemWindowed = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layLookupItemEmpty = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.pnlAppearanceContainer = New DevExpress.XtraBars.Ribbon.RecentControlItemControlContainer()
        Me.layAppearanceCtrl = New DevExpress.XtraLayout.LayoutControl()
        Me.tglAppearanceCollapseDock = New DevExpress.XtraEditors.ToggleSwitch()
        Me.cboAppearanceTheme = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.layAppearanceGrpMain = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.layAppearanceItemMode = New DevExpress.XtraLayout.LayoutControlItem()
        Me.layAppearanceItemRightColl = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.pnlDeveloperRecentControlContainerDebug = New DevExpress.XtraBars.Ribbon.RecentControlItemControlContainer()
        Me.layDevCtrlDebug = New DevExpress.XtraLayout.LayoutControl()
        Me.layDevGrpMain = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.RecentStackPanel3 = New DevExpress.XtraBars.Ribbon.RecentStackPanel()
        Me.pnlStackTabContainer = New DevExpress.XtraBars.Ribbon.RecentStackPanel()
        Me.tabAppearance = New DevExpress.XtraBars.Ribbon.RecentTabItem()
        Me.pnlAppearance = New DevExpress.XtraBars.Ribbon.RecentStackPanel()
        Me.pnlAppearanceRecentContainer = New DevExpress.XtraBars.Ribbon.RecentControlContainerItem()
        Me.tabLookupSettings = New DevExpress.XtraBars.Ribbon.RecentTabItem()
        Me.pnlLookupSettings = New DevExpress.XtraBars.Ribbon.RecentStackPanel()
        Me.pnlLookupRecentContainer = New DevExpress.XtraBars.Ribbon.RecentControlContainerItem()
        Me.tabDeveloper = New DevExpress.XtraBars.Ribbon.RecentTabItem()
        Me.pnlDeveloper = New DevExpress.XtraBars.Ribbon.RecentStackPanel()
        Me.pnlDeveloperRecentContainerDebug = New DevExpress.XtraBars.Ribbon.RecentControlContainerItem()
        Me.RecentSeparatorItem1 = New DevExpress.XtraBars.Ribbon.RecentSeparatorItem()
        Me.RecentControlContainerItem3 = New DevExpress.XtraBars.Ribbon.RecentControlContainerItem()
        Me.tabHotKeys = New DevExpress.XtraBars.Ribbon.RecentTabItem()
        Me.pnlHotKeys = New DevExpress.XtraBars.Ribbon.RecentStackPanel()
        Me.StyleController1 = New DevExpress.XtraEditors.StyleController(Me.components)
        Me.pnlCloseContainer = New DevExpress.XtraEditors.PanelControl()
        Me.cmdClose = New DevExpress.XtraEditors.SimpleButton()
        Me.pnlMainContainer = New DevExpress.XtraEditors.PanelControl()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GssTranslationProvider1 = New GssLibrary.Translation.GssTranslationProvider(Me.components)
        CType(Me.RecentItemControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RecentItemControl1.SuspendLayout()
        Me.pnlDeveloperRecentContainerHookHeader.SuspendLayout()
        Me.pnlLookupRecentControlContainer.SuspendLayout()
        CType(Me.layCtrlLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.layCtrlLookup.SuspendLayout()
        CType(Me.tglWindowed.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tglAttached.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboLookupDisplayMode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layLookupGrpMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layLookupItemDisplayMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layLookupItemAttachedView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layLookupItemKeepOpenTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layLookupItemWindowed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layLookupItemEmpty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAppearanceContainer.SuspendLayout()
        CType(Me.layAppearanceCtrl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.layAppearanceCtrl.SuspendLayout()
        CType(Me.tglAppearanceCollapseDock.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboAppearanceTheme.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layAppearanceGrpMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layAppearanceItemMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layAppearanceItemRightColl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDeveloperRecentControlContainerDebug.SuspendLayout()
        CType(Me.layDevCtrlDebug, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layDevGrpMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StyleController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlCloseContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCloseContainer.SuspendLayout()
        CType(Me.pnlMainContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMainContainer.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RecentItemControl1
        '
        Me.RecentItemControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RecentItemControl1.Controls.Add(Me.pnlDeveloperRecentContainerHookHeader)
        Me.RecentItemControl1.Controls.Add(Me.pnlLookupRecentControlContainer)
        Me.RecentItemControl1.Controls.Add(Me.pnlAppearanceContainer)
        Me.RecentItemControl1.Controls.Add(Me.pnlDeveloperRecentControlContainerDebug)
        Me.RecentItemControl1.DefaultContentPanel = Me.RecentStackPanel3
        Me.RecentItemControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RecentItemControl1.Location = New System.Drawing.Point(0, 0)
        Me.RecentItemControl1.MainPanel = Me.pnlStackTabContainer
        Me.RecentItemControl1.Name = "RecentItemControl1"
        Me.RecentItemControl1.SelectedTab = Me.tabHotKeys
        Me.RecentItemControl1.Size = New System.Drawing.Size(628, 640)
        Me.RecentItemControl1.SplitterPosition = 250
        Me.RecentItemControl1.TabIndex = 0
        Me.RecentItemControl1.Title = "{ProgramName} Settings"
        '
        'pnlDeveloperRecentContainerHookHeader
        '
        Me.pnlDeveloperRecentContainerHookHeader.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDeveloperRecentContainerHookHeader.Appearance.Options.UseBackColor = True
        Me.pnlDeveloperRecentContainerHookHeader.Controls.Add(Me.lblDevAvailHooksTitle)
        Me.pnlDeveloperRecentContainerHookHeader.Name = "pnlDeveloperRecentContainerHookHeader"
        Me.pnlDeveloperRecentContainerHookHeader.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.pnlDeveloperRecentContainerHookHeader.Size = New System.Drawing.Size(347, 30)
        Me.pnlDeveloperRecentContainerHookHeader.TabIndex = 5
        '
        'lblDevAvailHooksTitle
        '
        Me.lblDevAvailHooksTitle.Appearance.FontSizeDelta = 4
        Me.lblDevAvailHooksTitle.Appearance.Options.UseFont = True
        Me.lblDevAvailHooksTitle.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblDevAvailHooksTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblDevAvailHooksTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblDevAvailHooksTitle.Name = "lblDevAvailHooksTitle"
        Me.lblDevAvailHooksTitle.Size = New System.Drawing.Size(143, 30)
        Me.lblDevAvailHooksTitle.TabIndex = 0
        Me.lblDevAvailHooksTitle.Text = "Available Hooks"
        '
        'pnlLookupRecentControlContainer
        '
        Me.pnlLookupRecentControlContainer.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.pnlLookupRecentControlContainer.Appearance.Options.UseBackColor = True
        Me.pnlLookupRecentControlContainer.Controls.Add(Me.layCtrlLookup)
        Me.pnlLookupRecentControlContainer.Name = "pnlLookupRecentControlContainer"
        Me.pnlLookupRecentControlContainer.Size = New System.Drawing.Size(347, 296)
        Me.pnlLookupRecentControlContainer.TabIndex = 3
        '
        'layCtrlLookup
        '
        Me.layCtrlLookup.Controls.Add(Me.tglWindowed)
        Me.layCtrlLookup.Controls.Add(Me.lblLookupKeepOpenTitle)
        Me.layCtrlLookup.Controls.Add(Me.tglAttached)
        Me.layCtrlLookup.Controls.Add(Me.cboLookupDisplayMode)
        Me.layCtrlLookup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.layCtrlLookup.Location = New System.Drawing.Point(0, 0)
        Me.layCtrlLookup.Name = "layCtrlLookup"
        Me.layCtrlLookup.Root = Me.layLookupGrpMain
        Me.layCtrlLookup.Size = New System.Drawing.Size(347, 296)
        Me.layCtrlLookup.TabIndex = 0
        Me.layCtrlLookup.Text = "LayoutControl1"
        '
        'tglWindowed
        '
        Me.tglWindowed.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", My.DbSettings, "KeepOpenWindowDock", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tglWindowed.EditValue = My.DbSettings.KeepOpenWindowDock
        Me.tglWindowed.Location = New System.Drawing.Point(127, 87)
        Me.tglWindowed.Name = "tglWindowed"
        Me.tglWindowed.Properties.OffText = "Off"
        Me.tglWindowed.Properties.OnText = "On"
        Me.tglWindowed.Size = New System.Drawing.Size(218, 24)
        Me.tglWindowed.StyleController = Me.layCtrlLookup
        Me.tglWindowed.TabIndex = 8
        '
        'lblLookupKeepOpenTitle
        '
        Me.lblLookupKeepOpenTitle.Appearance.FontSizeDelta = 1
        Me.lblLookupKeepOpenTitle.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.lblLookupKeepOpenTitle.Appearance.Options.UseFont = True
        Me.lblLookupKeepOpenTitle.Location = New System.Drawing.Point(12, 36)
        Me.lblLookupKeepOpenTitle.Name = "lblLookupKeepOpenTitle"
        Me.lblLookupKeepOpenTitle.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.lblLookupKeepOpenTitle.Size = New System.Drawing.Size(116, 19)
        Me.lblLookupKeepOpenTitle.StyleController = Me.layCtrlLookup
        Me.lblLookupKeepOpenTitle.TabIndex = 6
        Me.lblLookupKeepOpenTitle.Text = "Keep Open Lookup"
        '
        'tglAttached
        '
        Me.tglAttached.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", My.DbSettings, "KeepOpenAttached", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tglAttached.EditValue = My.DbSettings.KeepOpenAttached
        Me.tglAttached.Location = New System.Drawing.Point(127, 59)
        Me.tglAttached.Name = "tglAttached"
        Me.tglAttached.Properties.OffText = "Off"
        Me.tglAttached.Properties.OnText = "On"
        Me.tglAttached.Size = New System.Drawing.Size(218, 24)
        Me.tglAttached.StyleController = Me.layCtrlLookup
        Me.tglAttached.TabIndex = 5
        '
        'cboLookupDisplayMode
        '
        Me.cboLookupDisplayMode.DataBindings.Add(New System.Windows.Forms.Binding("SelectedIndex", My.DbSettings, "PreferredLookupMode", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.cboLookupDisplayMode.EditValue = My.DbSettings.PreferredLookupMode
        Me.cboLookupDisplayMode.Location = New System.Drawing.Point(127, 12)
        Me.cboLookupDisplayMode.Name = "cboLookupDisplayMode"
        Me.cboLookupDisplayMode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboLookupDisplayMode.Properties.Items.AddRange(New Object() {"Attach to Control", "Dockable Window", "External Window"})
        Me.cboLookupDisplayMode.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cboLookupDisplayMode.Size = New System.Drawing.Size(218, 20)
        Me.cboLookupDisplayMode.StyleController = Me.layCtrlLookup
        Me.cboLookupDisplayMode.TabIndex = 4
        '
        'layLookupGrpMain
        '
        Me.layLookupGrpMain.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.layLookupGrpMain.GroupBordersVisible = False
        Me.layLookupGrpMain.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layLookupItemDisplayMode, Me.layLookupItemAttachedView, Me.layLookupItemKeepOpenTitle, Me.layLookupItemWindowed, Me.layLookupItemEmpty})
        Me.layLookupGrpMain.Name = "layLookupGrpMain"
        Me.layLookupGrpMain.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 0, 10, 10)
        Me.layLookupGrpMain.Size = New System.Drawing.Size(347, 296)
        Me.layLookupGrpMain.TextVisible = False
        '
        'layLookupItemDisplayMode
        '
        Me.layLookupItemDisplayMode.Control = Me.cboLookupDisplayMode
        Me.layLookupItemDisplayMode.Location = New System.Drawing.Point(0, 0)
        Me.layLookupItemDisplayMode.MaxSize = New System.Drawing.Size(0, 24)
        Me.layLookupItemDisplayMode.MinSize = New System.Drawing.Size(269, 24)
        Me.layLookupItemDisplayMode.Name = "layLookupItemDisplayMode"
        Me.layLookupItemDisplayMode.Size = New System.Drawing.Size(337, 24)
        Me.layLookupItemDisplayMode.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layLookupItemDisplayMode.Text = "Preferred Display Mode"
        Me.layLookupItemDisplayMode.TextSize = New System.Drawing.Size(112, 13)
        '
        'layLookupItemAttachedView
        '
        Me.layLookupItemAttachedView.Control = Me.tglAttached
        Me.layLookupItemAttachedView.Location = New System.Drawing.Point(0, 47)
        Me.layLookupItemAttachedView.Name = "layLookupItemAttachedView"
        Me.layLookupItemAttachedView.Size = New System.Drawing.Size(337, 28)
        Me.layLookupItemAttachedView.Text = "Attached View"
        Me.layLookupItemAttachedView.TextSize = New System.Drawing.Size(112, 13)
        '
        'layLookupItemKeepOpenTitle
        '
        Me.layLookupItemKeepOpenTitle.Control = Me.lblLookupKeepOpenTitle
        Me.layLookupItemKeepOpenTitle.Location = New System.Drawing.Point(0, 24)
        Me.layLookupItemKeepOpenTitle.Name = "layLookupItemKeepOpenTitle"
        Me.layLookupItemKeepOpenTitle.Size = New System.Drawing.Size(337, 23)
        Me.layLookupItemKeepOpenTitle.TextSize = New System.Drawing.Size(0, 0)
        Me.layLookupItemKeepOpenTitle.TextVisible = False
        '
        'layLookupItemWindowed
        '
        Me.layLookupItemWindowed.Control = Me.tglWindowed
        Me.layLookupItemWindowed.Location = New System.Drawing.Point(0, 75)
        Me.layLookupItemWindowed.Name = "layLookupItemWindowed"
        Me.layLookupItemWindowed.Size = New System.Drawing.Size(337, 28)
        Me.layLookupItemWindowed.Text = "Window Views"
        Me.layLookupItemWindowed.TextSize = New System.Drawing.Size(112, 13)
        '
        'layLookupItemEmpty
        '
        Me.layLookupItemEmpty.AllowHotTrack = False
        Me.layLookupItemEmpty.Location = New System.Drawing.Point(0, 103)
        Me.layLookupItemEmpty.Name = "layLookupItemEmpty"
        Me.layLookupItemEmpty.Size = New System.Drawing.Size(337, 173)
        Me.layLookupItemEmpty.TextSize = New System.Drawing.Size(0, 0)
        '
        'pnlAppearanceContainer
        '
        Me.pnlAppearanceContainer.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAppearanceContainer.Appearance.Options.UseBackColor = True
        Me.pnlAppearanceContainer.Controls.Add(Me.layAppearanceCtrl)
        Me.pnlAppearanceContainer.Name = "pnlAppearanceContainer"
        Me.pnlAppearanceContainer.Size = New System.Drawing.Size(347, 283)
        Me.pnlAppearanceContainer.TabIndex = 7
        '
        'layAppearanceCtrl
        '
        Me.layAppearanceCtrl.Controls.Add(Me.tglAppearanceCollapseDock)
        Me.layAppearanceCtrl.Controls.Add(Me.cboAppearanceTheme)
        Me.layAppearanceCtrl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.layAppearanceCtrl.Location = New System.Drawing.Point(0, 0)
        Me.layAppearanceCtrl.Name = "layAppearanceCtrl"
        Me.layAppearanceCtrl.Root = Me.layAppearanceGrpMain
        Me.layAppearanceCtrl.Size = New System.Drawing.Size(347, 283)
        Me.layAppearanceCtrl.TabIndex = 0
        Me.layAppearanceCtrl.Text = "layAppearanceCtrl"
        '
        'tglAppearanceCollapseDock
        '
        Me.tglAppearanceCollapseDock.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", My.Settings, "DockCollapsed", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tglAppearanceCollapseDock.EditValue = My.Settings.DockCollapsed
        Me.tglAppearanceCollapseDock.Location = New System.Drawing.Point(162, 36)
        Me.tglAppearanceCollapseDock.Name = "tglAppearanceCollapseDock"
        Me.tglAppearanceCollapseDock.Properties.OffText = "Opened"
        Me.tglAppearanceCollapseDock.Properties.OnText = "Collapsed"
        Me.tglAppearanceCollapseDock.Size = New System.Drawing.Size(183, 24)
        Me.tglAppearanceCollapseDock.StyleController = Me.layAppearanceCtrl
        Me.tglAppearanceCollapseDock.TabIndex = 11
        '
        'cboAppearanceTheme
        '
        Me.cboAppearanceTheme.DataBindings.Add(New System.Windows.Forms.Binding("SelectedIndex", My.Settings, "ThemeMode", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.cboAppearanceTheme.EditValue = My.Settings.ThemeMode
        Me.cboAppearanceTheme.Location = New System.Drawing.Point(162, 12)
        Me.cboAppearanceTheme.Name = "cboAppearanceTheme"
        Me.cboAppearanceTheme.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboAppearanceTheme.Properties.Items.AddRange(New Object() {"Use Menu Theme", "Use Light Theme", "Use Dark Theme"})
        Me.cboAppearanceTheme.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cboAppearanceTheme.Size = New System.Drawing.Size(183, 20)
        Me.cboAppearanceTheme.StyleController = Me.layAppearanceCtrl
        Me.cboAppearanceTheme.TabIndex = 5
        '
        'layAppearanceGrpMain
        '
        Me.layAppearanceGrpMain.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.layAppearanceGrpMain.GroupBordersVisible = False
        Me.layAppearanceGrpMain.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layAppearanceItemMode, Me.layAppearanceItemRightColl, Me.EmptySpaceItem1})
        Me.layAppearanceGrpMain.Name = "layAppearanceGrpMain"
        Me.layAppearanceGrpMain.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 0, 10, 10)
        Me.layAppearanceGrpMain.Size = New System.Drawing.Size(347, 283)
        Me.layAppearanceGrpMain.TextVisible = False
        '
        'layAppearanceItemMode
        '
        Me.layAppearanceItemMode.Control = Me.cboAppearanceTheme
        Me.layAppearanceItemMode.Location = New System.Drawing.Point(0, 0)
        Me.layAppearanceItemMode.Name = "layAppearanceItemMode"
        Me.layAppearanceItemMode.Size = New System.Drawing.Size(337, 24)
        Me.layAppearanceItemMode.Text = "Theme Mode"
        Me.layAppearanceItemMode.TextSize = New System.Drawing.Size(147, 13)
        '
        'layAppearanceItemRightColl
        '
        Me.layAppearanceItemRightColl.Control = Me.tglAppearanceCollapseDock
        Me.layAppearanceItemRightColl.Location = New System.Drawing.Point(0, 24)
        Me.layAppearanceItemRightColl.Name = "layAppearanceItemRightColl"
        Me.layAppearanceItemRightColl.Size = New System.Drawing.Size(337, 28)
        Me.layAppearanceItemRightColl.Text = "Collapse Right Dock by Default"
        Me.layAppearanceItemRightColl.TextSize = New System.Drawing.Size(147, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 52)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(337, 211)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'pnlDeveloperRecentControlContainerDebug
        '
        Me.pnlDeveloperRecentControlContainerDebug.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDeveloperRecentControlContainerDebug.Appearance.Options.UseBackColor = True
        Me.pnlDeveloperRecentControlContainerDebug.Controls.Add(Me.layDevCtrlDebug)
        Me.pnlDeveloperRecentControlContainerDebug.Name = "pnlDeveloperRecentControlContainerDebug"
        Me.pnlDeveloperRecentControlContainerDebug.Size = New System.Drawing.Size(347, 24)
        Me.pnlDeveloperRecentControlContainerDebug.TabIndex = 8
        '
        'layDevCtrlDebug
        '
        Me.layDevCtrlDebug.Dock = System.Windows.Forms.DockStyle.Fill
        Me.layDevCtrlDebug.Location = New System.Drawing.Point(0, 0)
        Me.layDevCtrlDebug.Name = "layDevCtrlDebug"
        Me.layDevCtrlDebug.Root = Me.layDevGrpMain
        Me.layDevCtrlDebug.Size = New System.Drawing.Size(347, 24)
        Me.layDevCtrlDebug.TabIndex = 0
        Me.layDevCtrlDebug.Text = "layDevCtrl"
        '
        'layDevGrpMain
        '
        Me.layDevGrpMain.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.layDevGrpMain.GroupBordersVisible = False
        Me.layDevGrpMain.Name = "layDevGrpMain"
        Me.layDevGrpMain.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 0, 0, 0)
        Me.layDevGrpMain.Size = New System.Drawing.Size(347, 24)
        Me.layDevGrpMain.TextVisible = False
        '
        'RecentStackPanel3
        '
        Me.RecentStackPanel3.Name = "RecentStackPanel3"
        '
        'pnlStackTabContainer
        '
        Me.pnlStackTabContainer.Items.AddRange(New DevExpress.XtraBars.Ribbon.RecentItemBase() {Me.tabAppearance, Me.tabLookupSettings, Me.tabDeveloper, Me.tabHotKeys})
        Me.pnlStackTabContainer.Name = "pnlStackTabContainer"
        Me.pnlStackTabContainer.SelectedItem = Me.tabHotKeys
        '
        'tabAppearance
        '
        Me.tabAppearance.Caption = "Appearance"
        Me.tabAppearance.Name = "tabAppearance"
        Me.tabAppearance.TabPanel = Me.pnlAppearance
        Me.GssTranslationProvider1.GetTranslations(Me.tabAppearance).Add(CType(resources.GetObject("tabAppearance"), GssLibrary.Translation.GssTranslationObject))
        '
        'pnlAppearance
        '
        Me.pnlAppearance.Caption = "Appearance"
        Me.pnlAppearance.Items.AddRange(New DevExpress.XtraBars.Ribbon.RecentItemBase() {Me.pnlAppearanceRecentContainer})
        Me.pnlAppearance.Name = "pnlAppearance"
        Me.pnlAppearance.PanelPadding = New System.Windows.Forms.Padding(20, 20, 0, 20)
        '
        'pnlAppearanceRecentContainer
        '
        Me.pnlAppearanceRecentContainer.ClientHeight = 283
        Me.pnlAppearanceRecentContainer.ControlContainer = Me.pnlAppearanceContainer
        Me.pnlAppearanceRecentContainer.Name = "pnlAppearanceRecentContainer"
        '
        'tabLookupSettings
        '
        Me.tabLookupSettings.Caption = "Lookup Settings"
        Me.tabLookupSettings.Name = "tabLookupSettings"
        Me.tabLookupSettings.TabPanel = Me.pnlLookupSettings
        Me.GssTranslationProvider1.GetTranslations(Me.tabLookupSettings).Add(CType(resources.GetObject("tabLookupSettings"), GssLibrary.Translation.GssTranslationObject))
        '
        'pnlLookupSettings
        '
        Me.pnlLookupSettings.Caption = "Lookup Settings"
        Me.pnlLookupSettings.Items.AddRange(New DevExpress.XtraBars.Ribbon.RecentItemBase() {Me.pnlLookupRecentContainer})
        Me.pnlLookupSettings.Name = "pnlLookupSettings"
        Me.pnlLookupSettings.PanelPadding = New System.Windows.Forms.Padding(20, 20, 0, 20)
        '
        'pnlLookupRecentContainer
        '
        Me.pnlLookupRecentContainer.ClientHeight = 296
        Me.pnlLookupRecentContainer.ControlContainer = Me.pnlLookupRecentControlContainer
        Me.pnlLookupRecentContainer.Name = "pnlLookupRecentContainer"
        '
        'tabDeveloper
        '
        Me.tabDeveloper.Caption = "Developer"
        Me.tabDeveloper.Name = "tabDeveloper"
        Me.tabDeveloper.TabPanel = Me.pnlDeveloper
        Me.GssTranslationProvider1.GetTranslations(Me.tabDeveloper).Add(CType(resources.GetObject("tabDeveloper"), GssLibrary.Translation.GssTranslationObject))
        '
        'pnlDeveloper
        '
        Me.pnlDeveloper.Caption = "Developer"
        Me.pnlDeveloper.Items.AddRange(New DevExpress.XtraBars.Ribbon.RecentItemBase() {Me.pnlDeveloperRecentContainerDebug, Me.RecentSeparatorItem1, Me.RecentControlContainerItem3})
        Me.pnlDeveloper.Name = "pnlDeveloper"
        Me.pnlDeveloper.PanelPadding = New System.Windows.Forms.Padding(20, 20, 0, 20)
        '
        'pnlDeveloperRecentContainerDebug
        '
        Me.pnlDeveloperRecentContainerDebug.ClientHeight = 24
        Me.pnlDeveloperRecentContainerDebug.ControlContainer = Me.pnlDeveloperRecentControlContainerDebug
        Me.pnlDeveloperRecentContainerDebug.Name = "pnlDeveloperRecentContainerDebug"
        '
        'RecentSeparatorItem1
        '
        Me.RecentSeparatorItem1.Name = "RecentSeparatorItem1"
        '
        'RecentControlContainerItem3
        '
        Me.RecentControlContainerItem3.ClientHeight = 30
        Me.RecentControlContainerItem3.ControlContainer = Me.pnlDeveloperRecentContainerHookHeader
        Me.RecentControlContainerItem3.Name = "RecentControlContainerItem3"
        '
        'tabHotKeys
        '
        Me.tabHotKeys.Caption = "HotKeys"
        Me.tabHotKeys.Name = "tabHotKeys"
        Me.tabHotKeys.TabPanel = Me.pnlHotKeys
        Me.GssTranslationProvider1.GetTranslations(Me.tabHotKeys).Add(CType(resources.GetObject("tabHotKeys"), GssLibrary.Translation.GssTranslationObject))
        '
        'pnlHotKeys
        '
        Me.pnlHotKeys.Caption = "HotKeys"
        Me.pnlHotKeys.Name = "pnlHotKeys"
        '
        'StyleController1
        '
        Me.StyleController1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        '
        'pnlCloseContainer
        '
        Me.pnlCloseContainer.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlCloseContainer.Controls.Add(Me.cmdClose)
        Me.pnlCloseContainer.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCloseContainer.Location = New System.Drawing.Point(628, 0)
        Me.pnlCloseContainer.Name = "pnlCloseContainer"
        Me.pnlCloseContainer.Padding = New System.Windows.Forms.Padding(0, 24, 0, 0)
        Me.pnlCloseContainer.Size = New System.Drawing.Size(32, 640)
        Me.pnlCloseContainer.TabIndex = 2
        '
        'cmdClose
        '
        Me.cmdClose.AllowFocus = False
        Me.cmdClose.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.cmdClose.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmdClose.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmdClose.ImageOptions.SvgImageSize = New System.Drawing.Size(28, 28)
        Me.cmdClose.Location = New System.Drawing.Point(0, 24)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmdClose.Size = New System.Drawing.Size(32, 32)
        Me.cmdClose.TabIndex = 0
        '
        'pnlMainContainer
        '
        Me.pnlMainContainer.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlMainContainer.Controls.Add(Me.RecentItemControl1)
        Me.pnlMainContainer.Controls.Add(Me.pnlCloseContainer)
        Me.pnlMainContainer.Location = New System.Drawing.Point(170, 0)
        Me.pnlMainContainer.Name = "pnlMainContainer"
        Me.pnlMainContainer.Size = New System.Drawing.Size(660, 640)
        Me.pnlMainContainer.TabIndex = 3
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.pnlMainContainer)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(1000, 640)
        Me.LayoutControl1.TabIndex = 4
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(1000, 640)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.pnlMainContainer
        Me.LayoutControlItem1.ControlAlignment = System.Drawing.ContentAlignment.TopCenter
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(660, 0)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(650, 1)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(1000, 640)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'U_Settings
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "U_Settings"
        Me.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Manual
        Me.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.None
        Me.Options.CloseOnOuterClick = True
        Me.OptionsBeakPanel.BackColor = System.Drawing.SystemColors.Control
        Me.Size = New System.Drawing.Size(1000, 640)
        CType(Me.RecentItemControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RecentItemControl1.ResumeLayout(False)
        Me.pnlDeveloperRecentContainerHookHeader.ResumeLayout(False)
        Me.pnlLookupRecentControlContainer.ResumeLayout(False)
        CType(Me.layCtrlLookup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.layCtrlLookup.ResumeLayout(False)
        CType(Me.tglWindowed.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tglAttached.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboLookupDisplayMode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layLookupGrpMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layLookupItemDisplayMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layLookupItemAttachedView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layLookupItemKeepOpenTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layLookupItemWindowed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layLookupItemEmpty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAppearanceContainer.ResumeLayout(False)
        CType(Me.layAppearanceCtrl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.layAppearanceCtrl.ResumeLayout(False)
        CType(Me.tglAppearanceCollapseDock.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboAppearanceTheme.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layAppearanceGrpMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layAppearanceItemMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layAppearanceItemRightColl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDeveloperRecentControlContainerDebug.ResumeLayout(False)
        CType(Me.layDevCtrlDebug, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layDevGrpMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StyleController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlCloseContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCloseContainer.ResumeLayout(False)
        CType(Me.pnlMainContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMainContainer.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RecentItemControl1 As DevExpress.XtraBars.Ribbon.RecentItemControl
    Friend WithEvents pnlStackTabContainer As DevExpress.XtraBars.Ribbon.RecentStackPanel
    Friend WithEvents layCtrlLookup As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents tglWindowed As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents lblLookupKeepOpenTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tglAttached As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents cboLookupDisplayMode As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents layLookupGrpMain As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents layLookupItemDisplayMode As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents layLookupItemAttachedView As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents layLookupItemKeepOpenTitle As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents layLookupItemWindowed As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents tabLookupSettings As DevExpress.XtraBars.Ribbon.RecentTabItem
    Friend WithEvents pnlLookupSettings As DevExpress.XtraBars.Ribbon.RecentStackPanel
    Friend WithEvents tabAppearance As DevExpress.XtraBars.Ribbon.RecentTabItem
    Friend WithEvents pnlAppearance As DevExpress.XtraBars.Ribbon.RecentStackPanel
    Friend WithEvents pnlLookupRecentControlContainer As DevExpress.XtraBars.Ribbon.RecentControlItemControlContainer
    Friend WithEvents pnlLookupRecentContainer As DevExpress.XtraBars.Ribbon.RecentControlContainerItem
    Friend WithEvents StyleController1 As DevExpress.XtraEditors.StyleController
    Friend WithEvents pnlDeveloperRecentContainerHookHeader As DevExpress.XtraBars.Ribbon.RecentControlItemControlContainer
    Friend WithEvents lblDevAvailHooksTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabDeveloper As DevExpress.XtraBars.Ribbon.RecentTabItem
    Friend WithEvents pnlDeveloper As DevExpress.XtraBars.Ribbon.RecentStackPanel
    Friend WithEvents RecentSeparatorItem1 As DevExpress.XtraBars.Ribbon.RecentSeparatorItem
    Friend WithEvents RecentControlContainerItem3 As DevExpress.XtraBars.Ribbon.RecentControlContainerItem
    Friend WithEvents layLookupItemEmpty As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents pnlAppearanceContainer As DevExpress.XtraBars.Ribbon.RecentControlItemControlContainer
    Friend WithEvents pnlAppearanceRecentContainer As DevExpress.XtraBars.Ribbon.RecentControlContainerItem
    Friend WithEvents layAppearanceCtrl As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents tglAppearanceCollapseDock As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents cboAppearanceTheme As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents layAppearanceGrpMain As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents layAppearanceItemMode As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents layAppearanceItemRightColl As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents pnlDeveloperRecentControlContainerDebug As DevExpress.XtraBars.Ribbon.RecentControlItemControlContainer
    Friend WithEvents layDevCtrlDebug As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents layDevGrpMain As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents pnlDeveloperRecentContainerDebug As DevExpress.XtraBars.Ribbon.RecentControlContainerItem
    Friend WithEvents RecentStackPanel3 As DevExpress.XtraBars.Ribbon.RecentStackPanel
    Friend WithEvents pnlCloseContainer As DevExpress.XtraEditors.PanelControl
    Friend WithEvents cmdClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents pnlMainContainer As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents tabHotKeys As DevExpress.XtraBars.Ribbon.RecentTabItem
    Friend WithEvents pnlHotKeys As DevExpress.XtraBars.Ribbon.RecentStackPanel
    Friend WithEvents GssTranslationProvider1 As GssLibrary.Translation.GssTranslationProvider
End Class
