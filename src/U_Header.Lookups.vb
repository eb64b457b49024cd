' Connects four lookup controls (parts, product lines, locations and sort codes) to pairs of begin
' and end text boxes that bound a range on the header. A button click on a box calls a Show
' routine. That routine copies the stored lookup mode and keep-open flag onto the lookup, points
' the lookup's associated control at the box, and opens it. When a row is picked, the
' SelectionMade handler uses the associated control to choose which boxes receive the value. The
' PropertyChanged handlers write mode and keep-open changes made inside a lookup back to the
' DbSettings values that all four lookups share. The product line and sort code lookups get their
' data table, columns and first target box from their Initialize routines.
Imports GssLibrary
Imports GssLibrary.Lookup
Imports GssLibrary.ProjectTools.GssDataHelpers

Partial Friend Class U_Header
    Inherits GssLibrary.Controls.Content.ContentBaseTypes.GssHeaderBase

#Region "Parts"
    ''' <summary>
    ''' Aims the part lookup at the end-part box before opening it, so the SelectionMade handler,
    ''' which matches on the associated control's name, fills the end fields. When no associated
    ''' control is set yet, the retarget is skipped and the lookup opens with none.
    ''' </summary>
    Friend Sub ShowLookupEndPart()
        SetLookupByPartSettings()

        If (U_LookupByPart.AssociatedControl IsNot Nothing) AndAlso (U_LookupByPart.AssociatedControl IsNot Me.txtByPartEndPart) Then
            U_LookupByPart.AssociatedControl = Me.txtByPartEndPart
        End If

        U_LookupByPart.ShowLookup()
    End Sub

    ''' <summary>
    ''' Saves the application settings, then loads the shared mode from DbSettings and applies the
    ''' keep-open flag stored for that mode. Assigning these properties raises PropertyChanged, and
    ''' the handler below writes a setting only when it differs from the lookup's value.
    ''' </summary>
    Private Sub SetLookupByPartSettings()
        My.Settings.Save()

        ' The stored mode is an integer, and CType maps it onto PreferredModes without checking
        ' the range. An undefined number is therefore not Attached, falls to Case Else, and uses
        ' the window-dock flag.
        U_LookupByPart.PreferredMode = CType(My.DbSettings.PreferredLookupMode, PreferredModes)
        Select Case U_LookupByPart.PreferredMode
            Case PreferredModes.Attached
                U_LookupByPart.StayOpen = My.DbSettings.KeepOpenAttached
            Case Else
                U_LookupByPart.StayOpen = My.DbSettings.KeepOpenWindowDock
        End Select

    End Sub

    ''' <summary>
    ''' Fills the part, revision and location boxes on the begin or end side from the first returned
    ''' object. PartsHelper derives the displayed part and revision from the part number plus
    ''' revision. If that object is Nothing or not a Part, the three strings stay empty, so the
    ''' chosen boxes are cleared.
    ''' </summary>
    Private Sub OpenPartsLookupHandler(ByVal sender As GssLibrary.Lookup.Controls.GssLookupControl, ByVal e As GssLibrary.Lookup.Controls.GssLookupReturnEventArgs) Handles U_LookupByPart.SelectionMade
        Dim dtOrders As New DataTable
        Dim dtStops As New DataTable

        If (U_LookupByPart IsNot Nothing) Then

            ' The associated control is the box the lookup was last aimed at by a Show routine or
            ' by setup, and it decides below which side is written.
            Dim txt As DevExpress.XtraEditors.TextEdit = U_LookupByPart.AssociatedControl

            Dim strPart As String = String.Empty
            Dim strRev As String = String.Empty
            Dim strLoc As String = String.Empty

            ' The type test guards the DirectCast that follows, so a non-Part object skips the
            ' fill and no cast exception is raised.
            If e.ObjectCollectionList(0) IsNot Nothing AndAlso TypeOf e.ObjectCollectionList(0) Is GSSEO.Inventory.Part Then

                Dim part As GSSEO.Inventory.Part = DirectCast(e.ObjectCollectionList(0), GSSEO.Inventory.Part)

                strPart = PartsHelper.GetDisplayPart(part.PartNumber, part.PartNumberRevision)
                strRev = PartsHelper.GetDisplayRev(part.PartNumber, part.PartNumberRevision)
                strLoc = part.LocationCode

            End If

            '**************Setting part results based off of what textbox you are in, on release of lookup window**************'
            Select Case txt.Name
                ' The target is matched by control name, not by reference. An associated control
                ' with any other name leaves every box unchanged.
                Case Me.txtByPartBegPart.Name
                    Me.txtByPartBegPart.Text = strPart
                    Me.txtByPartBegRev.Text = strRev
                    Me.txtByPartBegLoc.Text = strLoc

                    ' A begin pick also fills the end fields, but only when all three end boxes
                    ' are empty. One selection thus gives a one-part range without overwriting an
                    ' end the user already entered. For example, an empty end revision with a
                    ' filled end part keeps the old end.
                    If Me.txtByPartEndPart.Text = String.Empty AndAlso Me.txtByPartEndRev.Text = String.Empty AndAlso Me.txtByPartEndLoc.Text = String.Empty Then
                        Me.txtByPartEndPart.Text = strPart
                        Me.txtByPartEndRev.Text = strRev
                        Me.txtByPartEndLoc.Text = strLoc
                    End If

                Case Me.txtByPartEndPart.Name
                    Me.txtByPartEndPart.Text = strPart
                    Me.txtByPartEndRev.Text = strRev
                    Me.txtByPartEndLoc.Text = strLoc
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Persists changes the user makes through the lookup's own mode and keep-open options. Nothing
    ''' is written while the lookup reports that it is not initialized.
    ''' </summary>
    Private Sub U_LookupByPart_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles U_LookupByPart.PropertyChanged

        If Not U_LookupByPart.IsInitialized Then Exit Sub

        Select Case e.PropertyName
            Case NameOf(U_LookupByPart.PreferredMode)
                ' A mode change is stored first, and then StayOpen is switched to the flag kept
                ' for the new mode. For example, moving to Attached while StayOpen is False and
                ' KeepOpenAttached is True sets StayOpen to True. That assignment raises
                ' PropertyChanged again for StayOpen, and since the flag then matches, nothing
                ' further is written.
                If My.DbSettings.PreferredLookupMode <> U_LookupByPart.PreferredMode Then My.DbSettings.PreferredLookupMode = U_LookupByPart.PreferredMode

                Select Case U_LookupByPart.PreferredMode
                    Case PreferredModes.Attached
                        If My.DbSettings.KeepOpenAttached <> U_LookupByPart.StayOpen Then
                            U_LookupByPart.StayOpen = My.DbSettings.KeepOpenAttached
                        End If
                    Case Else
                        If My.DbSettings.KeepOpenWindowDock <> U_LookupByPart.StayOpen Then
                            U_LookupByPart.StayOpen = My.DbSettings.KeepOpenWindowDock
                        End If
                End Select
            ' A keep-open change is filed under whichever mode is currently stored, tested as the
            ' raw integer. With a stored mode of 0 it goes to KeepOpenAttached; any other number
            ' goes to KeepOpenWindowDock. Because the mode branch above stores the mode before
            ' touching StayOpen, a follow-on StayOpen change is filed under the new mode.
            Case NameOf(U_LookupByPart.StayOpen)
                Dim _setting As Int32 = My.DbSettings.PreferredLookupMode
                If _setting = 0 Then
                    'Attached
                    If My.DbSettings.KeepOpenAttached <> U_LookupByPart.StayOpen Then My.DbSettings.KeepOpenAttached = U_LookupByPart.StayOpen
                Else
                    'WindowDock
                    If My.DbSettings.KeepOpenWindowDock <> U_LookupByPart.StayOpen Then My.DbSettings.KeepOpenWindowDock = U_LookupByPart.StayOpen
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Each box's button opens the lookup aimed at that same box, which is how the SelectionMade
    ''' handler knows which side to fill.
    ''' </summary>
    Private Sub txtByPartBegPart_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtByPartBegPart.ButtonClick
        ShowLookupBegPart()
    End Sub
    Private Sub txtByPartEndPart_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtByPartEndPart.ButtonClick
        ShowLookupEndPart()
    End Sub
