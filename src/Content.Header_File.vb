' Saves, checks and deletes named search modes. A search mode is a snapshot of the header's
' search-criteria controls, and all modes are kept as one XML string in
' My.DbSettings.XMLSearchCriteriaMode. AddSearchCriteria fills the shared _qPropertyChanged queue
' with control keys, then drains it and turns each key into a record through AddObjectControl. It
' wraps those records with a new ID and the given name, appends them to the stored array, and
' writes the whole array back. SearchModeExists and DeleteSearchCriteria deserialize the stored
' XML again on every call, so each one works on the saved state, not on a cached copy.
Imports GssControls
Imports GssLibrary.Controls.Content.ContentBaseTypes
Imports GssLibrary.ProjectTools.AppData
Imports GssLibrary.ProjectTools.ApplicationSettings
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout

Partial Friend Class U_Header
    Inherits GssHeaderBase

#Region "Search Mode"
#Region "Property Changed Support"
#Region "Enqueue Search Mode Controls"
    ''' <summary>
    ''' Pushes the key of each control a saved mode captures. AddSearchCriteria dequeues in FIFO
    ''' order, so this order is the record order inside a saved mode. Any key added here needs a
    ''' matching Case in AddObjectControl, or that record comes back as Nothing. Keys already
    ''' waiting in the queue before this call are drained into the same mode.
    ''' </summary>
    Private Sub EnqueueSearchModeControls()
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.chkAllParts)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.chkAllLocations)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.chkIncludeNonInventoryParts)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtByPartBegPart)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtByPartBegRev)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtByPartBegLoc)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtByPartEndPart)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtByPartEndRev)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtByPartEndLoc)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtByPLBegPL)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtByPLEndPL)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.chkByPLAllPL)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtBySortCodeBegSortCode)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtBySortCodeEndSortCode)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.chkBySortCodeAllSortCodes)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtBegLocation)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtEndLocation)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtAdjustPercentage)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.ddlPartSource)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.chkUseLeadTime)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.chkUseCutoffDate)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.dtpCutoffDate)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.chkCalcRunQty)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.chkRequiredQtyGreaterThanOrderQty)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.chkBreakOutQtyIntoMultipleWO)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.chkUseMaxDetQty)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.txtPriority)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.chkDoNotUserShipSched)
        ' Layout-group keys capture the checked state of the group's header button, not the value
        ' of an editor.
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.LayCtrlGrpBreakOutSORequirement)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.chkDoNotDisplaySO)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.layCtrlGroupUseDateRange)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.dtpDateRangeBegDate)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.dtpDateRangeEndDate)
        _qPropertyChanged.Enqueue(SearchCriteriaControlNames.LayCtrlGrpCalculateNetSelectedLocations)
    End Sub
