Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormExportStandardView
    Inherits DevExpress.XtraEditors.XtraForm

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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormExportStandardView))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.tglIncludeViewOptions = New DevExpress.XtraEditors.ToggleSwitch()
        Me.cmdExportViewXML = New DevExpress.XtraEditors.SimpleButton()
        Me.txtViewXML = New DevExpress.XtraEditors.MemoEdit()
        Me.cmdExportXML = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtViewID = New DevExpress.XtraEditors.TextEdit()
        Me.txtViewCaption = New DevExpress.XtraEditors.TextEdit()
        Me.tglIncludeRange = New DevExpress.XtraEditors.ToggleSwitch()
        Me.txtGridXML = New DevExpress.XtraEditors.MemoEdit()
        Me.txtVBCode = New DevExpress.XtraEditors.MemoEdit()
        Me.cmdCopyVbCode = New DevExpress.XtraEditors.SimpleButton()
        Me.lblViewOptionsTitle = New DevExpress.XtraEditors.LabelControl()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.txtRangeXML = New DevExpress.XtraEditors.MemoEdit()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.cmdExportRangeXML = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.tglIncludeViewOptions.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtViewXML.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtViewID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtViewCaption.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tglIncludeRange.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGridXML.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVBCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRangeXML.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.cmdExportRangeXML)
        Me.LayoutControl1.Controls.Add(Me.LabelControl5)
        Me.LayoutControl1.Controls.Add(Me.txtRangeXML)
        Me.LayoutControl1.Controls.Add(Me.tglIncludeViewOptions)
        Me.LayoutControl1.Controls.Add(Me.cmdExportViewXML)
        Me.LayoutControl1.Controls.Add(Me.txtViewXML)
        Me.LayoutControl1.Controls.Add(Me.cmdExportXML)
        Me.LayoutControl1.Controls.Add(Me.LabelControl4)
        Me.LayoutControl1.Controls.Add(Me.LabelControl3)
        Me.LayoutControl1.Controls.Add(Me.LabelControl2)
        Me.LayoutControl1.Controls.Add(Me.LabelControl1)
        Me.LayoutControl1.Controls.Add(Me.txtViewID)
        Me.LayoutControl1.Controls.Add(Me.txtViewCaption)
        Me.LayoutControl1.Controls.Add(Me.tglIncludeRange)
        Me.LayoutControl1.Controls.Add(Me.txtGridXML)
        Me.LayoutControl1.Controls.Add(Me.txtVBCode)
        Me.LayoutControl1.Controls.Add(Me.cmdCopyVbCode)
        Me.LayoutControl1.Controls.Add(Me.lblViewOptionsTitle)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(2473, 554, 812, 500)
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(1133, 882)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'tglIncludeViewOptions
        '
        Me.tglIncludeViewOptions.Location = New System.Drawing.Point(702, 64)
        Me.tglIncludeViewOptions.Name = "tglIncludeViewOptions"
        Me.tglIncludeViewOptions.Properties.OffText = "Off"
        Me.tglIncludeViewOptions.Properties.OnText = "On"
        Me.tglIncludeViewOptions.Size = New System.Drawing.Size(419, 22)
        Me.tglIncludeViewOptions.StyleController = Me.LayoutControl1
        Me.tglIncludeViewOptions.TabIndex = 16
        '
        'cmdExportViewXML
        '
        Me.cmdExportViewXML.AutoWidthInLayoutControl = True
        Me.cmdExportViewXML.Enabled = False
        Me.cmdExportViewXML.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmdExportViewXML.ImageOptions.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.Full
        Me.cmdExportViewXML.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmdExportViewXML.Location = New System.Drawing.Point(1026, 723)
        Me.cmdExportViewXML.Name = "cmdExportViewXML"
        Me.cmdExportViewXML.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.cmdExportViewXML.Size = New System.Drawing.Size(95, 27)
        Me.cmdExportViewXML.StyleController = Me.LayoutControl1
        Me.cmdExportViewXML.TabIndex = 15
        Me.cmdExportViewXML.Text = "Export as a File"
        '
        'txtViewXML
        '
        Me.txtViewXML.Enabled = False
        Me.txtViewXML.Location = New System.Drawing.Point(12, 758)
        Me.txtViewXML.Name = "txtViewXML"
        Me.txtViewXML.Size = New System.Drawing.Size(1109, 112)
        Me.txtViewXML.StyleController = Me.LayoutControl1
        Me.txtViewXML.TabIndex = 14
        '
        'cmdExportXML
        '
        Me.cmdExportXML.AutoWidthInLayoutControl = True
        Me.cmdExportXML.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmdExportXML.ImageOptions.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.Full
        Me.cmdExportXML.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmdExportXML.Location = New System.Drawing.Point(1026, 403)
        Me.cmdExportXML.Name = "cmdExportXML"
        Me.cmdExportXML.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.cmdExportXML.Size = New System.Drawing.Size(95, 27)
        Me.cmdExportXML.StyleController = Me.LayoutControl1
        Me.cmdExportXML.TabIndex = 13
        Me.cmdExportXML.Text = "Export as a File"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.FontSizeDelta = 3
        Me.LabelControl4.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Location = New System.Drawing.Point(12, 377)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(165, 22)
        Me.LabelControl4.StyleController = Me.LayoutControl1
        Me.LabelControl4.TabIndex = 12
        Me.LabelControl4.Text = "Project Resources"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(12, 403)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Padding = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.LabelControl3.Size = New System.Drawing.Size(450, 31)
        Me.LabelControl3.StyleController = Me.LayoutControl1
        Me.LabelControl3.TabIndex = 11
        Me.LabelControl3.Text = "Serialized Grid XML. Save this as an XML file, and add it as a project resource."
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.FontSizeDelta = 3
        Me.LabelControl2.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(12, 108)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(74, 22)
        Me.LabelControl2.StyleController = Me.LayoutControl1
        Me.LabelControl2.TabIndex = 10
        Me.LabelControl2.Text = "VB Code"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(12, 134)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(748, 16)
        Me.LabelControl1.StyleController = Me.LayoutControl1
        Me.LabelControl1.TabIndex = 9
        Me.LabelControl1.Text = "Copy and paste this code into the LoadViews function in ViewManager.vb. You may n" &
    "eed to customize them based on your project."
        '
        'txtViewID
        '
        Me.txtViewID.Location = New System.Drawing.Point(146, 38)
        Me.txtViewID.Name = "txtViewID"
        Me.txtViewID.Size = New System.Drawing.Size(975, 22)
        Me.txtViewID.StyleController = Me.LayoutControl1
        Me.txtViewID.TabIndex = 8
        '
        'txtViewCaption
        '
        Me.txtViewCaption.Location = New System.Drawing.Point(146, 12)
        Me.txtViewCaption.Name = "txtViewCaption"
        Me.txtViewCaption.Size = New System.Drawing.Size(975, 22)
        Me.txtViewCaption.StyleController = Me.LayoutControl1
        Me.txtViewCaption.TabIndex = 7
        '
        'tglIncludeRange
        '
        Me.tglIncludeRange.Location = New System.Drawing.Point(146, 64)
        Me.tglIncludeRange.Name = "tglIncludeRange"
        Me.tglIncludeRange.Properties.OffText = "Off"
        Me.tglIncludeRange.Properties.OnText = "On"
        Me.tglIncludeRange.Size = New System.Drawing.Size(418, 22)
        Me.tglIncludeRange.StyleController = Me.LayoutControl1
        Me.tglIncludeRange.TabIndex = 6
        '
        'txtGridXML
        '
        Me.txtGridXML.Location = New System.Drawing.Point(12, 438)
        Me.txtGridXML.Name = "txtGridXML"
        Me.txtGridXML.Size = New System.Drawing.Size(1109, 134)
        Me.txtGridXML.StyleController = Me.LayoutControl1
        Me.txtGridXML.TabIndex = 5
        '
        'txtVBCode
        '
        Me.txtVBCode.Location = New System.Drawing.Point(12, 165)
        Me.txtVBCode.MinimumSize = New System.Drawing.Size(0, 200)
        Me.txtVBCode.Name = "txtVBCode"
        Me.txtVBCode.Size = New System.Drawing.Size(1109, 200)
        Me.txtVBCode.StyleController = Me.LayoutControl1
        Me.txtVBCode.TabIndex = 4
        '
        'cmdCopyVbCode
        '
        Me.cmdCopyVbCode.AutoWidthInLayoutControl = True
        Me.cmdCopyVbCode.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmdCopyVbCode.ImageOptions.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.Full
        Me.cmdCopyVbCode.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmdCopyVbCode.Location = New System.Drawing.Point(1013, 134)
        Me.cmdCopyVbCode.Name = "cmdCopyVbCode"
        Me.cmdCopyVbCode.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.cmdCopyVbCode.Size = New System.Drawing.Size(108, 27)
        Me.cmdCopyVbCode.StyleController = Me.LayoutControl1
        Me.cmdCopyVbCode.TabIndex = 13
        Me.cmdCopyVbCode.Text = "Copy to Clipboard"
        '
        'lblViewOptionsTitle
        '
        Me.lblViewOptionsTitle.Location = New System.Drawing.Point(12, 723)
        Me.lblViewOptionsTitle.Name = "lblViewOptionsTitle"
        Me.lblViewOptionsTitle.Padding = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.lblViewOptionsTitle.Size = New System.Drawing.Size(502, 31)
        Me.lblViewOptionsTitle.StyleController = Me.LayoutControl1
        Me.lblViewOptionsTitle.TabIndex = 11
        Me.lblViewOptionsTitle.Text = "Serialized View Options XML. Save this as an XML file, and add it as a project res" &
    "ource."
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItem9, Me.LayoutControlItem8, Me.LayoutControlItem11, Me.LayoutControlItem10, Me.LayoutControlItem12, Me.LayoutControlItem13, Me.LayoutControlItem14, Me.LayoutControlItem15, Me.LayoutControlItem16, Me.LayoutControlItem17, Me.LayoutControlItem18})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(1133, 882)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.txtVBCode
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 153)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(1113, 204)
        Me.LayoutControlItem1.Text = "Copy and paste this code into the LoadViews function in U_LeftDock."
        Me.LayoutControlItem1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem1.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtGridXML
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 426)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(1113, 138)
        Me.LayoutControlItem2.Text = "Serialized Grid XML. Save this as an XML file, and add it as a project resource."
        Me.LayoutControlItem2.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem2.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.tglIncludeRange
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 52)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(556, 26)
        Me.LayoutControlItem3.Text = "Include Range Settings"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(131, 16)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.txtViewCaption
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(1113, 26)
        Me.LayoutControlItem4.Text = "View Caption"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(131, 16)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.txtViewID
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(1113, 26)
        Me.LayoutControlItem5.Text = "Unique Layout ID"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(131, 16)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.LabelControl1
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 122)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(752, 31)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.LabelControl2
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 78)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 20, 2)
        Me.LayoutControlItem7.Size = New System.Drawing.Size(1113, 44)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.LabelControl4
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 357)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 10, 2)
        Me.LayoutControlItem9.Size = New System.Drawing.Size(1113, 34)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.LabelControl3
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 391)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(454, 35)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.cmdCopyVbCode
        Me.LayoutControlItem11.ControlAlignment = System.Drawing.ContentAlignment.BottomRight
        Me.LayoutControlItem11.CustomizationFormText = "LayoutControlItem10"
        Me.LayoutControlItem11.Location = New System.Drawing.Point(752, 122)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(361, 31)
        Me.LayoutControlItem11.Text = "LayoutControlItem10"
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.cmdExportXML
        Me.LayoutControlItem10.ControlAlignment = System.Drawing.ContentAlignment.BottomRight
        Me.LayoutControlItem10.Location = New System.Drawing.Point(454, 391)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(659, 35)
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.txtViewXML
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 746)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(1113, 116)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.lblViewOptionsTitle
        Me.LayoutControlItem13.CustomizationFormText = "LayoutControlItem8"
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 711)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(506, 35)
        Me.LayoutControlItem13.Text = "LayoutControlItem8"
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.cmdExportViewXML
        Me.LayoutControlItem14.ControlAlignment = System.Drawing.ContentAlignment.BottomRight
        Me.LayoutControlItem14.Location = New System.Drawing.Point(506, 711)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(607, 35)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.tglIncludeViewOptions
        Me.LayoutControlItem15.Location = New System.Drawing.Point(556, 52)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(557, 26)
        Me.LayoutControlItem15.Text = "Include View Options"
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(131, 16)
        '
        'txtRangeXML
        '
        Me.txtRangeXML.Enabled = False
        Me.txtRangeXML.Location = New System.Drawing.Point(12, 611)
        Me.txtRangeXML.Name = "txtRangeXML"
        Me.txtRangeXML.Size = New System.Drawing.Size(1109, 108)
        Me.txtRangeXML.StyleController = Me.LayoutControl1
        Me.txtRangeXML.TabIndex = 17
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.txtRangeXML
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 599)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(1113, 112)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextVisible = False
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(12, 576)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Padding = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.LabelControl5.Size = New System.Drawing.Size(555, 31)
        Me.LabelControl5.StyleController = Me.LayoutControl1
        Me.LabelControl5.TabIndex = 18
        Me.LabelControl5.Text = "Serialized Header Range Options XML. Save this as an XML file, and add it as a pro" &
    "ject resource."
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.LabelControl5
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 564)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(559, 35)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextVisible = False
        '
        'cmdExportRangeXML
        '
        Me.cmdExportRangeXML.AutoWidthInLayoutControl = True
        Me.cmdExportRangeXML.Enabled = False
        Me.cmdExportRangeXML.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmdExportRangeXML.ImageOptions.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.Full
        Me.cmdExportRangeXML.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmdExportRangeXML.Location = New System.Drawing.Point(1026, 576)
        Me.cmdExportRangeXML.Name = "cmdExportRangeXML"
        Me.cmdExportRangeXML.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.cmdExportRangeXML.Size = New System.Drawing.Size(95, 27)
        Me.cmdExportRangeXML.StyleController = Me.LayoutControl1
        Me.cmdExportRangeXML.TabIndex = 19
        Me.cmdExportRangeXML.Text = "Export as a File"
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.Control = Me.cmdExportRangeXML
        Me.LayoutControlItem18.ControlAlignment = System.Drawing.ContentAlignment.BottomRight
        Me.LayoutControlItem18.Location = New System.Drawing.Point(559, 564)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(554, 35)
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem18.TextVisible = False
        '
        'FormExportStandardView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1133, 882)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormExportStandardView"
        Me.Text = "Export New Standard View"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.tglIncludeViewOptions.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtViewXML.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtViewID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtViewCaption.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tglIncludeRange.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGridXML.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVBCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRangeXML.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents txtGridXML As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txtVBCode As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cmdExportXML As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtViewID As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtViewCaption As DevExpress.XtraEditors.TextEdit
    Friend WithEvents tglIncludeRange As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cmdCopyVbCode As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtViewXML As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cmdExportViewXML As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblViewOptionsTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents tglIncludeViewOptions As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cmdExportRangeXML As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtRangeXML As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
