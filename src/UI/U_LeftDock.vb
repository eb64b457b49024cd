' Hosts a left-docked accordion that lists standard and custom grid views, saved search modes and
' navigation items, and turns clicks on them into actions on the main form and a ViewManager.
' Initialize creates the manager, loads its views and then its navigation; the manager's SetItems
' event rebuilds the accordion elements from its view collections, and its ChangeView event is
' raised again from this control. Group context buttons open lazily built flyouts that host the
' save controls. A saved custom view stores the active grid's serialized layout in a ViewInfo and
' persists settings, while a saved search mode goes through the header control and gets an element
' tagged with its integer id. A right-click records the element in _editingItem and tags the popup
' menu "VM" or "SM", which tells the delete handler what kind of item to remove.
Imports GssLibrary
Imports GssLibrary.ProjectTools.Logging
Imports GssLibrary.ProjectTools.AppData
Imports AutoWOGeneration.UI.Events
Imports AutoWOGeneration.UI.Logging
Imports GssLibrary.ProjectTools.ApplicationSettings
Imports GssLibrary.GssDialog
Imports GssLibrary.Shared
Imports EventArgs = System.EventArgs
Imports GssLibrary.Shared.Utils
Imports GssLibrary.Translation
Imports GssLibrary.Controls.UiHelpers.Validation
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports System.IO
Imports GssLibrary.Controls.Alerts
Imports GssLibrary.Controls.Editors
Imports AutoWOGeneration.UI.Descriptors

