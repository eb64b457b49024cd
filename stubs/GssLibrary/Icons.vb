' Stand-in for GssLibrary.Icons (the maker's icon library): the SVG art is missing, so every icon is a blank
' placeholder SvgImage that carries the requested name.
Namespace GssLibrary.Icons

    Public NotInheritable Class GssIcon
        Private Sub New()
        End Sub

        Private Shared ReadOnly _cache As New Dictionary(Of String, DevExpress.Utils.Svg.SvgImage)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>A blank placeholder image named after the icon.</summary>
        Public Shared Function GetSvgImage(name As String) As DevExpress.Utils.Svg.SvgImage
            Dim key = If(name, "")
            SyncLock _cache
                Dim img As DevExpress.Utils.Svg.SvgImage = Nothing
                If Not _cache.TryGetValue(key, img) Then
                    img = New DevExpress.Utils.Svg.SvgImage() With {.Name = key}
                    _cache(key) = img
                End If
                Return img
            End SyncLock
        End Function
    End Class

End Namespace
