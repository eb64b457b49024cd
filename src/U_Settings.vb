''' <summary>
''' A settings panel that is shown as a modal flyout over a host form and reports which settings the
''' user changed once it closes. While the flyout is open, control handlers add setting names to a
''' queue. ShowSettings clears that queue, shows the layout, saves application and database settings
''' after the flyout returns, and then raises PropertyChanged for each queued name in order.
''' Translated texts and the developer hook list are applied once, as soon as the translation
''' provider is initialized. Hotkey labels are built by PopulateHotkeys and stay in sync through a
''' dictionary keyed by hotkey descriptor.
''' </summary>
Public Class U_Settings
    Implements ComponentModel.INotifyPropertyChanged

#Region "Instance Variables"

    Private _isSettingProgrammatically As Boolean = False

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Names of changed settings, in the order the user changed them. Duplicates are kept, so
    ''' toggling a switch twice queues its name twice and PropertyChanged fires twice for it.
    ''' </summary>
    Private _qPropertyChanged As New Queue(Of String)

    ''' <summary>
    ''' Lets HotkeyPropertyChangedHandler find the label shown for a descriptor. Dictionary.Add
    ''' throws for a key that is already present, so each descriptor can be passed to
    ''' PopulateHotkeys only once.
    ''' </summary>
    Private _dictHotkeyItems As New Dictionary(Of GssLibrary.Shared.Hotkeys.HotkeyManager.HotkeyDescriptor, DevExpress.XtraBars.Ribbon.RecentLabelItem)

#End Region

