' Sets up the inventory header's filter controls: icons for the browse, group header and add
' buttons, range validation rules, and data bindings that tie each range's controls to its "all"
' toggle. The three set*Visibility methods switch the header between part, product line and sort
' code range modes, each showing its own group and hiding the other two. The matching get*
' functions report the current mode by checking whether that group is set to Always. Layout
' changes on layCtrlHeader are passed on as the SetSplitterPosition event, and GetSplitterPosition
' computes the height to use. The date range group's header button turns the date pickers on and
' off.
Imports DevExpress.XtraLayout

Partial Class U_Header
    Inherits GssLibrary.Controls.Content.ContentBaseTypes.GssHeaderBase
    ''' <summary>
    ''' Each button edit gets the browse icon on its first button. The three group header buttons
    ''' start with the select-none icon, which is also the image the date range unchecked handler
    ''' restores. Buttons.First and CustomHeaderButtons.First throw on an empty collection, so every
    ''' editor and group named here must keep at least one button in the designer.
    ''' </summary>
    Private Sub InitializeImages()
        '------------------------
        'Inventory Part Number group
        '------------------------
        CType(txtByPartBegPart.Properties.Buttons.First, DevExpress.XtraEditors.Controls.EditorButton).ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_browser_color")
        CType(txtByPartEndPart.Properties.Buttons.First, DevExpress.XtraEditors.Controls.EditorButton).ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_browser_color")
        CType(txtByPLBegPL.Properties.Buttons.First, DevExpress.XtraEditors.Controls.EditorButton).ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_browser_color")
        CType(txtByPLEndPL.Properties.Buttons.First, DevExpress.XtraEditors.Controls.EditorButton).ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_browser_color")
        CType(txtBySortCodeBegSortCode.Properties.Buttons.First, DevExpress.XtraEditors.Controls.EditorButton).ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_browser_color")
        CType(txtBySortCodeEndSortCode.Properties.Buttons.First, DevExpress.XtraEditors.Controls.EditorButton).ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_browser_color")

        '------------------------
        'Begin/Ending Location Range
        '------------------------
        CType(txtBegLocation.Properties.Buttons.First, DevExpress.XtraEditors.Controls.EditorButton).ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_browser_color")
        CType(txtEndLocation.Properties.Buttons.First, DevExpress.XtraEditors.Controls.EditorButton).ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_browser_color")

        '------------------------
        'Use Date Range group
        '------------------------
        CType(layCtrlGroupUseDateRange.CustomHeaderButtons.First, DevExpress.XtraEditors.ButtonPanel.IBaseButton).Properties.ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_select_none_color")

        '------------------------
        'Break Out SO Requirement group
        '------------------------
        CType(LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First, DevExpress.XtraEditors.ButtonPanel.IBaseButton).Properties.ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_select_none_color")

        '------------------------
        'Calculated Net Selected Location group
        '------------------------
        CType(LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First, DevExpress.XtraEditors.ButtonPanel.IBaseButton).Properties.ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_select_none_color")

        '------------------------
        'Gridcontrol Add Button
        '------------------------
        cmdPartRangeAdd.ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_add_color")
        cmdAddPLRange.ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_add_color")
        cmdAddSortCodeRange.ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_add_color")
    End Sub

    ''' <summary>
    ''' Each rule is handed references to the range's toggle and both ends, so it can read the whole
    ''' range at the moment it is checked. The rule is registered only against the ending editor of
    ''' the range, so its provider checks the range through that one control. Part ranges use their
    ''' own rule type because they also carry revision and location boxes. The PL and sort code
    ''' ranges share the string rule, while locations have a rule of their own.
    ''' </summary>
    Private Sub InitializeValidation()
        ' Add validation for the Begin/End Part Range
        Dim myPartValidationRule As New Validation.PartValidationRule With {
            .AllPartsToggle = tglAllParts,
            .BeginningPartTextBox = txtByPartBegPart,
            .BeginningRevTextBox = txtByPartBegRev,
            .BeginningLocTextBox = txtByPartBegLoc,
            .EndingPartTextBox = txtByPartEndPart,
            .EndingRevTextBox = txtByPartEndRev,
            .EndingLocTextBox = txtByPartEndLoc
            }
        PartValidationProvider.SetValidationRule(Me.txtByPartEndPart, myPartValidationRule)

        ' Add validation for the Begin/End PL Range
        Dim myPLValidationRule As New Validation.StringValidationRule With {
            .AllKeysToggle = tglAllPL,
            .BeginningKey = txtByPLBegPL,
            .EndingKey = txtByPLEndPL
            }
        PLValidationProvider.SetValidationRule(Me.txtByPLEndPL, myPLValidationRule)

        ' Add validation for the Begin/End SortCode Range
        Dim mySortCodeValidationRule As New Validation.StringValidationRule With {
            .AllKeysToggle = tglAllSortCodes,
            .BeginningKey = txtBySortCodeBegSortCode,
            .EndingKey = txtBySortCodeEndSortCode
            }
        SortCodeValidationProvider.SetValidationRule(Me.txtBySortCodeEndSortCode, mySortCodeValidationRule)

        ' Add validation for the Location Range
        Dim myLocationValidationRule As New Validation.LocationValidationRule With {
            .AllKeysToggle = tglAllLocations,
            .BeginningKey = txtBegLocation,
            .EndingKey = txtEndLocation
            }
        LocationValidationProvider.SetValidationRule(Me.txtEndLocation, myLocationValidationRule)

    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Serializes the layout control's current layout into memory and returns it as text. Saving
    ''' leaves the stream positioned at its end, so the Seek back to the start is needed; without it
    ''' ReadToEnd would return an empty string.
    ''' </summary>
    Private Function GetHeaderLayout(ByVal lay As DevExpress.XtraLayout.LayoutControl) As String
        Dim stream As New System.IO.MemoryStream
        lay.SaveLayoutToStream(stream)
        stream.Seek(0, System.IO.SeekOrigin.Begin)
        Dim returnValue As String = (New System.IO.StreamReader(stream)).ReadToEnd()
        Return returnValue
    End Function

    ''' <summary>
    ''' Only layout changes reported for layCtrlHeader raise SetSplitterPosition. Events for any
    ''' other layout control are ignored.
    ''' </summary>
    Private Sub LayoutChangedHandler(sender As Object, e As GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Layout.LayoutSettingsManager.LayoutControlEventArgs)
        If e.LayoutControl Is layCtrlHeader Then
            RaiseEvent SetSplitterPosition(Me, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Wires all three ranges the same way, each to its own toggle. The begin item, end item and
    ''' add button of each range use SwitchBoolean on Format and Parse, while the range grid uses
    ''' its own Set...GridVisibility handler instead.
    ''' </summary>
    Private Sub SetUpBindingParameters()
        '------------------------
        'Begining/Ending PartNumber Range 
        '------------------------
        SetupByPartBindingParameters()

        '------------------------
        'Begining/Ending Product Line Range 
        '------------------------
        SetupByPLBindingParameters()

        '------------------------
        'Begining/Ending SortCode Range  
        '------------------------
        SetupBySortCodeBindingParameters()
    End Sub

    Private Sub SetupByPartBindingParameters()
        '------------------------
        'Begining/Ending PartNumber Range 
        '------------------------
        layItemBegPartGroup.DataBindings.Add(New Binding("Enabled", tglAllParts, "EditValue"))
        layItemEndPartGroup.DataBindings.Add(New Binding("Enabled", tglAllParts, "EditValue"))
        layItemCmdAddPartRange.DataBindings.Add(New Binding("Enabled", tglAllParts, "EditValue"))
        layControlPartRange.DataBindings.Add(New Binding("Enabled", tglAllParts, "EditValue"))
        ' The handlers attach to DataBindings(0), which is the binding just added only if the item
        ' had no bindings before. The Count check guards only against an empty collection.
        If layItemBegPartGroup.DataBindings.Count > 0 Then
            AddHandler layItemBegPartGroup.DataBindings(0).Format, AddressOf SwitchBoolean
            AddHandler layItemBegPartGroup.DataBindings(0).Parse, AddressOf SwitchBoolean
        End If

        If layItemEndPartGroup.DataBindings.Count > 0 Then
            AddHandler layItemEndPartGroup.DataBindings(0).Format, AddressOf SwitchBoolean
            AddHandler layItemEndPartGroup.DataBindings(0).Parse, AddressOf SwitchBoolean
        End If

        If layItemCmdAddPartRange.DataBindings.Count > 0 Then
            AddHandler layItemCmdAddPartRange.DataBindings(0).Format, AddressOf SwitchBoolean
            AddHandler layItemCmdAddPartRange.DataBindings(0).Parse, AddressOf SwitchBoolean
        End If

        ' The grid's handler never changes e.Value, so layControlPartRange.Enabled takes the
        ' toggle's value as it is. When that value is True, the handler also hides the grid and
        ' clears the part boxes.
        If layControlPartRange.DataBindings.Count > 0 Then
            AddHandler layControlPartRange.DataBindings(0).Format, AddressOf SetByPartGridVisibility
            AddHandler layControlPartRange.DataBindings(0).Parse, AddressOf SetByPartGridVisibility
        End If
    End Sub


    ''' <summary>
    ''' Same wiring as the part range, driven by tglAllPL, with SetByPLGridVisibility on the grid
    ''' binding.
    ''' </summary>
    Private Sub SetupByPLBindingParameters()
        '------------------------
        'Begining/Ending Product Line Range 
        '------------------------
        LayItemBegPL.DataBindings.Add(New Binding("Enabled", tglAllPL, "EditValue"))
        LayItemEndPL.DataBindings.Add(New Binding("Enabled", tglAllPL, "EditValue"))
        layItemCmdAddPlRange.DataBindings.Add(New Binding("Enabled", tglAllPL, "EditValue"))
        layControlPLRange.DataBindings.Add(New Binding("Enabled", tglAllPL, "EditValue"))
        If LayItemBegPL.DataBindings.Count > 0 Then
            AddHandler LayItemBegPL.DataBindings(0).Format, AddressOf SwitchBoolean
            AddHandler LayItemBegPL.DataBindings(0).Parse, AddressOf SwitchBoolean
        End If

        If LayItemEndPL.DataBindings.Count > 0 Then
            AddHandler LayItemEndPL.DataBindings(0).Format, AddressOf SwitchBoolean
            AddHandler LayItemEndPL.DataBindings(0).Parse, AddressOf SwitchBoolean
        End If

        If layItemCmdAddPlRange.DataBindings.Count > 0 Then
            AddHandler layItemCmdAddPlRange.DataBindings(0).Format, AddressOf SwitchBoolean
            AddHandler layItemCmdAddPlRange.DataBindings(0).Parse, AddressOf SwitchBoolean
        End If

        If layControlPLRange.DataBindings.Count > 0 Then
            AddHandler layControlPLRange.DataBindings(0).Format, AddressOf SetByPLGridVisibility
            AddHandler layControlPLRange.DataBindings(0).Parse, AddressOf SetByPLGridVisibility
        End If

    End Sub
    ''' <summary>
    ''' Same wiring as the part range, driven by tglAllSortCodes, with SetBySortCodeGridVisibility
    ''' on the grid binding.
    ''' </summary>
    Private Sub SetupBySortCodeBindingParameters()
        '------------------------
        'Begining/Ending SortCode Range 
        '------------------------
        layItemBySortCodeBegSortCode.DataBindings.Add(New Binding("Enabled", tglAllSortCodes, "EditValue"))
        layItemBySortCodeEndSortCode.DataBindings.Add(New Binding("Enabled", tglAllSortCodes, "EditValue"))
        layItemCmdAddSortCodeRange.DataBindings.Add(New Binding("Enabled", tglAllSortCodes, "EditValue"))
        layControlSortCodeRange.DataBindings.Add(New Binding("Enabled", tglAllSortCodes, "EditValue"))
        If layItemBySortCodeBegSortCode.DataBindings.Count > 0 Then
            AddHandler layItemBySortCodeBegSortCode.DataBindings(0).Format, AddressOf SwitchBoolean
            AddHandler layItemBySortCodeBegSortCode.DataBindings(0).Parse, AddressOf SwitchBoolean
        End If

        If layItemBySortCodeEndSortCode.DataBindings.Count > 0 Then
            AddHandler layItemBySortCodeEndSortCode.DataBindings(0).Format, AddressOf SwitchBoolean
            AddHandler layItemBySortCodeEndSortCode.DataBindings(0).Parse, AddressOf SwitchBoolean
        End If

        If layItemCmdAddSortCodeRange.DataBindings.Count > 0 Then
            AddHandler layItemCmdAddSortCodeRange.DataBindings(0).Format, AddressOf SwitchBoolean
            AddHandler layItemCmdAddSortCodeRange.DataBindings(0).Parse, AddressOf SwitchBoolean
        End If

        If layControlSortCodeRange.DataBindings.Count > 0 Then
            AddHandler layControlSortCodeRange.DataBindings(0).Format, AddressOf SetBySortCodeGridVisibility
            AddHandler layControlSortCodeRange.DataBindings(0).Parse, AddressOf SetBySortCodeGridVisibility
        End If
    End Sub

    ''' <summary>
    ''' Runs for both Format and Parse of the grid's Enabled binding. For example, switching
    ''' tglAllParts to True hides the part range grid and empties the begin and end part, revision
    ''' and location boxes. False, Nothing or any non-Boolean value leaves the grid and the boxes as
    ''' they are.
    ''' </summary>
    Private Sub SetByPartGridVisibility(sender As Object, e As ConvertEventArgs)
        ' The TypeOf test comes first, and AndAlso short-circuits, so the late-bound comparison
        ' with True only ever runs on a Boolean.
        If TypeOf e.Value Is Boolean AndAlso e.Value = True Then
            layControlPartRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            txtByPartBegPart.Text = ""
            txtByPartBegRev.Text = ""
            txtByPartBegLoc.Text = ""
            txtByPartEndPart.Text = ""
            txtByPartEndRev.Text = ""
            txtByPartEndLoc.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Same reset as the part range: a Boolean True hides the PL grid and clears both PL boxes. Any
    ''' other value does nothing.
    ''' </summary>
    Private Sub SetByPLGridVisibility(sender As Object, e As ConvertEventArgs)
        If TypeOf e.Value Is Boolean AndAlso e.Value = True Then
            layControlPLRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            txtByPLBegPL.Text = ""
            txtByPLEndPL.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Same reset as the part range: a Boolean True hides the sort code grid and clears both sort
    ''' code boxes. Any other value does nothing.
    ''' </summary>
    Private Sub SetBySortCodeGridVisibility(sender As Object, e As ConvertEventArgs)
        If TypeOf e.Value Is Boolean AndAlso e.Value = True Then
            layControlSortCodeRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            txtBySortCodeBegSortCode.Text = ""
            txtBySortCodeEndSortCode.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Switches the header into part range mode. The part group is shown with its grid hidden, and
    ''' the shared group title gets the translated caption. Revision and location items follow the
    ''' company options. The PL and sort code groups are hidden, so only this range mode is visible.
    ''' </summary>
    Friend Sub setInventoryPartsVisibility()
        'Format the Header
        layGrpPartRangeGroup.Visibility = Utils.LayoutVisibility.Always
        layControlPartRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        layGrpItemInfo.Text = GssLibrary.Translation.GssTranslationProvider.GetTranslation(416700, "Part Number Range")

        If GssCompanyOptions.UseRev Then
            layItemByPartBegRev.Visibility = Utils.LayoutVisibility.Always
            layItemByPartEndRev.Visibility = Utils.LayoutVisibility.Always
        Else
            layItemByPartBegRev.Visibility = Utils.LayoutVisibility.Never
            layItemByPartEndRev.Visibility = Utils.LayoutVisibility.Never
        End If

        ' With multiple locations on, both the location range editors and the per-part location
        ' boxes are shown, along with LayoutControlItem4. Otherwise all of them are hidden.
        If GssCompanyOptions.UseMultipleLocations Then
            LayoutControlItem4.Visibility = Utils.LayoutVisibility.Always
            layItemBegLocation.Visibility = Utils.LayoutVisibility.Always
            layItemEndLocation.Visibility = Utils.LayoutVisibility.Always
            layItemByPartBegLoc.Visibility = Utils.LayoutVisibility.Always
            layItemByPartEndLoc.Visibility = Utils.LayoutVisibility.Always
        Else
            LayoutControlItem4.Visibility = Utils.LayoutVisibility.Never
            layItemBegLocation.Visibility = Utils.LayoutVisibility.Never
            layItemEndLocation.Visibility = Utils.LayoutVisibility.Never
            layItemByPartBegLoc.Visibility = Utils.LayoutVisibility.Never
            layItemByPartEndLoc.Visibility = Utils.LayoutVisibility.Never
        End If

        layGrpPLRangeGroup.Visibility = Utils.LayoutVisibility.Never
        layGrpSortCodeRange.Visibility = Utils.LayoutVisibility.Never
    End Sub

    ''' <summary>
    ''' Returns True only while the part group is set to Always. Every other LayoutVisibility value,
    ''' including Never, returns False.
    ''' </summary>
    Friend Function getInventoryPartVisibility() As Boolean
        Return layGrpPartRangeGroup.Visibility = Utils.LayoutVisibility.Always
    End Function

    ''' <summary>
    ''' Switches the header into product line mode. The PL group is shown with its grid hidden, and
    ''' the title is set to the translated caption. The part and sort code groups are hidden. Unlike
    ''' part mode, no revision or location items are touched here.
    ''' </summary>
    Friend Sub setPLControlsVisibility()
        'Format the Header
        layGrpPLRangeGroup.Visibility = Utils.LayoutVisibility.Always
        layControlPLRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        layGrpItemInfo.Text = GssLibrary.Translation.GssTranslationProvider.GetTranslation(799036, "Product Line Range")

        layGrpPartRangeGroup.Visibility = Utils.LayoutVisibility.Never
        layGrpSortCodeRange.Visibility = Utils.LayoutVisibility.Never
    End Sub
    ''' <summary>
    ''' Returns True only while the PL group is set to Always.
    ''' </summary>
    Friend Function GetPLControlsVisibility() As Boolean
        Return layGrpPLRangeGroup.Visibility = Utils.LayoutVisibility.Always
    End Function

    ''' <summary>
    ''' Switches the header into sort code mode. The sort code group is shown with its grid hidden,
    ''' and the title is set to the translated caption. The PL and part groups are hidden.
    ''' </summary>
    Friend Sub setSortCodeControlsVisibility()
        'Format the Header
        layGrpSortCodeRange.Visibility = Utils.LayoutVisibility.Always
        layControlSortCodeRange.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        layGrpItemInfo.Text = GssLibrary.Translation.GssTranslationProvider.GetTranslation(799037, "Sort Code Range")

        layGrpPLRangeGroup.Visibility = Utils.LayoutVisibility.Never
        layGrpPartRangeGroup.Visibility = Utils.LayoutVisibility.Never

    End Sub
    ''' <summary>
    ''' Returns True only while the sort code group is set to Always.
    ''' </summary>
    Friend Function getSortCodeControlsVisibility() As Boolean
        Return layGrpSortCodeRange.Visibility = Utils.LayoutVisibility.Always
    End Function

    ''' <summary>
    ''' Subtracts the part range grid, the PL group and the sort code group heights from the root
    ''' group height. For example, a root of 400 with heights 100, 80 and 60 gives 160. The part
    ''' group itself is not subtracted, only its grid. The result can reach zero or go negative when
    ''' those three fill the root.
    ''' </summary>
    Public Function GetSplitterPosition() As Integer
        Return Me.layGrpRoot.Height - Me.layControlPartRange.Height - Me.layGrpPLRangeGroup.Height - layGrpSortCodeRange.Height
    End Function

    ''' <summary>
    ''' Acts only while the date range group is enabled. Checking the header button shows the
    ''' select-all icon, enables both date pickers and sets each to the current date and time. It
    ''' also turns the cutoff date off by unchecking it, clearing its picker and disabling it, so
    ''' choosing a date range switches off any cutoff.
    ''' </summary>
    Private Sub layCtrlGroupUseDateRange_CustomButtonChecked(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles layCtrlGroupUseDateRange.CustomButtonChecked
        If layCtrlGroupUseDateRange.Enabled Then
            CType(Me.layCtrlGroupUseDateRange.CustomHeaderButtons.First, DevExpress.XtraEditors.ButtonPanel.IBaseButton).Properties.ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_select_all_color")
            dtpDateRangeBegDate.Enabled = True
            dtpDateRangeBegDate.DateTime = Now
            dtpDateRangeEndDate.Enabled = True
            dtpDateRangeEndDate.DateTime = Now
            chkUseCutoffDate.CheckState = CheckState.Unchecked
            dtpCutoffDate.Text = ""
            dtpCutoffDate.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Acts only while the group is enabled. Unchecking restores the select-none icon and disables
    ''' and clears both date pickers. The cutoff checkbox and its picker are left as they are.
    ''' </summary>
    Private Sub layCtrlGroupUseDateRange_CustomButtonUnchecked(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles layCtrlGroupUseDateRange.CustomButtonUnchecked
        If layCtrlGroupUseDateRange.Enabled Then
            CType(Me.layCtrlGroupUseDateRange.CustomHeaderButtons.First, DevExpress.XtraEditors.ButtonPanel.IBaseButton).Properties.ImageOptions.SvgImage = GssLibrary.Icons.GssIcon.GetSvgImage("icon_select_none_color")
            dtpDateRangeBegDate.Enabled = False
            dtpDateRangeBegDate.Text = ""
            dtpDateRangeEndDate.Enabled = False
            dtpDateRangeEndDate.Text = ""
        End If
    End Sub
End Class
