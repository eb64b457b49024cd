' Holds the form's toolbar, dock and hotkey handlers that work on the shared
' AutomatedWOInfo.AutoWORepo, on _CurrentContent (header and lines) and on the two accordion
' docks. The two work-order actions follow the same pattern. Each checks the repository and the
' line flags, calls a back-end method that returns an integer status, and turns each known status
' into a notification. A successful multi-part run replaces the repository and refills the grid.
' Settings are applied by sending setting names through PropertyChangedHandler. Custom script
' buttons are mapped to hook numbers before InvokeHook runs, and the collapse/expand button relies
' on SetExpandCollapseButtonState updating _isCollapseButton before the flag is read.
#Region "Imports"

Option Explicit On
Option Infer On
Option Strict On

Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Extensions
Imports DevExpress.Utils.Task
Imports DevExpress.Utils.Win
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraLayout
Imports GSSEO.Manufacturing
Imports GssLibrary.Controls.Alerts
Imports GssLibrary.Controls.Content
Imports GssLibrary.Controls.Fields
Imports GssLibrary.Controls.GAB.GAB
Imports GssLibrary.ProjectTools.AppData
Imports GssLibrary.ProjectTools.Logging
Imports GssLibrary.Translation
Imports GssLibrary.Shared
Imports EventArgs = System.EventArgs
Imports GssLibrary.Shared.Hotkeys
Imports GssLibrary.Controls.Alerts.IconProvider
Imports GssLibrary.Controls.EmailFromTemplate
Imports AutoWOGeneration.UI.Logging
Imports System.ComponentModel
Imports AutoWOGeneration.UI.GAB
Imports GssLibrary.Shared.EventArgs
Imports GssLibrary.Controls.Batch
Imports AutoWOGeneration.UI.UI
Imports AutoWOGeneration.UI.Events
Imports AutoWOGeneration.DataModel
Imports DevExpress.XtraBars.Navigation
Imports GssLibrary.Controls.Fields.Collections

#End Region

Partial Public Class Form1
    Inherits DevExpress.XtraEditors.XtraForm
    Implements GssLibrary.Controls.Content.ContentBaseTypes.IGssForm

#Region "Members"