#Region "Constructor"

    Public Sub New()
        Me.InitializeComponent()
        ' When running in the designer, ApplyTranslations is not called, so this substituted title
        ' stays. At run time both branches of ApplyTranslations overwrite it during construction.
        Me.RecentItemControl1.Title = Me.RecentItemControl1.Title.Replace("{ProgramName}", "Automated Work Order Generation")
        Me.InitializeImages()
        ' Add any initialization after the InitializeComponent() call.
        Me.cmdClose.ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_delete_black")

        If Not GssLibrary.Shared.Utils.M_Tools.IsInDesigner(Me) Then
            ' If translations are not ready yet, this subscription applies them later, when
            ' TranslationsLoaded fires.
            AddHandler ProjectTranslationManager.Translations.TranslationsLoaded, AddressOf ApplyTranslationsHandler
            ApplyTranslations()
        End If
    End Sub

    ''' <summary>
    ''' Adapts the single-argument TranslationsLoaded signature to ApplyTranslations.
    ''' </summary>
    Private Sub ApplyTranslationsHandler(ByVal e As EventArgs)
        ApplyTranslations()
    End Sub

    ''' <summary>
    ''' The Static flag belongs to this instance, so the full translation and the hook population
    ''' run at most once per control. Later calls do nothing once the provider is initialized.
    ''' Before that, they only refresh the title. Because PopulateHooks appends items, running it
    ''' only once keeps the developer tab free of duplicate hooks.
    ''' </summary>
    Private Sub ApplyTranslations()

        ' On translations loaded, update
        Static bFirstTime As Boolean = True

        If GssLibrary.Translation.GssTranslationProvider.IsInitialized Then
            If bFirstTime Then
                bFirstTime = False
                ' Translate labels
                Me.GssTranslationProvider1.ApplyTranslations()
                ' This replaces the title from the constructor with the translated application
                ' name followed by the word for settings.
                Me.RecentItemControl1.Title = String.Format("{0} {1}", ProjectTranslationManager.Translations.ApplicationName, ProjectTranslationManager.Translations.Settings)

                ' Appearance
                Me.cboAppearanceTheme.Properties.Items(0) = ProjectTranslationManager.Translations.UseMenuTheme
                ' Items are replaced by position, so the combo must already hold three items.
                ' Their indices are the values compared against My.Settings.ThemeMode in
                ' cboAppearanceTheme_SelectedIndexChanged.
                Me.cboAppearanceTheme.Properties.Items(1) = ProjectTranslationManager.Translations.UseLightTheme
                Me.cboAppearanceTheme.Properties.Items(2) = ProjectTranslationManager.Translations.UseDarkTheme

                ' The toggle's On state means the dock is collapsed, and Off means it is opened.
                Me.tglAppearanceCollapseDock.Properties.OffText = ProjectTranslationManager.Translations.Opened
                Me.tglAppearanceCollapseDock.Properties.OnText = ProjectTranslationManager.Translations.Collapsed

                ' Lookups
                Me.cboLookupDisplayMode.Properties.Items(0) = ProjectTranslationManager.Translations.AttachToControl
                ' As with the theme combo, these three entries are overwritten by index, so their
                ' order must match the lookup display modes.
                Me.cboLookupDisplayMode.Properties.Items(1) = ProjectTranslationManager.Translations.DockableWindow
                Me.cboLookupDisplayMode.Properties.Items(2) = ProjectTranslationManager.Translations.ExternalWindow

                Me.tglAttached.Properties.OffText = ProjectTranslationManager.Translations.Off
                Me.tglAttached.Properties.OnText = ProjectTranslationManager.Translations.On

                Me.tglWindowed.Properties.OffText = ProjectTranslationManager.Translations.Off
                Me.tglWindowed.Properties.OnText = ProjectTranslationManager.Translations.On

                Me.lblLookupKeepOpenTitle.Text = ProjectTranslationManager.Translations.KeepOpenLookup
                Me.lblDevAvailHooksTitle.Text = ProjectTranslationManager.Translations.AvailableHooks

                'Populate hooks
                Me.PopulateHooks(Defs.M_Defs.HookNumbers.GetHooks)
            End If
        Else
            ' Translations not yet loaded
            Me.RecentItemControl1.Title = String.Format("{0} {1}", ProjectTranslationManager.Translations.ApplicationName, ProjectTranslationManager.Translations.Settings)
        End If


    End Sub

    ''' <summary>
    ''' Sets images for UI controls.
    ''' </summary>
    Private Sub InitializeImages()
        ' All four tab icons are set to the same 32 by 32 size, so the tab headers line up.
        Me.tabLookupSettings.ImageOptions.ItemNormal.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_browser_color")
        Me.tabLookupSettings.ImageOptions.ItemNormal.SvgImageSize = New Size(32, 32)

        Me.tabAppearance.ImageOptions.ItemNormal.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_show_color")
        Me.tabAppearance.ImageOptions.ItemNormal.SvgImageSize = New Size(32, 32)

        Me.tabDeveloper.ImageOptions.ItemNormal.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_dev_color")
        Me.tabDeveloper.ImageOptions.ItemNormal.SvgImageSize = New Size(32, 32)

        Me.tabHotKeys.ImageOptions.ItemNormal.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_hotkey_color")
        Me.tabHotKeys.ImageOptions.ItemNormal.SvgImageSize = New Size(32, 32)

        Me.cmdClose.ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_delete_black")

    End Sub

#End Region

