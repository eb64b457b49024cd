Imports AutoWOGeneration.UI
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Utils
Imports GssLibrary.Controls.Alerts
Imports System.Reflection

''' <summary>J2 main window load, J3 selection criteria and J13 search modes: the header and the left dock.</summary>
Public Class HeaderTests

    Private Shared Function Header(form As Form1) As U_Header
        Return form.CurrentContent.Header
    End Function

    ''' <summary>The alert texts shown while the action ran (on the UI thread).</summary>
    Private Shared Function AlertsOf(action As Action) As List(Of String)
        ' The history count is taken first, so only alerts raised by the action are returned.
        Dim before = OnUi(Function() M_Alerts.NotificationManager.History.Count)
        OnUi(action)
        Pump(200)
        Return OnUi(Function()
                        Dim texts = M_Alerts.NotificationManager.History.Skip(before).Select(Function(a) a.Text).ToList()
                        ' Texts are read before CloseAll, so that open alerts do not carry over
                        ' into the next test.
                        M_Alerts.NotificationManager.CloseAll()
                        Return texts
                    End Function)
    End Function

    ''' <summary>Ticks or clears the check button in a layout group's header, as a click does.</summary>
    Private Shared Sub Check(group As LayoutControlGroup, value As Boolean)
        ' Sets the first custom header button of the group. It throws if the group has no header
        ' button.
        group.CustomHeaderButtons.First().Properties.Checked = value
    End Sub

    Private Shared Function IsChecked(group As LayoutControlGroup) As Boolean
        Return group.CustomHeaderButtons.First().Properties.Checked
    End Function

    ''' <summary>Back to the start state: navigation by part, default options, no date options, blank locations, lookups closed.</summary>
    Friend Shared Sub ResetHeader(form As Form1)
        ' All resets run in one UI call. Navigation goes back to by-part first, then the option
        ' groups are unticked before the checkboxes they govern.
        OnUi(Sub()
                 Dim h = Header(form), left = form.U_LeftDock1
                 left.PerformElementClick(left.accItemNavByPart)
                 Check(h.LayCtrlGrpCalculateNetSelectedLocations, False)
                 Check(h.LayCtrlGrpBreakOutSORequirement, False)
                 Check(h.layCtrlGroupUseDateRange, False)
                 h.chkUseCutoffDate.Checked = False
                 ' Run quantity is ticked because the required-greater option is its opposite.
                 ' Ticking it also clears that option, as the option test shows.
                 h.chkCalcRunQty.Checked = True
                 h.chkBreakOutQtyIntoMultipleWO.Checked = False
                 h.chkUseMaxDetQty.Checked = False
                 h.tglAllLocations.IsOn = False
                 h.txtBegLocation.Text = ""
                 h.txtEndLocation.Text = ""
                 h.txtAdjustPercentage.Text = "100"
                 h.ddlPartSource.SelectedIndex = 0
                 h.chkUseLeadTime.Checked = False
                 h.chkIncludeNonInventoryParts.Checked = False
                 h.txtPriority.Text = "50"
                 ' LookupForm is Nothing for a lookup that was never opened, hence the
                 ' null-conditional close.
                 For Each l In {h.U_LookupByPL, h.U_LookupByPart, h.U_LookupByLocation, h.U_LookupBySortCode}
                     l.LookupForm?.Close()
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub MainWindowLoad_CompanyOptionsShapeHeaderAndDocks_EntryHookRenamesScript()
        Dim form = MainForm
        OnUi(Sub()
                 Dim h = Header(form), left = form.U_LeftDock1
                 ' Sample company: revisions, multiple locations and multi-part work orders are on.
                 Assert.Equal(LayoutVisibility.Always, h.layItemByPartBegRev.Visibility)
                 Assert.Equal(LayoutVisibility.Always, h.layItemByPartBegLoc.Visibility)
                 Assert.Equal(LayoutVisibility.Always, h.layItemBegLocation.Visibility)
                 ' The multiple-location grid lists the company's locations, 01 and 02, in that
                 ' order.
                 Assert.Equal({"01", "02"}, Enumerable.Range(0, h.dgvMultipleLocation.RowCount).Select(Function(i) CStr(h.dgvMultipleLocation.GetRowCellValue(i, "LOCATIONCODE"))))
                 Assert.True(form.U_RightDock1.accMultiPartWO.Visible)
                 ' Exactly three navigation elements, in this order.
                 Assert.Equal({"accItemNavByPart", "accItemNavByPL", "accItemNavBySortCode"}, left.accGrpNavigation.Elements.Select(Function(e) e.Name))
                 ' The standard views group includes an element captioned "Nothing".
                 Assert.Contains("Nothing", left.accGrpStandardViews.Elements.Select(Function(e) e.Text))
                 ' The entry hook (GAB 53200) returned Script1NewName=Check Parts.
                 Assert.Equal("Check Parts", form.cmdBarScript1.Caption)
             End Sub)
    End Sub

    <Fact>
    Public Sub SelectionCriteria_NavigationLookupsAndRangeGrid()
        Dim form = MainForm
        Try
            ' The whole scenario runs as one UI action, so every alert it raises is gathered and
            ' checked once at the end.
            Dim alerts = AlertsOf(
                Sub()
                    Dim h = Header(form), left = form.U_LeftDock1
                    h.txtByPartBegPart.Text = "A-1000"
                    left.PerformElementClick(left.accItemNavByPL)
                    Assert.True(h.GetPLControlsVisibility())
                    Assert.False(h.getInventoryPartVisibility())
                    ' Switching navigation to product line clears the part box filled just before.
                    Assert.Equal("", h.txtByPartBegPart.Text)
                    Assert.Equal(System.Drawing.FontStyle.Bold, left.accItemNavByPL.Appearance.Normal.FontStyleDelta)

                    ' A begin pick fills both ends; an end pick only the end.
                    h.ShowLookupBegPL()
                    ' MakeSelection takes a row index of the lookup. A begin pick copies the code
                    ' into both ends.
                    h.U_LookupByPL.MakeSelection(1)
                    Assert.Equal({"SA", "SA"}, {h.txtByPLBegPL.Text, h.txtByPLEndPL.Text})
                    h.ShowLookupEndPL()
                    h.U_LookupByPL.MakeSelection(0)
                    Assert.Equal("FG", h.txtByPLEndPL.Text)
                    ' SA..FG is refused by the range rule and stays in the boxes.
                    h.cmdAddPLRange.PerformClick()
                    ' The refused range leaves the range grid hidden and the boxes unchanged.
                    Assert.Equal(LayoutVisibility.Never, h.layControlPLRange.Visibility)
                    Assert.Equal("SA", h.txtByPLBegPL.Text)
                    ' FG, SA, X and Y are accepted. Z would be a fifth range, so it is refused
                    ' with the maximum-ranges alert.
                    For Each pl In {"FG", "SA", "X", "Y", "Z"}
                        h.txtByPLBegPL.Text = pl
                        h.txtByPLEndPL.Text = pl
                        h.cmdAddPLRange.PerformClick()
                    Next
                    Assert.Equal(4, h.dgvPLRange.RowCount)
                    ' Delete removes the focused range, also when the grid is sorted (Y shows first).
                    h.dgvPLRange.Columns("PLCodeBeg").SortOrder = DevExpress.XtraGrid.Columns.GridColumnSortOrder.Descending
                    h.dgvPLRange.FocusedRowHandle = 0
                    Dim grid = h.dgPLRange.Controls.OfType(Of DataGridView)().First()
                    ' Calls the protected OnPreviewKeyDown through reflection, so the inner grid
                    ' sees a Delete key without needing focus or a real key press.
                    GetType(Control).GetMethod("OnPreviewKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New PreviewKeyDownEventArgs(Keys.Delete)})
                    ' Sorting is cleared so the argument list below follows the order the ranges
                    ' were added.
                    h.dgvPLRange.ClearSorting()
                    Dim args = h.getWOGenerationScreenArgs()
                    Assert.Equal(1, args(3))
                    ' Slot 26 holds the remaining ranges as "begin*!*end" strings, with Y gone.
                    Assert.Equal({"FG*!*FG", "SA*!*SA", "X*!*X"}, CType(args(26), List(Of String)))

                    left.PerformElementClick(left.accItemNavByPart)
                    Assert.True(h.getInventoryPartVisibility())
                    ' Part numbers are taken in DataTable order, so IndexOf gives the row index
                    ' MakeSelection expects.
                    Dim parts = h.U_LookupByPart.DataTable.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("PARTNUMBER"))).ToList()
                    h.ShowLookupBegPart()
                    h.U_LookupByPart.MakeSelection(parts.IndexOf("A-2000"))
                    ' Picking a begin part fills part, revision and location on both ends.
                    Assert.Equal({"A-2000", "B", "01", "A-2000", "B", "01"}, {h.txtByPartBegPart.Text, h.txtByPartBegRev.Text, h.txtByPartBegLoc.Text, h.txtByPartEndPart.Text, h.txtByPartEndRev.Text, h.txtByPartEndLoc.Text})
                    h.ShowLookupEndLocation()
                    h.U_LookupByLocation.MakeSelection(1)
                    ' An end location pick fills only the end box. The begin box stays blank.
                    Assert.Equal({"", "02"}, {h.txtBegLocation.Text, h.txtEndLocation.Text})

                    left.PerformElementClick(left.accItemNavBySortCode)
                    Assert.True(h.getSortCodeControlsVisibility())
                    ' Switching to sort code navigation also clears the part box.
                    Assert.Equal("", h.txtByPartBegPart.Text)
                    h.ShowLookupBegSortCode()
                    h.U_LookupBySortCode.MakeSelection(1)
                    Assert.Equal({"MACH", "MACH"}, {h.txtBySortCodeBegSortCode.Text, h.txtBySortCodeEndSortCode.Text})
                End Sub)
            Assert.Equal({"Maximum number of ranges allowed is 4."}, alerts)
        Finally
            ' Every test shares MainForm, so the header is restored even after a failed assertion.
            ResetHeader(form)
        End Try
    End Sub

    <Fact>
    Public Sub OptionRules_DatesBreakOutNetLocationsQuantities_AndValidationAlerts()
        Dim form = MainForm
        Try
            Dim alerts = AlertsOf(
                Sub()
                    Dim h = Header(form)
                    Dim breakOut = h.LayCtrlGrpBreakOutSORequirement, dateRange = h.layCtrlGroupUseDateRange, net = h.LayCtrlGrpCalculateNetSelectedLocations
                    ' The cutoff date unlocks break out SO while the date range is locked.
                    Assert.False(breakOut.Enabled)
                    h.chkUseCutoffDate.Checked = True
                    Assert.True(h.dtpCutoffDate.Enabled)
                    Assert.True(breakOut.Enabled)
                    ' Break out SO unlocks its options and the date range, locks max detail quantity; numbering
                    ' option 4 keeps break out quantity.
                    Check(breakOut, True)
                    Assert.True(h.chkDoNotDisplaySO.Enabled AndAlso h.chkDoNotUserShipSched.Enabled AndAlso dateRange.Enabled)
                    Assert.False(h.chkUseMaxDetQty.Enabled)
                    Assert.True(h.chkBreakOutQtyIntoMultipleWO.Enabled)
                    ' Unticking the cutoff date while no date range is in use resets break out SO and its options.
                    h.chkUseCutoffDate.Checked = False
                    ' Unticking the cutoff date also unticks break out sales order and disables it
                    ' and its options, and max detail quantity comes back.
                    Assert.False(IsChecked(breakOut) OrElse breakOut.Enabled OrElse h.chkDoNotDisplaySO.Enabled)
                    Assert.True(h.chkUseMaxDetQty.Enabled)
                    ' Cutoff and break out are set again, because the date range below needs break
                    ' out on.
                    h.chkUseCutoffDate.Checked = True
                    Check(breakOut, True)
                    ' The date range replaces the cutoff date; a reversed range fails with its alert.
                    Check(dateRange, True)
                    Assert.True(h.dtpDateRangeBegDate.Enabled)
                    Assert.False(h.chkUseCutoffDate.Checked OrElse h.dtpCutoffDate.Enabled)
                    ' Begin 5 days out and end today is reversed. This raises the first expected
                    ' alert.
                    h.dtpDateRangeBegDate.DateTime = Date.Today.AddDays(5)
                    h.dtpDateRangeEndDate.DateTime = Date.Today
                    Assert.False(h.ValidateUserInput())
                    h.dtpDateRangeEndDate.DateTime = Date.Today.AddDays(9)
                    ' Both locations are filled, so validation raises no blank-location prompt.
                    h.txtBegLocation.Text = "01"
                    h.txtEndLocation.Text = "01"
                    Assert.True(h.ValidateUserInput())

                    ' Net by selected locations: one location only, never with break out SO.
                    Assert.True(net.Enabled)
                    ' Ticking net while break out is on is refused and raises the second alert, so
                    ' the group stays unticked.
                    Check(net, True)
                    Assert.False(IsChecked(net))
                    Check(breakOut, False)
                    ' Unticking break out disables its options and the date range, and unticks the
                    ' date range.
                    Assert.False(h.chkDoNotDisplaySO.Enabled OrElse dateRange.Enabled OrElse IsChecked(dateRange))
                    Assert.True(h.chkUseMaxDetQty.Enabled)
                    Check(net, True)
                    ' With break out off, net can be ticked, and the location grid opens for
                    ' picks.
                    Assert.True(IsChecked(net) AndAlso h.dgMultipleLocation.Enabled)
                    h.dgvMultipleLocation.SetRowCellValue(1, "Select", True)
                    ' Slot 28 lists only the picked locations, here row 1, which is 02.
                    Assert.Equal({"02"}, CType(h.getWOGenerationScreenArgs()(28), List(Of String)))
                    Check(net, False)
                    h.txtEndLocation.Text = "02"
                    ' With locations 01 to 02 spanning two locations, net is disabled.
                    Assert.False(net.Enabled)

                    ' Run quantity and required quantity are opposites; required locks max detail quantity.
                    h.chkUseMaxDetQty.Checked = True
                    ' Ticking required greater than order quantity clears run quantity and max
                    ' detail quantity, and disables max detail.
                    h.chkRequiredQtyGreaterThanOrderQty.Checked = True
                    Assert.False(h.chkCalcRunQty.Checked OrElse h.chkUseMaxDetQty.Checked OrElse h.chkUseMaxDetQty.Enabled)
                    ' Ticking run quantity back clears required greater than order quantity and
                    ' frees max detail again.
                    h.chkCalcRunQty.Checked = True
                    Assert.False(h.chkRequiredQtyGreaterThanOrderQty.Checked)
                    Assert.True(h.chkUseMaxDetQty.Enabled)

                    ' Blank locations pass only when the user says Yes.
                    h.txtBegLocation.Text = ""
                    h.txtEndLocation.Text = ""
                    ' Each answer is queued for the prompt about blank locations: No makes
                    ' validation fail, Yes lets it pass.
                    AnswerNextDialog(DialogResult.No)
                    Assert.False(h.ValidateUserInput())
                    AnswerNextDialog(DialogResult.Yes)
                    Assert.True(h.ValidateUserInput())
                End Sub)
            ' The two alerts appear in the order the scenario raised them.
            Assert.Equal({"Beginning date cannot come after end date", "Calculate Net using Selected Locations and Break Out Sales Order Requirementes are mutually exclusive"}, alerts)
        Finally
            ' The location pick is cleared here because ResetHeader leaves the grid alone.
            OnUi(Sub() Header(form).dgvMultipleLocation.SetRowCellValue(1, "Select", False))
            ResetHeader(form)
        End Try
    End Sub

    <Fact>
    Public Sub ValidationRules_RangeOrderAndRequiredEnds()
        Dim unused = MainForm ' PartsHelper is set up with the program
        OnUi(Sub()
                 ' Standalone controls not placed on any form, so the rules are tested apart from
                 ' the header.
                 Dim all As New ToggleSwitch(), b As New TextEdit(), e As New TextEdit()
                 Dim loc As New Validation.LocationValidationRule With {.AllKeysToggle = all, .BeginningKey = b, .EndingKey = e, .KeyName = "location"}
                 Dim str As New Validation.StringValidationRule With {.AllKeysToggle = all, .BeginningKey = b, .EndingKey = e, .KeyName = "sort code"}
                 ' Fills both boxes, then validates with the end box as the edited control.
                 Dim valid = Function(rule As ValidationRule, beg As String, [end] As String) As Boolean
                                 b.Text = beg
                                 e.Text = [end]
                                 Return rule.Validate(e, e.Text)
                             End Function
                 ' Location: a blank start passes, case is ignored, a reversed range fails.
                 Assert.True(valid(loc, "", "01"))
                 Assert.True(valid(loc, "a", "A"))
                 Assert.False(valid(loc, "02", "01"))
                 Assert.Equal("Invalid location range.", loc.ErrorText)
                 ' Product line / sort code: both ends required (spaces are blank), then the order.
                 Assert.False(valid(str, " ", "SA"))
                 Assert.Equal("Invalid from sort code. Cannot validate range.", str.ErrorText)
                 Assert.False(valid(str, "FG", " "))
                 Assert.Equal("Invalid through sort code. Cannot validate range.", str.ErrorText)
                 ' Case is ignored, so "fg" sorts as FG, which comes before SA, and the range is
                 ' reversed.
                 Assert.False(valid(str, "SA", "fg"))
                 Assert.Equal("Invalid sort code range.", str.ErrorText)
                 ' FG to SA is in order and passes.
                 Assert.True(valid(str, "FG", "SA"))
                 ' The "all" toggle passes anything.
                 all.IsOn = True
                 ' With the toggle on, both a reversed range and a blank range pass.
                 Assert.True(valid(loc, "02", "01"))
                 Assert.True(valid(str, "", ""))

                 ' Part: part, rev and loc form one key, compared by ordinal.
                 Dim p = {New TextEdit(), New TextEdit(), New TextEdit(), New TextEdit(), New TextEdit(), New TextEdit()}
                 Dim allParts As New ToggleSwitch()
                 Dim part As New Validation.PartValidationRule With {.AllPartsToggle = allParts,
                     .BeginningPartTextBox = p(0), .BeginningRevTextBox = p(1), .BeginningLocTextBox = p(2),
                     .EndingPartTextBox = p(3), .EndingRevTextBox = p(4), .EndingLocTextBox = p(5)}
                 ' The six values go, in order, to begin part, revision and location, then end
                 ' part, revision and location.
                 Dim partValid = Function(values As String()) As Boolean
                                     For i = 0 To 5
                                         p(i).Text = values(i)
                                     Next
                                     Return part.Validate(p(3), p(3).Text)
                                 End Function
                 ' Same part and revision, so location 01 to 02 keeps the key in order.
                 Assert.True(partValid({"A-1000", "A", "01", "A-1000", "A", "02"}))
                 Assert.True(partValid({"", "", "", "", "", ""}))
                 ' Same part with revision B before A is reversed.
                 Assert.False(partValid({"A-1000", "B", "01", "A-1000", "A", "01"}))
                 ' By ordinal, "a" (97) sorts after "B" (66), so a-1000 to B-1000 is reversed even
                 ' though case-blind order would pass it.
                 Assert.False(partValid({"a-1000", "", "", "B-1000", "", ""}))
                 Assert.Equal("Invalid part range.", part.ErrorText)
                 allParts.IsOn = True
                 ' The all-parts toggle passes even a reversed part range.
                 Assert.True(partValid({"M-100", "", "", "A-1000", "", ""}))
             End Sub)
    End Sub

    Private Shared Function Descendants(c As Control) As IEnumerable(Of Control)
        ' Walks every nested control depth-first, each parent before its children.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    ''' <summary>Clicks the save button (+) of the left dock's Custom Search Modes group.</summary>
    Private Shared Sub ClickSaveSearchMode(left As Global.AutoWOGeneration.UI.UI.U_LeftDock)
        Dim grp = left.accGrpCustomSearchModes
        ' The save button is found by name among the group's context buttons.
        left.PerformContextButtonClick(grp, grp.ContextButtons.First(Function(b) b.Name = "accBtnSaveCustomSearchMode"))
    End Sub

    ''' <summary>Types the name into the save flyout that the + button opened and clicks its save button.</summary>
    Private Shared Sub SaveInFlyout(name As String)
        ' Searches every open form for the visible save control. First throws if no flyout is
        ' open.
        Dim save = Application.OpenForms.Cast(Of Form)().SelectMany(Function(f) Descendants(f)).OfType(Of Global.AutoWOGeneration.UI.UI.U_SaveSearchMode)().First(Function(c) c.Visible)
        save.txtViewName.Text = name
        save.cmdSaveView.PerformClick()
    End Sub

    Private Shared Function ModeElements(left As Global.AutoWOGeneration.UI.UI.U_LeftDock) As List(Of DevExpress.XtraBars.Navigation.AccordionControlElement)
        Return left.accGrpCustomSearchModes.Elements.ToList()
    End Function

    <Fact>
    Public Sub SearchModes_SaveApplyOverwriteDelete_StoredForTheUser()
        Dim form = MainForm
        Dim left = form.U_LeftDock1
        Dim cutoff = Date.Today.AddDays(10)
        Try
            Dim alerts = AlertsOf(
                Sub()
                    Dim h = Header(form)
                    ' -1 means no mode is current, so the + button saves a new mode instead of
                    ' offering to overwrite.
                    form.iCurrentSearchModeId = -1
                    ' Every criteria control gets a value away from its default, so restoring a
                    ' mode is seen in each control.
                    h.txtByPartBegPart.Text = "A-1000" : h.txtByPartBegRev.Text = "A" : h.txtByPartBegLoc.Text = "01"
                    h.txtByPartEndPart.Text = "A-2000" : h.txtByPartEndRev.Text = "B" : h.txtByPartEndLoc.Text = "02"
                    h.txtBegLocation.Text = "01" : h.txtEndLocation.Text = "02"
                    h.txtAdjustPercentage.Text = "150"
                    h.ddlPartSource.SelectedIndex = 2
                    h.chkUseLeadTime.Checked = True
                    h.chkIncludeNonInventoryParts.Checked = True
                    h.chkUseCutoffDate.Checked = True
                    h.dtpCutoffDate.DateTime = cutoff
                    h.chkRequiredQtyGreaterThanOrderQty.Checked = True
                    h.chkBreakOutQtyIntoMultipleWO.Checked = True
                    h.txtPriority.Text = "7"
                    Check(h.LayCtrlGrpBreakOutSORequirement, True)
                    h.chkDoNotUserShipSched.Checked = True
                    h.chkDoNotDisplaySO.Checked = True
                    ClickSaveSearchMode(left)
                    SaveInFlyout("Mode A")
                    ClickSaveSearchMode(left)
                    SaveInFlyout("Mode B")
                    ' A name already saved (not only the last one) is refused, whatever the case.
                    ClickSaveSearchMode(left)
                    ' Leading and trailing spaces plus a different case still match "Mode A", so
                    ' the save is refused.
                    SaveInFlyout(" mode a ")
                    Assert.Equal({"Mode A", "Mode B"}, ModeElements(left).Select(Function(x) x.Text))
                End Sub)
            ' Only the duplicate-name alert was raised; both earlier saves raised none.
            Assert.Equal({"A Search Mode with the same name already exists"}, alerts)

            ' Applying a mode brings every saved control back.
            ResetHeader(form)
            OnUi(Sub()
                     Dim h = Header(form), modeA = ModeElements(left)(0)
                     ' Applying a mode makes its Tag the current mode id and shows the mode in
                     ' bold.
                     left.PerformElementClick(modeA)
                     Assert.Equal(CInt(modeA.Tag), form.iCurrentSearchModeId)
                     Assert.Equal(System.Drawing.FontStyle.Bold, modeA.Appearance.Normal.FontStyleDelta)
                     Assert.Equal({"A-1000", "A", "01", "A-2000", "B", "02", "01", "02", "150", "7"},
                                  {h.txtByPartBegPart.Text, h.txtByPartBegRev.Text, h.txtByPartBegLoc.Text, h.txtByPartEndPart.Text, h.txtByPartEndRev.Text, h.txtByPartEndLoc.Text,
                                   h.txtBegLocation.Text, h.txtEndLocation.Text, h.txtAdjustPercentage.Text, h.txtPriority.Text})
                     Assert.Equal(2, h.ddlPartSource.SelectedIndex)
                     Assert.Equal(cutoff, h.dtpCutoffDate.DateTime.Date)
                     Assert.True(h.chkUseLeadTime.Checked AndAlso h.chkIncludeNonInventoryParts.Checked AndAlso h.chkUseCutoffDate.Checked AndAlso
                                 h.chkRequiredQtyGreaterThanOrderQty.Checked AndAlso h.chkBreakOutQtyIntoMultipleWO.Checked AndAlso
                                 IsChecked(h.LayCtrlGrpBreakOutSORequirement) AndAlso h.chkDoNotUserShipSched.Checked AndAlso h.chkDoNotDisplaySO.Checked)
                     ' Controls the mode left off come back off. Run quantity is off because
                     ' required greater than order quantity is on.
                     Assert.False(h.chkCalcRunQty.Checked OrElse h.chkUseMaxDetQty.Checked OrElse h.tglAllParts.IsOn OrElse h.tglAllLocations.IsOn)
                     ' With a mode current, the + button offers to overwrite it.
                     h.txtPriority.Text = "9"
                     ' Yes answers the overwrite prompt that the + button shows once a mode is
                     ' current.
                     AnswerNextDialog(DialogResult.Yes)
                     ClickSaveSearchMode(left)
                     h.txtPriority.Text = "1"
                     left.PerformElementClick(modeA)
                     ' Priority was changed to 1 and the mode applied again. Getting 9 back shows
                     ' the overwrite was stored.
                     Assert.Equal("9", h.txtPriority.Text)
                 End Sub)

            ' Stored in the database for the user, and read back as at the next start.
            Dim stored = OnUi(Function()
                                  ' A new settings manager reads the stored settings instead of
                                  ' the form's in-memory state.
                                  Dim m As New DbSettingsManager()
                                  m.AddManagedObject(New DbSettingsCrossMachine With {.IsMachineSpecific = False}, New GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.DbSettings.DbSettingsArgs With {.SettingsName = "Settings"})
                                  Return DirectCast(m.GetSettings("Settings", False).CurrentSetting, DbSettingsCrossMachine).XMLSearchCriteriaMode
                              End Function)
            Dim modes = SearchModeSerializableCollectionArray.GetObjectFromXML(stored)
            Assert.Equal({"Mode A", "Mode B"}, modes.Select(Function(m) m.SearchModeName))
            ' Each mode stores 34 control values.
            Assert.All(modes, Sub(m) Assert.Equal(34, m.SerializableObjects.Length))
            ' Mode A holds the overwritten priority 9, and Mode B keeps 7.
            Assert.Equal({"9", "7"}, modes.Select(Function(m) m.SerializableObjects.First(Function(o) o.ControlName = U_Header.SearchCriteriaControlNames.txtPriority).StringValue))

            ' Delete from the right-click menu, confirmed; deleting it once more changes nothing.
            OnUi(Sub()
                     ' The id is read before deletion removes the element.
                     Dim modeB = CInt(ModeElements(left)(1).Tag)
                     left.PerformElementClick(ModeElements(left)(1), MouseButtons.Right)
                     AnswerNextDialog(DialogResult.Yes)
                     left.cmdBarDeleteCustomView.PerformClick()
                     left.mnuRightClick.HidePopup()
                     Assert.Equal({"Mode A"}, ModeElements(left).Select(Function(x) x.Text))
                     ' Deleting the same id a second time leaves the stored modes unchanged, as
                     ' checked next.
                     Header(form).DeleteSearchCriteria(modeB)
                 End Sub)
            Assert.Equal({"Mode A"}, SearchModeSerializableCollectionArray.GetObjectFromXML(OnUi(Function() DbSettings.Default.XMLSearchCriteriaMode)).Select(Function(m) m.SearchModeName))
        Finally
            ' Removes every mode left over, from both the stored criteria and the dock, and clears
            ' the current id.
            OnUi(Sub()
                     For Each el In ModeElements(left)
                         Header(form).DeleteSearchCriteria(CInt(el.Tag))
                         left.DeleteSearchModeLeftDock(CInt(el.Tag))
                     Next
                     form.iCurrentSearchModeId = -1
                     For Each s In Application.OpenForms.Cast(Of Form)().SelectMany(Function(f) Descendants(f)).OfType(Of Global.AutoWOGeneration.UI.UI.U_SaveSearchMode)().ToList()
                         ' TryCast gives Nothing when the save control's parent is not a flyout
                         ' panel, so such controls are skipped.
                         TryCast(s.Parent, DevExpress.Utils.FlyoutPanel)?.HideBeakForm()
                     Next
                 End Sub)
            ResetHeader(form)
        End Try
    End Sub
End Class