#End Region

#Region "Product Lines"

    ''' <summary>
    ''' Builds the product line list from the database of the application's default company and
    ''' hands it to the lookup, together with a title, a column mapping and display names. The
    ''' lookup starts aimed at the begin box, allows one selection, docks through the owning form's
    ''' dock manager, and is then set up by InitializeLookupBasedOnSettings from everything assigned
    ''' before it.
    ''' </summary>
    Private Sub InitializePLLookUp()
        Dim _db As New GSSEO.DataAccess.DB(GssLibrary.ProjectTools.AppData.M_AppData.uApp.DefaultCoCode)
        Dim _productLines As New GSSEO.Support.ProductLines(_db)
        Dim _dataTable As System.Data.DataTable = _productLines.ToDataTable("dtPL", 6, "", "~~")
        Dim settings As New GssLibrary.Lookup.GssLookupPopulateFromDataTableSettings With {
                                                                                                                .DataTable = _dataTable,
                                                                                                                .Title = "Product Line"
                                                                                                                }

        U_LookupByPL.LookupBasisSettings = settings

        ' The keys match those in columnNames. PRODUCTLINECODE sits at column 0 and is shown as
        ' "Product Line". INFORMATION-DESCRIPTION sits at column 1 and is shown as "Name".
        Dim columnIndices As New Dictionary(Of String, Int32)
        columnIndices.Add("INFORMATION-DESCRIPTION", 1)
        columnIndices.Add("PRODUCTLINECODE", 0)
        settings.SetColumnIndices(columnIndices)

        Dim columnNames As New Dictionary(Of String, String)
        columnNames.Add("INFORMATION-DESCRIPTION", "Name")
        columnNames.Add("PRODUCTLINECODE", "Product Line")
        settings.SetColumnNames(columnNames)

        U_LookupByPL.AssociatedControl = Me.txtByPLBegPL
        U_LookupByPL.Multiselect = False

        ' The dock manager is assigned before InitializeLookupBasedOnSettings, so the lookup can
        ' dock whichever mode is applied later.
        U_LookupByPL.DockManager = _form.DockManager1
        U_LookupByPL.InitializeLookupBasedOnSettings()
    End Sub

#Region "Begin Product Line"
    ''' <summary>
    ''' Same steps as the part Show routine: apply the stored settings, retarget the lookup to the
    ''' begin box when a different box is associated, then open it.
    ''' </summary>
    Friend Sub ShowLookupBegPL()
        SetLookupByPLSettings()

        If (U_LookupByPL.AssociatedControl IsNot Nothing) AndAlso (U_LookupByPL.AssociatedControl IsNot Me.txtByPLBegPL) Then
            U_LookupByPL.AssociatedControl = Me.txtByPLBegPL
        End If

        U_LookupByPL.ShowLookup()
    End Sub
#End Region
#Region "End Product Line"
    ''' <summary>
    ''' Retargets the product line lookup to the end box, so a pick fills only the end product line.
    ''' </summary>
    Friend Sub ShowLookupEndPL()
        SetLookupByPLSettings()

        If (U_LookupByPL.AssociatedControl IsNot Nothing) AndAlso (U_LookupByPL.AssociatedControl IsNot Me.txtByPLEndPL) Then
            U_LookupByPL.AssociatedControl = Me.txtByPLEndPL
        End If

        U_LookupByPL.ShowLookup()
    End Sub
