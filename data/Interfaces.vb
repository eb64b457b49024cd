' The program's own interfaces and shared definitions (data layer, namespace AutoWOGeneration.Interfaces.*).
Namespace AutoWOGeneration.Interfaces.DataModel

    ''' <summary>
    ''' The company options the screens read (one row per company).
    ''' </summary>
    Public Interface iGssCompanyOptions
        ReadOnly Property UseRev As Boolean
        ReadOnly Property UseMultipleLocations As Boolean
        ReadOnly Property MultiPartOption As Boolean
        ReadOnly Property DefaultSchedulingPriorityNumber As Integer
        ReadOnly Property StandardDayLengthHours As Integer
        ReadOnly Property WorkOrderNumbering As Integer
    End Interface

End Namespace

Namespace AutoWOGeneration.Interfaces.DataModel.Shared

    ''' <summary>
    ''' Result codes of ScheduleSelectedWO, MultiPartsWorkOrders and PrintWorkOrders, as the UI reads them.
    ''' </summary>
    Public Enum WOResultCode As Integer
        Done = 0
        NoLines = 1
        NothingSelected = 2
        NothingCreated = 3
        InvalidParameters = 35
        Failed = 99
    End Enum

End Namespace

Namespace AutoWOGeneration.Interfaces.SQLProcParamsWOGen

    ''' <summary>
    ''' Positions in the list U_Header.getWOGenerationScreenArgs builds for GetAutomatedWOInfo.
    ''' </summary>
    Public Enum WOGenArgs As Integer
        CoCode = 0
        Program = 1
        User = 2
        RangeMode = 3
        BegLocation = 4
        EndLocation = 5
        AllLocations = 6
        AdjustPercentage = 7
        PartSource = 8
        UseLeadTime = 9
        IncludeNonInventoryParts = 10
        UseCutoffDate = 11
        CutoffDate = 12
        BreakOutSORequirement = 13
        CalculateRunQuantity = 14
        RequiredQtyGreaterThanOrderQty = 15
        DoNotUseShipSchedule = 16
        DoNotDisplaySO = 17
        BreakOutQtyIntoMultipleWO = 18
        UseDateRange = 19
        DateRangeBegin = 20
        DateRangeEnd = 21
        UseMaxDetailQty = 22
        Priority = 23
        PartRanges = 24
        SortCodeRanges = 25
        ProductLineRanges = 26
        CalculateNetUsingSelectedLocations = 27
        SelectedLocations = 28
        Count = 29
    End Enum

    ''' <summary>Range mode values (args position RangeMode).</summary>
    Public Enum RangeMode As Integer
        None = -1
        Part = 0
        ProductLine = 1
        SortCode = 2
    End Enum

End Namespace
