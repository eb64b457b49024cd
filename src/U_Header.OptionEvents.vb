' Handles the option-panel events of the U_Header header form. Checking or unchecking group header
' buttons and checkboxes turns dependent controls on and off. Some pairs of options are kept
' mutually exclusive or opposite. Product line and sort code ranges are collected into DataTables
' bound to grids, with up to four rows each. The controls unlock in a chain: the cutoff-date
' checkbox unlocks the break-out group, the break-out button unlocks the date-range group, and
' matching location texts unlock the net-by-locations group.
Imports System.Data.SqlClient
Imports AutoWOGeneration
Imports AutoWOGeneration.Common
Imports AutoWOGeneration.Interfaces
Imports AutoWOGeneration.Interfaces.DataModel
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors.ButtonPanel
Imports GssLibrary.Common
Imports GssLibrary.Controls.Alerts
Imports GssLibrary.Controls.UiHelpers
Imports GssLibrary.Extensions
Imports GssLibrary.Icons
Imports GssLibrary.Controls.Content.ContentBaseTypes
Imports GssLibrary.Translation
Imports GssLibrary.Controls.UiHelpers.Grid
Imports AutoWOGeneration.SharedObjects
Imports DevExpress.XtraEditors
Imports AutoWOGeneration.Data.Schema
Imports GssLibrary.Controls
Imports AutoWOGeneration.UI.M_Completion
Imports AutoWOGeneration.Data
Imports DevExpress.Utils
Imports GssLibrary.Common.LookupConfig
Imports GssLibrary.Controls.Lookup

Partial Class U_Header
    Inherits GssHeaderBase

#Region "Initialize Components"

#End Region