#End Region
    ''' <summary>
    ''' Needs a repository with at least two selected lines. On status 0 it swaps in a new
    ''' repository and refills the grid. Each nonzero status shows a warning, and an unlisted status
    ''' shows nothing and leaves the grid as it was.
    ''' </summary>
    Friend Sub MultiPartWO()
        Dim bKeepMultiPart As Boolean = False
        Dim iSelectedItems As Integer = 0
        If AutomatedWOInfo.AutoWORepo IsNot Nothing Then
            ' Each object in AutoWOObject is treated as an AutomatedWorkOrder, and only its
            ' Information.IsSelected flag is checked here.
            For Each item As AutomatedWorkOrder In AutomatedWOInfo.AutoWORepo.AutoWOObject
                If item.Information.IsSelected Then
                    bKeepMultiPart = True
                    iSelectedItems += 1
                    ' Only three cases matter (none, one, several), so counting stops at two. With
                    ' five selected lines, the loop ends at the second one with iSelectedItems =
                    ' 2.
                    If iSelectedItems > 1 Then
                        Exit For
                    End If
                End If
            Next

            ' bKeepMultiPart becomes True together with the first increment, so this branch means
            ' zero lines were selected.
            If bKeepMultiPart = False Then
                Dim myAlertInfo As GssAlertInfo = New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName, GssTranslationProvider.GetTranslation(799019, "Nothing Is selected"), New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
                M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
            Else
                ' With exactly one selected line, a multi-part order can't be built, so only a
                ' warning is shown and the back end is not called.
                If iSelectedItems = 1 Then
                    Dim myAlertInfo As GssAlertInfo = New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName, GssTranslationProvider.GetTranslation(799019, "Must select more than one line to create multi-part work order."), New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
                    M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
                Else
                    'Manually update each item in the list so it will knows if need to create new instance of EO
                    ' The direct cell edit will handle above step except the last edited cell.
                    For Each item As GSSEO.EOShared In AutomatedWOInfo.AutoWORepo.AutoWOObject
                        ' Update runs on every object in the repository, not only on the selected
                        ' ones, before the back-end call reads them.
                        item.Update()
                    Next
                    ' The status comes back as an integer, where 0 means success and the Select
                    ' Case below names the other known codes. The company code and the user come
                    ' from the shared application data.
                    Dim iResult As Integer = AutomatedWOInfo.MultiPartsWorkOrders(M_AppData.uApp.DefaultCoCode, "AutoWOGeneration", M_AppData.uApp.User)

                    ' The old repository instance is dropped for a new one built for the current
                    ' user. The grid is cleared and then filled from the new instance, so rows
                    ' from the previous run do not stay. The print-all link appears only after
                    ' this success path.
                    If iResult = 0 Then
                        Dim tempAutoWORepo As New AutoWORepo(M_AppData.uApp.User)
                        AutomatedWOInfo.AutoWORepo = tempAutoWORepo
                        _CurrentContent.Lines.ClearResultsGrid()
                        _CurrentContent.Lines.PopulateGrid(AutomatedWOInfo.AutoWORepo)
                        U_RightDock1.accPrintAllWO.Visible = True
                    Else
                        ' Only codes 1, 2, 3, 35 and 99 produce an alert. A code such as 4 ends
                        ' the method silently.
                        Select Case iResult
                            Case 1
                                Dim myAlertInfo As GssAlertInfo = New GssAlertInfo("Auto WO Generation", GssTranslationProvider.GetTranslation(799013, "No data was generated."), New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
                                M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
                            Case 2
                                Dim myAlertInfo As GssAlertInfo = New GssAlertInfo("Auto WO Generation", GssTranslationProvider.GetTranslation(799014, "Nothing was selected"), New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
                                M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
                            Case 3
                                Dim myAlertInfo As GssAlertInfo = New GssAlertInfo("Auto WO Generation", GssTranslationProvider.GetTranslation(799015, "Nothing was scheduled"), New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
                                M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
                            Case 35
                                Dim myAlertInfo As GssAlertInfo = New GssAlertInfo("Auto WO Generation", GssTranslationProvider.GetTranslation(799016, "Invalid CallWrapper Parameters"), New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
                                M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
                            Case 99
                                Dim myAlertInfo As GssAlertInfo = New GssAlertInfo("Auto WO Generation", GssTranslationProvider.GetTranslation(799017, "Failed to generate data"), New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
                                M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
                        End Select
                    End If

                End If
            End If
        Else
            ' Reached when no repository exists yet. Unlike the other alerts, both the title and
            ' the text here are fixed strings with no translation lookup.
            Dim myAlertInfo As GssAlertInfo = New GssAlertInfo("Invalid Input", "Please create And select the Work Orders", New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
            M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Printing is allowed when at least one line has CreatedWorkOrder set, and the search stops at
    ''' the first match. Status 0 returns quietly. The other known codes produce the same warnings
    ''' as MultiPartWO, but with the application name as the title.
    ''' </summary>
    Friend Sub PrintWorkOrders()
        Dim bKeepPrintWorkOrder As Boolean = False
        If AutomatedWOInfo.AutoWORepo IsNot Nothing Then
            For Each item As AutomatedWorkOrder In AutomatedWOInfo.AutoWORepo.AutoWOObject
                If item.Information.CreatedWorkOrder Then
                    bKeepPrintWorkOrder = True
                    Exit For
                End If
            Next

            If bKeepPrintWorkOrder = False Then
                Dim myAlertInfo As GssAlertInfo = New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName, GssTranslationProvider.GetTranslation(799019, "Nothing Is selected"), New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
                M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
                Return
            End If

            ' Takes the same company code, caller name and user arguments as the multi-part call.
            ' The repository is not replaced here, so the line flags stay as they are.
            Dim iResult As Integer = AutomatedWOInfo.PrintWorkOrders(M_AppData.uApp.DefaultCoCode, "AutoWOGeneration", M_AppData.uApp.User)

            If iResult = 0 Then
                Exit Sub
            End If

            ' Every listed case returns right after its alert. Any unlisted nonzero status falls
            ' out of the Select Case and ends the method with no message.
            Select Case iResult
                Case 1
                    Dim myAlertInfo As GssAlertInfo = New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName, GssTranslationProvider.GetTranslation(799013, "No data was generated."), New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
                    M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
                    Return
                Case 2
                    Dim myAlertInfo As GssAlertInfo = New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName, GssTranslationProvider.GetTranslation(799014, "Nothing was selected"), New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
                    M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
                    Return
                Case 3
                    Dim myAlertInfo As GssAlertInfo = New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName, GssTranslationProvider.GetTranslation(799015, "Nothing was scheduled"), New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
                    M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
                    Return
                Case 35
                    Dim myAlertInfo As GssAlertInfo = New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName, GssTranslationProvider.GetTranslation(799016, "Invalid CallWrapper Parameters"), New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
                    M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
                    Return
                Case 99
                    Dim myAlertInfo As GssAlertInfo = New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName, GssTranslationProvider.GetTranslation(799017, "Failed to generate data"), New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
                    M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
                    Return
            End Select
        Else
            Dim myAlertInfo As GssAlertInfo = New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName, "Please create And select the Work Orders", New SvgImageArguments("icon_warning_black") With {.PopupDurationInMS = 5000})
            M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
            Return
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all three split collapsers, so a change on any of them re-syncs the
    ''' toolbar icon with the current accordion states.
    ''' </summary>
    Private Sub DockPanelCollapserStateChanged(sender As Object, e As CollapserStateChangedEventArgs) Handles dockSplitTop.CollapserStateChanged, dockSplitBottom.CollapserStateChanged, dockSplitRight.CollapserStateChanged
        SetExpandCollapseButtonState()
    End Sub

    ''' <summary>
    ''' Only the two accordions decide the state, and the split panels are not read. If either one
    ''' is minimized, image 0 is shown and the flag is True. Example: left minimized and right
    ''' normal gives True. Only when both are normal does image 1 appear with the flag set to False.
    ''' </summary>
    Private Sub SetExpandCollapseButtonState()
        Dim bIsCollapse As Boolean = False
        If U_LeftDock1.OptionsMinimizing.State = AccordionControlState.Minimized Then
            bIsCollapse = True
        ElseIf U_RightDock1.OptionsMinimizing.State = AccordionControlState.Minimized Then
            bIsCollapse = True
        End If

        If bIsCollapse Then
            cmdBarCollapseExpand.ImageOptions.SvgImage = imgCollapseExpand(0)
            _isCollapseButton = True
        Else
            cmdBarCollapseExpand.ImageOptions.SvgImage = imgCollapseExpand(1)
            _isCollapseButton = False
        End If
    End Sub

    ''' <summary>
    ''' The state is recomputed first, so the flag matches the docks even if they were changed by
    ''' settings or by the splitters. If any dock is minimized, both are restored; otherwise both
    ''' are minimized. The two docks therefore always end up in the same state.
    ''' </summary>
    Private Sub cmdCollapseExpand_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles cmdCollapseExpand.ItemClick
        SetExpandCollapseButtonState()

        If _isCollapseButton Then
            U_LeftDock1.OptionsMinimizing.State = AccordionControlState.Normal
            U_RightDock1.OptionsMinimizing.State = AccordionControlState.Normal
        Else
            U_LeftDock1.OptionsMinimizing.State = AccordionControlState.Minimized
            U_RightDock1.OptionsMinimizing.State = AccordionControlState.Minimized
        End If
    End Sub

    ''' <summary>
    ''' Alerts raised by the layout button and by the current content both pass through here. The
    ''' sender is logged, and the AlertInfo is forwarded as it is.
    ''' </summary>
    Private Sub MessageHandler(sender As Object, e As GssAlertInfoEventArgs) Handles GssLayoutButton1.ShowAlert, _CurrentContent.ShowMessage
        DL($"Form1.MessageHandler- Showing message from {sender.ToString()}")
        M_Alerts.NotificationManager.ShowNotification(e.AlertInfo)
    End Sub

    Private Sub cmdBarRefresh_ItemClick(sender As Object, e As ItemClickEventArgs) Handles cmdBarRefresh.ItemClick
        RefreshData()
    End Sub

    Private Sub cmdBarSettings_ItemClick(sender As Object, e As ItemClickEventArgs) Handles cmdBarSettings.ItemClick
        OpenSettings()
    End Sub

    ''' <summary>
    ''' Owner and parent are assigned before the options are set and before ShowSettings runs. With
    ''' CloseOnOuterClick set, a click outside the popup closes it.
    ''' </summary>
    Private Sub OpenSettings()
        DL("Form1.OpenSettings- Opening the Settings Menu.")
        uSettings.OwnerControl = Me
        uSettings.ParentForm = Me
        uSettings.Options.AnchorType = CType(6, PopupToolWindowAnchor)
        uSettings.Options.AnimationType = CType(0, PopupToolWindowAnimation)
        uSettings.Options.CloseOnOuterClick = True
        uSettings.ShowSettings(Me)
    End Sub

    ''' <summary>
    ''' Each name from GetAllNames is replayed as a property change, so the saved settings can be
    ''' pushed onto the form in one pass. Names that PropertyChangedHandler has no case for are
    ''' ignored.
    ''' </summary>
    Private Sub ApplyAllSettings()
        For Each s As String In U_Settings.SettingNames.GetAllNames()
            PropertyChangedHandler(Me, New PropertyChangedEventArgs(s))
        Next
    End Sub

    ''' <summary>
    ''' Reacts only to ExampleEvent, by showing a message box with the event name. Every other
    ''' property name does nothing.
    ''' </summary>
    Private Sub SettingsEventHandler(sender As Object, e As PropertyChangedEventArgs)
        If e.PropertyName = U_Settings.SettingsEventNames.ExampleEvent Then
            MsgBox(e.PropertyName & " clicked.")
        End If
    End Sub

    ''' <summary>
    ''' DockCollapsed drives only the right accordion; the left one is left alone. For ThemeMode, 1
    ''' forces light and 2 forces dark, and any other value (for example 0) goes back to
    ''' ThemeIsDarkOrig. ApplyThemeSetting then runs in all three cases.
    ''' </summary>
    Private Sub PropertyChangedHandler(sender As Object, e As PropertyChangedEventArgs)
        Select Case e.PropertyName
            Case U_Settings.SettingNames.DockCollapsed
                If Not My.Settings.DockCollapsed Then
                    U_RightDock1.OptionsMinimizing.State = AccordionControlState.Normal
                Else
                    U_RightDock1.OptionsMinimizing.State = AccordionControlState.Minimized
                End If
            Case U_Settings.SettingNames.ThemeMode
                Select Case My.Settings.ThemeMode
                    Case 1
                        M_AppData.uApp.ThemeIsDark = False
                    Case 2
                        M_AppData.uApp.ThemeIsDark = True
                    Case Else
                        M_AppData.uApp.ThemeIsDark = M_AppData.uApp.ThemeIsDarkOrig
                End Select
                ApplyThemeSetting()
        End Select
    End Sub

    ''' <summary>
    ''' Returns the objects which the hooks can safely ignore in a list.
    ''' </summary>
    ''' <returns>The objects the hook can safely ignore.</returns>
    Friend Function GetIgnoredHookControls() As IEnumerable(Of Object)
        ' The list always has exactly one element, cmdLogo.
        Return New List(Of Object) From {cmdLogo}
    End Function
    ''' <summary>
    ''' Checks if the user has opened a document type.
    ''' </summary>
    ''' <returns>True if the user has opened a doc. False if not.</returns>
    Private Function ItemHasBeenOpened() As Boolean
        Return CurrentContent IsNot Nothing
    End Function

