' Builds and starts the main work-order scheduling window, then turns the grid's selected rows
' into scheduled work orders. The shared constructor sets DPI handling and registers the form,
' layout and grid settings managers once for the process. The instance constructor wires settings,
' animation mode, translations and the layout button. OnLoad creates the content control, restores
' rows saved by a previous run, signals the launching process, fires the entry hook and shows the
' custom script commands. AutomatedWOInfo and _CurrentContent are shared by startup and
' ScheduleSelectedClick: the grid is always filled from AutomatedWOInfo.AutoWORepo.
Imports GssLibrary.Controls.Content.ContentBaseTypes

Imports Microsoft.VisualBasic.CompilerServices
Imports DevExpress.XtraEditors
Imports GssLibrary.Controls
Imports GssLibrary.Controls.Alerts
Imports GssLibrary.Controls.Content.ContentBaseTypes.GssTabContent
Imports GssLibrary.Controls.Content.ContentBases
Imports GssLibrary.Controls.Content.Toolbar
Imports GssLibrary.Controls.GAB
Imports GssLibrary.ProjectTools
Imports GssLibrary.ProjectTools.ApplicationSettings
Imports GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Base
Imports GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Form
Imports GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Grid
Imports GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Layout
Imports GssLibrary.ProjectTools.Settings
Imports GssLibrary.ProjectTools.Logging
Imports GssLibrary.ProjectTools.IPM
Imports GssLibrary.Translation
Imports AutoWOGeneration.UI.UI
Imports AutoWOGeneration.UI.Logging
Imports AutoWOGeneration.UI.GAB
Imports AutoWOGeneration.UI.Defs
Imports GssLibrary.ProjectTools.AppData
Imports GssLibrary.Controls.Bar
Imports DevExpress.Utils.Svg
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Imports GssLibrary.Icons
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports GssLibrary.Controls.Favorites
Imports AutoWOGeneration.DataModel

Partial Public Class Form1
    Inherits XtraForm
    Implements IGssForm

#Region "Shared Fields"

#End Region