#End Region
    ''' <summary>
    ''' Same settings load as for parts, reading the same shared DbSettings values. A mode or flag
    ''' saved from any of the four lookups therefore applies here the next time this runs.
    ''' </summary>
    Private Sub SetLookupByPLSettings()
        My.Settings.Save()

        U_LookupByPL.PreferredMode = CType(My.DbSettings.PreferredLookupMode, PreferredModes)
        Select Case U_LookupByPL.PreferredMode
            Case PreferredModes.Attached
                U_LookupByPL.StayOpen = My.DbSettings.KeepOpenAttached
            Case Else
                U_LookupByPL.StayOpen = My.DbSettings.KeepOpenWindowDock
        End Select

    End Sub

    ''' <summary>
    ''' Takes the value at index 1 of the first returned row; with single selection there is one
    ''' row. Unlike the part handler, the target is chosen by reference. A begin pick always
    ''' overwrites the end box too, even when the end box already holds a value.
    ''' </summary>
    Private Sub OpenPLLookupHandler(ByVal sender As GssLibrary.Lookup.Controls.GssLookupControl, ByVal e As GssLibrary.Lookup.Controls.GssLookupReturnEventArgs) Handles U_LookupByPL.SelectionMade
        If (U_LookupByPL.AssociatedControl Is Me.txtByPLBegPL) Then
            Me.txtByPLBegPL.Text = e.ReturnValues(0)(1).Value
            Me.txtByPLEndPL.Text = e.ReturnValues(0)(1).Value

        ElseIf (U_LookupByPL.AssociatedControl Is Me.txtByPLEndPL) Then
            Me.txtByPLEndPL.Text = e.ReturnValues(0)(1).Value
        End If

    End Sub

    ''' <summary>
    ''' Same write-back rules as the part lookup's handler, applied to the product line lookup and
    ''' the same shared settings.
    ''' </summary>
    Private Sub U_LookupByPL_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles U_LookupByPL.PropertyChanged

        If Not U_LookupByPL.IsInitialized Then Exit Sub

        Select Case e.PropertyName
            Case NameOf(U_LookupByPL.PreferredMode)
                If My.DbSettings.PreferredLookupMode <> U_LookupByPL.PreferredMode Then My.DbSettings.PreferredLookupMode = U_LookupByPL.PreferredMode

                Select Case U_LookupByPL.PreferredMode
                    Case PreferredModes.Attached
                        If My.DbSettings.KeepOpenAttached <> U_LookupByPL.StayOpen Then
                            U_LookupByPL.StayOpen = My.DbSettings.KeepOpenAttached
                        End If
                    Case Else
                        If My.DbSettings.KeepOpenWindowDock <> U_LookupByPL.StayOpen Then
                            U_LookupByPL.StayOpen = My.DbSettings.KeepOpenWindowDock
                        End If
                End Select
            Case NameOf(U_LookupByPL.StayOpen)
                Dim _setting As Int32 = My.DbSettings.PreferredLookupMode
                If _setting = 0 Then
                    'Attached
                    If My.DbSettings.KeepOpenAttached <> U_LookupByPL.StayOpen Then My.DbSettings.KeepOpenAttached = U_LookupByPL.StayOpen
                Else
                    'WindowDock
                    If My.DbSettings.KeepOpenWindowDock <> U_LookupByPL.StayOpen Then My.DbSettings.KeepOpenWindowDock = U_LookupByPL.StayOpen
                End If
        End Select

    End Sub

    Private Sub txtByPLBegPL_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtByPLBegPL.ButtonClick
        ShowLookupBegPL()
    End Sub
    Private Sub txtByPLEndPL_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtByPLEndPL.ButtonClick
        ShowLookupEndPL()
    End Sub

#End Region

#Region "Locations"
#Region "Begin Location"
    ''' <summary>
    ''' Aims the location lookup at the begin-location box after applying the stored settings, then
    ''' opens it.
    ''' </summary>
    Friend Sub ShowLookupBegLocation()
        SetLookupByLocationSettings()

        If (U_LookupByLocation.AssociatedControl IsNot Nothing) AndAlso (U_LookupByLocation.AssociatedControl IsNot Me.txtBegLocation) Then
            U_LookupByLocation.AssociatedControl = Me.txtBegLocation
        End If

        U_LookupByLocation.ShowLookup()
    End Sub
#End Region
#Region "End Location"
    ''' <summary>
    ''' Aims the location lookup at the end-location box, so the handler writes only the end
    ''' location.
    ''' </summary>
    Friend Sub ShowLookupEndLocation()
        SetLookupByLocationSettings()

        If (U_LookupByLocation.AssociatedControl IsNot Nothing) AndAlso (U_LookupByLocation.AssociatedControl IsNot Me.txtEndLocation) Then
            U_LookupByLocation.AssociatedControl = Me.txtEndLocation
        End If

        U_LookupByLocation.ShowLookup()
    End Sub
#End Region
    ''' <summary>
    ''' Same settings load as the other lookups. The location handler also calls it, after a pick,
    ''' before writing the value.
    ''' </summary>
    Private Sub SetLookupByLocationSettings()
        My.Settings.Save()

        U_LookupByLocation.PreferredMode = CType(My.DbSettings.PreferredLookupMode, PreferredModes)
        Select Case U_LookupByLocation.PreferredMode
            Case PreferredModes.Attached
                U_LookupByLocation.StayOpen = My.DbSettings.KeepOpenAttached
            Case Else
                U_LookupByLocation.StayOpen = My.DbSettings.KeepOpenWindowDock
        End Select

    End Sub
    ''' <summary>
    ''' Takes the value at index 0 of the first returned row, unlike the product line and sort code
    ''' handlers, which read index 1. A begin pick fills only the begin box and does not copy into
    ''' the end box.
    ''' </summary>
    Private Sub OpenLocationLookupHandler(ByVal sender As GssLibrary.Lookup.Controls.GssLookupControl, ByVal e As GssLibrary.Lookup.Controls.GssLookupReturnEventArgs) Handles U_LookupByLocation.SelectionMade
        ' Reapplies the stored mode and keep-open flag to the lookup when a selection arrives. The
        ' other three handlers do not do this.
        SetLookupByLocationSettings()

        If (U_LookupByLocation.AssociatedControl Is Me.txtBegLocation) Then
            Me.txtBegLocation.Text = e.ReturnValues(0)(0).Value
        ElseIf (U_LookupByLocation.AssociatedControl Is Me.txtEndLocation) Then
            Me.txtEndLocation.Text = e.ReturnValues(0)(0).Value
        End If
    End Sub

    ''' <summary>
    ''' Same write-back rules as the part lookup's handler, for the location lookup.
    ''' </summary>
    Private Sub U_LookupByLocation_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles U_LookupByLocation.PropertyChanged

        If Not U_LookupByLocation.IsInitialized Then Exit Sub

        Select Case e.PropertyName
            Case NameOf(U_LookupByLocation.PreferredMode)
                If My.DbSettings.PreferredLookupMode <> U_LookupByLocation.PreferredMode Then My.DbSettings.PreferredLookupMode = U_LookupByLocation.PreferredMode

                Select Case U_LookupByLocation.PreferredMode
                    Case PreferredModes.Attached
                        If My.DbSettings.KeepOpenAttached <> U_LookupByLocation.StayOpen Then
                            U_LookupByLocation.StayOpen = My.DbSettings.KeepOpenAttached
                        End If
                    Case Else
                        If My.DbSettings.KeepOpenWindowDock <> U_LookupByLocation.StayOpen Then
                            U_LookupByLocation.StayOpen = My.DbSettings.KeepOpenWindowDock
                        End If
                End Select
            Case NameOf(U_LookupByLocation.StayOpen)
                Dim _setting As Int32 = My.DbSettings.PreferredLookupMode
                If _setting = 0 Then
                    'Attached
                    If My.DbSettings.KeepOpenAttached <> U_LookupByLocation.StayOpen Then My.DbSettings.KeepOpenAttached = U_LookupByLocation.StayOpen
                Else
                    'WindowDock
                    If My.DbSettings.KeepOpenWindowDock <> U_LookupByLocation.StayOpen Then My.DbSettings.KeepOpenWindowDock = U_LookupByLocation.StayOpen
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The location boxes' buttons route through the Show routines, which apply settings and
    ''' retarget before opening.
    ''' </summary>
    Private Sub txtBegLocation_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtBegLocation.ButtonClick
        ShowLookupBegLocation()
    End Sub
    Private Sub txtEndLocation_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtEndLocation.ButtonClick
        ShowLookupEndLocation()
    End Sub

#End Region


#Region "SortCode"
    ''' <summary>
    ''' Builds the part sort code list from the default company's database in the same way as the
    ''' product line setup, with its own table name and arguments. The lookup starts aimed at the
    ''' begin sort code box, single select, docked through the owning form's dock manager.
    ''' </summary>
    Private Sub InitializeSortCodeLookUp()
        Dim _db As New GSSEO.DataAccess.DB(GssLibrary.ProjectTools.AppData.M_AppData.uApp.DefaultCoCode)
        Dim _sorts As New GSSEO.Inventory.PartSorts(_db)
        Dim _dataTable As System.Data.DataTable = _sorts.ToDataTable("dtSortCode", 2, "", "~~~~~~~~~~")
        Dim settings As New GssLibrary.Lookup.GssLookupPopulateFromDataTableSettings With {
                                                                                                                .DataTable = _dataTable,
                                                                                                                .Title = "Sort Code"
                                                                                                                }

        U_LookupBySortCode.LookupBasisSettings = settings

        ' PARTSORTCODE maps to column 0 and is shown as "Code". INFORMATION-DESCRIPTION maps to
        ' column 1 and is shown as "Description".
        Dim columnIndices As New Dictionary(Of String, Int32)
        columnIndices.Add("INFORMATION-DESCRIPTION", 1)
        columnIndices.Add("PARTSORTCODE", 0)
        settings.SetColumnIndices(columnIndices)

        Dim columnNames As New Dictionary(Of String, String)
        columnNames.Add("INFORMATION-DESCRIPTION", "Description")
        columnNames.Add("PARTSORTCODE", "Code")
        settings.SetColumnNames(columnNames)

        U_LookupBySortCode.AssociatedControl = Me.txtBySortCodeBegSortCode
        U_LookupBySortCode.Multiselect = False

        U_LookupBySortCode.DockManager = _form.DockManager1
        U_LookupBySortCode.InitializeLookupBasedOnSettings()
    End Sub

