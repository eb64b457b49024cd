' Keeps the user's saved search modes and moves values between them and the header's search
' controls. Every mode is a collection of named control values, and all modes are stored together
' as one XML string in the database settings. Each method parses that string fresh on every call
' rather than caching it. LoadSearchModes and LoadSearchModesCollection list each mode's ID and
' name in the form's left dock, and ApplySearchMode pushes a mode's stored values into the
' controls by control name. UpdateExistingSearchCriteria writes changed control values back into
' one mode by fixed slot position, re-serializes every mode and saves them for the current user;
' the LostFocus handlers copy a beginning range value into an empty ending field.
Partial Friend Class U_Header
    Inherits GssLibrary.Controls.Content.ContentBaseTypes.GssHeaderBase

    ''' <summary>
    ''' Writes the current values of the queued controls into the mode whose SearchModeID equals
    ''' iModeId, then stores the whole mode set back to settings. Other modes are carried through
    ''' unchanged because the full array is re-serialized.
    ''' </summary>
    Friend Sub UpdateExistingSearchCriteria(ByVal iModeId As Integer)
        Dim newSearchMode As New SearchModeSerializableObject
        Dim ModeSerializableArray As SearchModeSerializableCollectionArray = Nothing
        Dim ModeObjectsList As New List(Of SearchModeSerializableObject)

        ' The mode set is re-read from the stored XML each time, so values saved by an earlier
        ' call are the base for this update.
        If Not String.IsNullOrEmpty(My.MyDbSettingsProperty.DbSettings.XMLSearchCriteriaMode) Then
            ModeSerializableArray = SearchModeSerializableCollectionArray.GetObjectFromXML(My.MyDbSettingsProperty.DbSettings.XMLSearchCriteriaMode)
        End If
        ' Fills _qPropertyChanged, the queue of control names that the loop below drains. It must
        ' run before the loop, because the loop writes only the controls named in that queue.
        EnqueueSearchModeControls()
        ' Modes are matched by SearchModeID. The queue is emptied while handling the first
        ' matching collection, so any later collection with the same ID would find it empty and
        ' keep its old values.
        For Each o As SearchModeSerializableCollection In ModeSerializableArray
            If o.SearchModeID = iModeId Then
                ' The loop reads the head of the queue, writes that control's value, and then
                ' dequeues it. Each queued name is therefore handled once, and the queue is empty
                ' when the loop ends.
                While _qPropertyChanged.Count > 0
                    ' ElementAtOrDefault(0) reads the head without removing it; the Dequeue after
                    ' the Select does the removal. A name that matches no Case is still dequeued
                    ' and leaves the mode unchanged.
                    Select Case _qPropertyChanged.ElementAtOrDefault(0)
                        ' Values are written by fixed position in SerializableObjects, slots 0
                        ' through 33, while ApplySearchCriteria looks values up by ControlName.
                        ' The stored order must therefore match this layout. For example, a change
                        ' to tglAllLocations always lands in slot 1, and ddlPartSource's selected
                        ' index lands in slot 18.
                        Case SearchCriteriaControlNames.chkAllParts
                            o.SerializableObjects(0).BooleanValue = Me.tglAllParts.IsOn
                        Case SearchCriteriaControlNames.chkAllLocations
                            o.SerializableObjects(1).BooleanValue = Me.tglAllLocations.IsOn
                        Case SearchCriteriaControlNames.chkIncludeNonInventoryParts
                            o.SerializableObjects(2).BooleanValue = Me.chkIncludeNonInventoryParts.Checked
                        Case SearchCriteriaControlNames.txtByPartBegPart
                            o.SerializableObjects(3).StringValue = Me.txtByPartBegPart.Text
                        Case SearchCriteriaControlNames.txtByPartBegRev
                            o.SerializableObjects(4).StringValue = Me.txtByPartBegRev.Text
                        Case SearchCriteriaControlNames.txtByPartBegLoc
                            o.SerializableObjects(5).StringValue = Me.txtByPartBegLoc.Text
                        Case SearchCriteriaControlNames.txtByPartEndPart
                            o.SerializableObjects(6).StringValue = Me.txtByPartEndPart.Text
                        Case SearchCriteriaControlNames.txtByPartEndRev
                            o.SerializableObjects(7).StringValue = Me.txtByPartEndRev.Text
                        Case SearchCriteriaControlNames.txtByPartEndLoc
                            o.SerializableObjects(8).StringValue = Me.txtByPartEndLoc.Text
                        Case SearchCriteriaControlNames.txtByPLBegPL
                            o.SerializableObjects(9).StringValue = Me.txtByPLBegPL.Text
                        Case SearchCriteriaControlNames.txtByPLEndPL
                            o.SerializableObjects(10).StringValue = Me.txtByPLEndPL.Text
                        Case SearchCriteriaControlNames.chkByPLAllPL
                            o.SerializableObjects(11).BooleanValue = Me.tglAllPL.IsOn
                        Case SearchCriteriaControlNames.txtBySortCodeBegSortCode
                            o.SerializableObjects(12).StringValue = Me.txtBySortCodeBegSortCode.Text
                        Case SearchCriteriaControlNames.txtBySortCodeEndSortCode
                            o.SerializableObjects(13).StringValue = Me.txtBySortCodeEndSortCode.Text
                        Case SearchCriteriaControlNames.chkBySortCodeAllSortCodes
                            o.SerializableObjects(14).BooleanValue = Me.tglAllSortCodes.IsOn
                        Case SearchCriteriaControlNames.txtBegLocation
                            o.SerializableObjects(15).StringValue = Me.txtBegLocation.Text
                        Case SearchCriteriaControlNames.txtEndLocation
                            o.SerializableObjects(16).StringValue = Me.txtEndLocation.Text
                        Case SearchCriteriaControlNames.txtAdjustPercentage
                            o.SerializableObjects(17).StringValue = Me.txtAdjustPercentage.Text
                        Case SearchCriteriaControlNames.ddlPartSource
                            o.SerializableObjects(18).IntegerValue = Me.ddlPartSource.SelectedIndex
                        Case SearchCriteriaControlNames.chkUseLeadTime
                            o.SerializableObjects(19).BooleanValue = Me.chkUseLeadTime.Checked
                        Case SearchCriteriaControlNames.chkUseCutoffDate
                            o.SerializableObjects(20).BooleanValue = Me.chkUseCutoffDate.Checked
                        Case SearchCriteriaControlNames.dtpCutoffDate
                            o.SerializableObjects(21).StringValue = Me.dtpCutoffDate.Text
                        Case SearchCriteriaControlNames.chkCalcRunQty
                            o.SerializableObjects(22).BooleanValue = Me.chkCalcRunQty.Checked
                        Case SearchCriteriaControlNames.chkRequiredQtyGreaterThanOrderQty
                            o.SerializableObjects(23).BooleanValue = Me.chkRequiredQtyGreaterThanOrderQty.Checked
                        Case SearchCriteriaControlNames.chkBreakOutQtyIntoMultipleWO
                            o.SerializableObjects(24).BooleanValue = Me.chkBreakOutQtyIntoMultipleWO.Checked
                        Case SearchCriteriaControlNames.chkUseMaxDetQty
                            o.SerializableObjects(25).BooleanValue = Me.chkUseMaxDetQty.Checked
                        Case SearchCriteriaControlNames.txtPriority
                            o.SerializableObjects(26).StringValue = Me.txtPriority.Text
                        Case SearchCriteriaControlNames.chkDoNotUserShipSched
                            o.SerializableObjects(27).BooleanValue = Me.chkDoNotUserShipSched.Checked
                        Case SearchCriteriaControlNames.LayCtrlGrpBreakOutSORequirement
                            ' For a layout group, the saved flag is the Checked state of the
                            ' group's first custom header button, cast to the DevExpress
                            ' IBaseButton interface. The same pattern is used for slots 30 and 33.
                            o.SerializableObjects(28).BooleanValue = CType(Me.LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First, DevExpress.XtraEditors.ButtonPanel.IBaseButton).Properties.Checked


                        Case SearchCriteriaControlNames.chkDoNotDisplaySO
                            o.SerializableObjects(29).BooleanValue = Me.chkDoNotDisplaySO.Checked
                        Case SearchCriteriaControlNames.layCtrlGroupUseDateRange
                            o.SerializableObjects(30).BooleanValue = CType(Me.layCtrlGroupUseDateRange.CustomHeaderButtons.First, DevExpress.XtraEditors.ButtonPanel.IBaseButton).Properties.Checked
                        Case SearchCriteriaControlNames.dtpDateRangeBegDate
                            o.SerializableObjects(31).StringValue = Me.dtpDateRangeBegDate.Text
                        Case SearchCriteriaControlNames.dtpDateRangeEndDate
                            o.SerializableObjects(32).StringValue = Me.dtpDateRangeEndDate.Text
                        Case SearchCriteriaControlNames.LayCtrlGrpCalculateNetSelectedLocations
                            o.SerializableObjects(33).BooleanValue = CType(Me.LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First, DevExpress.XtraEditors.ButtonPanel.IBaseButton).Properties.Checked

                    End Select
                    ' Removing the head only after the Select means the loop moves forward even
                    ' when a Case throws nothing and matches nothing. This keeps the While
                    ' condition finite.
                    _qPropertyChanged.Dequeue()
                End While
            End If
        Next

        ' The whole array is serialized again, including modes that were not edited, and it
        ' replaces the stored XML string.
        Dim sXML = ModeSerializableArray.GetXMLString
        My.MyDbSettingsProperty.DbSettings.XMLSearchCriteriaMode = sXML

        ' The settings are saved under the current application user's ID, so saved search modes
        ' belong to that user. The save runs even when no mode matched iModeId.
        My.MyDbSettingsProperty.DbSettings.SaveChanges(
            New GssLibrary.ProjectTools.ApplicationSettings.SaveSettingArgs With {
            .UserID = GssLibrary.ProjectTools.AppData.M_AppData.uApp.UserID
            })

    End Sub


    ''' <summary>
    ''' Adds one left-dock entry per stored mode, passing its ID and display name. If the stored XML
    ''' is empty, nothing is added.
    ''' </summary>
    Friend Sub LoadSearchModes()
        Dim ModeSerializableArray As SearchModeSerializableCollectionArray = Nothing
        If Not String.IsNullOrEmpty(My.MyDbSettingsProperty.DbSettings.XMLSearchCriteriaMode) Then
            ModeSerializableArray = SearchModeSerializableCollectionArray.GetObjectFromXML(My.MyDbSettingsProperty.DbSettings.XMLSearchCriteriaMode)
            For Each collection As SearchModeSerializableCollection In ModeSerializableArray
                ' Entries are added in the order the modes appear in the stored XML.
                Me._form.U_LeftDock1.AddSearchModeLeftDock(collection.SearchModeID, collection.SearchModeName)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps as LoadSearchModes, adding a left-dock entry for each stored mode's
    ''' ID and name.
    ''' </summary>
    Friend Sub LoadSearchModesCollection()
        Dim ModeSerializableCollectionArray As SearchModeSerializableCollectionArray = Nothing
        If Not String.IsNullOrEmpty(My.MyDbSettingsProperty.DbSettings.XMLSearchCriteriaMode) Then
            ModeSerializableCollectionArray = SearchModeSerializableCollectionArray.GetObjectFromXML(My.MyDbSettingsProperty.DbSettings.XMLSearchCriteriaMode)
            For Each collection As SearchModeSerializableCollection In ModeSerializableCollectionArray
                Me._form.U_LeftDock1.AddSearchModeLeftDock(collection.SearchModeID, collection.SearchModeName)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Restores every saved control value of the mode whose ID matches ModeID into the header's
    ''' controls. If no mode matches, or the stored XML is empty, the controls stay as they are.
    ''' </summary>
    Friend Sub ApplySearchMode(ModeID As Int32)
        Dim ModeSerializableArray As SearchModeSerializableCollectionArray = Nothing
        If Not String.IsNullOrEmpty(My.MyDbSettingsProperty.DbSettings.XMLSearchCriteriaMode) Then
            ModeSerializableArray = SearchModeSerializableCollectionArray.GetObjectFromXML(My.MyDbSettingsProperty.DbSettings.XMLSearchCriteriaMode)
            For Each collection As SearchModeSerializableCollection In ModeSerializableArray
                If collection.SearchModeID = ModeID Then
                    ' Values are applied in their stored order, one ApplySearchCriteria call per
                    ' object. The lookup is by each object's ControlName, not by its slot
                    ' position.
                    For Each o As SearchModeSerializableObject In collection.SerializableObjects
                        ApplySearchCriteria(o)
                    Next
                End If
            Next
        End If
    End Sub


#Region " Events "
    ''' <summary>
    ''' When the user leaves the beginning part field and the ending part field is empty, the
    ''' beginning value is copied across, so a single value becomes a one-value range. For example,
    ''' a beginning of "A100" with an empty ending gives an ending of "A100". An ending already set
    ''' to "A200" is left alone.
    ''' </summary>
    Private Sub txtByPartBegPart_LostFocus(sender As Object, e As System.EventArgs) Handles txtByPartBegPart.LostFocus
        If txtByPartBegPart.Text <> String.Empty And txtByPartEndPart.Text = String.Empty Then
            txtByPartEndPart.Text = txtByPartBegPart.Text
        End If
    End Sub

    ''' <summary>
    ''' Fills an empty ending revision with the beginning revision when focus leaves the beginning
    ''' field.
    ''' </summary>
    Private Sub txtByPartBegRev_LostFocus(sender As Object, e As System.EventArgs) Handles txtByPartBegRev.LostFocus
        If txtByPartBegRev.Text <> String.Empty And txtByPartEndRev.Text = String.Empty Then
            txtByPartEndRev.Text = txtByPartBegRev.Text
        End If
    End Sub

    ''' <summary>
    ''' Fills an empty ending location in the part section with the beginning location when focus
    ''' leaves the beginning field.
    ''' </summary>
    Private Sub txtByPartBegLoc_LostFocus(sender As Object, e As System.EventArgs) Handles txtByPartBegLoc.LostFocus
        If txtByPartBegLoc.Text <> String.Empty And txtByPartEndLoc.Text = String.Empty Then
            txtByPartEndLoc.Text = txtByPartBegLoc.Text
        End If
    End Sub

    ''' <summary>
    ''' Fills an empty ending PL value from the beginning PL value on leaving the beginning field.
    ''' </summary>
    Private Sub txtByPLBegPL_LostFocus(sender As Object, e As System.EventArgs) Handles txtByPLBegPL.LostFocus
        If txtByPLBegPL.Text <> String.Empty And txtByPLEndPL.Text = String.Empty Then
            txtByPLEndPL.Text = txtByPLBegPL.Text
        End If
    End Sub

    ''' <summary>
    ''' Fills an empty ending sort code from the beginning sort code on leaving the beginning field.
    ''' </summary>
    Private Sub txtBySortCodeBegSortCode_LostFocus(sender As Object, e As System.EventArgs) Handles txtBySortCodeBegSortCode.LostFocus
        If txtBySortCodeBegSortCode.Text <> String.Empty And txtBySortCodeEndSortCode.Text = String.Empty Then
            txtBySortCodeEndSortCode.Text = txtBySortCodeBegSortCode.Text
        End If
    End Sub

    ''' <summary>
    ''' Fills an empty ending location from the beginning location on leaving the beginning field.
    ''' </summary>
    Private Sub txtBegLocation_LostFocus(sender As Object, e As System.EventArgs) Handles txtBegLocation.LostFocus
        If txtBegLocation.Text <> String.Empty And txtEndLocation.Text = String.Empty Then
            txtEndLocation.Text = txtBegLocation.Text
        End If
    End Sub

