' Builds a header control and, in the constructor, fills its part-source list and lookups, sets
' images, validation, bindings and defaults, then registers the header layout with the form's
' layout manager. Layout managing is stopped during construction and resumed only in OnFirstLoad,
' and only outside the designer. On first load it also subscribes to translation loading and
' applies translations, at most once per instance. The location lookup draws its rows from the
' default company's locations and fills txtBegLocation with a single choice.
Imports DevExpress.XtraEditors
Imports GssLibrary
Imports GssLibrary.Controls.Content.ContentBaseTypes
Imports GssLibrary.Controls.UiHelpers
Imports GssLibrary.Translation
Imports GssLibrary.Translation.ProjectTranslationManager
Imports GSSEO
Imports GSSEO.DataAccess
Imports GSSEO.Support
Imports GssLibrary.ProjectTools
Imports GssLibrary.ProjectTools.AppData
Imports GssLibrary.Lookup
Partial Friend Class U_Header
    Inherits GssLibrary.Controls.Content.ContentBaseTypes.GssHeaderBase

#Region " Properties "
    Private _qPropertyChanged As New Queue(Of String)

#End Region

    Public Sub New(ByVal Form As IGssForm)
        ' InitializeComponent must run first because every later step reads or changes
        ' designer-created controls such as layCtrlHeader and ddlPartSource.
        Call InitializeComponent()
        MainLayoutControl = layCtrlHeader
        MainContainerGroup = layGrpRoot

        ' _form has to be set before InitializeLocationLookUp, which reads _form.DockManager1.
        _form = Form
        InitializePartSourceDropDownList()
        CheckForMultipleLocations()
        InitializeInventoryPartLookUp()
        InitializePLLookUp()
        InitializeLocationLookUp()
        InitializeSortCodeLookUp()
        InitializeImages()
        InitializeValidation()
        SetUpBindingParameters()
        DisableControls()
        setDefaultPriorityNumber()
        LoadSearchModesCollection()

        Dim layoutSettings As ProjectTools.ApplicationSettings.DefaultManagers.Layout.LayoutSettingsArgs = New ProjectTools.ApplicationSettings.DefaultManagers.Layout.LayoutSettingsArgs

            With layoutSettings
                .LayoutID = "layCtrlNewOrder"
                ' The single default layout descriptor wraps the header's current layout, as
                ' returned by GetHeaderLayout, after all initialization above has run.
                .DefaultLayouts = {New ProjectTools.ApplicationSettings.DefaultManagers.Layout.LayoutSettingsDescriptor(
                    New System.Drawing.Size(1, 0),
                    Nothing,
                    GetHeaderLayout(layCtrlHeader), True, False)}
                .PropertiesToSave = {"Text", "CustomizationFormText", "Visibility", "Expanded"}
            End With

            ' Any earlier registration is stopped before the header is added again, and managing
            ' stays off until OnFirstLoad calls ResumeManagingLayouts.
            Form1.LayoutSettings.StopManagingLayouts(layCtrlHeader)
            Form1.LayoutSettings.AddManagedObject(layCtrlHeader, layoutSettings)
            AddHandler Form1.LayoutSettings.LayoutChanged, AddressOf LayoutChangedHandler
    End Sub

    Private Sub InitializePartSourceDropDownList()
        ddlPartSource.Properties.Items.Add(GssTranslationProvider.GetTranslation(799005, "All Manufactured Parts"))
        ddlPartSource.Properties.Items.Add(GssTranslationProvider.GetTranslation(799025, "Only Manufactured to Stock Parts"))
        ddlPartSource.Properties.Items.Add(GssTranslationProvider.GetTranslation(342802, "Only Include Manufactured to Job Parts"))
        ' Index 0 selects the first item added, the all-manufactured-parts option.
        ddlPartSource.SelectedIndex = 0
    End Sub

    Protected Overrides Sub OnFirstLoad()
        MyBase.OnFirstLoad()

        If Not GssLibrary.Shared.Utils.M_Tools.IsInDesigner(Me) Then
            Form1.LayoutSettings.ResumeManagingLayouts(layCtrlHeader)

            AddHandler ProjectTranslationManager.Translations.TranslationsLoaded, AddressOf ApplyTranslationsHandler
            ApplyTranslations()
        End If
    End Sub

    Private Sub ApplyTranslations()
        ' Static keeps the flag per instance across calls. If the provider is not initialized yet,
        ' nothing is applied and the flag stays True, so the TranslationsLoaded handler can apply
        ' translations later.
        Static blnFirstRan As Boolean = True
        If GssTranslationProvider.IsInitialized AndAlso blnFirstRan Then
            blnFirstRan = False
            GssTranslationProvider1.ApplyTranslations(True)
        End If
    End Sub

    Private Sub ApplyTranslationsHandler(e As EventArgs)
        ApplyTranslations()
    End Sub

    Private Sub InitializeLocationLookUp()
        Dim DB As New DB(M_AppData.uApp.DefaultCoCode)
        Dim Locations As New Locations(DB)
        Dim locationsDataTable As DataTable = Locations.ToDataTable("dtLocation", 2, New Object() {"", Nothing})
        ' The default-location flag column is removed from the table before it becomes the
        ' lookup's data source.
        locationsDataTable.Columns.Remove("INFORMATION-ISDEFAULTLOCATION")
        Dim locationLookupSettings As New GssLookupPopulateFromDataTableSettings With {.DataTable = locationsDataTable, .Title = "Location"}
        U_LookupByLocation.LookupBasisSettings = locationLookupSettings

        ' Setup Column Headers
        Const locationKey As String = "LOCATIONCODE"
        Const shippingAddressNameKey As String = "SHIPPING-ADDRESS-NAME"

        ' Maps the table's column keys to the captions shown in the lookup grid.
        Dim ColumnTieInsDictionary As New Dictionary(Of String, String)
        ColumnTieInsDictionary.Add(locationKey, "Loc")
        ColumnTieInsDictionary.Add(shippingAddressNameKey, "Location Name")
        locationLookupSettings.SetColumnNames(ColumnTieInsDictionary)

        U_LookupByLocation.AssociatedControl = txtBegLocation
        U_LookupByLocation.Multiselect = False
        U_LookupByLocation.DockManager = _form.DockManager1
        ' Runs last, after the data source, column names, associated text box, selection mode and
        ' dock manager are all set.
        U_LookupByLocation.InitializeLookupBasedOnSettings()
    End Sub

End Class
