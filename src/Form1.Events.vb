' Handles the form's hotkeys, its closing and its work-order refresh. Each hotkey handler takes
' the key parameters, logs entry through DL and acts on the current content's header, lines, dock
' panels or command bar buttons. RefreshData checks the header's filter inputs, fetches automated
' work-order data on a background task and fills the lines grid. The closing handlers run the exit
' hook, then await the hotkey shutdown.
Imports System.Deployment.Application
Imports AutoWOGeneration.UI.GAB.MenuBar
Imports AutoWOGeneration.UI.Service.Providers
Imports AutoWOGeneration.UI.UI
Imports GssLibrary
Imports GssLibrary.Controls
Imports GssLibrary.Controls.Alerts
Imports GssLibrary.Controls.Bar
Imports GssLibrary.Controls.GAB.GAB
Imports GssLibrary.Controls.GssSecurity
Imports GssLibrary.Controls.Hotkeys
Imports GssLibrary.Controls.Events
Imports GssLibrary.Controls.UiHelpers.Validation
Imports GssLibrary.Translation
Imports AutoWOGeneration.UI.Events
Imports AutoWOGeneration.UI.Helpers
Imports AutoWOGeneration.UI.Service
Imports GssLibrary.Controls.GAB
Imports AutoWOGeneration.UI.GAB
Imports AutoWOGeneration.UI.Defs
Imports AutoWOGeneration.UI.Logging
Imports AutoWOGeneration.DataModel
Imports AutoWOGeneration.DataModel.Helpers
Imports GssLibrary.ProjectTools.Logging
Imports Lookup.DataModel

Partial Public Class Form1
    Inherits DevExpress.XtraEditors.XtraForm
    Implements GssLibrary.Controls.Content.ContentBaseTypes.IGssForm

#Region "Public Properties/Variables"
#End Region

#Region "Private Properties/Variables"

#End Region

#Region "Hotkey Handlers"
    Private Sub LaunchGssHelpHotkeyHandler(ByVal params() As Object)
        DL("Form1.LaunchGssHelpHotkeyHandler- Entry")
        cmdBarHelp.LaunchHelp()
    End Sub

    ''' <summary>
    ''' Opens the lookup for the first visible filter group, checked in order: inventory part, then
    ''' product line, then sort code. When none is visible, nothing happens.
    ''' </summary>
    Private Sub ShowLookupHotkeyHandler(ByVal params() As Object)
        DL("Form1.ShowLookupHotkeyHandler- Entry")
        If CType(_CurrentContent.Header, U_Header).getInventoryPartVisibility() Then
            If CurrentContent IsNot Nothing Then
                CType(_CurrentContent.Header, U_Header).ShowLookupBegPart()
            End If
        ElseIf CType(_CurrentContent.Header, U_Header).GetPLControlsVisibility Then
            If CurrentContent IsNot Nothing Then
                CType(_CurrentContent.Header, U_Header).ShowLookupBegPL()
            End If
        ElseIf CType(_CurrentContent.Header, U_Header).getSortCodeControlsVisibility() Then
            If CurrentContent IsNot Nothing Then
                CType(_CurrentContent.Header, U_Header).ShowLookupBegSortCode()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cycles the group index through 0, 1 and 2. For example, 2 becomes 3, which wraps to 0 before
    ''' NavByIndex runs, so the entry log can show 3.
    ''' </summary>
    Private Sub NextGroupHotkeyHandler(ByVal params() As Object)
        _currentIndex += 1
        DL($"Form1.NextGroupHotkeyHandler- Entry, New Index: {_currentIndex}")
        If _currentIndex = 3 Then
            _currentIndex = 0
        End If
        NavByIndex(_currentIndex)
    End Sub

    ''' <summary>
    ''' Only refreshes while the refresh button is enabled, so the hotkey cannot start a load that
    ''' the command bar would block.
    ''' </summary>
    Private Sub RefreshHotkeyHandler(ByVal params() As Object)
        DL("Form1.RefreshHotkeyHandler- Entry")
        If cmdBarRefresh.Enabled Then
            RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Clears any highlighted link in the form's bar manager and in the lines' main menu bar before
    ''' moving focus. params(0) must hold a Keys value: F6 and F9 focus the left and right docks, F7
    ''' the header and F8 the lines. Any other key only clears the links.
    ''' </summary>
    Private Sub FocusUIElementHotkeyHandler(ByVal params() As Object)
        DL($"Form1.FocusUIElementHotkeyHandler- Entry. Params: {String.Join(", ", params)}")
        If barManager1.HighlightedLink IsNot Nothing Then barManager1.SelectLink(Nothing)
        If _CurrentContent.Lines.MainMenuBar IsNot Nothing Then _CurrentContent.Lines.MainMenuBar.Manager.SelectLink(Nothing)

        Select Case DirectCast(params(0), Keys)
            Case Keys.F6
                Dim nav = U_LeftDock1
                If nav IsNot Nothing Then nav.FocusFirstItem()
            Case Keys.F7
                If _CurrentContent IsNot Nothing Then _CurrentContent.FocusHeader()
            Case Keys.F8
                If _CurrentContent IsNot Nothing Then _CurrentContent.FocusLines()
            Case Keys.F9
                Dim nav = U_RightDock1
                If nav IsNot Nothing Then nav.FocusFirstItem()
            Case Else
        End Select
    End Sub

    Private Sub ToggleGuttersHotkeyHandler(ByVal params() As Object)
        DL("Form1.ToggleGuttersHotkeyHandler- Entry")
        cmdCollapseExpand.PerformClick()
    End Sub
#End Region

#Region "Events"
    ''' <summary>
    ''' When any validation provider has invalid controls, their errors are cleared and the close
    ''' goes ahead without firing the exit hook. Otherwise an overridden exit hook cancels the
    ''' close.
    ''' </summary>
    Private Async Sub Form1_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If GssValidationProvider.GetInvalidControlsOnAllProviders().Count > 0 Then
            GssValidationProvider.ClearAllValidationErrors()
            e.Cancel = False
            Exit Sub
        End If

        Dim hookHeader As HookFileHeader = HooksAndScriptsHelper.FireHook(M_Defs.HookNumbers.ExitHook)
        If hookHeader IsNot Nothing AndAlso hookHeader.IsOverridden Then
            e.Cancel = True
            Exit Sub
        End If

        Await _hotkey.ShutdownProgram()
    End Sub

    ''' <summary>
    ''' ShutdownProgram is also awaited here, so a normal close reaches it from both closing
    ''' handlers.
    ''' </summary>
    Private Async Sub Form1_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        DL("Form1.Form1_FormClosing- Removing hotkey hooks.", DebugLevelType.Info)
        Await _hotkey.ShutdownProgram()
    End Sub
