' Provides helpers for layout controls and accordion menus, plus decoding and encoding of XML
' character entities in filter strings. The layout functions gather items from a group and its
' nested groups, then order them by on-screen position using the shared comparer. The accordion
' helpers find an element by name with a depth-first search, show or hide separators based on the
' elements that follow them, and move focus to the first menu entry.
Imports DevExpress.XtraBars.Navigation
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Utils

Friend Module M_Extensions
    ''' <summary>
    ''' Any run of doubled apostrophes collapses to a single one, so "a''''b" becomes "a'b", before
    ''' the XML entities are decoded. Because the parameter is ByRef, a variable passed in is
    ''' overwritten with the decoded text as well.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Friend Function XmlRestoreEscapedCharacters(ByRef filterString As String) As String
        While filterString.Contains("''")
            filterString = filterString.Replace("''", "'")
        End While
        filterString = filterString.Replace("&lt;", "<")
        filterString = filterString.Replace("&gt;", ">")
        filterString = filterString.Replace("&quot;", Chr(34))
        filterString = filterString.Replace("&apos;", "'")
        ' "&amp;" is decoded last, so "&amp;lt;" ends as "&lt;" rather than "<".
        filterString = filterString.Replace("&amp;", "&")
        Return filterString
    End Function

    ''' <summary>
    ''' Uses SecurityElement.Escape to replace &lt;, &gt;, ", ' and &amp; with their XML entities.
    ''' Unlike the decoder, it is not declared as an extension.
    ''' </summary>
    Friend Function XmlEscapeCharacters(ByRef filterString As String) As String
        Return System.Security.SecurityElement.Escape(filterString)
    End Function

    ''' <summary>
    ''' Only items whose visibility is Always are kept. A hidden nested group is skipped together
    ''' with all of its contents, and groups themselves are never returned, only their items.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function GetAllVisibleLayoutItems(ByRef parentGroup As LayoutControlGroup) As IEnumerable(Of LayoutControlItem)
        Dim returnList As List(Of LayoutControlItem) = New List(Of LayoutControlItem)
        Dim groupParam As List(Of LayoutControlGroup) = New List(Of LayoutControlGroup)

        For Each item As BaseLayoutItem In parentGroup.Items
            If item.Visibility = LayoutVisibility.Always Then
                If TypeOf item Is LayoutControlGroup Then
                    groupParam.Add(item)
                ElseIf TypeOf item Is LayoutControlItem Then
                    returnList.Add(item)
                End If
            End If
        Next

        For Each group As LayoutControlGroup In groupParam
            returnList.AddRange(GetAllVisibleLayoutItems(group))
        Next

        ' Each recursive call sorts its own list, but this final sort at the top level orders the
        ' merged result across all nesting levels.
        returnList.Sort(New LayoutItemVisualSorter)
        Return returnList
    End Function

    ''' <summary>
    ''' Returns groups as well as plain items, whatever their visibility. Nested groups are
    ''' descended into only when recursive is True.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function GetAllLayoutItems(ByRef parentGroup As LayoutControlGroup, Optional ByVal recursive As Boolean = False) As IEnumerable(Of BaseLayoutItem)
        Dim returnList As List(Of BaseLayoutItem) = New List(Of BaseLayoutItem)
        Dim groupParam As List(Of LayoutControlGroup) = New List(Of LayoutControlGroup)

        For Each item As BaseLayoutItem In parentGroup.Items
            If TypeOf item Is LayoutControlGroup Then
                groupParam.Add(item)
                returnList.Add(item)
            Else
                returnList.Add(item)
            End If
        Next

        If recursive Then
            For Each group As LayoutControlGroup In groupParam
                returnList.AddRange(GetAllLayoutItems(group, recursive))
            Next
        End If

        returnList.Sort(New LayoutItemVisualSorter)
        Return returnList
    End Function

    ''' <summary>
    ''' Orders items top to bottom, then left to right, by their bounds relative to the layout
    ''' control. For example, an item at (200,10) comes before one at (0,50).
    ''' </summary>
    Private Class LayoutItemVisualSorter
        Implements IComparer(Of BaseLayoutItem)
        Function Compare(x As BaseLayoutItem, y As BaseLayoutItem) As Integer Implements IComparer(Of BaseLayoutItem).Compare
            If x.ViewInfo.BoundsRelativeToControl.Y <> y.ViewInfo.BoundsRelativeToControl.Y Then
                Return x.ViewInfo.BoundsRelativeToControl.Y.CompareTo(y.ViewInfo.BoundsRelativeToControl.Y)
            End If
            Return x.ViewInfo.BoundsRelativeToControl.X.CompareTo(y.ViewInfo.BoundsRelativeToControl.X)
        End Function
    End Class

    Friend Function GetAccordionElementByName(ByVal parent As AccordionControl, ByVal elementName As String) As AccordionControlElement
        Return GetElementByName(parent, elementName)
    End Function

    ''' <summary>
    ''' The parameter is typed Object so the same late-bound Name and Elements calls work for the
    ''' control and for its elements. The search is depth-first, the first match wins, and Nothing
    ''' is returned when no name matches.
    ''' </summary>
    Private Function GetElementByName(ByVal parent As Object, ByVal elementName As String) As AccordionControlElement
        If parent.Name = elementName Then
            Return parent
        End If

        For Each element In parent.Elements
            Dim foundElement As AccordionControlElement = GetElementByName(element, elementName)
            If foundElement IsNot Nothing Then
                Return foundElement
            End If
        Next

        Return Nothing
    End Function

    Friend Sub SetAccordionSeparatorVisibility(ByRef accordionControl As AccordionControl)
        Dim separatorElements As New Dictionary(Of AccordionControlSeparator, List(Of AccordionControlElement))
        Dim accordionElements As New List(Of AccordionControlElement)
        Dim aSeparator As AccordionControlSeparator = Nothing

        ' Each separator owns the elements that follow it up to the next separator. Elements
        ' before the first separator belong to no separator, because the list holding them is
        ' replaced when the first separator is found.
        For Each element In accordionControl.GetElements
            ' The separator test comes first so a separator is never gathered as an ordinary
            ' element.
            If TypeOf element Is AccordionControlSeparator Then
                If aSeparator IsNot Nothing Then
                    separatorElements.Add(aSeparator, accordionElements)
                End If
                aSeparator = element
                accordionElements = New List(Of AccordionControlElement)
            ElseIf TypeOf element Is AccordionControlElement Then
                accordionElements.Add(element)
            End If
        Next

        ' The last separator's group is never followed by another separator, so it is added here
        ' after the loop.
        If aSeparator IsNot Nothing Then
            separatorElements.Add(aSeparator, accordionElements)
        End If

        ' A separator is shown only when at least one element in its group is visible. A separator
        ' with an empty group is hidden.
        For Each sepKvp In separatorElements
            Dim shouldShowSeparator As Boolean = False
            For Each element In sepKvp.Value
                If element.Visible Then
                    shouldShowSeparator = True
                    Exit For
                End If
            Next

            sepKvp.Key.Visible = shouldShowSeparator
        Next
    End Sub

    Friend Sub FocusFirstLink(ByRef accordionControl As AccordionControl)
        accordionControl.Focus()
        ' SendKeys delivers the Down key to whatever has focus, so this step depends on the Focus
        ' call above having succeeded.
        SendKeys.Send("{DOWN}")
    End Sub
End Module
