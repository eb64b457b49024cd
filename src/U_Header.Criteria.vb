' Collects the criteria for automated work order generation from a header panel: part, product
' line and sort code ranges, locations, dates and option checkboxes. These are packed into one
' positional argument list. Part ranges are staged in a DataTable shown in a grid, up to four
' rows, and the Delete key removes the focused row. Several methods replace the shared
' GssCompanyOptions field with a new CompanyOptionsRepo, and ValidateUserInput and
' tglAllLocations_Toggled read it, so one of the assigning methods must run before those two. Each
' range getter joins fields with "*!*", returns Nothing when its "all" toggle is on, and returns a
' one-element list holding Nothing when its group is hidden.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Utils
Imports GssLibrary
Imports GssLibrary.Controls
Imports GssLibrary.Controls.Content.ContentBaseTypes
Imports GssLibrary.EO.DataAccess
Imports GssLibrary.Lookup
Imports GssLibrary.Controls.Alerts
Imports GssLibrary.ProjectTools
Imports GssLibrary.ProjectTools.AppData
Imports GssLibrary.ProjectTools.GssDataHelpers
Imports GssLibrary.Translation
Imports AutoWOGeneration.DataModel
Imports DevExpress.XtraGrid.Views.Base
Imports GssLibrary.ProjectTools.GssEvents
Imports GssLibrary.LoadMaster
Imports GssLibrary.EventMessaging
Imports GSSEO.DataAccess
Imports GSSUI.LookupMode