#End Region

    ''' <summary>
    ''' Gets work orders for the header's screen arguments and shows them in the lines grid.
    ''' </summary>
    Private Async Sub RefreshData()
        ' Returns without loading when validation fails: a part, product-line or sort-code group
        ' whose range layout is hidden while its controls are visible and whose provider returns
        ' False, or failed location or user-input validation.
        If (CType(Me._CurrentContent.Header, U_Header).layControlPartRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never AndAlso _CurrentContent.GetInventoryPartControlsVisible AndAlso _CurrentContent.PartValidationProvider = False) OrElse _
                (CType(Me._CurrentContent.Header, U_Header).layControlPLRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never AndAlso _CurrentContent.GetPLControlsVisible AndAlso _CurrentContent.PLValidationProvider = False) OrElse
                (CType(Me._CurrentContent.Header, U_Header).layControlSortCodeRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never AndAlso _CurrentContent.GetSortCodeControlsVisible AndAlso _CurrentContent.SortCodeValidationProvider = False) OrElse _CurrentContent.LocationValidationProvider = False OrElse _CurrentContent.ValidateUserInput = False Then
            Exit Sub
        End If

        ' Controls stay disabled for the whole load, and the Finally block turns them back on
        ' whatever the outcome.
        EnableDisableControlsWhenLoading(False)
        Try
            _CurrentContent.SetLinesLoading(True)
            CType(_CurrentContent.Lines, U_Lines).ClearResultsGrid()

            ' The fetch runs on a thread-pool task so the UI thread stays free, and the grid is
            ' filled only after the await returns on the UI context.
            Await Task.Run(Sub() Me.AutomatedWOInfo.GetAutomatedWOInfo(_CurrentContent.getWOGenerationScreenArgs()))

            ' A missing repository and an empty result both show the same "no work orders" notice.
            ' The populate hook fires only when there is at least one object to show.
            If Me.AutomatedWOInfo.AutoWORepo IsNot Nothing Then
                If Me.AutomatedWOInfo.AutoWORepo.AutoWOObject.Count > 0 Then
                    HooksAndScriptsHelper.FireHook(M_Defs.HookNumbers.PopulateHook)
                    Me._CurrentContent.PopulateGrid(Me.AutomatedWOInfo.AutoWORepo)
                    _CurrentContent.AssignPropertiesToGrid()
                Else
                    NotificationManager.ShowNotification(New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName, "No Work Orders generated for the input criteria", True))
                End If
            Else
                NotificationManager.ShowNotification(New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName, "No Work Orders generated for the input criteria", True))
            End If

        Catch ex As Exception
            ' Any failure during the fetch or the grid fill is shown to the user as a notification
            ' with the exception message, not thrown.
            NotificationManager.ShowNotification(New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName, ex.Message, True))
        Finally
            ' Ends the loading state and enables the left dock even after an error or an empty
            ' result.
            _CurrentContent.SetLinesLoading(False)
            U_LeftDock1.Enabled = True

            EnableDisableControlsWhenLoading(True)
        End Try
    End Sub

#Region "Delegate Functions/Subs"
    Public Delegate Sub ChangeViewEventHandler(ByVal sender As Object, ByVal e As ChangeViewEventArgs)
    Public Delegate Sub CurrentContentChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Delegate Sub SetTitle_Del()
#End Region

End Class
