Imports AutoWOGeneration.DataModel
Imports AutoWOGeneration.UI.Logging
Imports AutoWOGeneration.UI.Descriptors
Imports GssLibrary.Controls.Content.ContentBaseTypes
Imports GssLibrary.ProjectTools.Logging
Imports AutoWOGeneration.UiEvents

''' <summary>
''' Provides the functionality to allow the user to automatically generate 
''' Indirect, Standard, Scheduled, and/or Project Work Orders.
''' </summary>
Friend Class U_Content
    Inherits GssContentBaseOld

#Region "Fields - Private"

    ''' <summary>
    ''' The header and lines this content was built with, as the program's own types.
    ''' </summary>
    Friend Shadows ReadOnly Property Header As U_Header
        Get
            Return DirectCast(MyBase.Header, U_Header)
        End Get
    End Property

    Friend Shadows ReadOnly Property Lines As U_Lines
        Get
            Return DirectCast(MyBase.Lines, U_Lines)
        End Get
    End Property

    Private _userHasViewLinkPermission As Boolean
    Private _itemLinkDataExists As Boolean

    Public Event SetFunctionLinkVisibility(sender As Object, e As KeyValueEventArgs)

    Public ReadOnly Property UserHasViewLinkPermission() As Boolean
        Get
            Return Me._userHasViewLinkPermission
        End Get
    End Property

    Public ReadOnly Property ItemLinkDataExists() As Boolean
        Get
            Return Me._itemLinkDataExists
        End Get
    End Property

#End Region

#Region "U_Content - Constructor"

    Public Sub New(ByVal form As IGssForm)
        ' The base class gets a new U_Header and U_Lines built on the same form. Every
        ' DirectCast in this class depends on Header and Lines being exactly these types, and
        ' any other type would throw InvalidCastException.
        MyBase.New(form, New U_Header(form), New U_Lines(form))

        ' The handler is attached before SetColumnsVisibility runs, so any
        ' SetFunctionLinkVisibility raised while the columns are set up is already forwarded.
        AddHandler DirectCast(Me.Lines, U_Lines).SetFunctionLinkVisibility, AddressOf SetFunctionLinkVisibilityHandler

        DirectCast(Me.Lines, U_Lines).SetColumnsVisibility()

        ' Initialize repeats this assignment so the header's splitter position can be applied
        ' again after construction.
        Me.splitContainerMain.SplitterPosition = DirectCast(Me.Header, U_Header).GetSplitterPosition()
    End Sub

#End Region

#Region "U_Content - Published"

    Public Sub Initialize()
        Me.splitContainerMain.SplitterPosition = DirectCast(Me.Header, U_Header).GetSplitterPosition()
    End Sub

#End Region

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

    End Sub

    ''' <summary>
    ''' Event handler for setting the "View Link" visibility. Passes the event from U_Lines to F_Main.
    ''' </summary>
    Private Sub SetFunctionLinkVisibilityHandler(sender As Object, e As KeyValueEventArgs)
        ' The original sender is passed on unchanged, so listeners see the control that raised
        ' the event, not U_Content.
        RaiseEvent SetFunctionLinkVisibility(sender, e)
    End Sub

#Region "Sub Procedures"

    ''' <summary>
    ''' Put the focus on the first available control on U_Header after initializing it.
    ''' </summary>
    Friend Sub FocusHeader()
        ' The order sets the priority: part range first, then product line, then sort code. A
        ' section wins only if it is visible and its first field is enabled. If none
        ' qualifies, the adjustment percentage always gets focus, without checking its own
        ' state.
        If DirectCast(Header, U_Header).getInventoryPartVisibility And DirectCast(Header, U_Header).txtByPartBegPart.Enabled Then
            DirectCast(Header, U_Header).txtByPartBegPart.Focus()
        ElseIf DirectCast(Header, U_Header).GetPLControlsVisibility() And DirectCast(Header, U_Header).txtByPLBegPL.Enabled Then
            DirectCast(Header, U_Header).txtByPLBegPL.Focus()
        ElseIf DirectCast(Header, U_Header).getSortCodeControlsVisibility() And DirectCast(Header, U_Header).txtBySortCodeBegSortCode.Enabled Then
            DirectCast(Header, U_Header).txtBySortCodeBegSortCode.Focus()
        Else
            DirectCast(Header, U_Header).txtAdjustPercentage.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Put the focus on the first available control on U_Lines after initializing it.
    ''' Control will be the column "DueDate" on the grid.
    ''' </summary>
    Friend Sub FocusLines()
        ' The grid gets focus before its focused column is set. The key "Scheduling.DueDate"
        ' has to match the grid's column name for that column to be chosen.
        DirectCast(Lines, U_Lines).dgvAutoWO.Focus()
        DirectCast(Lines, U_Lines).dgvAutoWO.FocusedColumn = DirectCast(Lines, U_Lines).dgvAutoWO.Columns("Scheduling.DueDate")
    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' This returns Nothing rather than a string, so callers must handle a Nothing result. VB
    ''' string concatenation treats it as an empty string.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Nothing
    End Function

#End Region