#Region "Form Control Events"

    ''' <summary>
    ''' Runs when the break-out group's header button is checked, and only while the group is
    ''' enabled. It shows the selected icon, unlocks the sales-order checkboxes and the date-range
    ''' group header, and keeps the date pickers and max-detail-quantity option off until a date
    ''' range is chosen.
    ''' </summary>
    Private Sub LayCtrlGrpBreakOutSORequirement_CustomButtonChecked(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles LayCtrlGrpBreakOutSORequirement.CustomButtonChecked
        If LayCtrlGrpBreakOutSORequirement.Enabled = True Then
            DirectCast(LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.ImageOptions, ImageCollectionImageOptions).SvgImage = GssIcon.GetSvgImage("icon_select_all_color")

            chkDoNotDisplaySO.Enabled = True
            chkDoNotUserShipSched.Enabled = True

            layCtrlGroupUseDateRange.Enabled = True
            layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.Enabled = True
            dtpDateRangeBegDate.Enabled = False
            dtpDateRangeEndDate.Enabled = False
            chkUseMaxDetQty.Enabled = False

            ' Numbering options 4 and 7 are the only values that keep the multiple-work-order
            ' breakout available. Any other value clears and disables it; for example, option 3
            ' leaves chkBreakOutQtyIntoMultipleWO unchecked and disabled.
            Dim vNumberingOption As Integer = getWorkOrderNumberingOption()
            If Not vNumberingOption = 4 And Not vNumberingOption = 7 Then
                chkBreakOutQtyIntoMultipleWO.CheckState = CheckState.Unchecked
                chkBreakOutQtyIntoMultipleWO.Enabled = False
            End If

            ' Break-out and calculate-net-by-locations cannot both be on. If the net group is
            ' already checked, a five-second warning is shown and this button is turned back off.
            If LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.Checked = True Then
                Dim vTitle As String = GssTranslationProvider.GetTranslation(302006, "Invalid Input")
                Dim vCaption As String = GssTranslationProvider.GetTranslation(799038, "Calculate Net using Selected Locations and Break Out Sales Order Requirementes are mutually exclusive.")
                Dim notification = New GssLibrary.Controls.Alerts.GssAlertInfo(vTitle, vCaption, New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000}
                GssLibrary.Controls.Alerts.M_Alerts.NotificationManager.ShowNotification(notification)
                LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.Checked = False

            End If

        End If

    End Sub

    Private Sub LayCtrlGrpBreakOutSORequirement_CustomButtonUnchecked(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles LayCtrlGrpBreakOutSORequirement.CustomButtonUnchecked
        ' The guard skips the reset whenever the group itself is disabled. The cutoff-date
        ' handler unchecks the button before disabling the group, so the reset still runs there.
        If LayCtrlGrpBreakOutSORequirement.Enabled = True Then
            ' The date-range header icon is reset here as well, because that group's button is
            ' unchecked and disabled a few lines below.
            DirectCast(layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.ImageOptions, ImageCollectionImageOptions).SvgImage = GssIcon.GetSvgImage("icon_select_none_color")
            DirectCast(LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.ImageOptions, ImageCollectionImageOptions).SvgImage = GssIcon.GetSvgImage("icon_select_none_color")

            chkDoNotDisplaySO.Enabled = False
            chkDoNotUserShipSched.Enabled = False
            chkDoNotDisplaySO.CheckState = CheckState.Unchecked
            chkDoNotUserShipSched.CheckState = CheckState.Unchecked

            layCtrlGroupUseDateRange.Enabled = False
            layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.Enabled = False
            layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.Checked = False
            dtpDateRangeBegDate.Enabled = False
            dtpDateRangeBegDate.Text = ""
            dtpDateRangeEndDate.Enabled = False
            dtpDateRangeEndDate.Text = ""

            ' The max-detail-quantity option is re-enabled only when
            ' required-quantity-greater-than-order is off, the same rule
            ' chkRequiredQtyGreaterThanOrderQty_CheckedChanged applies.
            If chkRequiredQtyGreaterThanOrderQty.Checked = False Then
                chkUseMaxDetQty.Enabled = True
            End If

            ' The multiple-work-order breakout is re-enabled whatever the numbering option is,
            ' undoing the restriction set by the checked handler.
            chkBreakOutQtyIntoMultipleWO.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Coordinates the cutoff date with the break-out and date-range groups. There are four cases,
    ''' chosen by this checkbox's state and by whether the date-range header button or group is
    ''' enabled.
    ''' </summary>
    Private Sub chkUseCutoffDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseCutoffDate.CheckedChanged
        If chkUseCutoffDate.Checked = True Then
            ' The date-range button is enabled only after break-out has been checked. In that case
            ' the cutoff date replaces any date range: the range button is unchecked, both range
            ' dates are cleared and the cutoff starts at the current time.
            If layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.Enabled = True Then
                layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.Checked = False
                DirectCast(layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.ImageOptions, ImageCollectionImageOptions).SvgImage = GssIcon.GetSvgImage("icon_select_none_color")
                dtpDateRangeBegDate.Text = ""
                dtpDateRangeEndDate.Text = ""
                dtpCutoffDate.DateTime = Now
                dtpCutoffDate.Enabled = True
            Else
                ' On a first use, with break-out not yet active, the cutoff picker is set to now
                ' and the break-out group and its button are unlocked so the user can check it.
                dtpCutoffDate.Enabled = True
                dtpCutoffDate.DateTime = Now
                LayCtrlGrpBreakOutSORequirement.Enabled = True
                LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.Enabled = True
            End If
        Else
            ' The date-range group is disabled here, so break-out is not in use. Everything the
            ' cutoff unlocked is torn down: cutoff cleared, break-out button unchecked and locked,
            ' sales-order checkboxes cleared, and the date-range group reset.
            If layCtrlGroupUseDateRange.Enabled = False Then
                dtpCutoffDate.Enabled = False
                dtpCutoffDate.Text = ""
                LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.Checked = False
                LayCtrlGrpBreakOutSORequirement.Enabled = False
                LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.Enabled = False
                DirectCast(LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.ImageOptions, ImageCollectionImageOptions).SvgImage = GssIcon.GetSvgImage("icon_select_none_color")

                chkDoNotUserShipSched.CheckState = CheckState.Unchecked
                chkDoNotDisplaySO.CheckState = CheckState.Unchecked

                layCtrlGroupUseDateRange.Enabled = False
                layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.Enabled = False
                layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.Checked = False
                DirectCast(layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.ImageOptions, ImageCollectionImageOptions).SvgImage = GssIcon.GetSvgImage("icon_select_none_color")
                dtpDateRangeBegDate.Text = ""
                dtpDateRangeEndDate.Text = ""

            Else

                ' The date-range group is enabled here, so only the cutoff date is cleared at
                ' first. Break-out is also torn down when the begin-date picker is disabled,
                ' meaning no date range is in use. When a range is active, break-out stays on.
                dtpCutoffDate.Text = ""
                dtpCutoffDate.Enabled = False
                If dtpDateRangeBegDate.Enabled = False Then
                    LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.Checked = False
                    LayCtrlGrpBreakOutSORequirement.Enabled = False
                    LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.Enabled = False
                    DirectCast(LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.ImageOptions, ImageCollectionImageOptions).SvgImage = GssIcon.GetSvgImage("icon_select_none_color")


                    chkDoNotUserShipSched.CheckState = CheckState.Unchecked
                    chkDoNotDisplaySO.CheckState = CheckState.Unchecked

                    ' In this branch the date-range group stays enabled; only its header button is
                    ' unchecked and disabled.
                    layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.Enabled = False
                    layCtrlGroupUseDateRange.CustomHeaderButtons.First().Properties.Checked = False
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Calculate-net-by-locations is allowed only when the begin and end location texts match. For
    ''' example, "A" to "B" reverts the button at once, with no warning.
    ''' </summary>
    Private Sub LayCtrlGrpCalculateNetSelectedLocations_CustomButtonChecked(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles LayCtrlGrpCalculateNetSelectedLocations.CustomButtonChecked
        If txtBegLocation.Text <> txtEndLocation.Text Then
            LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.Checked = False
            Exit Sub
        End If
        DirectCast(LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.ImageOptions, ImageCollectionImageOptions).SvgImage = GssIcon.GetSvgImage("icon_select_all_color")
        dgMultipleLocation.Enabled = True



        ' Mutual exclusion with break-out from the other side: if break-out is checked, a warning
        ' is shown and this button is reverted, which leaves break-out in control.
        If LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.Checked = True Then
            Dim vCaption As String = "Calculate Net using Selected Locations and Break Out Sales Order Requirementes are mutually exclusive"
            Dim notification = New GssLibrary.Controls.Alerts.GssAlertInfo(GssTranslationProvider.GetTranslation(302006, "Invalid Input"), vCaption, New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000}
            GssLibrary.Controls.Alerts.M_Alerts.NotificationManager.ShowNotification(notification)
            LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' Hides the selection from use by disabling the location grid and restoring the unselected
    ''' icon.
    ''' </summary>
    Private Sub LayCtrlGrpCalculateNetSelectedLocations_CustomButtonUnchecked(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles LayCtrlGrpCalculateNetSelectedLocations.CustomButtonUnchecked
        DirectCast(LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.ImageOptions, ImageCollectionImageOptions).SvgImage = GssIcon.GetSvgImage("icon_select_none_color")
        dgMultipleLocation.Enabled = False
    End Sub

    ''' <summary>
    ''' Shared by both location text boxes, so it runs after either one changes. Differing texts
    ''' always lock the net-by-locations group. Equal texts unlock it only when company options
    ''' exist and UseMultipleLocations is set; otherwise the group keeps its current state.
    ''' </summary>
    Private Sub txtBegLocation_TextChanged(sender As Object, e As EventArgs) Handles txtEndLocation.TextChanged, txtBegLocation.TextChanged
        If txtBegLocation.Text <> txtEndLocation.Text Then
            LayCtrlGrpCalculateNetSelectedLocations.Enabled = False
            LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.Enabled = False
        Else

            If GssCompanyOptions IsNot Nothing AndAlso GssCompanyOptions.UseMultipleLocations Then
                LayCtrlGrpCalculateNetSelectedLocations.Enabled = True
                LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First().Properties.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' When required Qty greater than OrderQty is checked, using max detail qty is disabled
    ''' </summary>
    Private Sub chkRequiredQtyGreaterThanOrderQty_CheckedChanged(sender As Object, e As EventArgs) Handles chkRequiredQtyGreaterThanOrderQty.CheckedChanged
        If chkRequiredQtyGreaterThanOrderQty.Checked = True Then
            chkUseMaxDetQty.Enabled = False
            chkUseMaxDetQty.CheckState = CheckState.Unchecked
            ' Calculate-run-quantity is also cleared, because it is kept opposite to this
            ' checkbox.
            chkCalcRunQty.CheckState = CheckState.Unchecked
        Else
            ' When break-out is checked, the max-detail-quantity option stays disabled even after
            ' this checkbox is cleared, matching the break-out checked handler.
            If LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First().Properties.Checked = False Then
                chkUseMaxDetQty.Enabled = True
            End If
            chkCalcRunQty.CheckState = CheckState.Checked
        End If
    End Sub
    ''' <summary>
    ''' When select CalculateRunQty option required Qty greater than OrderQty is unchecked
    ''' </summary>
    Private Sub chkCalcRunQty_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalcRunQty.CheckedChanged
        ' Mirrors chkRequiredQtyGreaterThanOrderQty_CheckedChanged so the two checkboxes always
        ' hold opposite states. The back-and-forth stops after one round because CheckedChanged
        ' fires only on a real change. For example, checking this box unchecks required-quantity,
        ' whose handler then sets this box to Checked, and it is already checked.
        If chkCalcRunQty.Checked = True Then
            chkRequiredQtyGreaterThanOrderQty.CheckState = CheckState.Unchecked
        Else
            chkRequiredQtyGreaterThanOrderQty.CheckState = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Posts the editor and writes the new select value straight into the row while it is still
    ''' changing. A click on the select checkbox then takes effect at once instead of when focus
    ''' leaves the cell.
    ''' </summary>
    Private Sub dgvMultipleLocation_CellValueChanging(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles dgvMultipleLocation.CellValueChanging
        If e.Column.Name = "colSelect" Then
            With dgvMultipleLocation
                .PostEditor()
                .SetRowCellValue(e.RowHandle, "colSelect", e.Value)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Adds a product line range after the validation provider passes. An empty ending code returns
    ''' silently and keeps the inputs.
    ''' </summary>
    Private Sub cmdAddPLRange_Click(sender As Object, e As EventArgs) Handles cmdAddPLRange.Click
        If PLValidationProvider.Validate Then
            If txtByPLEndPL.Text = "" Then Exit Sub
            ' The codes are compared as strings, so equal codes are accepted and "B" to "A" is
            ' rejected. Numeric-looking codes order as text, so "10" sorts before "9".
            If txtByPLBegPL.Text > txtByPLEndPL.Text Then
                Dim vTitle As String = GssTranslationProvider.GetTranslation(302006, "Invalid Input")
                Dim vCaption As String = GssTranslationProvider.GetTranslation(799039, "Ending product line must be greater than beginning product line.")
                Dim notification = New GssLibrary.Controls.Alerts.GssAlertInfo(vTitle, vCaption, New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000}
                GssLibrary.Controls.Alerts.M_Alerts.NotificationManager.ShowNotification(notification)
                Exit Sub
            End If
            ' A hidden range grid means there is no table yet or every row was deleted. A fresh
            ' two-column table is then created with the first row, bound to the grid, and the grid
            ' is shown.
            If layControlPLRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never Then
                dtPLRange = New DataTable
                dtPLRange.Columns.Add("PLCodeBeg")
                dtPLRange.Columns.Add("PLCodeEnd")
                dtPLRange.Rows.Add(txtByPLBegPL.Text, txtByPLEndPL.Text)
                dgPLRange.DataSource = dtPLRange
                layControlPLRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                layControlPLRange.Enabled = True
            Else
                ' Four ranges at most: a fifth add shows a warning and adds nothing, yet the
                ' inputs below are still cleared.
                If dtPLRange.Rows.Count = 4 Then
                    Dim vTitle As String = GssTranslationProvider.GetTranslation(302006, "Invalid Input")
                    Dim vCaption As String = GssTranslationProvider.GetTranslation(799040, "Maximum number of ranges allowed is 4.")
                    Dim notification = New GssLibrary.Controls.Alerts.GssAlertInfo(vTitle, vCaption, New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000}
                    GssLibrary.Controls.Alerts.M_Alerts.NotificationManager.ShowNotification(notification)
                Else
                    dtPLRange.Rows.Add(txtByPLBegPL.Text, txtByPLEndPL.Text)
                End If
            End If
            txtByPLBegPL.Text = ""
            txtByPLEndPL.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Delete removes the focused range row. Once the table is empty the grid is hidden, so the
    ''' next add in cmdAddPLRange_Click builds a new table.
    ''' </summary>
    Private Sub dgPLRange_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles dgPLRange.PreviewKeyDown
        If e.KeyCode = Keys.Delete Then
            Dim vPLRow As DataRow = dgvPLRange.GetDataRow(dgvPLRange.FocusedRowHandle)
            If vPLRow IsNot Nothing Then dtPLRange.Rows.Remove(vPLRow)
            If dtPLRange.Rows.Count = 0 Then
                layControlPLRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as cmdAddPLRange_Click, applied to sort codes: validate, require an ending code,
    ''' reject a text-wise reversed range, create and bind the table on the first add, cap the rows
    ''' at four, then clear the inputs.
    ''' </summary>
    Private Sub cmdAddSortCodeRange_Click(sender As Object, e As EventArgs) Handles cmdAddSortCodeRange.Click
        If SortCodeValidationProvider.Validate Then
            If txtBySortCodeEndSortCode.Text = "" Then Exit Sub
            ' String comparison again: the beginning code must not sort after the ending code as
            ' text.
            If txtBySortCodeBegSortCode.Text > txtBySortCodeEndSortCode.Text Then
                Dim vTitle As String = GssTranslationProvider.GetTranslation(302006, "Invalid Input")
                Dim vCaption As String = GssTranslationProvider.GetTranslation(799024, "Ending sort code must be greater than beginning sort code.")
                Dim notification = New GssLibrary.Controls.Alerts.GssAlertInfo(vTitle, vCaption, New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000}
                GssLibrary.Controls.Alerts.M_Alerts.NotificationManager.ShowNotification(notification)
                Exit Sub
            End If

            If layControlSortCodeRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never Then
                dtSortCodeRange = New DataTable
                dtSortCodeRange.Columns.Add("SortCodeBeg")
                dtSortCodeRange.Columns.Add("SortCodeEnd")
                dtSortCodeRange.Rows.Add(txtBySortCodeBegSortCode.Text, txtBySortCodeEndSortCode.Text)
                dgSortCodeRange.DataSource = dtSortCodeRange
                layControlSortCodeRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                layControlSortCodeRange.Enabled = True
            Else
                If dtSortCodeRange.Rows.Count = 4 Then
                    Dim vTitle As String = GssTranslationProvider.GetTranslation(302006, "Invalid Input")
                    Dim vCaption As String = GssTranslationProvider.GetTranslation(799040, "Maximum number of ranges allowed is 4.")
                    Dim notification = New GssLibrary.Controls.Alerts.GssAlertInfo(vTitle, vCaption, New SvgImageArguments("icon_warning_black")) With {.PopupDurationInMS = 5000}
                    GssLibrary.Controls.Alerts.M_Alerts.NotificationManager.ShowNotification(notification)
                Else
                    dtSortCodeRange.Rows.Add(txtBySortCodeBegSortCode.Text, txtBySortCodeEndSortCode.Text)
                End If
            End If
            txtBySortCodeBegSortCode.Text = ""
            txtBySortCodeEndSortCode.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Mirrors dgPLRange_PreviewKeyDown: deletes the focused sort code range, and hides the grid
    ''' when none remain so the next add recreates the table.
    ''' </summary>
    Private Sub dgSortCodeRange_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles dgSortCodeRange.PreviewKeyDown
        If e.KeyCode = Keys.Delete Then
            Dim vSortCodeRow As DataRow = dgvSortCodeRange.GetDataRow(dgvSortCodeRange.FocusedRowHandle)
            If vSortCodeRow IsNot Nothing Then dtSortCodeRange.Rows.Remove(vSortCodeRow)
            If dtSortCodeRange.Rows.Count = 0 Then
                layControlSortCodeRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            End If
        End If


    End Sub


#End Region

End Class