Namespace UI
Public Class U_LeftDock
    Inherits Controls.Editors.GssAccordionControl

    ''' <summary>
    ''' Parameter list matches the TranslationsLoaded event; it forwards to ApplyTranslations, which
    ''' applies translations at most once.
    ''' </summary>
    Private Sub ApplyTranslationsHandler(e As EventArgs)
        ApplyTranslations()
    End Sub

    ''' <summary>
    ''' Wired to Disposed in the constructor, so the shared TranslationsLoaded event stops
    ''' referencing this control once it is disposed.
    ''' </summary>
    Private Sub RemoveTranslationsHandler(sender As Object, e As EventArgs)
        RemoveHandler ProjectTranslationManager.Translations.TranslationsLoaded, AddressOf ApplyTranslationsHandler
    End Sub

    ''' <summary>
    ''' The Static flag persists across calls. Translations are applied only on the first call made
    ''' after the provider is initialized. A call made before that leaves the flag True, so a later
    ''' TranslationsLoaded can still apply them.
    ''' </summary>
    Private Sub ApplyTranslations()
        Static bApply As Boolean = True
        If GssTranslationProvider.IsInitialized AndAlso bApply Then
            bApply = False
            GssTranslationProvider1.ApplyTranslations()
        End If
    End Sub

    ''' <summary>
    ''' Only the standard-views export button depends on the user: internal users see it with an
    ''' icon, and for everyone else it is hidden. Each group's first context button is expected to
    ''' exist, because First is used without a check.
    ''' </summary>
    Private Sub InitializeImages()
        M_LoggingHelper.DL("U_LeftDock.InitializeImages- Initializing Images.", DebugLevelType.Extended)
        Dim btn = accGrpStandardViews.ContextButtons.First
        If uApp.IsInternal Then
            btn.ImageOptionsCollection.ItemNormal.SvgImage = Icons.GssIcon.GetSvgImage("icon_export_color")
            btn.Visibility = DevExpress.Utils.ContextItemVisibility.Visible
        Else
            btn.Visibility = DevExpress.Utils.ContextItemVisibility.Hidden
        End If


        accGrpCustomViews.ContextButtons.First().ImageOptionsCollection.ItemNormal.SvgImage = Icons.GssIcon.GetSvgImage("icon_save_color")
        accGrpCustomSearchModes.ContextButtons.First.ImageOptionsCollection.ItemNormal.SvgImage = Icons.GssIcon.GetSvgImage("icon_save_color")
        accGrpViews.ImageOptions.SvgImage = Icons.GssIcon.GetSvgImage("icon_show_color")
        accGrpNavigation.ImageOptions.SvgImage = Icons.GssIcon.GetSvgImage("icon_navigate_color")
        cmdBarDeleteCustomView.ImageOptions.SvgImage = Icons.GssIcon.GetSvgImage("icon_delete_color")
    End Sub

    ''' <summary>
    ''' Raised again under this control's own ChangeView event, so listeners subscribe here instead
    ''' of to the private manager.
    ''' </summary>
    Private Sub ChangeViewHandler(sender As Object, e As ChangeViewEventArgs) Handles _ViewManager.ChangeView
        RaiseEvent ChangeView(sender, e)
    End Sub

    Friend Sub ApplyCurrentView(overrideCurrent As Boolean)
        _ViewManager.ApplyCurrentView(overrideCurrent)
    End Sub

    Friend Sub SetItemsHandler(sender As Object, e As EventArgs) Handles _ViewManager.SetItems
        SetItems()
    End Sub

    ''' <summary>
    ''' Does nothing until the manager reports its views loaded, and while IsSuspended is True.
    ''' Views that already have an element are updated and re-parented. Views that do not yet have
    ''' one get a new element, plus a separator when they begin a group.
    ''' </summary>
    Friend Sub SetItems()
        If _ViewManager.AreViewsLoaded AndAlso Not IsSuspended Then
            M_LoggingHelper.DL("U_LeftDock.SetItems- Setting visible items and separators.", DebugLevelType.Extended)
            ' SuspendLayout/BeginUpdate here pair with EndUpdate/ResumeLayout at the end, so the
            ' whole rebuild is batched; ForceRefresh then repaints once.
            Me.SuspendLayout()
            BeginUpdate()

            ' Standard views are processed before custom views, so when both add to the same
            ' parent the standard elements are appended first.
            Dim collections() As ViewCollection = New ViewCollection() {_ViewManager.StandardViews, _ViewManager.CustomViews}

            For Each collection As ViewCollection In collections
                For Each view As ViewInfo In collection
                    If view.Element IsNot Nothing Then
                        view.Element.Text = view.Caption
                        view.Element.Visible = _ViewManager.GetItemVisibility(view)
                        ' A view's separator is found by the name "accSep" plus its ElementID, so
                        ' each view has at most one separator that can be located by name.
                        Dim sep As DevExpress.XtraBars.Navigation.AccordionControlSeparator = CType(GetItemByName("accSep" & view.ElementID), DevExpress.XtraBars.Navigation.AccordionControlSeparator)

                        ' A separator that exists when the view no longer begins a group is
                        ' detached from its owner and disposed.
                        If sep IsNot Nothing AndAlso Not view.BeginsGroup Then
                            sep.OwnerElement.Elements.Remove(sep)
                            sep.Dispose()
                            sep = Nothing
                        End If

                        ' A separator created here is added to a parent only in the move step
                        ' below, together with the element.
                        If sep Is Nothing AndAlso view.BeginsGroup Then
                            Dim newSep As New DevExpress.XtraBars.Navigation.AccordionControlSeparator
                            newSep.Name = "accSep" & view.ElementID
                            sep = newSep
                        End If

                        ' An existing element moves when its owner's name differs from the view's
                        ' ParentID. If that parent cannot be found, the element goes to the top
                        ' level. An element already at the top level moves only once its parent
                        ' can be found.
                        If If(view.Element.OwnerElement Is Nothing, GetItemByName(view.ParentID) IsNot Nothing, CType(view.Element.OwnerElement, DevExpress.XtraBars.Navigation.AccordionControlElement).Name <> view.ParentID) Then
                            ' When a separator exists it is added before the element, which places
                            ' it directly above the element in the target parent.
                            Dim ParentElem As DevExpress.XtraBars.Navigation.AccordionControlElement = CType(GetItemByName(view.ParentID), DevExpress.XtraBars.Navigation.AccordionControlElement)
                            If ParentElem IsNot Nothing Then
                                If sep IsNot Nothing Then : ParentElem.Elements.Add(sep) : End If
                                ParentElem.Elements.Add(view.Element)
                            Else
                                If sep IsNot Nothing Then : Elements.Add(sep) : End If
                                Elements.Add(view.Element)
                            End If
                        End If
                    Else
                        ' The parent is looked up by the view's ParentID; when no element has that
                        ' name, the new items go to the top level.
                        Dim parentElement As DevExpress.XtraBars.Navigation.AccordionControlElement = M_Extensions.GetAccordionElementByName(Me, view.ParentID)
                        ' The separator is added before the element, so it appears above it.
                        If [view].BeginsGroup Then
                            Dim newSep As New DevExpress.XtraBars.Navigation.AccordionControlSeparator
                            newSep.Name = "accSep" & view.ElementID

                            If parentElement Is Nothing Then : Elements.Add(newSep)
                            Else : parentElement.Elements.Add(newSep)
                            End If
                        End If

                        ' The element's name is the view's ElementID, which matches the "accSep"
                        ' naming and lets later lookups find it. The Tag carries the ViewInfo that
                        ' the click handlers read back. Setting view.Element makes the next
                        ' SetItems pass take the update branch instead of creating the element
                        ' again.
                        Dim NewElement As New Controls.Editors.GssAccordionControlElement With {.Name = view.ElementID}
                        NewElement.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
                        NewElement.Text = view.Caption
                        NewElement.Tag = view
                        NewElement.Visible = _ViewManager.GetItemVisibility(view)
                        view.Element = NewElement

                        If parentElement Is Nothing Then
                            Elements.Add(NewElement)
                        Else
                            parentElement.Elements.Add(NewElement)
                        End If
                    End If
                Next
            Next

            ' Separator visibility is recomputed once for the whole accordion after every element
            ' is placed.
            SetAccordionSeparatorVisibility(Me)
            M_LoggingHelper.DL("U_LeftDock.SetItems- Setting visible items and separators complete.", DebugLevelType.Extended)
            EndUpdate()
            Me.ResumeLayout()
            Me.ForceRefresh()

        End If
    End Sub

    ''' <summary>
    ''' Chooses the action by the name of the context button that was clicked.
    ''' </summary>
    Private Sub U_LeftDock_ContextButtonClick(sender As Object, e As DevExpress.Utils.ContextItemClickEventArgs) Handles Me.ContextButtonClick
        Select Case e.Item.Name
            Case "accBtnSaveCustom"
                SetUpFlyout()
                _saveControl.ClearUI()
                _flyout.ShowBeakForm(e.ScreenBounds)
            Case "accBtnSaveCustomSearchMode"

                ' An id of -1 means no search mode is currently applied, so the user is asked for
                ' a new name. Otherwise Yes overwrites the current mode through the header, and No
                ' opens the flyout to save a new one.
                If My.Forms.Form1.iCurrentSearchModeId = -1 Then
                    SetUpFlyoutSearchMode()
                    _saveSearchMode.ClearUI()
                    _flyoutSearchMode.ShowBeakForm(e.ScreenBounds)
                Else
                    If MsgBox("Overwrite current search mode?", vbYesNo, "Auto WO") = vbYes Then
                        DirectCast(Form1._CurrentContent.Header, U_Header).UpdateExistingSearchCriteria(Form1.iCurrentSearchModeId)
                    Else
                        SetUpFlyoutSearchMode()
                        _saveSearchMode.ClearUI()
                        _flyoutSearchMode.ShowBeakForm(e.ScreenBounds)
                    End If
                End If
            ' The escaped layout is restored before it goes to the export dialog; the range and
            ' options arguments come from functions that return Nothing.
            Case "accBtnSaveStandard"
                Dim sSerializedXmlView As String = GetCurrentViewSerializedXml()

                Dim sDisplay As New FormExportStandardView(XmlRestoreEscapedCharacters(sSerializedXmlView), GetCurrentRangeSerializedXml(), GetCurrentViewOptionsSerializedXml)
                sDisplay.ShowDialog()
        End Select
    End Sub

    ''' <summary>
    ''' A duplicate name only triggers a notification. When there is no active grid, the layout is
    ''' Nothing, the serializer has already shown an alert, and nothing is saved.
    ''' </summary>
    Private Sub SaveViewHandler(sender As Object, e As EventArgs) Handles _saveControl.SaveClicked
        M_LoggingHelper.DL($"U_LeftDock.SaveViewHandler- Saving new custom view: {_saveControl.txtViewName.Text.Trim}", DebugLevelType.Standard)

        If ViewModeExists(_saveControl.txtViewName.Text.Trim) Then
            M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(ProjectTranslationManager.Translations.ApplicationName, ProjectTranslationManager.Translations.ViewAlreadyExists))
        Else
            Dim sLayout As String = GetCurrentViewSerializedXml()
            If sLayout Is Nothing Then Return
            ' The new view gets a fresh GUID as its ElementID, is placed under the custom-views
            ' group and has no associated navigation. It is then added to CustomViews and assigned
            ' through the indexer as the view for the current navigation.
            Dim info As New ViewInfo With {
                .GridSettingsSerialized = sLayout,
                .ElementID = Guid.NewGuid().ToString,
                .Caption = _saveControl.txtViewName.Text.Trim,
                .ParentID = accGrpCustomViews.Name,
                .AssociatedNavigation = ""
            }
            _ViewManager.CustomViews.Add(info)
            _ViewManager(_ViewManager.CurrentNavigation) = info
            accGrpCustomViews.Expanded = True

            ' A Nothing XMLSearchCriteriaMode is replaced with an empty string before the settings
            ' are saved for the current user.
            If My.DbSettings.XMLSearchCriteriaMode Is Nothing Then
                My.DbSettings.XMLSearchCriteriaMode = ""
            End If
            My.DbSettings.SaveChanges(New SaveSettingArgs With {.UserID = uApp.UserID})
        End If
    End Sub

    ''' <summary>
    ''' The stored caption is trimmed and upper-cased, but the argument is only upper-cased, so
    ''' callers pass trimmed text. For example, a stored " Sales " and an argument "sales" both
    ''' compare as "SALES" and return True.
    ''' </summary>
    Private Function ViewModeExists(ViewModeName As String) As Boolean
        For i = 0 To _ViewManager.CustomViews.Count - 1
            If _ViewManager.CustomViews.Item(i).Caption.Trim.ToUpper = ViewModeName.ToUpper Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Holds the element that was right-clicked. It is set before the popup is shown, read by the
    ''' delete handler and cleared when the menu closes.
    ''' </summary>
    Private _editingItem As Controls.Editors.GssAccordionControlElement
    Private Sub ElementMouseClickHandler(sender As Object, e As ElementMouseClickEventArgs) Handles Me.ElementMouseClick
        ' Clicks without mouse arguments, and clicks on anything other than Item-style elements
        ' such as groups, are ignored.
        If e.MouseArgs Is Nothing Then Return
        If e.ElementArgs.Element.Style <> DevExpress.XtraBars.Navigation.ElementStyle.Item Then Return

        If e.MouseArgs.Button = Windows.Forms.MouseButtons.Left Then
            'To prevent error when clicking in the + or - button to show/hide elements.
            If e.ElementArgs.Element IsNot Nothing AndAlso TypeOf e.ElementArgs.Element Is Controls.Editors.GssAccordionControlElement Then
                ' Uses And, so both conditions are evaluated. The Tag holds the search mode's
                ' integer id. The mode is applied first, then every sibling is set back to regular
                ' font and the clicked one is shown in bold.
                If e.ElementArgs.Element.OwnerElement.Name = "accGrpCustomSearchModes" And e.ElementArgs.Element.Tag IsNot Nothing Then
                    For Each i In accGrpCustomSearchModes.Elements
                        i.Appearance.Normal.FontStyleDelta = FontStyle.Regular
                    Next
                    My.Forms.Form1.ApplySearchMode(CInt(e.ElementArgs.Element.Tag))
                    e.ElementArgs.Element.Appearance.Normal.FontStyleDelta = FontStyle.Bold

                ElseIf e.ElementArgs.Element.OwnerElement.Name = "accGrpNavigation" Then
                    For Each i In accGrpNavigation.Elements
                        i.Appearance.Normal.FontStyleDelta = FontStyle.Regular
                    Next
                    Select Case e.ElementArgs.Element.Name

                        Case "accItemNavByPart"
                            My.Forms.Form1.SetInventoryPartVisibility()
                            My.Forms.Form1.ClearResultsGrid()
                            My.Forms.Form1.ClearValidationErrors()
                            GssValidationProvider.ClearAllValidationErrors()
                            My.Forms.Form1.ClearControls()

                        Case "accItemNavByPL"
                            My.Forms.Form1.SetPLControlsVisibility()
                            My.Forms.Form1.ClearResultsGrid()
                            My.Forms.Form1.ClearValidationErrors()
                            GssValidationProvider.ClearAllValidationErrors()
                            My.Forms.Form1.ClearControls()
                        Case "accItemNavBySortCode"
                            My.Forms.Form1.SetSortCodeControlsVisibility()
                            My.Forms.Form1.ClearResultsGrid()
                            My.Forms.Form1.ClearValidationErrors()
                            GssValidationProvider.ClearAllValidationErrors()
                            My.Forms.Form1.ClearControls()
                    End Select
                    e.ElementArgs.Element.Appearance.Normal.FontStyleDelta = FontStyle.Bold

                ElseIf e.ElementArgs.Element.OwnerElement.Name = "accGrpCustomViews" Then
                    Dim btn As Controls.Editors.GssAccordionControlElement = CType(e.ElementArgs.Element, Controls.Editors.GssAccordionControlElement)
                    If e.ElementArgs.Element.Tag IsNot Nothing AndAlso TypeOf e.ElementArgs.Element.Tag Is ViewInfo Then
                        Dim info As ViewInfo = CType(e.ElementArgs.Element.Tag, ViewInfo)
                        If info IsNot Nothing Then
                            _ViewManager(_ViewManager.CurrentNavigation) = info
                        End If
                    End If

                ElseIf e.ElementArgs.Element.OwnerElement.Name = "accGrpStandardViews" Then
                    Dim btn As Controls.Editors.GssAccordionControlElement = CType(e.ElementArgs.Element, Controls.Editors.GssAccordionControlElement)
                    If e.ElementArgs.Element.Tag IsNot Nothing AndAlso TypeOf e.ElementArgs.Element.Tag Is ViewInfo Then
                        Dim info As ViewInfo = CType(e.ElementArgs.Element.Tag, ViewInfo)
                        If info IsNot Nothing Then
                            _ViewManager(_ViewManager.CurrentNavigation) = info
                        End If
                    End If
                End If
            End If
            ' Left clicks are marked handled whether or not an action matched.
            e.ElementArgs.Handled = True
        ElseIf e.MouseArgs.Button = Windows.Forms.MouseButtons.Right Then
            ' Only custom search modes and custom views that carry a Tag get the popup;
            ' right-clicks on other elements are still marked handled.
            _editingItem = CType(e.ElementArgs.Element, Controls.Editors.GssAccordionControlElement)

            If _editingItem.OwnerElement.Name = "accGrpCustomSearchModes" And _editingItem.Tag IsNot Nothing Then
                ' The bar manager's form is assigned from the hosting form on first use.
                If mnuRightClick.Manager.Form Is Nothing Then
                    mnuRightClick.Manager.Form = Me.FindForm
                End If
                cmdBarDeleteCustomView.Caption = GssTranslationProvider.GetTranslation(799032, "Delete Custom Search Mode")
                ' The menu Tag tells DeleteCustomViewHandler which kind of item is being deleted.
                mnuRightClick.Tag = "SM" 'Search mode
                mnuRightClick.ShowPopup(System.Windows.Forms.Cursor.Position)
            ElseIf _editingItem.OwnerElement.Name = "accGrpCustomViews" And _editingItem.Tag IsNot Nothing Then
                If mnuRightClick.Manager.Form Is Nothing Then
                    mnuRightClick.Manager.Form = Me.FindForm
                End If

                cmdBarDeleteCustomView.Caption = ProjectTranslationManager.Translations.DeleteCustomView
                mnuRightClick.Tag = "VM" 'View mode

                mnuRightClick.ShowPopup(System.Windows.Forms.Cursor.Position)
            End If
            e.ElementArgs.Handled = True
        End If
    End Sub

    Private Sub MenuCloseHandler(sender As Object, e As EventArgs) Handles mnuRightClick.CloseUp
        _editingItem = Nothing
    End Sub

    ''' <summary>
    ''' For "VM", the ViewInfo is removed from CustomViews after confirmation, its element is
    ''' disposed and the settings are saved. For "SM", the mode is deleted through the header by its
    ''' integer id and then removed from the accordion.
    ''' </summary>
    Private Sub DeleteCustomViewHandler(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles cmdBarDeleteCustomView.ItemClick
        If _editingItem IsNot Nothing Then
            If mnuRightClick.Tag = "VM" Then 'View mode

                Dim info As ViewInfo = CType(_editingItem.Tag, ViewInfo)
                If MsgBox(GssTranslationProvider.GetTranslation(158303, "Are you sure you want to delete") & " " & info.Caption, MsgBoxStyle.YesNo, "Delete Custom View") = vbYes Then
                    M_LoggingHelper.DL("U_LeftDock.DeleteCustomViewHandler- Deleting Custom View")
                    _ViewManager.CustomViews.Remove(info)

                    _editingItem.Dispose()
                    _editingItem = Nothing

                    If My.DbSettings.XMLSearchCriteriaMode Is Nothing Then
                        My.DbSettings.XMLSearchCriteriaMode = ""
                    End If

                    My.DbSettings.SaveChanges(New SaveSettingArgs With {.UserID = uApp.UserID})
                End If
            ElseIf mnuRightClick.Tag = "SM" Then 'Search mode
                If MsgBox(GssTranslationProvider.GetTranslation(158303, "Are you sure you want to delete") & " " & _editingItem.Text, MsgBoxStyle.YesNo, "Delete Search Mode View") = vbYes Then
                    DirectCast(Form1._CurrentContent.Header, U_Header).DeleteSearchCriteria(CInt(_editingItem.Tag))
                    DeleteSearchModeLeftDock(CInt(_editingItem.Tag))
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing, after showing an alert, when no grid is active. Otherwise it returns the
    ''' grid layout XML, escaped with XmlEscapeCharacters; the export path reverses this with
    ''' XmlRestoreEscapedCharacters.
    ''' </summary>
    Private Function GetCurrentViewSerializedXml() As String
        Dim grid As GridView = CType(Form1._CurrentContent.Lines, U_Lines).GetActiveGridView()
        If grid Is Nothing Then
            M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(ProjectTranslationManager.Translations.SaveError, ProjectTranslationManager.Translations.GridSettingsCouldNotBeSavedThereIsNoActiveGrid))
            Return Nothing
        End If

        ' Both layout flags must be on before saving, or column visibility and sorting would not
        ' be stored.
        grid.OptionsLayout.StoreAllOptions = True 'Required to save column visibility
        grid.OptionsLayout.StoreDataSettings = True 'Required to save sorting

        Dim sLayoutInfo As String
        Using memoryStream As New MemoryStream()
            grid.SaveLayoutToStream(memoryStream)
            ' SaveLayoutToStream leaves the position at the end, so the stream is rewound before
            ' it is read.
            memoryStream.Seek(0, SeekOrigin.Begin)
            sLayoutInfo = New StreamReader(memoryStream).ReadToEnd()
        End Using
        sLayoutInfo = XmlEscapeCharacters(sLayoutInfo)

        Return sLayoutInfo
    End Function

    ''' <summary>
    ''' Returns Nothing, so the export dialog receives no range data.
    ''' </summary>
    Private Function GetCurrentRangeSerializedXml() As String
        Return Nothing
    End Function

    ''' <summary>
    ''' Also returns Nothing, so no view options are passed to the export dialog.
    ''' </summary>
    Private Function GetCurrentViewOptionsSerializedXml() As String
        Return Nothing
    End Function

    ''' <summary>
    ''' Both flyouts are created on first use and reused afterwards; their save controls are
    ''' declared WithEvents so the SaveClicked handlers attach when they are assigned.
    ''' </summary>
    Private _flyout As DevExpress.Utils.FlyoutPanel
    Private _flyoutSearchMode As DevExpress.Utils.FlyoutPanel

    Private WithEvents _saveControl As U_SaveViewMode
    Private WithEvents _saveSearchMode As U_SaveSearchMode

    ''' <summary>
    ''' Built once: the flyout gets this control's form as its parent and this control as its owner,
    ''' with the beak on top. It is sized to the save control's size before that control is added
    ''' and fills it.
    ''' </summary>
    Private Sub SetUpFlyout()
        If _flyout Is Nothing Then
            _flyout = New DevExpress.Utils.FlyoutPanel With {
                .ParentForm = Me.FindForm(),
                .OwnerControl = Me}

            _flyout.OptionsBeakPanel.BeakLocation = DevExpress.Utils.BeakPanelBeakLocation.Top

            _saveControl = New U_SaveViewMode
            _saveControl.Dock = DockStyle.Fill
            _flyout.Size = _saveControl.Size
            _flyout.Controls.Add(_saveControl)
        End If
    End Sub

    ''' <summary>
    ''' A blank name is ignored without any message. The initial id of 1 is always overwritten by
    ''' the id that AddSearchCriteria returns, and that id becomes the Tag of the new element.
    ''' </summary>
    Private Sub SaveSearchModeHandler(sender As Object, e As EventArgs) Handles _saveSearchMode.SaveClicked
        Dim vSearchModeName As String = ""
        vSearchModeName = _saveSearchMode.txtViewName.Text.Trim

        If vSearchModeName <> "" Then
            If Not DirectCast(Form1._CurrentContent.Header, U_Header).SearchModeExists(vSearchModeName) Then
                Dim iNewSearchModeID As Integer = 1
                iNewSearchModeID = DirectCast(Form1._CurrentContent.Header, U_Header).AddSearchCriteria(vSearchModeName)

                AddSearchModeLeftDock(iNewSearchModeID, vSearchModeName)
                accGrpCustomSearchModes.Expanded = True
            Else
                M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo("Duplicated Search Mode", "A Search Mode with the same name already exists"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same lazy setup as SetUpFlyout, but hosting the search-mode save control.
    ''' </summary>
    Private Sub SetUpFlyoutSearchMode()
        If _flyoutSearchMode Is Nothing Then
            _flyoutSearchMode = New DevExpress.Utils.FlyoutPanel With {
                .ParentForm = Me.FindForm(),
                .OwnerControl = Me}

            _flyoutSearchMode.OptionsBeakPanel.BeakLocation = DevExpress.Utils.BeakPanelBeakLocation.Top

            _saveSearchMode = New U_SaveSearchMode
            _saveSearchMode.Dock = DockStyle.Fill
            _flyoutSearchMode.Size = _saveSearchMode.Size
            _flyoutSearchMode.Controls.Add(_saveSearchMode)
        End If
    End Sub

    ''' <summary>
    ''' Refers to the most recently added search-mode element and is replaced on each add.
    ''' </summary>
    Friend WithEvents accElement As Controls.Editors.GssAccordionControlElement
    Private Property IsSuspended As Boolean

    ''' <summary>
    ''' The element is named "accElem" plus the mode name, and its Tag holds the integer id. The
    ''' click handler reads that id back with CInt, and DeleteSearchModeLeftDock compares against
    ''' it.
    ''' </summary>
    Public Sub AddSearchModeLeftDock(ByVal iModeId As Integer, ByVal sModeName As String)
        accElement = New Controls.Editors.GssAccordionControlElement
        accElement.Name = "accElem" & sModeName
        accElement.Tag = iModeId
        accElement.Text = sModeName
        accElement.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        accGrpCustomSearchModes.Elements.Add(accElement)
    End Sub

    ''' <summary>
    ''' Finds the first element whose Tag equals the id, compared with late-bound equality, and
    ''' removes it by position.
    ''' </summary>
    Public Sub DeleteSearchModeLeftDock(ByVal iModeID As Integer)
        Dim pos As Integer
        For x As Integer = 0 To accGrpCustomSearchModes.Elements.Count - 1
            If accGrpCustomSearchModes.Elements(x).Tag = iModeID Then
                pos = x
                Exit For
            End If
        Next
        accGrpCustomSearchModes.Elements.RemoveAt(pos)
    End Sub

    Friend ReadOnly Property ViewManager As ViewManager
        Get
            Return _ViewManager
        End Get
    End Property

    Private WithEvents _ViewManager As ViewManager
    ''' <summary>
    ''' Async Sub, so callers cannot await it. LoadNavigation runs only after LoadViews completes.
    ''' Any SetItems event raised earlier is ignored because of the AreViewsLoaded check.
    ''' </summary>
    Public Async Sub Initialize()

        _ViewManager = New ViewManager
        Await _ViewManager.LoadViews
        _ViewManager.LoadNavigation()
    End Sub

    ''' <summary>
    ''' At runtime, while the form is visible, the width limit is the form width minus the current
    ''' content's minimum width, minus the larger of the right dock's width and its minimum expanded
    ''' width. That result is never below this control's minimum width, and a height of 0 leaves the
    ''' height unlimited. For example, 1600 - 800 - max(300, 350) = 450, which a minimum width of
    ''' 500 raises to 500.
    ''' </summary>
    Public Overrides Property MaximumSize As Size
        Get
            If M_Tools.IsInDesigner(Me) Then Return MyBase.MaximumSize
            If Me.FindForm IsNot Nothing AndAlso Me.FindForm().Visible Then
                Dim tmp As Integer = Form1.Width - If(Form1.CurrentContent Is Nothing, 0, Form1.CurrentContent.MinimumSize.Width) - Math.Max(Form1.U_RightDock1.Width, Form1.U_RightDock1.GetMinimumExpandedWidth)
                Return New Size(Math.Max(Me.MinimumSize.Width, tmp), 0)
            Else
                Return MyBase.MaximumSize
            End If
        End Get
        Set(value As Size)
            MyBase.MaximumSize = value
        End Set
    End Property

    ''' <summary>
    ''' In the designer, images and translation hooks are skipped. The TranslationsLoaded handler is
    ''' added before ApplyTranslations, so if the provider is not ready yet, a later load still
    ''' applies the translations.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        If Not M_Tools.IsInDesigner(Me) Then
            InitializeImages()

            AddHandler ProjectTranslationManager.Translations.TranslationsLoaded, AddressOf ApplyTranslationsHandler
            AddHandler Disposed, AddressOf RemoveTranslationsHandler
            ApplyTranslations()

        End If
    End Sub

#Region "Events"
    ''' <summary>
    ''' Raised from ChangeViewHandler with the manager's sender and arguments.
    ''' </summary>
    Public Event ChangeView(sender As Object, e As Events.ChangeViewEventArgs)
#End Region


End Class
End Namespace