#Region "Methods - Friend"

    Friend Sub ClearControls()
        ' Only the header is cleared here, and the results grid is cleared separately through
        ' ClearResultsGrid.
        DirectCast(Header, U_Header).ClearControls()
    End Sub

    Friend Sub ClearValidationErrors()
        DirectCast(Header, U_Header).ClearAllValidationErrors()
    End Sub

    Friend Sub ClearResultsGrid()
        DirectCast(Lines, U_Lines).ClearResultsGrid()
    End Sub

    ''' <summary>
    ''' Sets CollapsPanels based on Controls visibility.
    ''' </summary>
    Friend Sub setInventoryPartsVisibility()
        DirectCast(Header, U_Header).setInventoryPartsVisibility()
    End Sub

    ''' <summary>
    ''' Sets CollapsPanels based on Controls visibility.
    ''' </summary>
    Friend Sub setPLControlsVisibility()
        DirectCast(Header, U_Header).setPLControlsVisibility()
    End Sub

    ''' <summary>
    ''' Sets CollapsPanels based on Controls visibility.
    ''' </summary>
    Friend Sub setSortCodeControlsVisibility()
        DirectCast(Header, U_Header).setSortCodeControlsVisibility()
    End Sub
    ''' <summary>
    ''' Validates the user input on U_Header.
    ''' </summary>
    Friend Function ValidateUserInput() As Boolean
        Return DirectCast(Header, U_Header).ValidateUserInput
    End Function

    ''' <summary>
    ''' Returns True if PartValidationProvider finds no errors. False otherwise.
    ''' </summary>
    Friend Function PartValidationProvider() As Boolean
        ' Each of these functions runs only its own provider, so a caller that needs every
        ' section checked must call each one.
        Return DirectCast(Header, U_Header).PartValidationProvider.Validate()
    End Function

    ''' <summary>
    ''' Returns True if PLValidationProvider finds no errors. False otherwise.
    ''' </summary>
    Friend Function PLValidationProvider() As Boolean
        Return DirectCast(Header, U_Header).PLValidationProvider.Validate()
    End Function

    ''' <summary>
    ''' Returns True if SortCodeValidationProvider finds no errors. False otherwise.
    ''' </summary>
    Friend Function SortCodeValidationProvider() As Boolean
        Return DirectCast(Header, U_Header).SortCodeValidationProvider.Validate()
    End Function

    ''' <summary>
    ''' Returns True if LocationValidationProvider finds no errors. False otherwise.
    ''' </summary>
    Friend Function LocationValidationProvider() As Boolean
        Return DirectCast(Header, U_Header).LocationValidationProvider.Validate()
    End Function

    ''' <summary>
    ''' Returns Visibility of PLControls.
    ''' </summary>
    Friend Function GetPLControlsVisible() As Boolean
        Return DirectCast(Header, U_Header).GetPLControlsVisibility()
    End Function

    ''' <summary>
    ''' Returns Visibility of InventoryParts.
    ''' </summary>
    Friend Function GetInventoryPartControlsVisible() As Boolean
        Return DirectCast(Header, U_Header).getInventoryPartVisibility
    End Function

    ''' <summary>
    ''' Returns Visibility of SortCodeControls.
    ''' </summary>
    Friend Function GetSortCodeControlsVisible() As Boolean
        Return DirectCast(Header, U_Header).getSortCodeControlsVisibility()
    End Function

    ''' <summary>
    ''' Returns a List of parameters that will be used to open W_WOGeneration
    ''' </summary>
    Friend Function getWOGenerationScreenArgs() As List(Of Object)
        Return DirectCast(Header, U_Header).getWOGenerationScreenArgs()
    End Function

    Friend Sub PopulateGrid(ByVal data As AutoWORepo)
        DirectCast(Lines, U_Lines).PopulateGrid(data)
    End Sub

    Friend Sub AssignPropertiesToGrid()
        DirectCast(Lines, U_Lines).AssignPropertiesToGrid()
    End Sub

    Friend Sub SetLinesLoading(isLoading As Boolean)
        DirectCast(Lines, U_Lines).SetLinesLoading(isLoading)
    End Sub

    ''' <summary>
    ''' Changes the view to be displayed through the Results grid.
    ''' Calls ChangeView from U_lines, which will call the ChangeView in U_Grid for that specific tab.
    ''' </summary>
    ''' <param name="viewInfo">Information about the view which will be put on the active tab.</param>
    Friend Sub ChangeView(viewInfo As ViewInfo)
        ' A Nothing viewInfo is logged with an empty caption instead of failing here, and it
        ' is still passed on to U_Lines.ChangeView.
        M_LoggingHelper.DL(String.Format("U_Content.ChangeView- Changing the view to '{0}'", If(viewInfo Is Nothing, "", viewInfo.Caption)), DebugLevelType.Verbose, Nothing, "ChangeView", "C:\Users\dravevik\Desktop\19.1AWOG\AutoWOGeneration\UI\U_Content.vb", 172)
        DirectCast(Lines, U_Lines).ChangeView(viewInfo)
    End Sub

#End Region

End Class
