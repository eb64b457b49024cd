' The program's own helpers for the data layer (namespace AutoWOGeneration.DataModel.Helpers).
Imports AutoWOGeneration.Interfaces.SQLProcParamsWOGen

Namespace AutoWOGeneration.DataModel.Helpers

    ''' <summary>
    ''' The selection criteria, read from the positional list U_Header.getWOGenerationScreenArgs builds.
    ''' </summary>
    Public Class WOGenerationCriteria
        Public Property CoCode As String = ""
        Public Property Program As String = ""
        Public Property User As String = ""
        Public Property Mode As RangeMode = RangeMode.None
        Public Property BegLocation As String = ""
        Public Property EndLocation As String = ""
        Public Property AllLocations As Boolean
        Public Property AdjustPercentage As Decimal
        Public Property PartSource As Integer
        Public Property UseLeadTime As Boolean
        Public Property IncludeNonInventoryParts As Boolean
        Public Property UseCutoffDate As Boolean
        Public Property CutoffDate As Date
        Public Property BreakOutSORequirement As Boolean
        Public Property CalculateRunQuantity As Boolean
        Public Property RequiredQtyGreaterThanOrderQty As Boolean
        Public Property DoNotUseShipSchedule As Boolean
        Public Property DoNotDisplaySO As Boolean
        Public Property BreakOutQtyIntoMultipleWO As Boolean
        Public Property UseDateRange As Boolean
        Public Property DateRangeBegin As Date
        Public Property DateRangeEnd As Date
        Public Property UseMaxDetailQty As Boolean
        Public Property Priority As String = "0"
        ''' <summary>Nothing = all parts. Entries BegPart*!*BegRev*!*EndPart*!*EndRev.</summary>
        Public Property PartRanges As List(Of String)
        ''' <summary>Nothing = all sort codes. Entries Beg*!*End.</summary>
        Public Property SortCodeRanges As List(Of String)
        ''' <summary>Nothing = all product lines. Entries Beg*!*End.</summary>
        Public Property ProductLineRanges As List(Of String)
        Public Property CalculateNetUsingSelectedLocations As Boolean
        Public Property SelectedLocations As List(Of String)

        Public Const Separator As String = "*!*"

        ''' <summary>
        ''' Reads the list. When the range mode is missing (no range group was visible) the list is one
        ''' shorter; Mode is then None and no range filter applies.
        ''' </summary>
        Public Shared Function FromArgs(args As IList(Of Object)) As WOGenerationCriteria
            ' The list must have 28 items (no range mode) or 29; anything shorter, or Nothing,
            ' throws.
            If args Is Nothing OrElse args.Count < WOGenArgs.Count - 1 Then
                Throw New ArgumentException("GetAutomatedWOInfo: the argument list is incomplete.")
            End If
            Dim a As New List(Of Object)(args)
            ' Inserting Nothing at position 3 moves the later items into their enum positions.
            ' With 28 items, the item at index 3 (BegLocation) moves to index 4.
            If a.Count = WOGenArgs.Count - 1 Then a.Insert(WOGenArgs.RangeMode, Nothing)

            Dim c As New WOGenerationCriteria
            c.CoCode = Str(a(WOGenArgs.CoCode))
            c.Program = Str(a(WOGenArgs.Program))
            c.User = Str(a(WOGenArgs.User))
            ' A missing value gives None. Any other value is converted with CInt and cast, even if
            ' no enum member has that number.
            c.Mode = If(a(WOGenArgs.RangeMode) Is Nothing, RangeMode.None, CType(CInt(a(WOGenArgs.RangeMode)), RangeMode))
            c.BegLocation = Str(a(WOGenArgs.BegLocation)).Trim()
            c.EndLocation = Str(a(WOGenArgs.EndLocation)).Trim()
            c.AllLocations = Bool(a(WOGenArgs.AllLocations))
            c.AdjustPercentage = Num(a(WOGenArgs.AdjustPercentage))
            ' Num accepts 2, 2.0 or "2". CInt rounds half to even, so 2.5 gives 2.
            c.PartSource = CInt(Num(a(WOGenArgs.PartSource)))
            c.UseLeadTime = Bool(a(WOGenArgs.UseLeadTime))
            c.IncludeNonInventoryParts = Bool(a(WOGenArgs.IncludeNonInventoryParts))
            c.UseCutoffDate = Bool(a(WOGenArgs.UseCutoffDate))
            c.CutoffDate = Dt(a(WOGenArgs.CutoffDate))
            c.BreakOutSORequirement = Bool(a(WOGenArgs.BreakOutSORequirement))
            c.CalculateRunQuantity = Bool(a(WOGenArgs.CalculateRunQuantity))
            c.RequiredQtyGreaterThanOrderQty = Bool(a(WOGenArgs.RequiredQtyGreaterThanOrderQty))
            c.DoNotUseShipSchedule = Bool(a(WOGenArgs.DoNotUseShipSchedule))
            c.DoNotDisplaySO = Bool(a(WOGenArgs.DoNotDisplaySO))
            c.BreakOutQtyIntoMultipleWO = Bool(a(WOGenArgs.BreakOutQtyIntoMultipleWO))
            c.UseDateRange = Bool(a(WOGenArgs.UseDateRange))
            c.DateRangeBegin = Dt(a(WOGenArgs.DateRangeBegin))
            c.DateRangeEnd = Dt(a(WOGenArgs.DateRangeEnd))
            c.UseMaxDetailQty = Bool(a(WOGenArgs.UseMaxDetailQty))
            c.Priority = Str(a(WOGenArgs.Priority)).Trim()
            ' A blank priority becomes "0".
            If c.Priority = "" Then c.Priority = "0"
            ' StrList keeps Nothing distinct from a list. Even so, an empty list, or one holding
            ' only Nothing entries, passes every code in the range tests, just as Nothing does.
            c.PartRanges = StrList(a(WOGenArgs.PartRanges))
            c.SortCodeRanges = StrList(a(WOGenArgs.SortCodeRanges))
            c.ProductLineRanges = StrList(a(WOGenArgs.ProductLineRanges))
            c.CalculateNetUsingSelectedLocations = Bool(a(WOGenArgs.CalculateNetUsingSelectedLocations))
            c.SelectedLocations = StrList(a(WOGenArgs.SelectedLocations))
            Return c
        End Function

        ''' <summary>The range list of the active mode (Nothing = no filter).</summary>
        Public Function ActiveRanges() As List(Of String)
            ' Mode None, or any value outside the three modes, returns Nothing, so no range filter
            ' applies.
            Select Case Mode
                Case RangeMode.Part : Return PartRanges
                Case RangeMode.ProductLine : Return ProductLineRanges
                Case RangeMode.SortCode : Return SortCodeRanges
                Case Else : Return Nothing
            End Select
        End Function

        ''' <summary>True when the code lies in one of the Beg*!*End ranges (inclusive, text order; blank = no bound).</summary>
        Public Shared Function InCodeRanges(code As String, ranges As List(Of String)) As Boolean
            If ranges Is Nothing Then Return True
            ' any records whether at least one non-Nothing entry was seen. If none was, every code
            ' passes.
            Dim any As Boolean = False
            For Each r In ranges
                If r Is Nothing Then Continue For
                any = True
                ' An entry without the separator gives a single part, so its end is "" and open.
                ' The entry "B" accepts everything from "B" upward.
                Dim p = Split(r)
                Dim beg As String = If(p.Length > 0, p(0), "")
                Dim [end] As String = If(p.Length > 1, p(1), "")
                If InRange(code, beg, [end]) Then Return True
            Next
            Return Not any
        End Function

        ''' <summary>True when part/revision lies in one of the BegPart*!*BegRev*!*EndPart*!*EndRev ranges.</summary>
        Public Shared Function InPartRanges(part As String, rev As String, ranges As List(Of String)) As Boolean
            If ranges Is Nothing Then Return True
            Dim any As Boolean = False
            part = If(part, "").Trim() : rev = If(rev, "").Trim()
            For Each r In ranges
                If r Is Nothing Then Continue For
                any = True
                Dim p = Split(r)
                Dim bp As String = If(p.Length > 0, p(0), ""), br As String = If(p.Length > 1, p(1), "")
                Dim ep As String = If(p.Length > 2, p(2), ""), er As String = If(p.Length > 3, p(3), "")
                ' The comparisons are ordinal, so they are case-sensitive. Example: for range
                ' "A100*!*B*!*A200*!*", part A100 with rev "A" fails the low bound because "A" <
                ' "B". Part A150 passes with any revision because it lies strictly between the
                ' bounds.
                Dim lowOk As Boolean = bp = "" OrElse String.CompareOrdinal(part, bp) > 0 OrElse
                    (part = bp AndAlso (br = "" OrElse String.CompareOrdinal(rev, br) >= 0))
                Dim highOk As Boolean = ep = "" OrElse String.CompareOrdinal(part, ep) < 0 OrElse
                    (part = ep AndAlso (er = "" OrElse String.CompareOrdinal(rev, er) <= 0))
                If lowOk AndAlso highOk Then Return True
            Next
            Return Not any
        End Function

        ''' <summary>Inclusive text-order test; a blank bound is no bound.</summary>
        Public Shared Function InRange(value As String, beg As String, [end] As String) As Boolean
            ' Values and bounds are trimmed, then compared ordinally, so "10" sorts before "9".
            value = If(value, "").Trim() : beg = If(beg, "").Trim() : [end] = If([end], "").Trim()
            If beg <> "" AndAlso String.CompareOrdinal(value, beg) < 0 Then Return False
            If [end] <> "" AndAlso String.CompareOrdinal(value, [end]) > 0 Then Return False
            Return True
        End Function

        Private Shared Function Split(entry As String) As String()
            ' Splits on the exact "*!*" text, keeps empty pieces so positions hold, and trims each
            ' piece.
            Return entry.Split(New String() {Separator}, StringSplitOptions.None).Select(Function(s) s.Trim()).ToArray()
        End Function

        Private Shared Function Str(o As Object) As String
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return ""
            Return o.ToString()
        End Function

        Private Shared Function Bool(o As Object) As Boolean
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return False
            ' Accepts a Boolean, "True" or "false" text, or numeric text, where nonzero is True.
            ' "1" gives True, while "0" and "yes" give False.
            If TypeOf o Is Boolean Then Return CBool(o)
            Dim b As Boolean
            If Boolean.TryParse(o.ToString(), b) Then Return b
            Dim d As Decimal
            If Decimal.TryParse(o.ToString(), d) Then Return d <> 0
            Return False
        End Function

        ''' <summary>Number from a value or text such as "100", "100.00%", "1,000"; blank = 0.</summary>
        Public Shared Function Num(o As Object) As Decimal
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return 0
            If TypeOf o Is Decimal OrElse TypeOf o Is Integer OrElse TypeOf o Is Double OrElse TypeOf o Is Long OrElse TypeOf o Is Single Then Return CDec(o)
            ' Drops "%" and commas before parsing: "1,000" gives 1000 and "100.00%" gives 100, but
            ' "1,5" reads as 15.
            Dim s As String = o.ToString().Replace("%", "").Replace(",", "").Trim()
            Dim d As Decimal
            ' NumberStyles.Any with invariant culture also allows signs, parentheses and currency
            ' symbols. Text that still fails to parse gives 0.
            If Decimal.TryParse(s, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, d) Then Return d
            Return 0
        End Function

        Private Shared Function Dt(o As Object) As Date
            ' Missing or unparseable input gives Date.MinValue. Text is parsed with the current
            ' culture.
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return Date.MinValue
            If TypeOf o Is Date Then Return CDate(o)
            Dim d As Date
            If Date.TryParse(o.ToString(), d) Then Return d
            Return Date.MinValue
        End Function

        Private Shared Function StrList(o As Object) As List(Of String)
            If o Is Nothing Then Return Nothing
            Dim l As New List(Of String)
            ' Each element becomes its ToString text, and Nothing elements stay Nothing, which the
            ' range tests skip.
            For Each x In DirectCast(o, IEnumerable)
                l.Add(If(x Is Nothing, Nothing, x.ToString()))
            Next
            Return l
        End Function
    End Class

End Namespace