#Region "Toolbar-Accordion Communication"
    ''' <summary>
    ''' Parameters are matched by the text of their ID. IDs other than the three script names are
    ''' skipped, and if the same ID appears twice, the later DataVal wins.
    ''' </summary>
    Friend Sub InitializeCustomScriptNames(returnedHookHeader As HookFileHeader)
        DL("Form1.InitializeCustomScriptNames- Initializing Custom Script Names")
        For Each p As Parameter In returnedHookHeader.Parameters
            Select Case p.ID.ToString()
                Case "Script1NewName"
                    HooksAndScriptsHelper.Script1NewName = p.DataVal.ToString()
                Case "Script2NewName"
                    HooksAndScriptsHelper.Script2NewName = p.DataVal.ToString()
                Case "Script3NewName"
                    HooksAndScriptsHelper.Script3NewName = p.DataVal.ToString()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The accordion builds its own script links from the names stored in HooksAndScriptsHelper.
    ''' </summary>
    Private Sub InitializeCustomScriptFunctionLinks()
        DL("Form1.InitializeCustomScriptFunctionLinks- Initializing Custom Script Names in Accordion")
        U_RightDock1.InitializeCustomScriptFunctionLinks()
    End Sub

    ''' <summary>
    ''' The sender must be a BarManager whose pressed link holds a BarButtonItem. These casts sit
    ''' outside the Try, so a cast failure is not turned into the non-critical error below.
    ''' </summary>
    Private Sub CustomScriptBarButton_Click(sender As Object, e As EventArgs) Handles _
                                                               cmdBarScript1.ItemClick, _
                                                               cmdBarScript2.ItemClick, _
                                                               cmdBarScript3.ItemClick

        ' Item passed from Accordion Control SHOULD be a BarButtonItem...
        Dim item As BarButtonItem = CType(CType(sender, BarManager).PressedLink.Item, BarButtonItem)
        DL($"Form1.CustomScriptBarButton_Click- User clicked {item.Name}", DebugLevelType.UserEvent)

        ' Find the matching Hook based on the Script number
        Dim hookNum = Defs.M_Defs.HookNumbers.DefaultHook
        ' The button name selects the hook number. An unknown name shows a not-implemented alert,
        ' but the method then goes on with DefaultHook.
        Select Case item.Name
            Case "cmdBarScript1"
                hookNum = Defs.M_Defs.HookNumbers.Script1Hook
            Case "cmdBarScript2"
                hookNum = Defs.M_Defs.HookNumbers.Script2Hook
            Case "cmdBarScript3"
                hookNum = Defs.M_Defs.HookNumbers.Script3Hook
            Case Else
                Dim myAlertInfo As New GssAlertInfo(ProjectTranslationManager.Translations.FunctionErrorEncountered, ProjectTranslationManager.Translations.LinkNotImplemented, True)
                M_Alerts.NotificationManager.ShowNotification(myAlertInfo)
        End Select
        ' The reset runs before the HookFileHeader is built, because that header reads
        ' HooksAndScriptsHelper.PassedVariables.
        HooksAndScriptsHelper.ResetPassedKeyProps()

        Try
            ' Update hook description to what user clicked
            GssLibrary.Controls.GAB.GAB.Hooks.Find(Function(h As Hook) h.ID = CInt(hookNum.HookNumber)).Description = item.Caption
            ' List.Find returns Nothing when no hook has the matching ID, so setting Description
            ' then throws. That error, like any error from InvokeHook, goes to the Catch and
            ' appears as a non-critical error for that hook number.
            InvokeHook(hookNum.HookNumber, New HookFileHeader(Nothing, Me, "", RuntimeType.Unassigned, Nothing, -1, HooksAndScriptsHelper.PassedVariables, False, False, Nothing, False, -1), Nothing, Nothing, HooksAndScriptsHelper.IgnoreList, Nothing)
        Catch ex As Exception
            HooksAndScriptsHelper.DisplayNonCriticalError(Nothing, hookNum)
        End Try
    End Sub

    ''' <summary>
    ''' Gives outside callers the same repository instance that the work-order actions read and
    ''' replace.
    ''' </summary>
    Public Function GetAutoWORepo() As AutoWORepo
        Return AutomatedWOInfo.AutoWORepo
    End Function

#End Region
    ''' <summary>
    ''' The mode ID is stored on the form before the header applies it, so later code can read the
    ''' current search mode.
    ''' </summary>
    Friend Sub ApplySearchMode(ModeId As Integer)
        iCurrentSearchModeId = ModeId
        _CurrentContent.Header.ApplySearchMode(ModeId)
    End Sub

    ''' <summary>
    ''' Docks, refresh, script button, header and lines are switched together with one flag.
    ''' _CurrentContent must already exist, since its Header and Lines are used without a check.
    ''' </summary>
    Friend Sub EnableDisableControlsWhenLoading(bEnable As Boolean)
        U_LeftDock1.Enabled = bEnable
        U_RightDock1.Enabled = bEnable

        cmdBarRefresh.Enabled = bEnable
        cmdBarGabScript.Enabled = bEnable

        _CurrentContent.Header.Enabled = bEnable
        _CurrentContent.Lines.Enabled = bEnable
    End Sub

#Region "LeftDock"
    ''' <summary>
    ''' The view change is logged and forwarded only when content is open. An empty caption is
    ''' logged when ViewInfo is Nothing.
    ''' </summary>
    Private Sub ChangeViewHandler(sender As Object, e As ChangeViewEventArgs) Handles U_LeftDock1.ChangeView
        ' Can only change view if something has been opened in the Content
        If CurrentContent IsNot Nothing Then
            DL($"Form1.ChangeViewHandler- Changing view to '{If(e.ViewInfo IsNot Nothing, e.ViewInfo.Caption, "")}'", DebugLevelType.UserEvent)
            CurrentContent.ChangeView(e.ViewInfo)
        End If

    End Sub
#End Region

#Region "RightDock"
    ''' <summary>
    ''' A negative index is clamped to 0 and then wrapped by the group count. Example: with 5
    ''' groups, index 7 focuses group 2. With zero groups, Mod throws DivideByZeroException.
    ''' </summary>
    Private Sub NavByIndex(index As Integer)
        index = Math.Max(0, index)
        DL($"Form1.index- Focusing group at index {index}", DebugLevelType.UserEvent)

        If _CurrentContent IsNot Nothing Then
            Dim nextInd As Integer = Math.Max(0, index Mod _CurrentContent.Header.GetGroups(False).Count)
            _CurrentContent.ScrollTo(_CurrentContent.Header.GetGroups(False)(nextInd))
            Dim FocusTarget As Control = Nothing
            For Each item In _CurrentContent.Header.GetGroups(False)(nextInd).GetAllVisibleLayoutItems()
                ' The first visible item whose control is a BaseEdit wins and ends the loop. If
                ' there is no editor, the first layout control item's control of any type is kept
                ' as the fallback.
                If TypeOf (item) Is LayoutControlItem Then
                    If TypeOf (DirectCast(item, LayoutControlItem).Control) Is BaseEdit Then
                        FocusTarget = DirectCast(item, LayoutControlItem).Control
                        Exit For
                    ElseIf FocusTarget Is Nothing Then
                        FocusTarget = DirectCast(item, LayoutControlItem).Control
                    End If
                End If
            Next
            ' Focus is set only if the group has at least one LayoutControlItem. A group with none
            ' is still scrolled into view.
            If FocusTarget IsNot Nothing Then
                FocusTarget.Focus()
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Each key is registered with an empty modifier array. F6 through F9 share
    ''' FocusUIElementHotkeyHandler and pass their own key as the extra argument so the handler can
    ''' tell them apart. The settings popup then adds its hotkeys to the same manager.
    ''' </summary>
    Private Sub LoadHotkeys()
        DL("Form1.LoadHotkeys- Setting up hotkeys.")
        _hotkey = New HotkeyManager(Me)
        _hotkey.RegisterHotkey(Keys.F1, New HotkeyManager.Modifiers() {}, False, False, "PELDERIX Help", 274402, AddressOf LaunchGssHelpHotkeyHandler)
        _hotkey.RegisterHotkey(Keys.F3, New HotkeyManager.Modifiers() {}, False, False, "Show Lookup", 581103, AddressOf ShowLookupHotkeyHandler)
        _hotkey.RegisterHotkey(Keys.F4, New HotkeyManager.Modifiers() {}, False, False, "Focus Next Header Section", 275606, AddressOf NextGroupHotkeyHandler)
        _hotkey.RegisterHotkey(Keys.F5, New HotkeyManager.Modifiers() {}, False, False, "Refresh", 513800, AddressOf RefreshHotkeyHandler)
        _hotkey.RegisterHotkey(Keys.F6, New HotkeyManager.Modifiers() {}, False, False, "Focus on View Modes", 747103, AddressOf FocusUIElementHotkeyHandler, Keys.F6)
        _hotkey.RegisterHotkey(Keys.F7, New HotkeyManager.Modifiers() {}, False, False, "Focus on Header", 275605, AddressOf FocusUIElementHotkeyHandler, Keys.F7)
        _hotkey.RegisterHotkey(Keys.F8, New HotkeyManager.Modifiers() {}, False, False, "Focus on Lines", 329703, AddressOf FocusUIElementHotkeyHandler, Keys.F8)
        _hotkey.RegisterHotkey(Keys.F9, New HotkeyManager.Modifiers() {}, False, False, "Focus on Functions", 5804, AddressOf FocusUIElementHotkeyHandler, Keys.F9)
        _hotkey.RegisterHotkey(Keys.F11, New HotkeyManager.Modifiers() {}, False, False, "Toggle Sidebars", 632704, AddressOf ToggleGuttersHotkeyHandler)
        _hotkey.RegisterHotkey(Keys.F12, New HotkeyManager.Modifiers() {}, False, False, "Open Settings", 570308, AddressOf OpenSettingsHotkeyHandler)

        'Load hotkeys for the settings
        uSettings.PopulateHotkeys(_hotkey)
        DL("Form1.LoadHotkeys- Setting up hotkeys complete.")
    End Sub

    ''' <summary>
    ''' The params argument is ignored. F12 opens the same popup as the toolbar settings button.
    ''' </summary>
    Private Sub OpenSettingsHotkeyHandler(ByVal params As Object())
        DL("Form1.OpenSettingsHotkeyHandler- Entry")
        OpenSettings()
    End Sub

End Class
