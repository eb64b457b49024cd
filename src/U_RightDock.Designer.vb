Imports GssLibrary.Controls.Editors
Imports GssLibrary.Translation

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class U_RightDock
    Inherits GssAccordionControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(U_RightDock))
        Me.accGrpFunctions = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accScheduleSelected = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accMultiPartWO = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accPrintAllWO = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accGrpScripts = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accItemScript1 = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accItemScript2 = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.accItemScript3 = New GssLibrary.Controls.Editors.GssAccordionControlElement()
        Me.GssTranslationProvider1 = New GssLibrary.Translation.GssTranslationProvider(Me.components)
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'accGrpFunctions
        '
        Me.accGrpFunctions.BeginsGroup = False
        Me.accGrpFunctions.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.accScheduleSelected, Me.accMultiPartWO, Me.accPrintAllWO})
        Me.accGrpFunctions.Expanded = True
        Me.accGrpFunctions.GroupID = -1
        Me.accGrpFunctions.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.accGrpFunctions.ImageOptions.SvgImage = CType(resources.GetObject("accGrpFunctions.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.accGrpFunctions.ImageOptions.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.CommonPalette
        Me.accGrpFunctions.Name = "accGrpFunctions"
        Me.accGrpFunctions.SvgImage = CType(resources.GetObject("accGrpFunctions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.accGrpFunctions.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accGrpFunctions.Text = "Functions"
        Me.GssTranslationProvider1.GetTranslations(Me.accGrpFunctions).Add(CType(resources.GetObject("accGrpFunctions"), GssLibrary.Translation.GssTranslationObject))
        '
        'accScheduleSelected
        '
        Me.accScheduleSelected.BeginsGroup = False
        Me.accScheduleSelected.Expanded = True
        Me.accScheduleSelected.GroupID = -1
        Me.accScheduleSelected.Name = "accScheduleSelected"
        Me.accScheduleSelected.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.accScheduleSelected.SvgImage = Nothing
        Me.accScheduleSelected.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accScheduleSelected.Text = "Schedule Selected"
        Me.GssTranslationProvider1.GetTranslations(Me.accScheduleSelected).Add(CType(resources.GetObject("accScheduleSelected"), GssLibrary.Translation.GssTranslationObject))
        '
        'accMultiPartWO
        '
        Me.accMultiPartWO.BeginsGroup = False
        Me.accMultiPartWO.Expanded = True
        Me.accMultiPartWO.GroupID = -1
        Me.accMultiPartWO.Name = "accMultiPartWO"
        Me.accMultiPartWO.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.accMultiPartWO.SvgImage = Nothing
        Me.accMultiPartWO.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accMultiPartWO.Text = "Multi-Part WO"
        Me.GssTranslationProvider1.GetTranslations(Me.accMultiPartWO).Add(CType(resources.GetObject("accMultiPartWO"), GssLibrary.Translation.GssTranslationObject))
        '
        'accPrintAllWO
        '
        Me.accPrintAllWO.BeginsGroup = False
        Me.accPrintAllWO.Expanded = True
        Me.accPrintAllWO.GroupID = -1
        Me.accPrintAllWO.Name = "accPrintAllWO"
        Me.accPrintAllWO.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.accPrintAllWO.SvgImage = Nothing
        Me.accPrintAllWO.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accPrintAllWO.Text = "Print All WO's"
        Me.accPrintAllWO.Visible = False
        '
        'accGrpScripts
        '
        Me.accGrpScripts.BeginsGroup = False
        Me.accGrpScripts.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.accItemScript1, Me.accItemScript2, Me.accItemScript3})
        Me.accGrpScripts.Expanded = True
        Me.accGrpScripts.GroupID = -1
        Me.accGrpScripts.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.accGrpScripts.ImageOptions.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.CommonPalette
        Me.accGrpScripts.Name = "accGrpScripts"
        Me.accGrpScripts.SvgImage = Nothing
        Me.accGrpScripts.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accGrpScripts.Text = "Scripts"
        Me.GssTranslationProvider1.GetTranslations(Me.accGrpScripts).Add(CType(resources.GetObject("accGrpScripts"), GssLibrary.Translation.GssTranslationObject))
        '
        'accItemScript1
        '
        Me.accItemScript1.BeginsGroup = False
        Me.accItemScript1.Expanded = True
        Me.accItemScript1.GroupID = -1
        Me.accItemScript1.Name = "accItemScript1"
        Me.accItemScript1.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.accItemScript1.SvgImage = Nothing
        Me.accItemScript1.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accItemScript1.Text = "Script 1"
        Me.GssTranslationProvider1.GetTranslations(Me.accItemScript1).Add(CType(resources.GetObject("accItemScript1"), GssLibrary.Translation.GssTranslationObject))
        '
        'accItemScript2
        '
        Me.accItemScript2.BeginsGroup = False
        Me.accItemScript2.Expanded = True
        Me.accItemScript2.GroupID = -1
        Me.accItemScript2.Name = "accItemScript2"
        Me.accItemScript2.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.accItemScript2.SvgImage = Nothing
        Me.accItemScript2.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accItemScript2.Text = "Script 2"
        Me.GssTranslationProvider1.GetTranslations(Me.accItemScript2).Add(CType(resources.GetObject("accItemScript2"), GssLibrary.Translation.GssTranslationObject))
        '
        'accItemScript3
        '
        Me.accItemScript3.BeginsGroup = False
        Me.accItemScript3.Expanded = True
        Me.accItemScript3.GroupID = -1
        Me.accItemScript3.Name = "accItemScript3"
        Me.accItemScript3.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.accItemScript3.SvgImage = Nothing
        Me.accItemScript3.SvgImageSize = New System.Drawing.Size(0, 0)
        Me.accItemScript3.Text = "Script 3"
        Me.GssTranslationProvider1.GetTranslations(Me.accItemScript3).Add(CType(resources.GetObject("accItemScript3"), GssLibrary.Translation.GssTranslationObject))
        '
        'U_RightDock
        '
        Me.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.accGrpFunctions, Me.accGrpScripts})
        Me.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.Location = New System.Drawing.Point(-448, -1068)
        Me.Size = New System.Drawing.Size(448, 1068)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents accGrpFunctions As GssAccordionControlElement
    Friend WithEvents accScheduleSelected As GssAccordionControlElement
    Friend WithEvents accMultiPartWO As GssAccordionControlElement
    Friend WithEvents accPrintAllWO As GssAccordionControlElement
    Friend WithEvents accGrpScripts As GssAccordionControlElement
    Friend WithEvents accItemScript1 As GssAccordionControlElement
    Friend WithEvents accItemScript2 As GssAccordionControlElement
    Friend WithEvents accItemScript3 As GssAccordionControlElement
    Friend WithEvents GssTranslationProvider1 As GssTranslationProvider
    Friend WithEvents pnlFlyNotes As DevExpress.Utils.FlyoutPanel
    Friend WithEvents accElement As DevExpress.XtraBars.Navigation.AccordionControlElement
End Class