#Region "Construction Methods"


    ''' <summary>
    ''' The flyout's height is derived from the host form. For a form 1000 pixels high, Floor(1000 ×
    ''' 0.8) = 800, capped to 640. For a 600-pixel form, the result is 480.
    ''' </summary>
    Public Sub ShowSettings(form As Form)
        ' The flyout appearance is later set to this same color, so the panel and the flyout
        ' background match the current theme.
        Me.BackColor = GssLibrary.Shared.Skin.M_Skin.GetThemeColor(GssLibrary.Shared.Skin.M_Skin.ThemeColors.White)

        cmdClose.AppearanceHovered.ForeColor = GssLibrary.Shared.Skin.M_Skin.GetThemeColor(GssLibrary.Shared.Skin.M_Skin.ThemeColors.Accent)

        ' The flyout uses message-box style and is centered on the host form.
        Dim oProps As New DevExpress.XtraBars.Docking2010.Views.WindowsUI.FlyoutProperties()
        oProps.Alignment = ContentAlignment.MiddleCenter
        oProps.Style = DevExpress.XtraBars.Docking2010.Views.WindowsUI.FlyoutStyle.MessageBox

        ' Hack to make background white
        oProps.Appearance.BackColor = Me.BackColor

        ' clear events queue
        Me._qPropertyChanged.Clear()

        ' resize
        Me.LayoutControl1.Height = System.Math.Min(640, Convert.ToInt32(Math.Floor(Convert.ToDouble(form.Height) * 0.8)))

        ' show flyout
        DevExpress.XtraBars.Docking2010.Customization.FlyoutDialog.Show(form, Me.LayoutControl1, oProps)
        ' This runs only after FlyoutDialog.Show returns, so settings are saved once per showing.
        ' The database save is tagged with the current application user's ID.
        My.Settings.Save()
        My.DbSettings.SaveChanges(New GssLibrary.ProjectTools.ApplicationSettings.SaveSettingArgs With {.UserID = GssLibrary.ProjectTools.AppData.M_AppData.uApp.UserID})

        ' Fire callbacks after dialog has disappeared
        Do Until Me._qPropertyChanged.Count <= 0
            ' Listeners are notified in first-in, first-out order, and only after both saves. The
            ' loop empties the queue, so a later showing starts clean even without the Clear call.
            RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(Me._qPropertyChanged.Dequeue))
        Loop

    End Sub

#End Region