Partial Class U_Header
    Inherits GssHeaderBase

    ''' <summary>
    ''' Adds the typed part range to the staged grid after the validation provider passes. Begin and
    ''' end are compared as strings, not numbers. For example, begin "B9" and end "B10" are
    ''' rejected, because the character '9' sorts after '1'.
    ''' </summary>
    Private Sub cmdPartRangeAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdPartRangeAdd.Click
        If Not PartValidationProvider.Validate Then Exit Sub
        If txtByPartEndPart.Text = "" Then
            GssLibrary.Controls.Alerts.M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"), GssLibrary.Translation.GssTranslationProvider.GetTranslation(799022, "Please enter a valid range"), New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
        ElseIf txtByPartBegPart.Text > txtByPartEndPart.Text Then
            GssLibrary.Controls.Alerts.M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"), GssLibrary.Translation.GssTranslationProvider.GetTranslation(799023, "Ending part must be greater than beginning part."), New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
        Else
            ' The grid's visibility serves as the flag for whether dtPart holds rows. On the first
            ' add, or after the Delete handler has emptied and hidden the grid, a new table
            ' replaces any earlier dtPart.
            If layControlPartRange.Visibility = LayoutVisibility.Never Then

                dtPart = New DataTable
                dtPart.Columns.Add("PartNumberBeg")
                dtPart.Columns.Add("PartNumberRevisionBeg")
                dtPart.Columns.Add("LocationCodeBeg")
                dtPart.Columns.Add("PartNumberEnd")
                dtPart.Columns.Add("PartNumberRevisionEnd")
                dtPart.Columns.Add("LocationCodeEnd")
                dtPart.Rows.Add(txtByPartBegPart.Text, txtByPartBegRev.Text, txtByPartBegLoc.Text, txtByPartEndPart.Text, txtByPartEndRev.Text, txtByPartEndLoc.Text)
                dgPartRange.DataSource = dtPart
                layControlPartRange.Visibility = LayoutVisibility.Always
                layControlPartRange.Enabled = True
            Else
                ' Rows enter dtPart only here and in the first-add branch above, so the count
                ' stops at four. On a fifth attempt a notice is shown and the row is not added.
                If dtPart.Rows.Count = 4 Then
                    GssLibrary.Controls.Alerts.M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"), GssLibrary.Translation.GssTranslationProvider.GetTranslation(799040, "Maximum number of ranges allowed is 4."), New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
                Else
                    dtPart.Rows.Add(txtByPartBegPart.Text, txtByPartBegRev.Text, txtByPartBegLoc.Text, txtByPartEndPart.Text, txtByPartEndRev.Text, txtByPartEndLoc.Text)
                End If
            End If
            ' The six inputs are cleared on both the add path and the four-row-limit path. Only
            ' the earlier validation failures leave the typed text in place.
            txtByPartBegPart.Text = ""
            txtByPartBegRev.Text = ""
            txtByPartBegLoc.Text = ""
            txtByPartEndPart.Text = ""
            txtByPartEndRev.Text = ""
            txtByPartEndLoc.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Removes the focused row from the staged part ranges when Delete is pressed.
    ''' </summary>
    Private Sub dtPartRange_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles dgPartRange.PreviewKeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Delete Then
            ' The row removed is the data row behind the grid's focused row.
            Dim focusedRow As DataRow = dgvPartRange.GetDataRow(dgvPartRange.FocusedRowHandle)
            ' With no data row behind the focused handle, for example on an empty grid, the key
            ' press is ignored.
            If focusedRow Is Nothing Then Exit Sub
            dtPart.Rows.Remove(focusedRow)
            ' Hiding the grid at zero rows makes the next add rebuild dtPart. It also makes
            ' getPartRangeStringList fall back to the text boxes.
            If dtPart.Rows.Count = 0 Then
                layControlPartRange.Visibility = LayoutVisibility.Never
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enables the selected-locations group and its header button and fills the location grid, but
    ''' only when the company uses multiple locations. Otherwise the group keeps whatever enabled
    ''' state it already had.
    ''' </summary>
    Private Sub CheckForMultipleLocations()
        ' This replaces the shared GssCompanyOptions field that ValidateUserInput and
        ' tglAllLocations_Toggled read. One of the methods that assign it must run before those
        ' do.
        GssCompanyOptions = New CompanyOptionsRepo()
        Dim Db As New GSSEO.DataAccess.DB(M_AppData.uApp.DefaultCoCode)
        Dim Location As New GSSEO.Support.Locations(Db)
        ' Declares a two-element array. Only the first element is set, to an empty string, and the
        ' second stays Nothing.
        Dim ParameterArray(1) As Object

        If GssCompanyOptions.UseMultipleLocations = True Then
            LayCtrlGrpCalculateNetSelectedLocations.Enabled = True
            LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.Enabled = True
            ParameterArray(0) = ""
            Dim dtLocation As DataTable = Location.ToDataTable("dtLocation", 2, ParameterArray)

            PopulateLocationGrid(dtLocation)
        End If
    End Sub

    ''' <summary>
    ''' Adds a Boolean "Select" column, set to False on every row, which getLocationStringList later
    ''' reads together with LOCATIONCODE. The passed table must not already have a "Select" column,
    ''' because DataTable rejects duplicate column names.
    ''' </summary>
    Private Sub PopulateLocationGrid(ByVal dtLocation As DataTable)
        dtLocation.Columns.Add("Select", GetType(System.Boolean))
        For i As Integer = 0 To dtLocation.Rows.Count - 1
            dtLocation.Rows(i)("Select") = False
        Next
        dgMultipleLocation.DataSource = dtLocation
    End Sub

    ''' <summary>
    ''' Also replaces the shared GssCompanyOptions field before reading the default priority from
    ''' it.
    ''' </summary>
    Private Sub setDefaultPriorityNumber()
        GssCompanyOptions = New CompanyOptionsRepo()
        txtPriority.Text = GssCompanyOptions.DefaultSchedulingPriorityNumber.ToString()
    End Sub