#End Region

#Region " Functions / Subroutines "

    ''' <summary>
    ''' Sets the single control named by ControlObject.ControlName from the value field that matches
    ''' the control's type. Toggles and checkboxes take BooleanValue, text boxes and date pickers
    ''' take StringValue, and the drop-down takes IntegerValue. A name with no Case is ignored.
    ''' </summary>
    Private Sub ApplySearchCriteria(ControlObject As SearchModeSerializableObject)


        ' Matching on the stored name rather than on position means a mode saved with fewer
        ' objects still restores whatever controls it does name.
        Select Case ControlObject.ControlName
            Case SearchCriteriaControlNames.chkAllParts
                Me.tglAllParts.IsOn = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.chkAllLocations
                Me.tglAllLocations.IsOn = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.chkIncludeNonInventoryParts
                Me.chkIncludeNonInventoryParts.Checked = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.txtByPartBegPart
                Me.txtByPartBegPart.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.txtByPartBegRev
                Me.txtByPartBegRev.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.txtByPartBegLoc
                Me.txtByPartBegLoc.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.txtByPartEndPart
                Me.txtByPartEndPart.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.txtByPartEndRev
                Me.txtByPartEndRev.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.txtByPartEndLoc
                Me.txtByPartEndLoc.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.txtByPLBegPL
                Me.txtByPLBegPL.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.txtByPLEndPL
                Me.txtByPLEndPL.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.chkByPLAllPL
                Me.tglAllPL.IsOn = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.txtBySortCodeBegSortCode
                Me.txtBySortCodeBegSortCode.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.txtBySortCodeEndSortCode
                Me.txtBySortCodeEndSortCode.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.chkBySortCodeAllSortCodes
                Me.tglAllSortCodes.IsOn = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.txtBegLocation
                Me.txtBegLocation.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.txtEndLocation
                Me.txtEndLocation.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.txtAdjustPercentage
                Me.txtAdjustPercentage.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.ddlPartSource
                ' IntegerValue is used as a position in the drop-down's item list, not as an item
                ' value. This matches how slot 18 is written in UpdateExistingSearchCriteria.
                Me.ddlPartSource.SelectedIndex = ControlObject.IntegerValue
            Case SearchCriteriaControlNames.chkUseLeadTime
                Me.chkUseLeadTime.Checked = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.chkUseCutoffDate
                Me.chkUseCutoffDate.Checked = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.dtpCutoffDate
                Me.dtpCutoffDate.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.chkCalcRunQty
                Me.chkCalcRunQty.Checked = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.chkRequiredQtyGreaterThanOrderQty
                Me.chkRequiredQtyGreaterThanOrderQty.Checked = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.chkBreakOutQtyIntoMultipleWO
                Me.chkBreakOutQtyIntoMultipleWO.Checked = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.chkUseMaxDetQty
                Me.chkUseMaxDetQty.Checked = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.txtPriority
                Me.txtPriority.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.chkDoNotUserShipSched
                Me.chkDoNotUserShipSched.Checked = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.LayCtrlGrpBreakOutSORequirement
                ' The group's on or off state is restored through its first custom header button,
                ' the same button whose Checked state is saved in slot 28.
                CType(Me.LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First, DevExpress.XtraEditors.ButtonPanel.IBaseButton).Properties.Checked = ControlObject.BooleanValue

            Case SearchCriteriaControlNames.chkDoNotDisplaySO
                Me.chkDoNotDisplaySO.Checked = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.layCtrlGroupUseDateRange
                CType(Me.layCtrlGroupUseDateRange.CustomHeaderButtons.First, DevExpress.XtraEditors.ButtonPanel.IBaseButton).Properties.Checked = ControlObject.BooleanValue
            Case SearchCriteriaControlNames.dtpDateRangeBegDate
                Me.dtpDateRangeBegDate.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.dtpDateRangeEndDate
                Me.dtpDateRangeEndDate.Text = ControlObject.StringValue
            Case SearchCriteriaControlNames.LayCtrlGrpCalculateNetSelectedLocations
                CType(Me.LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First, DevExpress.XtraEditors.ButtonPanel.IBaseButton).Properties.Checked = ControlObject.BooleanValue

        End Select
    End Sub

#End Region

End Class