#Region "Event Handlers"

    Private Sub tglShortcutPrompts_Toggled(sender As Object, e As EventArgs)
        ' Add to q
        Me._qPropertyChanged.Enqueue(U_Settings.SettingNames.ShowShortcuts)
    End Sub

    ''' <summary>
    ''' Every toggle is queued, including one that returns the switch to its saved state. Listeners
    ''' can therefore receive DockCollapsed even when the value ends up unchanged.
    ''' </summary>
    Private Sub tglAppearanceCollapseDock_Toggled(sender As Object, e As EventArgs) Handles tglAppearanceCollapseDock.Toggled
        ' Add to q
        Me._qPropertyChanged.Enqueue(U_Settings.SettingNames.DockCollapsed)
    End Sub

    Private Sub cboAppearanceTheme_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAppearanceTheme.SelectedIndexChanged
        ' Only selections that differ from the saved ThemeMode are queued. Example: with a saved
        ' value of 0, choosing 2 queues ThemeMode and then choosing 0 again queues nothing. One
        ' entry remains, even though the final value equals the saved one.
        If My.Settings.ThemeMode <> Me.cboAppearanceTheme.SelectedIndex Then
            ' Add to q
            Me._qPropertyChanged.Enqueue(U_Settings.SettingNames.ThemeMode)
        End If
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' This closes whichever form is active when the button is clicked, rather than a stored
        ' reference to the flyout.
        Form.ActiveForm.Close()
    End Sub

    Private Sub linkAppearanceDoEvent_Click(sender As Object, e As EventArgs)
        ' Unlike PropertyChanged, SettingsEvent is raised immediately, while the flyout is still
        ' open.
        RaiseEvent SettingsEvent(Me, New ComponentModel.PropertyChangedEventArgs(U_Settings.SettingsEventNames.ExampleEvent))
    End Sub

    ''' <summary>
    ''' Each property value is a setting name used with PropertyChanged. GetAllNames finds them by
    ''' reflection, so adding a property here is enough to include it.
    ''' </summary>
    Friend Class SettingNames
        ' the string values SHOULD BE EXACTLY THE SAME AS THE MY.SETTINGS STRING
        Friend Shared ReadOnly Property ThemeMode As String = "ThemeMode"
        Friend Shared ReadOnly Property GridViewPage As String = "GridViewPage"
        Friend Shared ReadOnly Property GridOrientation As String = "GridOrientation"
        Friend Shared ReadOnly Property DockCollapsed As String = "DockCollapsed"
        Friend Shared ReadOnly Property ShowShortcuts As String = "ShowShortcuts"

        ''' <summary>
        ''' Returns a list of all string values defined in this class.
        ''' </summary>
        ''' <returns>A list of setting names.</returns>
        Public Shared Function GetAllNames() As List(Of String)

            Dim lstSettings As New List(Of String)

            ' first get the properties
            Dim lstProp As Reflection.PropertyInfo() = GetType(U_Settings.SettingNames).GetProperties(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
            ' NonPublic combined with Static matches the Friend Shared properties. A property
            ' declared Public would be missed, and .NET does not guarantee the order GetProperties
            ' returns.
            For Each oProp As Reflection.PropertyInfo In lstProp

                ' get value
                Dim oSetting As Object = oProp.GetValue(Nothing)
                ' Properties whose values are not strings are skipped rather than converted.
                If TypeOf oSetting Is String Then
                    lstSettings.Add(CType(oSetting, String))
                End If
            Next

            Return lstSettings
        End Function

    End Class

#Region "Hooks"

    ''' <summary>
    ''' This mirrors SettingNames, but for the names carried in SettingsEvent rather than in
    ''' PropertyChanged.
    ''' </summary>
    Friend Class SettingsEventNames
        Friend Shared ReadOnly Property ExampleEvent As String = "ExampleEvent"

        ''' <summary>
        ''' Returns a list of all string values defined in this class.
        ''' </summary>
        ''' <returns>A list of event names.</returns>
        Public Shared Function GetAllNames() As List(Of String)

            Dim lstSettings As New List(Of String)

            ' first get the properties
            Dim lstProp As Reflection.PropertyInfo() = GetType(U_Settings.SettingsEventNames).GetProperties(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
            For Each oProp As Reflection.PropertyInfo In lstProp

                ' get value
                Dim oSetting As Object = oProp.GetValue(Nothing)
                If TypeOf oSetting Is String Then
                    lstSettings.Add(CType(oSetting, String))
                End If
            Next

            Return lstSettings
        End Function

    End Class

    ''' <summary>
    ''' The event name travels in PropertyChangedEventArgs.PropertyName, the same way setting names
    ''' do for PropertyChanged.
    ''' </summary>
    Public Event SettingsEvent(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)

    ''' <summary>
    ''' This builds one pin item for each hook marked ShowInSettings and appends them all to the
    ''' developer panel in a single AddRange. Hooks that are not shown are only logged.
    ''' </summary>
    Friend Sub PopulateHooks(ByVal getHooks As IEnumerable(Of Defs.M_Defs.HookInfo))

        Logging.M_LoggingHelper.DL("U_Settings.PopulateHooks- Populating hooks from HookInfo list.", GssLibrary.ProjectTools.Logging.DebugLevelType.Info, Nothing)

        Dim lstItems As New List(Of DevExpress.XtraBars.Ribbon.RecentPinItem)

        For Each oHook As Defs.M_Defs.HookInfo In getHooks
            If oHook.ShowInSettings Then
                Logging.M_LoggingHelper.DL(String.Format("U_Settings.PopulateHooks- Adding item for '{0} - {1}'.", oHook.HookNumber, oHook.Title), GssLibrary.ProjectTools.Logging.DebugLevelType.Debug, Nothing)

                Dim itemHook As New DevExpress.XtraBars.Ribbon.RecentPinItem()

                itemHook.Appearances.DescriptionNormal.FontStyleDelta = FontStyle.Italic
                itemHook.Appearances.DescriptionNormal.Options.UseFont = True
                itemHook.Appearances.DescriptionHovered.FontStyleDelta = FontStyle.Italic
                itemHook.Appearances.DescriptionHovered.Options.UseFont = True
                itemHook.Appearances.DescriptionPressed.FontStyleDelta = FontStyle.Italic
                itemHook.Appearances.DescriptionPressed.Options.UseFont = True
                itemHook.Appearances.DescriptionSelected.FontStyleDelta = FontStyle.Italic
                itemHook.Appearances.DescriptionSelected.Options.UseFont = True
                itemHook.Caption = String.Format("{0} - {1}", oHook.HookNumber, oHook.Title)
                ' In Visual Basic, comparing a string with Nothing treats Nothing as an empty
                ' string, so an empty description also becomes Nothing here.
                itemHook.Description = If(oHook.Description <> Nothing, oHook.Description, Nothing)
                itemHook.Margin = New System.Windows.Forms.Padding(25, 0, 0, 0)
                ' The item name comes from the hook number, for example itemDevHook12 for hook 12.
                itemHook.Name = String.Format("itemDevHook{0}", oHook.HookNumber)
                itemHook.Padding = New System.Windows.Forms.Padding(1, 0, 0, 0)
                itemHook.PinButtonVisibility = DevExpress.XtraBars.Ribbon.RecentPinButtonVisibility.OnMouseHover

                lstItems.Add(itemHook)
            Else
                Logging.M_LoggingHelper.DL(String.Format("U_Settings.PopulateHooks- Skipping item '{0} - {1}'.", oHook.HookNumber, oHook.Title), GssLibrary.ProjectTools.Logging.DebugLevelType.Debug, Nothing)
            End If
        Next

        ' The developer tab is hidden when no hook is marked ShowInSettings.
        Me.tabDeveloper.Visible = lstItems.Count > 0
        Me.pnlDeveloper.Items.AddRange(lstItems)

    End Sub

    ''' <summary>
    ''' This adds one plain-text label per hotkey, named lblHotkey1, lblHotkey2 and so on in
    ''' enumeration order. It records each label in the dictionary and subscribes to the
    ''' descriptor's PropertyChanged so the caption can follow later changes.
    ''' </summary>
    Friend Sub PopulateHotkeys(hotkeyManager As GssLibrary.Shared.Hotkeys.HotkeyManager)
        Logging.M_LoggingHelper.DL("U_Settings.PopulateHotkeys- Populating hotkeys from manager.", GssLibrary.ProjectTools.Logging.DebugLevelType.Info, Nothing)

        Dim i As Integer = 0
        For Each hotkey As GssLibrary.Shared.Hotkeys.HotkeyManager.HotkeyDescriptor In hotkeyManager.GetHotkeys

            Logging.M_LoggingHelper.DL(String.Format("U_Settings.PopulateHotkeys- Adding item for '{0}'.", hotkey.Description), GssLibrary.ProjectTools.Logging.DebugLevelType.Debug, Nothing)
            i += 1
            Dim oItem As New DevExpress.XtraBars.Ribbon.RecentLabelItem With {.Style = DevExpress.XtraBars.Ribbon.RecentLabelStyles.OrdinaryText}
            Me.pnlHotKeys.Items.Add(oItem)
            oItem.Caption = hotkey.DisplayString
            oItem.Name = String.Format("lblHotkey{0}", i)

            Me._dictHotkeyItems.Add(hotkey, oItem)

            AddHandler hotkey.PropertyChanged, AddressOf HotkeyPropertyChangedHandler
        Next

    End Sub
    ''' <summary>
    ''' Only DisplayString changes are handled. The sender is cast to HotkeyDescriptor, and
    ''' descriptors that were never passed to PopulateHotkeys are ignored.
    ''' </summary>
    Private Sub HotkeyPropertyChangedHandler(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        Select Case e.PropertyName
            Case "DisplayString"
                If Me._dictHotkeyItems.ContainsKey(CType(sender, GssLibrary.Shared.Hotkeys.HotkeyManager.HotkeyDescriptor)) Then
                    Me._dictHotkeyItems(CType(sender, GssLibrary.Shared.Hotkeys.HotkeyManager.HotkeyDescriptor)).Caption = CType(sender, GssLibrary.Shared.Hotkeys.HotkeyManager.HotkeyDescriptor).DisplayString
                End If

        End Select
    End Sub

#End Region

#End Region

End Class