#Region "Obtain the Values of the Controls"
    ''' <summary>
    ''' Entries are positional, so inserting, removing or reordering one shifts every later index.
    ''' The first three are the company code, the literal "AutoWO" and the user.
    ''' </summary>
    Friend Function getWOGenerationScreenArgs() As List(Of Object)
        Dim args As List(Of Object) = New List(Of Object)
        args.Add(M_AppData.uApp.DefaultCoCode)
        args.Add("AutoWO")
        args.Add(M_AppData.uApp.User)

        If layGrpPartRangeGroup.Visibility = LayoutVisibility.Always Then
            args.Add(0)
        ElseIf layGrpPLRangeGroup.Visibility = LayoutVisibility.Always Then
            args.Add(1)
        ElseIf layGrpSortCodeRange.Visibility = LayoutVisibility.Always Then
            args.Add(2)
        End If

        args.Add(txtBegLocation.Text)
        args.Add(txtEndLocation.Text)
        args.Add(tglAllLocations.IsOn)
        args.Add(txtAdjustPercentage.Text)
        args.Add(ddlPartSource.SelectedIndex)
        args.Add(chkUseLeadTime.Checked)
        args.Add(chkIncludeNonInventoryParts.Checked)
        args.Add(chkUseCutoffDate.Checked)
        args.Add(dtpCutoffDate.DateTime)
        args.Add(LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.Checked)
        args.Add(chkCalcRunQty.Checked)
        args.Add(chkRequiredQtyGreaterThanOrderQty.Checked)
        args.Add(chkDoNotUserShipSched.Checked)
        args.Add(chkDoNotDisplaySO.Checked)
        args.Add(chkBreakOutQtyIntoMultipleWO.Checked)
        args.Add(layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.Checked)
        args.Add(dtpDateRangeBegDate.DateTime)
        args.Add(dtpDateRangeEndDate.DateTime)
        args.Add(chkUseMaxDetQty.Checked)
        ' IIf evaluates both branches and returns Object. A blank priority gives the integer 0,
        ' while any other value is passed as its text, so this entry's type varies.
        args.Add(IIf(txtPriority.Text = "", 0, txtPriority.Text))

        ' Each range list is Nothing when its "all" toggle is on. It is a single-element list
        ' containing Nothing when its group is hidden.
        args.Add(getPartRangeStringList())
        args.Add(getSortCodeRangeStringList())
        args.Add(getPLRangeStringList())
        args.Add(LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.Checked)
        args.Add(getLocationStringList())


        Return args
    End Function

    ''' <summary>
    ''' Returns Nothing when the header button is unchecked or the grid has no rows. Otherwise it
    ''' returns the LOCATIONCODE of each row whose Select cell is True, which is an empty list if
    ''' none are ticked.
    ''' </summary>
    Private Function getLocationStringList() As List(Of String)
        Dim locationList As New List(Of String)
        If LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.Checked Then
            If dgvMultipleLocation.RowCount > 0 Then
                For row As Integer = 0 To dgvMultipleLocation.RowCount - 1
                    If dgvMultipleLocation.GetRowCellValue(row, "Select") = True Then
                        locationList.Add(CStr(dgvMultipleLocation.GetRowCellValue(row, "LOCATIONCODE")))
                    End If
                Next
                Return locationList
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Builds one string per part range, converting each part and revision pair through PartsHelper
    ''' first.
    ''' </summary>
    Private Function getPartRangeStringList() As List(Of String)
        Dim partList As New List(Of String)
        If layGrpPartRangeGroup.Visibility = LayoutVisibility.Always Then
            If tglAllParts.IsOn Then
                Return Nothing
            Else
                ' When the grid is shown, its rows are used and the text boxes are ignored. When
                ' it is hidden, the text boxes supply exactly one range, even if they are blank.
                If layControlPartRange.Visibility = LayoutVisibility.Always Then
                    Dim BegPart As String, BegRev As String, EndPart As String, EndRev As String
                    For rowIndex As Integer = 0 To dgvPartRange.RowCount - 1
                        BegPart = PartsHelper.GetSystemPart(dgvPartRange.GetRowCellValue(rowIndex, "PartNumberBeg"), dgvPartRange.GetRowCellValue(rowIndex, "PartNumberRevisionBeg"))
                        BegRev = PartsHelper.GetSystemRev(dgvPartRange.GetRowCellValue(rowIndex, "PartNumberBeg"), dgvPartRange.GetRowCellValue(rowIndex, "PartNumberRevisionBeg"))
                        EndPart = PartsHelper.GetSystemPart(dgvPartRange.GetRowCellValue(rowIndex, "PartNumberEnd"), dgvPartRange.GetRowCellValue(rowIndex, "PartNumberRevisionEnd"))
                        EndRev = PartsHelper.GetSystemRev(dgvPartRange.GetRowCellValue(rowIndex, "PartNumberEnd"), dgvPartRange.GetRowCellValue(rowIndex, "PartNumberRevisionEnd"))
                        ' The format is begin part, begin revision, end part, end revision. For
                        ' example, if the helpers return A, 1, Z and 2, the entry is
                        ' "A*!*1*!*Z*!*2".
                        Dim s As String = $"{BegPart}*!*{BegRev}*!*{EndPart}*!*{EndRev}"
                        partList.Add(s)

                    Next
                Else
                    Dim BegPart As String = PartsHelper.GetSystemPart(txtByPartBegPart.Text, txtByPartBegRev.Text), _
                        BegRev As String = PartsHelper.GetSystemRev(txtByPartBegPart.Text, txtByPartBegRev.Text), _
                        EndPart As String = PartsHelper.GetSystemPart(txtByPartEndPart.Text, txtByPartEndRev.Text), _
                        EndRev As String = PartsHelper.GetSystemRev(txtByPartEndPart.Text, txtByPartEndRev.Text)
                    Dim s As String = $"{BegPart}*!*{BegRev}*!*{EndPart}*!*{EndRev}"
                    partList.Add(s)
                End If
            End If
        Else
            ' The hidden-group result, a list holding Nothing, differs from the Nothing returned
            ' when all parts are selected.
            partList.Add(Nothing)
        End If
        Return partList
    End Function

    ''' <summary>
    ''' Follows the same visibility and toggle rules as the part ranges, with two fields per entry.
    ''' </summary>
    Private Function getSortCodeRangeStringList() As List(Of String)
        Dim sortList As New List(Of String)
        If layGrpSortCodeRange.Visibility = LayoutVisibility.Always Then
            If tglAllSortCodes.IsOn Then
                Return Nothing
            Else
                If layControlSortCodeRange.Visibility = LayoutVisibility.Always Then
                    For i As Integer = 0 To dgvSortCodeRange.RowCount - 1
                        ' Grid cell values are formatted into the string as they stand. For
                        ' example, begin 10 and end 20 give "10*!*20".
                        Dim s As String = $"{dgvSortCodeRange.GetRowCellValue(i, "SortCodeBeg")}*!*{dgvSortCodeRange.GetRowCellValue(i, "SortCodeEnd")}"
                        sortList.Add(s)

                    Next
                Else

                    Dim s As String = $"{txtBySortCodeBegSortCode.Text}*!*{txtBySortCodeEndSortCode.Text}"
                    sortList.Add(s)
                End If
            End If
        Else
            sortList.Add(Nothing)
        End If
        Return sortList
    End Function

    ''' <summary>
    ''' Follows the same rules as the sort code ranges, using the product line grid or text boxes.
    ''' </summary>
    Private Function getPLRangeStringList() As List(Of String)
        Dim PLList As New List(Of String)
        If layGrpPLRangeGroup.Visibility = LayoutVisibility.Always Then
            If tglAllPL.IsOn Then
                Return Nothing
            Else
                If layControlPLRange.Visibility = LayoutVisibility.Always Then
                    For i As Integer = 0 To dgvPLRange.RowCount - 1
                        Dim s As String = $"{dgvPLRange.GetRowCellValue(i, "PLCodeBeg")}*!*{dgvPLRange.GetRowCellValue(i, "PLCodeEnd")}"
                        PLList.Add(s)

                    Next
                Else

                    Dim s As String = $"{txtByPLBegPL.Text}*!*{txtByPLEndPL.Text}"
                    PLList.Add(s)
                End If
            End If
        Else
            PLList.Add(Nothing)
        End If
        Return PLList
    End Function

    ''' <summary>
    ''' Also replaces the shared GssCompanyOptions field.
    ''' </summary>
    Private Function getStandardDayLengthHours() As Integer
        GssCompanyOptions = New CompanyOptionsRepo()
        Return GssCompanyOptions.StandardDayLengthHours
    End Function

    ''' <summary>
    ''' Also replaces the shared GssCompanyOptions field before reading the numbering option.
    ''' </summary>
    Private Function getWorkOrderNumberingOption() As Integer
        GssCompanyOptions = New CompanyOptionsRepo()
        Return GssCompanyOptions.WorkOrderNumbering
    End Function
#End Region

    ''' <summary>
    ''' Only Boolean values are inverted, so True is shown as False and the reverse. Values of any
    ''' other type pass through unchanged.
    ''' </summary>
    Private Sub SwitchBoolean(sender As Object, e As System.Windows.Forms.ConvertEventArgs)
        If TypeOf e.Value Is Boolean Then
            'Invert the bool when displaying.
            e.Value = Not CBool(e.Value)
        End If
    End Sub

    ''' <summary>
    ''' Each header button's Enabled is set separately from its group's Enabled, so both lines are
    ''' needed to lock a group.
    ''' </summary>
    Private Sub DisableControls()
        dtpDateRangeBegDate.Enabled = False
        dtpDateRangeEndDate.Enabled = False
        chkDoNotDisplaySO.Enabled = False
        chkDoNotUserShipSched.Enabled = False
        layCtrlGroupUseDateRange.Enabled = False
        LayCtrlGrpBreakOutSORequirement.Enabled = False
        dtpCutoffDate.Enabled = False
        dgMultipleLocation.Enabled = False
        layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.Enabled = False
        LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.Enabled = False
        LayCtrlGrpCalculateNetSelectedLocations.Enabled = False
        LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.Enabled = False
        Exit Sub
    End Sub

#Region "Validations"

    ''' <summary>
    ''' Checks run in order and stop at the first failure. Unreadable date text returns False with
    ''' no notice. Range-order and day-length failures show a notice first.
    ''' </summary>
    Friend Function ValidateUserInput() As Boolean
        If chkUseCutoffDate.Checked Then
            If IsDate(dtpCutoffDate.Text) = False Then
                Return False
            Else
                ' This call also reassigns GssCompanyOptions. A zero standard day length blocks
                ' use of the cutoff date.
                If getStandardDayLengthHours() = 0 Then
                    GssLibrary.Controls.Alerts.M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"), GssLibrary.Translation.GssTranslationProvider.GetTranslation(799021, "Please enter the standard day length (hours) in Online > File > Calendar Maintenance"), New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
                    Return False
                End If
            End If
        End If
        If layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.Checked Then
            If IsDate(dtpDateRangeBegDate.Text) = False Then
                Return False
            ElseIf IsDate(dtpDateRangeEndDate.Text) = False Then
                Return False
            ElseIf dtpDateRangeBegDate.DateTime > dtpDateRangeEndDate.DateTime Then
                GssLibrary.Controls.Alerts.M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"), GssLibrary.Translation.GssTranslationProvider.GetTranslation(799006, "Beginning date cannot come after end date"), New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000})
                Return False
            End If
        End If
        If Not tglAllLocations.IsOn Then
            ' This relies on GssCompanyOptions having been assigned earlier. With And, every
            ' operand is evaluated. Blank locations pass only if the user answers Yes.
            If GssCompanyOptions.UseMultipleLocations And txtBegLocation.Text = "" And txtEndLocation.Text = "" Then
                ' Answering No rejects the input, and Yes lets the blank locations through.
                If DevExpress.XtraEditors.XtraMessageBox.Show(GssLibrary.Translation.GssTranslationProvider.GetTranslation(799007, "Are you sure you want blank locations?"), GssLibrary.Translation.GssTranslationProvider.GetTranslation(46301, "Automated Work Order Generation"), MessageBoxButtons.YesNo) = DialogResult.No Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Each provider's invalid controls are copied with ToList before their errors are removed. The
    ''' loop therefore walks a fixed list rather than the provider's live set.
    ''' </summary>
    Friend Sub ClearAllValidationErrors()
        For Each ctrl As System.Windows.Forms.Control In PartValidationProvider.GetInvalidControls().ToList
            Me.PartValidationProvider.RemoveControlError(ctrl)
        Next
        For Each ctrl As System.Windows.Forms.Control In PLValidationProvider.GetInvalidControls().ToList
            Me.PLValidationProvider.RemoveControlError(ctrl)
        Next
        For Each ctrl As System.Windows.Forms.Control In SortCodeValidationProvider.GetInvalidControls().ToList
            Me.SortCodeValidationProvider.RemoveControlError(ctrl)
        Next
        For Each ctrl As System.Windows.Forms.Control In LocationValidationProvider.GetInvalidControls().ToList
            Me.LocationValidationProvider.RemoveControlError(ctrl)
        Next
    End Sub

    ''' <summary>
    ''' Clears only the range text boxes. The staged part grid, the location selections and the
    ''' option checkboxes keep their values.
    ''' </summary>
    Friend Sub ClearControls()
        txtByPartBegPart.Text = String.Empty
        txtByPartBegRev.Text = String.Empty
        txtByPartBegLoc.Text = String.Empty
        txtByPartEndPart.Text = String.Empty
        txtByPartEndRev.Text = String.Empty
        txtByPartEndLoc.Text = String.Empty
        txtByPLBegPL.Text = String.Empty
        txtByPLEndPL.Text = String.Empty
        txtBySortCodeBegSortCode.Text = String.Empty
        txtBySortCodeEndSortCode.Text = String.Empty
    End Sub
#End Region

    ''' <summary>
    ''' Turning the toggle on also unchecks the selected-locations header button, so
    ''' getLocationStringList then returns Nothing.
    ''' </summary>
    Private Sub tglAllLocations_Toggled(sender As Object, e As EventArgs) Handles tglAllLocations.Toggled
        If tglAllLocations.IsOn Then
            LayCtrlGrpCalculateNetSelectedLocations.Enabled = False
            LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.Enabled = False
            LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.Checked = False
            txtBegLocation.Enabled = False
            txtEndLocation.Enabled = False
        Else
            txtBegLocation.Enabled = True
            txtEndLocation.Enabled = True
            ' The selected-locations group is re-enabled only when multiple locations are in use
            ' and the begin and end texts are equal. Both being blank counts as equal.
            If GssCompanyOptions.UseMultipleLocations = True And txtBegLocation.Text = txtEndLocation.Text Then
                LayCtrlGrpCalculateNetSelectedLocations.Enabled = True
                LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Binds the part lookup to the begin-part box. It lists arbitrary parts when
    ''' PartsHelper.UseLongPart is set and inventory parts otherwise. The settings must be assigned
    ''' before InitializeLookupBasedOnSettings is called.
    ''' </summary>
    Private Sub InitializeInventoryPartLookUp()
        U_LookupByPart.AssociatedControl = txtByPartBegPart
        U_LookupByPart.Multiselect = False
        U_LookupByPart.BeakLocation = DevExpress.Utils.BeakPanelBeakLocation.Left
        U_LookupByPart.Dock = DockStyle.Fill
        ' Requires _form to be set before this method runs.
        U_LookupByPart.DockManager = _form.DockManager1
        If PartsHelper.UseLongPart Then
            U_LookupByPart.LookupBasisSettings = New GssLookupPopulateFromModeSettings(Mode.ArbitraryPartsList, Nothing)
        Else
            U_LookupByPart.LookupBasisSettings = New GssLookupPopulateFromModeSettings(Mode.InventoryParts, Nothing)
        End If
        U_LookupByPart.InitializeLookupBasedOnSettings()
    End Sub

    ''' <summary>
    ''' If the lookup is attached to another control, it is moved back to the begin-part box. A
    ''' lookup with no associated control is left unattached before ShowLookup runs.
    ''' </summary>
    Friend Sub ShowLookupBegPart()
        SetLookupByPartSettings()
        If U_LookupByPart.AssociatedControl IsNot Nothing AndAlso U_LookupByPart.AssociatedControl IsNot txtByPartBegPart Then
            U_LookupByPart.AssociatedControl = txtByPartBegPart
        End If
        U_LookupByPart.ShowLookup()
    End Sub


End Class