#End Region
#End Region
    ''' <summary>
    ''' Adds a New Search Criteria to the Database
    ''' </summary>
    Friend Overloads Function AddSearchCriteria(ByVal sModeName As String) As Integer
        Dim ModeSettingSerializeableObject As New SearchModeSerializableObject()
        Dim lModeSerializableObject As New List(Of SearchModeSerializableObject)()
        Dim lSerializableCollection As New List(Of SearchModeSerializableCollection)()
        Dim oSearchModeSerialCollection As SearchModeSerializableCollection
        Dim sXmlString As String
        Dim iSearchModeID As Integer
        Dim osearchModeCollectionArray As SearchModeSerializableCollectionArray = Nothing
        ' A missing or empty stored string leaves the array as Nothing, which drives both the
        ' first-ID branch and the new-array branch further down.
        If Not String.IsNullOrEmpty(My.DbSettings.XMLSearchCriteriaMode) Then
            osearchModeCollectionArray = SearchModeSerializableCollectionArray.GetObjectFromXML(My.DbSettings.XMLSearchCriteriaMode)
        End If
        If osearchModeCollectionArray Is Nothing Then
            ' With nothing stored, the first mode gets ID 1.
            iSearchModeID = 1
        ElseIf osearchModeCollectionArray.Count = 0 Then
            iSearchModeID = 1
        Else
            ' The new ID is the last entry's ID plus one, not the largest ID. With stored IDs 1,
            ' 2, 3, the new ID is 4. If mode 3 is deleted first, the list is 1, 2 and the next
            ' mode gets ID 3 again, so IDs can be reused after the last mode is removed.
            iSearchModeID = osearchModeCollectionArray(osearchModeCollectionArray.Count - 1).SearchModeID + 1
        End If
        'Enqueue
        EnqueueSearchModeControls()
        'Dequeue
        While _qPropertyChanged.Count > 0
            ' ElementAtOrDefault(0) reads the front key without removing it, and the next line
            ' dequeues it. Every enqueued key therefore yields exactly one entry in the list, and
            ' the loop ends with the queue empty.
            lModeSerializableObject.Add(AddObjectControl(_qPropertyChanged.ElementAtOrDefault(0)))
            _qPropertyChanged.Dequeue()
        End While
        ' The name is not compared with existing modes here; SearchModeExists is the separate
        ' check for that.
        oSearchModeSerialCollection = New SearchModeSerializableCollection(lModeSerializableObject, iSearchModeID, sModeName)
        lSerializableCollection.Add(oSearchModeSerialCollection)
        ' With no stored array, a new one is built from the one-element list. Otherwise the mode
        ' is appended at the end, which keeps the newest ID last for the rule used when the ID is
        ' derived.
        If osearchModeCollectionArray Is Nothing Then
            osearchModeCollectionArray = New SearchModeSerializableCollectionArray(lSerializableCollection)
        Else
            osearchModeCollectionArray.Add(oSearchModeSerialCollection)
        End If
        ' The whole array is serialized and stored again, not just the new mode, and it is saved
        ' under the current user's ID.
        sXmlString = osearchModeCollectionArray.GetXMLString()
        My.DbSettings.XMLSearchCriteriaMode = sXmlString
        My.DbSettings.SaveChanges(New SaveSettingArgs() With {.UserID = M_AppData.uApp.UserID})
        ' The returned ID is the one written into the new mode.
        Return iSearchModeID
    End Function
    ''' <summary>
    ''' Checks to see if the Mode Name already Exists
    ''' </summary>
    ''' <returns>Boolean</returns>
    Friend Overloads Function SearchModeExists(ByVal sModeName As String) As Boolean
        ' sModeName must not be Nothing, because Trim is called on it.
        Dim lSerializableCollection As SearchModeSerializableCollectionArray = Nothing
        If Not String.IsNullOrEmpty(My.DbSettings.XMLSearchCriteriaMode) Then
            lSerializableCollection = SearchModeSerializableCollectionArray.GetObjectFromXML(My.DbSettings.XMLSearchCriteriaMode)
        End If
        ' No stored XML, or an empty array, means no name can match.
        If lSerializableCollection Is Nothing Then
            Return False
        ElseIf lSerializableCollection.Count = 0 Then
            Return False
        ElseIf lSerializableCollection.Any(Function(c) c.SearchModeName.Trim.ToUpper = sModeName.Trim.ToUpper) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Deletes a mode name from storage
    ''' </summary>
    ''' <param name="iModeId">ID of mode to be removed</param>
    Friend Overloads Sub DeleteSearchCriteria(ByVal iModeId As Integer)
        Dim lSerializableCollection As SearchModeSerializableCollectionArray = Nothing
        ' When nothing is stored, the call does nothing and saves nothing.
        If Not String.IsNullOrEmpty(My.DbSettings.XMLSearchCriteriaMode) Then
            lSerializableCollection = SearchModeSerializableCollectionArray.GetObjectFromXML(My.DbSettings.XMLSearchCriteriaMode)
            ' -1 marks "not found". iCounter starts at 0 as an Integer default and tracks the
            ' position of the current item.
            Dim iIndex As Integer = -1
            Dim iCounter As Integer
            ' The loop scans in stored order and stops at the first matching ID. If two entries
            ' share an ID, only the first one is removed.
            For Each item As SearchModeSerializableCollection In lSerializableCollection
                If item.SearchModeID = iModeId Then
                    iIndex = iCounter
                    Exit For
                End If
                iCounter += 1
            Next
            ' An ID that is not stored changes and saves nothing.
            If iIndex < 0 Then Exit Sub
            ' Removal is by position, found above. The remaining array is then serialized and
            ' saved in the same way as AddSearchCriteria.
            lSerializableCollection.RemoveAt(iIndex)
            Dim sXmlString As String = lSerializableCollection.GetXMLString
            My.DbSettings.XMLSearchCriteriaMode = sXmlString
            My.DbSettings.SaveChanges(New SaveSettingArgs() With {.UserID = M_AppData.uApp.UserID})
        End If
    End Sub
    ''' <summary>
    ''' Builds one record for a control key. Each record carries the key, a text value, a selected
    ''' index, the capture time and a boolean. Text boxes and date pickers fill the text and pass -1
    ''' and False. Toggles, check boxes and layout groups pass empty text, -1 and their on/checked
    ''' state. The drop-down passes only its SelectedIndex. Every record is stamped with Now when it
    ''' is captured.
    ''' </summary>
    Private Function AddObjectControl(ByVal ControlName As String) As SearchModeSerializableObject
        Dim objSearchModeSerializableObject As SearchModeSerializableObject = New SearchModeSerializableObject()
        Select Case ControlName
            Case SearchCriteriaControlNames.chkAllParts
                ' Toggle switches are read through IsOn, while the plain check boxes further down
                ' use Checked.
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.chkAllParts, "", -1, Now, Me.tglAllParts.IsOn)

            Case SearchCriteriaControlNames.chkAllLocations
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.chkAllLocations, "", -1, Now, Me.tglAllLocations.IsOn)

            Case SearchCriteriaControlNames.chkIncludeNonInventoryParts
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.chkIncludeNonInventoryParts, "", -1, Now, chkIncludeNonInventoryParts.Checked)

            Case SearchCriteriaControlNames.txtByPartBegPart
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtByPartBegPart, txtByPartBegPart.Text, -1, Now, False)

            Case SearchCriteriaControlNames.txtByPartBegRev
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtByPartBegRev, txtByPartBegRev.Text, -1, Now, False)

            Case SearchCriteriaControlNames.txtByPartBegLoc
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtByPartBegLoc, txtByPartBegLoc.Text, -1, Now, False)

            Case SearchCriteriaControlNames.txtByPartEndPart
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtByPartEndPart, txtByPartEndPart.Text, -1, Now, False)

            Case SearchCriteriaControlNames.txtByPartEndRev
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtByPartEndRev, txtByPartEndRev.Text, -1, Now, False)

            Case SearchCriteriaControlNames.txtByPartEndLoc
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtByPartEndLoc, txtByPartEndLoc.Text, -1, Now, False)

            Case SearchCriteriaControlNames.txtByPLBegPL
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtByPLBegPL, txtByPLBegPL.Text, -1, Now, False)

            Case SearchCriteriaControlNames.txtByPLEndPL
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtByPLEndPL, txtByPLEndPL.Text, -1, Now, False)

            Case SearchCriteriaControlNames.chkByPLAllPL
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.chkByPLAllPL, "", -1, Now, Me.tglAllPL.IsOn)

            Case SearchCriteriaControlNames.txtBySortCodeBegSortCode
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtBySortCodeBegSortCode, txtBySortCodeBegSortCode.Text, -1, Now, False)

            Case SearchCriteriaControlNames.txtBySortCodeEndSortCode
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtBySortCodeEndSortCode, txtBySortCodeEndSortCode.Text, -1, Now, False)

            Case SearchCriteriaControlNames.chkBySortCodeAllSortCodes
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.chkBySortCodeAllSortCodes, "", -1, Now, Me.tglAllSortCodes.IsOn)

            Case SearchCriteriaControlNames.txtBegLocation
                ' Location bounds and the adjust percentage are stored as the raw text in the box,
                ' with no parsing or range check.
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtBegLocation, txtBegLocation.Text, -1, Now, False)
            Case SearchCriteriaControlNames.txtEndLocation
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtEndLocation, txtEndLocation.Text, -1, Now, False)
            Case SearchCriteriaControlNames.txtAdjustPercentage
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtAdjustPercentage, txtAdjustPercentage.Text, -1, Now, False)
            Case SearchCriteriaControlNames.ddlPartSource
                ' The part source is stored by position, not by item text. An index of 2 means the
                ' third item, so changing the item order changes what a saved mode selects.
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.ddlPartSource, "", ddlPartSource.SelectedIndex, Now, False)
            Case SearchCriteriaControlNames.chkUseLeadTime
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.chkUseLeadTime, "", -1, Now, chkUseLeadTime.Checked)
            Case SearchCriteriaControlNames.chkUseCutoffDate
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.chkUseCutoffDate, "", -1, Now, chkUseCutoffDate.Checked)
            Case SearchCriteriaControlNames.dtpCutoffDate
                ' Dates are stored as the control's displayed text, so the stored form follows the
                ' picker's display format.
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.dtpCutoffDate, dtpCutoffDate.Text, -1, Now, False)
            Case SearchCriteriaControlNames.chkCalcRunQty
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.chkCalcRunQty, "", -1, Now, chkCalcRunQty.Checked)
            Case SearchCriteriaControlNames.chkRequiredQtyGreaterThanOrderQty
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.chkRequiredQtyGreaterThanOrderQty, "", -1, Now, chkRequiredQtyGreaterThanOrderQty.Checked)
            Case SearchCriteriaControlNames.chkBreakOutQtyIntoMultipleWO
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.chkBreakOutQtyIntoMultipleWO, "", -1, Now, chkBreakOutQtyIntoMultipleWO.Checked)
            Case SearchCriteriaControlNames.chkUseMaxDetQty
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.chkUseMaxDetQty, "", -1, Now, chkUseMaxDetQty.Checked)
            Case SearchCriteriaControlNames.txtPriority
                ' The priority is kept as typed text, with no numeric conversion.
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.txtPriority, txtPriority.Text, -1, Now, False)
            Case SearchCriteriaControlNames.chkDoNotUserShipSched
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.chkDoNotUserShipSched, "", -1, Now, chkDoNotUserShipSched.Checked)
            Case SearchCriteriaControlNames.LayCtrlGrpBreakOutSORequirement
                ' The state comes from the first custom header button of the layout group. First
                ' throws if the group has no header buttons.
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.LayCtrlGrpBreakOutSORequirement, "", -1, Now, LayCtrlGrpBreakOutSORequirement.CustomHeaderButtons.First.Properties.Checked)
            Case SearchCriteriaControlNames.chkDoNotDisplaySO
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.chkDoNotDisplaySO, "", -1, Now, chkDoNotDisplaySO.Checked)
            Case SearchCriteriaControlNames.layCtrlGroupUseDateRange
                ' The date-range group is read the same way as the sales order group, through its
                ' first header button's Checked.
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.layCtrlGroupUseDateRange, "", -1, Now, layCtrlGroupUseDateRange.CustomHeaderButtons.First.Properties.Checked)
            Case SearchCriteriaControlNames.dtpDateRangeBegDate
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.dtpDateRangeBegDate, dtpDateRangeBegDate.Text, -1, Now, False)
            Case SearchCriteriaControlNames.dtpDateRangeEndDate
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.dtpDateRangeEndDate, dtpDateRangeEndDate.Text, -1, Now, False)
            Case SearchCriteriaControlNames.LayCtrlGrpCalculateNetSelectedLocations
                objSearchModeSerializableObject = New SearchModeSerializableObject(SearchCriteriaControlNames.LayCtrlGrpCalculateNetSelectedLocations, "", -1, Now, LayCtrlGrpCalculateNetSelectedLocations.CustomHeaderButtons.First.Properties.Checked)

            ' An unknown key returns Nothing, and AddSearchCriteria adds that Nothing to the
            ' mode's record list as it stands.
            Case Else
                Return Nothing
        End Select
        ' Each matched Case replaces the default instance, so the record returned always comes
        ' from one of the branches above.
        Return objSearchModeSerializableObject
    End Function
#End Region
End Class
