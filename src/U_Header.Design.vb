' Supplies, for the U_Header header control built on GssLibrary's GssHeaderBase, a fixed catalogue
' of control names and a way to list them all. Each name is stored once in a private shared field
' and exposed through a read-only Friend shared property that returns that field, so every caller
' reads the same spelling. GetAllNames finds those properties by reflection instead of keeping a
' second hand-written list, so adding a field and property pair is enough for the new name to
' appear. The partial class also declares a delegate type with the usual sender and EventArgs
' parameters.
Partial Class U_Header
    Inherits GssLibrary.Controls.Content.ContentBaseTypes.GssHeaderBase

#Region " ControlNames "
    ''' <summary>
    ''' Every member is Shared, so nothing creates an instance. Being Friend, the class and its
    ''' names can be reached only from inside this assembly.
    ''' </summary>
    Friend Class SearchCriteriaControlNames

        ''' <summary>
        ''' The field is not ReadOnly, but only code inside this class can assign it, because the
        ''' property below has no setter. Here the stored text is the same as the property name.
        ''' </summary>
        Private Shared _chkAllParts As String = "chkAllParts"
        Friend Shared ReadOnly Property chkAllParts() As String
            Get
                Return _chkAllParts
            End Get
        End Property

        Private Shared _chkAllLocations As String = "chkAllLocations"
        Friend Shared ReadOnly Property chkAllLocations() As String
            Get
                Return _chkAllLocations
            End Get
        End Property

        Private Shared _chkIncludeNonInventoryParts As String = "chkIncludeNonInventoryParts"
        Friend Shared ReadOnly Property chkIncludeNonInventoryParts() As String
            Get
                Return _chkIncludeNonInventoryParts
            End Get
        End Property

        ''' <summary>
        ''' The txtByPart names come as a Beg group and an End group of Part, Rev and Loc, so code
        ''' that pairs them can match on the shared suffix.
        ''' </summary>
        Private Shared _txtByPartBegPart As String = "txtByPartBegPart"
        Friend Shared ReadOnly Property txtByPartBegPart() As String
            Get
                Return _txtByPartBegPart
            End Get
        End Property

        Private Shared _txtByPartBegRev As String = "txtByPartBegRev"
        Friend Shared ReadOnly Property txtByPartBegRev() As String
            Get
                Return _txtByPartBegRev
            End Get
        End Property

        Private Shared _txtByPartBegLoc As String = "txtByPartBegLoc"
        Friend Shared ReadOnly Property txtByPartBegLoc() As String
            Get
                Return _txtByPartBegLoc
            End Get
        End Property

        Private Shared _txtByPartEndPart As String = "txtByPartEndPart"
        Friend Shared ReadOnly Property txtByPartEndPart() As String
            Get
                Return _txtByPartEndPart
            End Get
        End Property

        Private Shared _txtByPartEndRev As String = "txtByPartEndRev"
        Friend Shared ReadOnly Property txtByPartEndRev() As String
            Get
                Return _txtByPartEndRev
            End Get
        End Property

        Private Shared _txtByPartEndLoc As String = "txtByPartEndLoc"
        Friend Shared ReadOnly Property txtByPartEndLoc() As String
            Get
                Return _txtByPartEndLoc
            End Get
        End Property

        ''' <summary>
        ''' The two PL text names and the chkByPLAllPL name below are spelled separately, so
        ''' renaming one leaves the others unchanged.
        ''' </summary>
        Private Shared _txtByPLBegPL As String = "txtByPLBegPL"
        Friend Shared ReadOnly Property txtByPLBegPL() As String
            Get
                Return _txtByPLBegPL
            End Get
        End Property

        Private Shared _txtByPLEndPL As String = "txtByPLEndPL"
        Friend Shared ReadOnly Property txtByPLEndPL() As String
            Get
                Return _txtByPLEndPL
            End Get
        End Property

        Private Shared _chkByPLAllPL As String = "chkByPLAllPL"
        Friend Shared ReadOnly Property chkByPLAllPL() As String
            Get
                Return _chkByPLAllPL
            End Get
        End Property

        ''' <summary>
        ''' The SortCode names follow the same Beg, End and All layout as the PL names above.
        ''' </summary>
        Private Shared _txtBySortCodeBegSortCode As String = "txtBySortCodeBegSortCode"
        Friend Shared ReadOnly Property txtBySortCodeBegSortCode() As String
            Get
                Return _txtBySortCodeBegSortCode
            End Get
        End Property

        Private Shared _txtBySortCodeEndSortCode As String = "txtBySortCodeEndSortCode"
        Friend Shared ReadOnly Property txtBySortCodeEndSortCode() As String
            Get
                Return _txtBySortCodeEndSortCode
            End Get
        End Property

        Private Shared _chkBySortCodeAllSortCodes As String = "chkBySortCodeAllSortCodes"
        Friend Shared ReadOnly Property chkBySortCodeAllSortCodes() As String
            Get
                Return _chkBySortCodeAllSortCodes
            End Get
        End Property

        ''' <summary>
        ''' These location names are separate strings from txtByPartBegLoc and txtByPartEndLoc, so a
        ''' lookup by one never returns the other.
        ''' </summary>
        Private Shared _txtBegLocation As String = "txtBegLocation"
        Friend Shared ReadOnly Property txtBegLocation() As String
            Get
                Return _txtBegLocation
            End Get
        End Property

        Private Shared _txtEndLocation As String = "txtEndLocation"
        Friend Shared ReadOnly Property txtEndLocation() As String
            Get
                Return _txtEndLocation
            End Get
        End Property

        Private Shared _txtAdjustPercentage As String = "txtAdjustPercentage"
        Friend Shared ReadOnly Property txtAdjustPercentage() As String
            Get
                Return _txtAdjustPercentage
            End Get
        End Property

        ''' <summary>
        ''' The ddl prefix is kept as it stands, and GetAllNames ignores prefixes, so this name is
        ''' collected the same way as the others.
        ''' </summary>
        Private Shared _ddlPartSource As String = "ddlPartSource"
        Friend Shared ReadOnly Property ddlPartSource() As String
            Get
                Return _ddlPartSource
            End Get
        End Property

        Private Shared _chkUseLeadTime As String = "chkUseLeadTime"
        Friend Shared ReadOnly Property chkUseLeadTime() As String
            Get
                Return _chkUseLeadTime
            End Get
        End Property

        Private Shared _chkUseCutoffDate As String = "chkUseCutoffDate"
        Friend Shared ReadOnly Property chkUseCutoffDate() As String
            Get
                Return _chkUseCutoffDate
            End Get
        End Property

        ''' <summary>
        ''' dtpCutoffDate sits directly after chkUseCutoffDate, but nothing in this class links the
        ''' two names. Any connection between them must be made by the code that reads them.
        ''' </summary>
        Private Shared _dtpCutoffDate As String = "dtpCutoffDate"
        Friend Shared ReadOnly Property dtpCutoffDate() As String
            Get
                Return _dtpCutoffDate
            End Get
        End Property

        Private Shared _chkCalcRunQty As String = "chkCalcRunQty"
        Friend Shared ReadOnly Property chkCalcRunQty() As String
            Get
                Return _chkCalcRunQty
            End Get
        End Property

        Private Shared _chkRequiredQtyGreaterThanOrderQty As String = "chkRequiredQtyGreaterThanOrderQty"
        Friend Shared ReadOnly Property chkRequiredQtyGreaterThanOrderQty() As String
            Get
                Return _chkRequiredQtyGreaterThanOrderQty
            End Get
        End Property

        Private Shared _chkBreakOutQtyIntoMultipleWO As String = "chkBreakOutQtyIntoMultipleWO"
        Friend Shared ReadOnly Property chkBreakOutQtyIntoMultipleWO() As String
            Get
                Return _chkBreakOutQtyIntoMultipleWO
            End Get
        End Property

        Private Shared _chkUseMaxDetQty As String = "chkUseMaxDetQty"
        Friend Shared ReadOnly Property chkUseMaxDetQty() As String
            Get
                Return _chkUseMaxDetQty
            End Get
        End Property

        Private Shared _txtPriority As String = "txtPriority"
        Friend Shared ReadOnly Property txtPriority() As String
            Get
                Return _txtPriority
            End Get
        End Property

        Private Shared _chkDoNotUserShipSched As String = "chkDoNotUserShipSched"
        Friend Shared ReadOnly Property chkDoNotUserShipSched() As String
            Get
                Return _chkDoNotUserShipSched
            End Get
        End Property

        ''' <summary>
        ''' Names that begin with LayCtrl or layCtrl are listed with the rest, so the result of
        ''' GetAllNames mixes these with the other names and does not separate them by kind.
        ''' </summary>
        Private Shared _LayCtrlGrpBreakOutSORequirement As String = "LayCtrlGrpBreakOutSORequirement"
        Friend Shared ReadOnly Property LayCtrlGrpBreakOutSORequirement() As String
            Get
                Return _LayCtrlGrpBreakOutSORequirement
            End Get
        End Property

        Private Shared _chkDoNotDisplaySO As String = "chkDoNotDisplaySO"
        Friend Shared ReadOnly Property chkDoNotDisplaySO() As String
            Get
                Return _chkDoNotDisplaySO
            End Get
        End Property

        ''' <summary>
        ''' The casing differs from LayCtrlGrpBreakOutSORequirement above. Any comparison against
        ''' these names should use the value returned here instead of retyping it.
        ''' </summary>
        Private Shared _layCtrlGroupUseDateRange As String = "layCtrlGroupUseDateRange"
        Friend Shared ReadOnly Property layCtrlGroupUseDateRange() As String
            Get
                Return _layCtrlGroupUseDateRange
            End Get
        End Property

        Private Shared _dtpDateRangeBegDate As String = "dtpDateRangeBegDate"
        Friend Shared ReadOnly Property dtpDateRangeBegDate() As String
            Get
                Return _dtpDateRangeBegDate
            End Get
        End Property

        Private Shared _dtpDateRangeEndDate As String = "dtpDateRangeEndDate "
        Friend Shared ReadOnly Property dtpDateRangeEndDate() As String
            Get
                Return _dtpDateRangeEndDate
            End Get
        End Property

        ''' <summary>
        ''' Last name in the catalogue. A new name must follow the same pattern, a shared field plus
        ''' a Friend Shared ReadOnly String property, or GetAllNames will not pick it up.
        ''' </summary>
        Private Shared _LayCtrlGrpCalculateNetSelectedLocations As String = "LayCtrlGrpCalculateNetSelectedLocations "
        Friend Shared ReadOnly Property LayCtrlGrpCalculateNetSelectedLocations() As String
            Get
                Return _LayCtrlGrpCalculateNetSelectedLocations
            End Get
        End Property

        ''' <summary>
        ''' Public on a Friend class, so in practice it can be called only from within the assembly.
        ''' </summary>
        Public Shared Function GetAllNames() As List(Of String)
            Dim result As New List(Of String)

            ' Friend properties show up to reflection as non-public, so Static Or NonPublic finds
            ' them. A property declared Public would be skipped because the Public flag is not
            ' passed. The private fields are fields, not properties, so they are not collected a
            ' second time. GetProperties does not promise any order, so callers should not rely on
            ' the list's order.
            Dim propertyNames As Reflection.PropertyInfo() = GetType(SearchCriteriaControlNames).GetProperties(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
            For Each propertyName As Reflection.PropertyInfo In propertyNames
                ' Shared properties need no instance, so Nothing is passed as the target and the
                ' getter simply returns its field.
                Dim value As Object = propertyName.GetValue(Nothing)

                ' Values that are not strings are skipped. A property whose field held Nothing
                ' would also fail this test and be left out.
                If TypeOf (value) Is String Then
                    result.Add(CStr(value))
                End If
            Next

            ' A new list is built on every call, so a caller can change it without touching the
            ' stored names. With the 34 properties above, each holding a string, the list has 34
            ' entries.
            Return result
        End Function

    End Class
#End Region

    ''' <summary>
    ''' Nested in U_Header, so outside code names it as U_Header.SetSplitterPositionEventHandler.
    ''' Its sender and EventArgs parameters follow the common event-handler shape.
    ''' </summary>
    Public Delegate Sub SetSplitterPositionEventHandler(sender As Object, e As EventArgs)

End Class
