' Tracks which navigation page is active and which grid view is chosen for each page, and reports
' changes to the UI through events. LoadNavigation must run first. It links the single navigation
' entry to controls on Form1, builds the navigation collection, seeds the per-page view dictionary
' and selects the page, which raises SetNavViewEvent. LoadViews then builds the standard view
' list, loads custom views from database settings on a worker thread, sets AreViewsLoaded and
' raises SetItems. Later edits to either view list are logged and raise SetItems, and custom-view
' edits are also written back to the settings as XML.
Imports System.ComponentModel
Imports AutoWOGeneration.UI.Logging.M_LoggingHelper
Imports GssLibrary.ProjectTools.Logging
Imports GssLibrary.Translation

Public Class ViewManager
	Public Event SetNavViewEvent(sender As Object, e As EventArgs)
	Public Event SetItems As SetItemsEventHandler
	Public Delegate Sub SetItemsEventHandler(sender As Object, e As EventArgs)
	Public Event ChangeView As ChangeViewEventHandler
	Public Delegate Sub ChangeViewEventHandler(sender As Object, e As Events.ChangeViewEventArgs)

#Region "Properties"

#Region "Members"

#Region "Navigation Items"

	''' <summary>
	''' The single navigation entry; its NavPage and AccordionElement are only filled in by
	''' LoadNavigation.
	''' </summary>
	Dim WithEvents _navPageAutoWO As New Descriptors.NavigationInfo("navPageAutoWO")

#End Region

#End Region

#Region "AreViewsLoaded"
	Dim _AreViewsLoaded As Boolean = False
	Friend ReadOnly Property AreViewsLoaded As Boolean
		Get
			Return _AreViewsLoaded
		End Get
	End Property
#End Region

#Region "CurrentNavigation"
	Dim _CurrentNavigation As Descriptors.NavigationInfo
	Public Property CurrentNavigation As Descriptors.NavigationInfo
		Get
			Return _CurrentNavigation
		End Get
		Set(value As Descriptors.NavigationInfo)
			' Storing the page first lets handlers of SetNavViewEvent read the new value;
			' ApplyCurrentView follows with its default overrideCurrent of True.
			_CurrentNavigation = value
			SetNavView()
			ApplyCurrentView()
		End Set
	End Property
#End Region