#Region "Local Fields"

    Private _dictGroups As New Dictionary(Of GssContentBase, List(Of DevExpress.XtraLayout.LayoutControlGroup))
    ''' <summary>
    ''' Its AutoWORepo stays Nothing until startup finds saved rows for the user or a schedule run
    ''' succeeds; ScheduleSelectedClick uses that Nothing to tell the user nothing has been created
    ''' yet.
    ''' </summary>
    Private AutomatedWOInfo As New AutomatedWOData
    Friend iCurrentSearchModeId As Integer = -1
    Private _showNavShortcuts As Boolean = False
    Private _lastUserLeftnavState As DevExpress.XtraNavBar.NavPaneState = DevExpress.XtraNavBar.NavPaneState.Expanded
    Private _isSettingSidebars As Boolean = False
    Private _isCollapseButton As Boolean = True
    Private _currentIndex As Integer = -1

#End Region

#Region "Controls"

#End Region

    ''' <summary>
    ''' Runs once, before the first Form1 is built. DPI awareness and scaling are set here so they
    ''' are in force before any window handle exists. The managers are created here because the
    ''' instance constructor passes _layoutSettings and _gridSettings to GssLayoutButton1.
    ''' </summary>
    Shared Sub New()
        WindowsFormsSettings.SetDPIAware()
        WindowsFormsSettings.AllowAutoScale = DefaultBoolean.True
        WindowsFormsSettings.AllowDpiScale = True

        ApplicationsSettings = New ApplicationSettingsManager()
        _formSettings = New FormSettingsManager()
        _layoutSettings = New LayoutSettingsManager()
        _gridSettings = New GridSettingsManager()

        LayoutSettings.AllowEndUserChanges = True

        ' Each manager is registered under its own setting type, so the form, layout and grid
        ' settings are kept apart inside ApplicationsSettings.
        ApplicationsSettings.AddManager(_formSettings, ApplicationSettingTypes.Form)
        ApplicationsSettings.AddManager(_layoutSettings, ApplicationSettingTypes.Layout)
        ApplicationsSettings.AddManager(_gridSettings, ApplicationSettingTypes.Grid)

        ' Environment.GetCommandLineArgs puts the executable path first, so any real arguments
        ' start at index 1.
        CommandArgs = Environment.GetCommandLineArgs()
    End Sub

    ''' <summary>
    ''' Order matters here: InitializeComponent creates the bar items and layout button that
    ''' InitializeImages and the Initialize call below use, and uSettings must exist before its
    ''' events can be handled.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        InitializeImages()

        'Initialize Settings
        uSettings = New U_Settings

        ApplyAllSettings()

        ' Reading Me.Handle inside getScalingFactor forces the window handle to be created this
        ' early; the scale value it returns is thrown away.
        SetScale()

        AddHandler uSettings.PropertyChanged, AddressOf PropertyChangedHandler
        AddHandler uSettings.SettingsEvent, AddressOf SettingsEventHandler


        ' Remote sessions get no general or popup animations; local sessions let the library
        ' choose with Auto.
        If uApp.IsRemote Then
            M_LoggingHelper.DL("Form1.New- User is Remote, disabling animations.")
            WindowsFormsSettings.AnimationMode = AnimationMode.Disabled
            WindowsFormsSettings.AllowHoverAnimation = DefaultBoolean.True
            WindowsFormsSettings.PopupAnimation = DevExpress.XtraEditors.PopupAnimation.None
        Else
            WindowsFormsSettings.AnimationMode = AnimationMode.Auto
        End If


        ' Translations may load after the constructor finishes, so the handler reapplies them
        ' then; the direct call below covers the case where they are already loaded.
        AddHandler ProjectTranslationManager.Translations.TranslationsLoaded, AddressOf Me.TranslationsInitializedHandler

        ApplyTranslations()

        ' The button gets the settings root together with the layout and grid managers, one
        ' argument per kind of layout it saves and restores.
        GssLayoutButton1.Initialize(ApplicationsSettings, New GssLayoutButton.LayoutButtonManagerArgs(_layoutSettings,
                                                                                                      GssLayoutButton.LayoutButtonManagerTypes.Layout),
                                    New GssLayoutButton.LayoutButtonManagerArgs(_gridSettings,
                                                                                GssLayoutButton.LayoutButtonManagerTypes.Grid))
    End Sub

    ''' <summary>
    ''' Sets the SVG icons on the bar commands. The collapse and expand sidebar icons are also
    ''' stored under their own keys in imgCollapseExpand, so the toggle button can switch between
    ''' them later without loading them again.
    ''' </summary>
    Private Sub InitializeImages()
        Me.cmdSaveSearchCriteria.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_save_black")
        Me.cmdBarSave.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_save_black")
        Me.cmdBarExport.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_export_black")
        Me.cmdBarPrint.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_printer_black")
        Me.cmdBarRefresh.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_refresh_black")
        Me.cmdBarHelp.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_help_black")
        Me.cmdBarShare.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_share_black")
        Me.cmdBarGabScript.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_gab_black")
        Me.cmdCollapseExpand.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_collapse_sidebar_black")
        Me.cmdBarUndo.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_undo_black")
        Me.cmdBarRedo.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_redo_black")
        Me.cmdBarReset.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_undo_all_black")
        Me.cmdLogo.ImageOptions.SvgImage = GssIcon.GetSvgImage("logo_1_line_horz_wide_white_white_24")
        Me.cmdBarSettings.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_settings_black")

        imgCollapseExpand.Add("icon_collapse_sidebar_black", GssIcon.GetSvgImage("icon_collapse_sidebar_black"))
        imgCollapseExpand.Add("icon_expand_sidebar_black", GssIcon.GetSvgImage("icon_expand_sidebar_black"))
    End Sub

#Region "Startup"

    ''' <summary>
    ''' Order matters here: the alert manager must exist before anything can raise a notification,
    ''' and CurrentContent must be created before SetInventoryPartVisibility and
    ''' LoadPreviousRunAutoWOData, both of which go through _CurrentContent.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        M_LoggingHelper.DL("Form1.OnLoad- Setting Form title text.", DebugLevelType.Verbose)
        'Set Form Text for Taskbar
        Me.Text = String.Format("{0} ({1})", "Automated Work Order Generation", uApp.DefaultCoCode)

        M_LoggingHelper.DL("Form1.OnLoad- Setting up notifications.", DebugLevelType.Verbose)
        M_Alerts.NotificationManager = New AlertManager(Me, components)

        LoadHotkeys()

        CurrentContent = New U_Content(Me) With {.HeaderText = ProjectTranslationManager.Translations.SelectionCriteria}
        CurrentContent.Dock = DockStyle.Fill

        SetInventoryPartVisibility()

        pnlMainContainer.Controls.Add(CurrentContent)

        ' Only the left dock is tested for Nothing; once it is present, the right dock is used as
        ' well.
        If U_LeftDock1 IsNot Nothing Then
            U_LeftDock1.SetItems()
            U_RightDock1.SetItems()
        End If

        ' Saved rows are loaded before CurrentContentChanged is raised, so listeners see a grid
        ' that already holds any previous run's data.
        LoadPreviousRunAutoWOData()
        RaiseEvent CurrentContentChanged(Me, New EventArgs())

        ' Launch Finished Loading Hook
        NotifyApplicationReady()

        ' The helper is initialized before the entry hook fires. A non-Nothing header from the
        ' hook provides the custom script names that the bar buttons and function links below are
        ' built from.
        HooksAndScriptsHelper.Initialize()

        Dim hookFileHeader = HooksAndScriptsHelper.FireHook(M_Defs.HookNumbers.EntryHook)

        If hookFileHeader IsNot Nothing Then
            InitializeCustomScriptNames(hookFileHeader)
        End If

        M_LoggingHelper.DL("Form1.OnLoad- Initializing Script Buttons.", DebugLevelType.Normal)
        InitializeCustomScriptBarButtonsInMenuBar()

        InitializeCustomScriptFunctionLinks()

        ' This second call updates the title again; thanks to the first-run guard, the translation
        ' provider is still applied at most once.
        ApplyTranslations()
    End Sub

    ''' <summary>
    ''' Reloads the current user's stored work-order rows. The repository is kept only when it holds
    ''' at least one row; otherwise AutoWORepo keeps its startup value of Nothing. bFirstLoad is set
    ''' before SetSelectedRows, so the grid can treat the selection it gets as the initial one.
    ''' </summary>
    Private Sub LoadPreviousRunAutoWOData()
        Dim repoObj As AutoWORepo = New AutoWORepo(uApp.User)

        If repoObj.AutoWOObject.Count > 0 Then
            AutomatedWOInfo.AutoWORepo = repoObj
            _CurrentContent.Lines.ClearResultsGrid()
            _CurrentContent.Lines.PopulateGrid(AutomatedWOInfo.AutoWORepo)
            _CurrentContent.Lines.bFirstLoad = True
            _CurrentContent.Lines.SetSelectedRows(AutomatedWOInfo.AutoWORepo)
            _CurrentContent.AssignPropertiesToGrid()
        End If
    End Sub

    ''' <summary>
    ''' IPMNOTIFY carries the launcher's window handle as a number. When the variable is missing
    ''' nothing is sent, so a standalone start skips this step.
    ''' </summary>
    Private Sub NotifyApplicationReady()
        'Send IPMNOTIFY to show it was launched successfully
        Dim strHandle As String

        strHandle = Environment.GetEnvironmentVariable("IPMNOTIFY")

        If strHandle IsNot Nothing Then
            FIPMH.SendIPMText(CLng(strHandle), FIPMH.GetHandle.ToString(), 5000, ProjectTranslationManager.Translations.ApplicationName, New String() {"Param1", "Param2"}, 10000)
        End If

    End Sub

    ''' <summary>
    ''' Picks the custom SVG palette named after the accent color, with "Dark" appended for the dark
    ''' theme: an accent whose ToString gives "X" uses palette "X" when light and "XDark" when dark.
    ''' The look-and-feel change is forced before the change so the current skin is read, and again
    ''' after it so open controls repaint with the new palette.
    ''' </summary>
    Private Sub SetSkin(IsDark As Boolean)
        DevExpress.LookAndFeel.LookAndFeelHelper.ForceDefaultLookAndFeelChanged()

        Dim Skin As Skin = CommonSkins.GetSkin(DevExpress.LookAndFeel.UserLookAndFeel.Default)

        Dim Palette As SvgPalette = Skin.CustomSvgPalettes(uApp.AccentColor.ToString() & If(IsDark = True, "Dark", ""))

        Skin.SvgPalettes(Skin.DefaultSkinPaletteName).SetCustomPalette(Palette)

        DevExpress.LookAndFeel.LookAndFeelHelper.ForceDefaultLookAndFeelChanged()
    End Sub

    Private Sub SetScale()

        getScalingFactor()

    End Sub
    Private Sub ApplyThemeSetting()
        SetSkin(uApp.ThemeIsDark)
    End Sub

    ''' <summary>
    ''' The GAB script menu is shown when at least one of the three scripts is enabled, and each
    ''' script button follows its own flag. A caption is replaced only when the hook supplied a
    ''' non-empty new name; otherwise the designer caption stays.
    ''' </summary>
    Private Sub InitializeCustomScriptBarButtonsInMenuBar()
        M_LoggingHelper.DL("Form1.InitializeCustomScriptBarButtonsInMenuBar- Initializing Custom Script Names in Menu", DebugLevelType.Verbose)

        cmdBarGabScript.Visibility =
            CType(IIf(HooksAndScriptsHelper.Script1ShouldBeEnabled _
                      OrElse HooksAndScriptsHelper.Script2ShouldBeEnabled _
                      OrElse HooksAndScriptsHelper.Script3ShouldBeEnabled,
                      BarItemVisibility.Always,
                      BarItemVisibility.Never), BarItemVisibility)

        cmdBarScript1.Visibility =
            CType(IIf(HooksAndScriptsHelper.Script1ShouldBeEnabled,
                      BarItemVisibility.Always,
                      BarItemVisibility.Never), BarItemVisibility)

        cmdBarScript2.Visibility =
            CType(IIf(HooksAndScriptsHelper.Script2ShouldBeEnabled,
                      BarItemVisibility.Always,
                      BarItemVisibility.Never), BarItemVisibility)

        cmdBarScript3.Visibility =
            CType(IIf(HooksAndScriptsHelper.Script3ShouldBeEnabled,
                      BarItemVisibility.Always,
                      BarItemVisibility.Never), BarItemVisibility)

        cmdBarScript1.Caption = CStr(IIf(
                                         HooksAndScriptsHelper.Script1NewName <> "",
                                         HooksAndScriptsHelper.Script1NewName,
                                         cmdBarScript1.Caption))

        cmdBarScript2.Caption = CStr(IIf(
                                         HooksAndScriptsHelper.Script2NewName <> "",
                                         HooksAndScriptsHelper.Script2NewName,
                                         cmdBarScript2.Caption))

        cmdBarScript3.Caption = CStr(IIf(
                 HooksAndScriptsHelper.Script3NewName <> "",
                 HooksAndScriptsHelper.Script3NewName,
                 cmdBarScript3.Caption))

    End Sub

    ''' <summary>
    ''' Raised when the translation set finishes loading, which can happen after OnLoad.
    ''' </summary>
    Private Sub TranslationsInitializedHandler(e As EventArgs)
        M_LoggingHelper.DL("Form1.TranslationsInitializedHandler- Translations Initialized.", DebugLevelType.Verbose)
        ApplyTranslations()
    End Sub

    ''' <summary>
    ''' The Static flag lives for as long as this form does, so the provider is applied only once:
    ''' on the first call made after GssTranslationProvider reports it is initialized. Calls made
    ''' before initialization leave the flag True, so a later call can still apply the translations.
    ''' SetTitle runs on every call.
    ''' </summary>
    Private Sub ApplyTranslations()
        If GssTranslationProvider.IsInitialized Then
            Static bFirstRun As Boolean = True
            If bFirstRun Then
                M_LoggingHelper.DL("Form1.ApplyTranslations- Applying Translations.", DebugLevelType.Verbose)
                bFirstRun = False
                GssTranslationProvider1.ApplyTranslations(True)
            End If
        End If
        SetTitle()
    End Sub

    Private Sub SetTitle()
        ' TranslationsLoaded can be raised off the UI thread, so the update is sent back to the
        ' form's thread with a blocking Invoke before any control is touched.
        If Me.InvokeRequired Then
            Me.Invoke(New SetTitle_Del(AddressOf SetTitle))
        Else
            Me.Text = $"{ProjectTranslationManager.Translations.ApplicationName} ({uApp.DefaultCoCode})"
            Me.cmdBarHelp.ProgramName = ProjectTranslationManager.Translations.ApplicationName
        End If
    End Sub

    ''' <summary>
    ''' Get the display scale factor ('Change the Size of your Text') for the monitor
    ''' that this window is displayed on.
    ''' </summary>
    Private Function getScalingFactor() As Double
        ' Any failure of the DPI query, including a handle that cannot be created, falls back to a
        ' factor of 1.
        Try
            Dim dpi As Integer = GetDpiForWindow(Me.Handle)

            Return dpi / 96.0 ' return scaling factor, 96 = 100%, 120 = 125%, 144 = 150% etc
        Catch ex As Exception
            Return 1
        End Try
    End Function