#Region "Begin SortCode"
    ''' <summary>
    ''' Applies the stored settings and aims the sort code lookup at the begin box before opening
    ''' it.
    ''' </summary>
    Friend Sub ShowLookupBegSortCode()
        SetLookupBySortCodeSettings()

        If (U_LookupBySortCode.AssociatedControl IsNot Nothing) AndAlso (U_LookupBySortCode.AssociatedControl IsNot Me.txtBySortCodeBegSortCode) Then
            U_LookupBySortCode.AssociatedControl = Me.txtBySortCodeBegSortCode
        End If

        U_LookupBySortCode.ShowLookup()
    End Sub
#End Region
#Region "End SortCode"
    ''' <summary>
    ''' Aims the sort code lookup at the end box, so a pick fills only the end sort code.
    ''' </summary>
    Friend Sub ShowLookupEndSortCode()
        SetLookupBySortCodeSettings()

        If (U_LookupBySortCode.AssociatedControl IsNot Nothing) AndAlso (U_LookupBySortCode.AssociatedControl IsNot Me.txtBySortCodeEndSortCode) Then
            U_LookupBySortCode.AssociatedControl = Me.txtBySortCodeEndSortCode
        End If

        U_LookupBySortCode.ShowLookup()
    End Sub
#End Region
    ''' <summary>
    ''' Same shared mode and keep-open load as the other three lookups.
    ''' </summary>
    Private Sub SetLookupBySortCodeSettings()
        My.Settings.Save()

        U_LookupBySortCode.PreferredMode = CType(My.DbSettings.PreferredLookupMode, PreferredModes)
        Select Case U_LookupBySortCode.PreferredMode
            Case PreferredModes.Attached
                U_LookupBySortCode.StayOpen = My.DbSettings.KeepOpenAttached
            Case Else
                U_LookupBySortCode.StayOpen = My.DbSettings.KeepOpenWindowDock
        End Select

    End Sub

    ''' <summary>
    ''' Reads index 1 of the first returned row. A begin pick writes the value into both the begin
    ''' and end boxes, giving a one-code range; an end pick writes only the end box.
    ''' </summary>
    Private Sub OpenSortCodeLookupHandler(ByVal sender As GssLibrary.Lookup.Controls.GssLookupControl, ByVal e As GssLibrary.Lookup.Controls.GssLookupReturnEventArgs) Handles U_LookupBySortCode.SelectionMade
        Dim dtOrders As New DataTable
        Dim dtStops As New DataTable

        If (U_LookupBySortCode.AssociatedControl Is Me.txtBySortCodeBegSortCode) Then
            Me.txtBySortCodeBegSortCode.Text = e.ReturnValues(0)(1).Value
            Me.txtBySortCodeEndSortCode.Text = e.ReturnValues(0)(1).Value
        ElseIf (U_LookupBySortCode.AssociatedControl Is Me.txtBySortCodeEndSortCode) Then
            Me.txtBySortCodeEndSortCode.Text = e.ReturnValues(0)(1).Value
        End If

    End Sub

    ''' <summary>
    ''' Same write-back rules as the other lookups, for the sort code lookup. Changes here alter the
    ''' shared settings that the other three lookups load on their next Show.
    ''' </summary>
    Private Sub U_LookupBySortCode_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles U_LookupBySortCode.PropertyChanged

        If Not U_LookupBySortCode.IsInitialized Then Exit Sub

        Select Case e.PropertyName
            Case NameOf(U_LookupBySortCode.PreferredMode)
                If My.DbSettings.PreferredLookupMode <> U_LookupBySortCode.PreferredMode Then My.DbSettings.PreferredLookupMode = U_LookupBySortCode.PreferredMode

                Select Case U_LookupBySortCode.PreferredMode
                    Case PreferredModes.Attached
                        If My.DbSettings.KeepOpenAttached <> U_LookupBySortCode.StayOpen Then
                            U_LookupBySortCode.StayOpen = My.DbSettings.KeepOpenAttached
                        End If
                    Case Else
                        If My.DbSettings.KeepOpenWindowDock <> U_LookupBySortCode.StayOpen Then
                            U_LookupBySortCode.StayOpen = My.DbSettings.KeepOpenWindowDock
                        End If
                End Select
            Case NameOf(U_LookupBySortCode.StayOpen)
                Dim _setting As Int32 = My.DbSettings.PreferredLookupMode
                If _setting = 0 Then
                    'Attached
                    If My.DbSettings.KeepOpenAttached <> U_LookupBySortCode.StayOpen Then My.DbSettings.KeepOpenAttached = U_LookupBySortCode.StayOpen
                Else
                    'WindowDock
                    If My.DbSettings.KeepOpenWindowDock <> U_LookupBySortCode.StayOpen Then My.DbSettings.KeepOpenWindowDock = U_LookupBySortCode.StayOpen
                End If
        End Select

    End Sub

    ''' <summary>
    ''' The sort code boxes' buttons open the lookup aimed at the clicked box.
    ''' </summary>
    Private Sub txtBySortCodeBegSortCode_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtBySortCodeBegSortCode.ButtonClick
        ShowLookupBegSortCode()
    End Sub
    Private Sub txtBySortCodeEndSortCode_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtBySortCodeEndSortCode.ButtonClick
        ShowLookupEndSortCode()
    End Sub

#End Region

End Class
