' Stand-in for GssLibrary.ProjectTools.GssDataHelpers.PartsHelper (the maker's part/revision text helper).
' Part numbers hold up to 30 characters, revisions 6 and locations 3 (stubs/GSSEO/schema.sql). In long-part mode
' (UseLongPart, off unless a caller sets it) a displayed part longer than 15 characters is stored as 15 in the part and the rest in the rev.
Namespace GssLibrary.ProjectTools.GssDataHelpers

    Public Class PartsHelper
        Private Const LongPartSplit As Integer = 15

        ''' <summary>Turns long-part mode off (lockObject, the object serializing part loading, is accepted).</summary>
        Public Shared Sub Initialize(Optional lockObject As Object = Nothing)
            UseLongPart = False
        End Sub

        Public Shared Property UseLongPart As Boolean

        Private Shared Function S(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            Return v.ToString.Trim
        End Function

        ''' <summary>The stored part number for what the user sees.</summary>
        Public Shared Function GetSystemPart(displayPart As Object, displayRev As Object) As String
            Dim p = S(displayPart)
            If UseLongPart AndAlso p.Length > LongPartSplit Then Return p.Substring(0, LongPartSplit)
            Return p
        End Function

        ''' <summary>The stored revision for what the user sees.</summary>
        Public Shared Function GetSystemRev(displayPart As Object, displayRev As Object) As String
            Dim p = S(displayPart)
            If UseLongPart AndAlso p.Length > LongPartSplit Then Return p.Substring(LongPartSplit)
            Return S(displayRev)
        End Function

        ''' <summary>The part number shown for a stored part and revision.</summary>
        Public Shared Function GetDisplayPart(systemPart As Object, systemRev As Object) As String
            Dim p = S(systemPart)
            If UseLongPart AndAlso p.Length >= LongPartSplit Then Return p & S(systemRev)
            Return p
        End Function

        ''' <summary>The revision shown for a stored part and revision.</summary>
        Public Shared Function GetDisplayRev(systemPart As Object, systemRev As Object) As String
            If UseLongPart AndAlso S(systemPart).Length >= LongPartSplit Then Return ""
            Return S(systemRev)
        End Function

        ''' <summary>Part, revision and location padded to their full widths (30, 6, 3), for ordinal range comparison.</summary>
        Public Shared Function GetFullySpacedPartRevLoc(part As Object, rev As Object, loc As Object) As String
            Dim sp = GetSystemPart(part, rev), sr = GetSystemRev(part, rev)
            Return sp.PadRight(30) & sr.PadRight(6) & S(loc).PadRight(3)
        End Function
    End Class

End Namespace