#Region "CurrentView"
	Dim _CurrentView As Dictionary(Of Descriptors.NavigationInfo, Descriptors.ViewInfo)
	''' <summary>
	''' Indexed by navigation entry. A Dictionary indexer throws KeyNotFoundException for an entry
	''' that LoadNavigation did not add, and the value read back is Nothing until a view has been
	''' chosen for that page.
	''' </summary>
	Default Public Property CurrentView(navigation As Descriptors.NavigationInfo) As Descriptors.ViewInfo
		Get
			Return _CurrentView(navigation)
		End Get
		Friend Set(value As Descriptors.ViewInfo)
			_CurrentView(navigation) = value
			' After storing the view, both view lists are scanned so that only the accordion
			' element of the chosen view is bold and every other element is regular. This makes
			' the menu show the current selection.
			For Each viewcollection As Descriptors.ViewCollection In New Descriptors.ViewCollection() {StandardViews, CustomViews}
				For Each viewinfo As Descriptors.ViewInfo In viewcollection
					If viewinfo.Element IsNot Nothing Then
						' Elements are compared by reference, so only the exact element object of
						' the stored view matches.
						If viewinfo.Element Is _CurrentView(navigation).Element Then
							' Any non-null Element must be an AccordionControlElement, otherwise
							' DirectCast throws InvalidCastException.
							DirectCast(viewinfo.Element, DevExpress.XtraBars.Navigation.AccordionControlElement).Appearance.Normal.FontStyleDelta = Drawing.FontStyle.Bold
						Else
							DirectCast(viewinfo.Element, DevExpress.XtraBars.Navigation.AccordionControlElement).Appearance.Normal.FontStyleDelta = Drawing.FontStyle.Regular
						End If
					End If  'element isnot nothing
				Next  'viewinfo
			Next 'viewcollection
			' Listeners receive the view that was just stored for this page.
			RaiseEvent ChangeView(Me, New Events.ChangeViewEventArgs(_CurrentView(navigation)))
		End Set
	End Property
#End Region

#Region "NavigationCollection"
	Dim WithEvents _NavigationCollection As Descriptors.NavigationInfoCollection
	<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
	Public Property NavigationCollection As Descriptors.NavigationInfoCollection
		Get
			Return _NavigationCollection
		End Get
		Set(value As Descriptors.NavigationInfoCollection)
			_NavigationCollection = value
		End Set
	End Property
#End Region

#Region "GridView Modes"

#Region "StandardViews"
	<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
	Public Property StandardViews As Descriptors.ViewCollection
		Get
			Return _StandardGridViews
		End Get
		Set(value As Descriptors.ViewCollection)
			_StandardGridViews = value
		End Set
	End Property
	Dim WithEvents _StandardGridViews As Descriptors.ViewCollection
#End Region

#Region "CustomViews"
	<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
	Public Property CustomViews As Descriptors.ViewCollection
		Get
			Return _CustomGridViews
		End Get
		Set(value As Descriptors.ViewCollection)
			_CustomGridViews = value
		End Set
	End Property
	Dim WithEvents _CustomGridViews As Descriptors.ViewCollection
#End Region

#End Region

#End Region  'Properties

#Region "Methods"

#Region "LoadNavigation"
	Friend Sub LoadNavigation()
		DL("U_LeftDock.LoadNavigation- Setting up Navigation Info.", DebugLevelType.Info, Nothing)
		' The content's Lines object must already be a U_Lines, or DirectCast throws.
		_navPageAutoWO.NavPage = DirectCast(Form1._CurrentContent.Lines, U_Lines).navPageAutoWO
		_navPageAutoWO.AccordionElement = Form1.U_LeftDock1.accItemNavByPart

		DL("U_LeftDock.LoadNavigation- Loading Navigation Items.", DebugLevelType.Info, Nothing)
		NavigationCollection = New Descriptors.NavigationInfoCollection
		NavigationCollection.Add(_navPageAutoWO)
		' Every navigation entry is given a key holding Nothing, so the CurrentView indexer can
		' read any page before a view is chosen.
		_CurrentView = New Dictionary(Of Descriptors.NavigationInfo, Descriptors.ViewInfo)
		For Each navinfo As Descriptors.NavigationInfo In NavigationCollection
			_CurrentView.Add(navinfo, Nothing)
		Next
		' Assigned through the property last, so SetNavViewEvent fires only after the collection
		' and dictionary exist.
		CurrentNavigation = _navPageAutoWO
	End Sub
#End Region

#Region "LoadViews"
	Friend Async Function LoadViews() As Task
		DL("U_LeftDock.LoadViews- Loading Grid View Modes.", DebugLevelType.Info, Nothing)
		StandardViews = New Descriptors.ViewCollection
		' The standard list holds one view. Its empty AssociatedNavigation makes GetItemVisibility
		' show it on every page.
		StandardViews.Add(New Descriptors.ViewInfo With {
						  .ElementID = "1",
						  .Caption = GssTranslationProvider.GetTranslation(641305, "Nothing"),
						  .BeginsGroup = False,
						  .ParentID = Form1.U_LeftDock1.accGrpStandardViews.Name,
						  .Visible = True,
						  .GridSettingsSerialized = My.Resources.view_std_nothing,
						  .AssociatedNavigation = ""
						  })
		' Custom views are parsed on the thread pool. Assigning the result replaces the WithEvents
		' field, so the ListChanged handlers move to the new collection.
		CustomViews = Await Task.Run(Function() LoadCustomViewCollection())
		DL("U_LeftDock.LoadViews- Grid View Modes Loaded.", DebugLevelType.Info, Nothing)
		_AreViewsLoaded = True
		RaiseEvent SetItems(Me, New EventArgs)
	End Function

#Region "Helpers"
	Private Function LoadCustomViewCollection() As Descriptors.ViewCollection
		Try
			DL("U_LeftDock.LoadCustomViewCollection- Loading custom views.", DebugLevelType.Info, Nothing)
			' Parses the serialized custom-view text from settings. On any exception the stored
			' text is cleared and an empty list is returned, so the next load does not parse the
			' same stored text again.
			Return Descriptors.ViewCollection.GetCollection(My.MyDbSettingsProperty.DbSettings.CustomViews)
		Catch ex As Exception
			DLException(ex, "U_LeftDock.LoadCustomViewCollection- Error encountered.", DebugLevelType.Error)
			My.MyDbSettingsProperty.DbSettings.CustomViews = String.Empty
			Return New Descriptors.ViewCollection
		End Try
	End Function
#End Region

#End Region

#Region "Modify Controls"
	Public Sub SetNavView()
		RaiseEvent SetNavViewEvent(Me, New EventArgs)
	End Sub
#End Region


	''' <summary>
	''' Determines whether or not an item should be visible under the selected navigational page.
	''' </summary>
	''' <param name="info"></param>
	''' <returns></returns>
	Public Function GetItemVisibility(info As Descriptors.ViewInfo) As Boolean
		' With no page selected, every item is shown, including items whose Visible is False.
		If CurrentNavigation Is Nothing Then
			Return True
		Else
			If Not info.Visible Then
				Return False
			ElseIf info.AssociatedNavigation <> Nothing AndAlso info.AssociatedNavigation <> String.Empty Then
				Return CurrentNavigation.Name = info.AssociatedNavigation
			Else  'Item has no Navigation association, so we'll just make it visible no matter what
				Return True
			End If
		End If
	End Function


