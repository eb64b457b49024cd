Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class U_SaveSearchMode
    Inherits DevExpress.XtraEditors.XtraUserControl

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
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.cmdSaveView = New DevExpress.XtraEditors.SimpleButton()
        Me.txtViewName = New DevExpress.XtraEditors.TextEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.layItemViewName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.txtViewName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layItemViewName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.cmdSaveView)
        Me.LayoutControl1.Controls.Add(Me.txtViewName)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(605, 90, 650, 400))
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(417, 55)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'cmdSaveView
        '
        Me.cmdSaveView.AutoWidthInLayoutControl = True
        Me.cmdSaveView.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmdSaveView.ImageOptions.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.Colorful
        Me.cmdSaveView.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSaveView.Location = New System.Drawing.Point(395, 12)
        Me.cmdSaveView.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdSaveView.Name = "cmdSaveView"
        Me.cmdSaveView.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.cmdSaveView.Size = New System.Drawing.Size(10, 20)
        Me.cmdSaveView.StyleController = Me.LayoutControl1
        ToolTipItem1.Text = "Save View"
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.cmdSaveView.SuperTip = SuperToolTip1
        Me.cmdSaveView.TabIndex = 6
        '
        'txtViewName
        '
        Me.txtViewName.Location = New System.Drawing.Point(107, 12)
        Me.txtViewName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtViewName.Name = "txtViewName"
        Me.txtViewName.Size = New System.Drawing.Size(284, 20)
        Me.txtViewName.StyleController = Me.LayoutControl1
        Me.txtViewName.TabIndex = 4
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[False]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layItemViewName, Me.LayoutControlItem1})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(417, 55)
        Me.Root.TextVisible = False
        '
        'layItemViewName
        '
        Me.layItemViewName.Control = Me.txtViewName
        Me.layItemViewName.Location = New System.Drawing.Point(0, 0)
        Me.layItemViewName.MaxSize = New System.Drawing.Size(0, 24)
        Me.layItemViewName.MinSize = New System.Drawing.Size(149, 24)
        Me.layItemViewName.Name = "layItemViewName"
        Me.layItemViewName.Size = New System.Drawing.Size(383, 35)
        Me.layItemViewName.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layItemViewName.Text = "Search Mode Name"
        Me.layItemViewName.TextSize = New System.Drawing.Size(92, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.cmdSaveView
        Me.LayoutControlItem1.ControlAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.LayoutControlItem1.Location = New System.Drawing.Point(383, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(14, 35)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'U_SaveSearchMode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "U_SaveSearchMode"
        Me.Size = New System.Drawing.Size(417, 55)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.txtViewName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layItemViewName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents txtViewName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents layItemViewName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cmdSaveView As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