#End Region

#Region "ContextMenus"
    Private Sub ShowContextMenuHandler(sender As Object, e As GssLibrary.[Shared].EventArgs.StringEventArgs) Handles _CurrentContent.ShowContextMenu
        Dim args As String = e.Value
        Select Case args
            Case ""
        End Select
    End Sub
    Private Sub HideContextMenuHandler(sender As Object, e As GssLibrary.[Shared].EventArgs.StringEventArgs) Handles _CurrentContent.HideContextMenu
        Dim name As String = e.Value
        Select Case name
            Case ""
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' The event's Key names the link in the right dock and its Value is turned into its
    ''' visibility, so a Value that converts to False hides that link.
    ''' </summary>
    Private Sub SetFunctionLinkVisibility(sender As Object, e As UiEvents.KeyValueEventArgs) Handles _CurrentContent.SetFunctionLinkVisibility

        Me.U_RightDock1.SetLinkVisibility(CStr(e.Key), CBool(e.Value))

    End Sub

    ''' <summary>
    ''' These three members only forward to the content control, so other parts of the program can
    ''' change control visibility through the form.
    ''' </summary>
    Friend Sub SetInventoryPartVisibility()
        _CurrentContent.setInventoryPartsVisibility()
    End Sub

    Friend Sub SetPLControlsVisibility()
        _CurrentContent.setPLControlsVisibility()
    End Sub

    Friend Sub SetSortCodeControlsVisibility()
        _CurrentContent.setSortCodeControlsVisibility()
    End Sub

    ''' <summary>
    ''' Checks every selected row and stops at the first one that fails, showing a single warning
    ''' before anything is scheduled. The checks run in this order: missing due date or zero run
    ''' quantity, inactive router, work order already created. On success it reloads the repository
    ''' from storage and shows the Print All link.
    ''' </summary>
    Friend Sub ScheduleSelectedClick()
        Dim strMessage As String = ""
        Dim bSelected As Boolean = False

        ' A Nothing repository means no rows were loaded at startup and none were created since,
        ' which leads to the final Else warning.
        If AutomatedWOInfo.AutoWORepo IsNot Nothing Then
            For Each item As ItemWrapper In AutomatedWOInfo.AutoWORepo.AutoWOObject
                If item.Information.IsSelected Then
                    ' The dates are formatted with the fixed en-US culture, so the comparison
                    ' strings match whatever the user's locale is. Midnight on 1/1/1900 and
                    ' DateTime.MinValue (1/1/0001) are both treated as "no due date entered".
                    If item.Scheduling.DueDate.ToString(Globalization.CultureInfo.GetCultureInfo("en-US")) = "1/1/1900 12:00:00 AM" Or item.Scheduling.DueDate.ToString(Globalization.CultureInfo.GetCultureInfo("en-US")) = "1/1/0001 12:00:00 AM" Or item.Scheduling.Quantity.Run = 0 Then
                        M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"),
                                                                                       GssTranslationProvider.GetTranslation(799009, "Due date And quantity must be entered for all selected Work Orders."),
                                                                                       New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
                        Return
                    End If

                    If item.Router.Information.IsInactive Then
                        M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"),
                                                                                       GssTranslationProvider.GetTranslation(799010, "Router Is Inactive."),
                                                                                       New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
                        Return
                    End If

                    If item.Information.CreatedWorkOrder Then
                        strMessage = GssTranslationProvider.GetTranslation(799011, "Work Order already created for part number: ") & item.Part.PartNumber
                        M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"),
                                                                                       strMessage,
                                                                                       New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
                        Return
                    End If

                    ' Reached only by a selected row that passed all three checks. Any failure has
                    ' already returned, so a False value after the loop means no row was selected
                    ' at all.
                    bSelected = True
                End If
            Next

            If Not bSelected Then
                M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"),
                                                                               GssTranslationProvider.GetTranslation(799012, "Please select the Work Orders to schedule."),
                                                                               New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
                Return
            End If

            ' The call is given the company code, the program name and the user, and returns a
            ' status code. Only 0 counts as success; codes 1, 2, 3, 35 and 99 each show their own
            ' warning, and any other value gives the user no feedback.
            Dim iResult As Integer = AutomatedWOInfo.ScheduleSelectedWO(uApp.DefaultCoCode, "AutoWOGeneration", uApp.User)

            Select Case iResult
                Case 0
                    ' A new repository is read from storage so the grid shows rows as they are
                    ' after scheduling. Unlike the startup load, SetSelectedRows is not called
                    ' here.
                    Dim repoObj As AutoWORepo = New AutoWORepo(uApp.User)
                    AutomatedWOInfo.AutoWORepo = repoObj
                    _CurrentContent.Lines.ClearResultsGrid()
                    _CurrentContent.Lines.PopulateGrid(AutomatedWOInfo.AutoWORepo)
                    U_RightDock1.accPrintAllWO.Visible = True
                Case 1
                    M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName,
                                                                                   GssTranslationProvider.GetTranslation(799013, "No data was generated."),
                                                                                   New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
                Case 2
                    M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName,
                                                                                   GssTranslationProvider.GetTranslation(799014, "Nothing was selected"),
                                                                                   New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
                Case 3
                    M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName,
                                                                                   GssTranslationProvider.GetTranslation(799015, "Nothing was scheduled"),
                                                                                   New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
                Case 35
                    M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName,
                                                                                   GssTranslationProvider.GetTranslation(799016, "Invalid CallWrapper Parameters"),
                                                                                   New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
                Case 99
                    M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName,
                                                                                   GssTranslationProvider.GetTranslation(799017, "Failed to generate data"),
                                                                                   New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
            End Select
        Else
            M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"),
                                                                           GssTranslationProvider.GetTranslation(799018, "Please create And select the Work Orders to schedule."),
                                                                           New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
        End If
    End Sub

    ''' <summary>
    ''' These three members forward to the content control so callers outside it can reset the
    ''' inputs, the validation markers and the results grid.
    ''' </summary>
    Friend Sub ClearControls()
        _CurrentContent.ClearControls()
    End Sub

    Friend Sub ClearValidationErrors()
        _CurrentContent.ClearValidationErrors()
    End Sub

    Friend Sub ClearResultsGrid()
        _CurrentContent.ClearResultsGrid()
    End Sub

End Class