#Region "Change Layout of RG"
	Friend Sub ApplyCurrentView(Optional overrideCurrent As Boolean = True)
	End Sub
#End Region

#Region "Change Columns"
	''' <summary>
	''' A custom-list change is handled both here and by GridViewsChangedHandler, so SetItems is
	''' raised twice. This handler also serializes the whole list into the settings.
	''' </summary>
	Private Sub CustomGridViewsChangedHandler(sender As Object, e As ComponentModel.ListChangedEventArgs) Handles _CustomGridViews.ListChanged
		RaiseEvent SetItems(Me, New EventArgs)
		My.MyDbSettingsProperty.DbSettings.CustomViews = Descriptors.ViewCollection.GetXML(_CustomGridViews)
	End Sub

	Private Sub GridViewsChangedHandler(sender As Object, e As ComponentModel.ListChangedEventArgs) Handles _StandardGridViews.ListChanged, _CustomGridViews.ListChanged
		Select Case e.ListChangedType
			Case ComponentModel.ListChangedType.ItemAdded
				' NewIndex points at the added item in the sender list, and its caption is logged.
				DL(String.Format("U_LeftDock.GridViewsChangedHandler- An item was added to the list: {0}", DirectCast(sender, Descriptors.ViewCollection)(e.NewIndex).Caption), DebugLevelType.Verbose, Nothing)
			Case ComponentModel.ListChangedType.ItemDeleted
				DL("U_LeftDock.GridViewsChangedHandler- An item was removed from the list.", DebugLevelType.Verbose, Nothing)
			Case ComponentModel.ListChangedType.Reset
				DL("U_LeftDock.GridViewsChangedHandler- The list was reset.", DebugLevelType.Verbose, Nothing)
			Case Else
				' Covers ItemChanged and other change types. The caption logged is the one at
				' NewIndex in the sender list.
				DL(String.Format("U_LeftDock.GridViewsChangedHandler- An item was changed: {0}", DirectCast(sender, Descriptors.ViewCollection)(e.NewIndex).Caption), DebugLevelType.Verbose, Nothing)
		End Select
		RaiseEvent SetItems(Me, New EventArgs)
	End Sub
#End Region

#End Region  'Methods
End Class
