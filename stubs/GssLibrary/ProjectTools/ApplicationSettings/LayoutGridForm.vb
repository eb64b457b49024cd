' Stand-in for GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers Layout, Grid and Form
' (the maker's layout managers): each managed object's layout (SaveLayoutToStream text) is saved
' per user in public.user_settings and restored when the object is registered or management resumes.
Imports System.IO
Imports System.Text

Namespace GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers

    ''' <summary>Late-bound access to the SaveLayoutToStream / RestoreLayoutFromStream pair of a control or view.</summary>
    Friend Module M_LayoutStreams
        Friend Function SaveLayoutText(obj As Object) As String
            If obj Is Nothing Then Return Nothing
            Try
                Using ms As New MemoryStream()
                    obj.SaveLayoutToStream(ms)
                    Return Encoding.UTF8.GetString(ms.ToArray)
                End Using
            Catch ex As Exception
                Logging.M_GssLog.LibDL("Layout could not be saved from " & obj.GetType.Name, Logging.DebugLevelType.Debug, ex)
                Return Nothing
            End Try
        End Function

        Friend Function RestoreLayoutText(obj As Object, text As String) As Boolean
            If obj Is Nothing OrElse String.IsNullOrWhiteSpace(text) Then Return False
            Try
                Using ms As New MemoryStream(Encoding.UTF8.GetBytes(text))
                    obj.RestoreLayoutFromStream(ms)
                End Using
                Return True
            Catch ex As Exception
                Logging.M_GssLog.LibDL("Layout could not be restored to " & obj.GetType.Name, Logging.DebugLevelType.Debug, ex)
                Return False
            End Try
        End Function
    End Module

End Namespace

Namespace GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Layout

    ''' <summary>One layout: the screen size it is meant for, its name, the layout text and flags.</summary>
    Public Class LayoutSettingsDescriptor
        Public Property ScreenSize As Size
        Public Property Name As String
        Public Property LayoutXml As String
        Public Property IsDefault As Boolean
        Public Property IsReadOnly As Boolean

        Public Sub New()
        End Sub

        Public Sub New(screenSize As Size, name As String, layoutXml As String, Optional isDefault As Boolean = True, Optional isReadOnly As Boolean = False)
            Me.ScreenSize = screenSize
            Me.Name = name
            Me.LayoutXml = layoutXml
            Me.IsDefault = isDefault
            Me.IsReadOnly = isReadOnly
        End Sub
    End Class

    Public Class LayoutSettingsArgs
        Public Property LayoutID As String
        Public Property DefaultLayouts As LayoutSettingsDescriptor()
        Public Property PropertiesToSave As String()
    End Class

    Public Class LayoutSettingsManager
        Inherits SettingsManagerBase

        Public Const Category As String = "Layout"

        Public Class LayoutControlEventArgs
            Inherits EventArgs
            Public Sub New(layoutControl As Object, layoutId As String)
                Me.LayoutControl = layoutControl
                Me.LayoutID = layoutId
            End Sub
            Public ReadOnly Property LayoutControl As Object
            Public ReadOnly Property LayoutID As String
        End Class

        Public Class ManagedLayout
            Public Property Control As Object
            Public Property Args As LayoutSettingsArgs
            Public Property Stopped As Boolean
            Public Property SavedLayout As String
        End Class

        Public Event LayoutChanged(sender As Object, e As LayoutControlEventArgs)

        Public Property AllowEndUserChanges As Boolean
        Private ReadOnly _items As New List(Of ManagedLayout)
        Private ReadOnly _stopped As New HashSet(Of Object)

        Public ReadOnly Property ManagedLayouts As List(Of ManagedLayout)
            Get
                Return _items
            End Get
        End Property

        Private Function Find(ctrl As Object) As ManagedLayout
            Return _items.FirstOrDefault(Function(i) i.Control Is ctrl)
        End Function

        ''' <summary>Registers the layout control; its saved layout (if any) is applied now or when management resumes.</summary>
        Public Sub AddManagedObject(layoutControl As Object, args As LayoutSettingsArgs)
            If layoutControl Is Nothing Then Exit Sub
            Dim item = Find(layoutControl)
            If item Is Nothing Then
                item = New ManagedLayout With {.Control = layoutControl}
                _items.Add(item)
            End If
            item.Args = If(args, New LayoutSettingsArgs With {.LayoutID = TryName(layoutControl)})
            item.Stopped = _stopped.Contains(layoutControl)
            item.SavedLayout = ReadValue(UserID, Category, item.Args.LayoutID)
            If Not item.Stopped Then Apply(item)
        End Sub

        Private Shared Function TryName(o As Object) As String
            Try
                Return CStr(o.Name)
            Catch
                Return o.GetType.Name
            End Try
        End Function

        Private Sub Apply(item As ManagedLayout)
            If Not String.IsNullOrWhiteSpace(item.SavedLayout) AndAlso RestoreLayoutText(item.Control, item.SavedLayout) Then
                RaiseEvent LayoutChanged(Me, New LayoutControlEventArgs(item.Control, item.Args.LayoutID))
            End If
        End Sub

        Public Sub StopManagingLayouts(layoutControl As Object)
            If layoutControl Is Nothing Then Exit Sub
            _stopped.Add(layoutControl)
            Dim item = Find(layoutControl)
            If item IsNot Nothing Then item.Stopped = True
        End Sub

        Public Sub ResumeManagingLayouts(layoutControl As Object)
            If layoutControl Is Nothing Then Exit Sub
            _stopped.Remove(layoutControl)
            Dim item = Find(layoutControl)
            If item IsNot Nothing AndAlso item.Stopped Then
                item.Stopped = False
                Apply(item)
            End If
        End Sub

        ''' <summary>Applies a layout text to the control and raises LayoutChanged.</summary>
        Public Sub ApplyLayout(layoutControl As Object, layoutXml As String)
            If RestoreLayoutText(layoutControl, layoutXml) Then
                Dim item = Find(layoutControl)
                RaiseEvent LayoutChanged(Me, New LayoutControlEventArgs(layoutControl, If(item?.Args?.LayoutID, "")))
            End If
        End Sub

        ''' <summary>Puts back the first default layout of every managed control.</summary>
        Public Overrides Sub RestoreDefaults()
            For Each item In _items
                Dim d = item.Args?.DefaultLayouts?.FirstOrDefault
                If d IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(d.LayoutXml) Then ApplyLayout(item.Control, d.LayoutXml)
            Next
        End Sub

        Public Overrides Sub SaveChanges(args As SaveSettingArgs)
            Dim uid = If(args Is Nothing, UserID, args.UserID)
            For Each item In _items
                Dim text = SaveLayoutText(item.Control)
                If text IsNot Nothing AndAlso WriteValue(uid, Category, item.Args.LayoutID, text) Then item.SavedLayout = text
            Next
        End Sub

        Public Overrides Sub LoadSettings(userId As Integer)
            Me.UserID = userId
            For Each item In _items
                item.SavedLayout = ReadValue(userId, Category, item.Args.LayoutID)
                If Not item.Stopped Then Apply(item)
            Next
        End Sub

    End Class

End Namespace

Namespace GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Grid

    Public Class GridSettingsArgs
        Public Property GridID As String
        Public Property ColumnPropertiesToSave As String()
    End Class

    Public Class GridSettingsManager
        Inherits SettingsManagerBase

        Public Const Category As String = "Grid"

        Public Class ManagedGrid
            Public Property View As Object
            Public Property Args As GridSettingsArgs
            Public Property DefaultLayout As String
        End Class

        Private ReadOnly _items As New List(Of ManagedGrid)

        ''' <summary>Registers the grid view (or grid control, whose MainView is used) and applies the user's saved layout.</summary>
        Public Sub AddManagedObject(grid As Object, args As GridSettingsArgs)
            If grid Is Nothing Then Exit Sub
            Dim view = grid
            Try
                If grid.GetType.GetProperty("MainView") IsNot Nothing Then view = grid.MainView
            Catch
            End Try
            Dim item = _items.FirstOrDefault(Function(i) i.View Is view)
            If item Is Nothing Then
                item = New ManagedGrid With {.View = view}
                _items.Add(item)
            End If
            item.Args = If(args, New GridSettingsArgs With {.GridID = view.GetType.Name})
            item.DefaultLayout = SaveLayoutText(view)
            RestoreLayoutText(view, ReadValue(UserID, Category, item.Args.GridID))
        End Sub

        Public Overrides Sub SaveChanges(args As SaveSettingArgs)
            Dim uid = If(args Is Nothing, UserID, args.UserID)
            For Each item In _items
                Dim text = SaveLayoutText(item.View)
                If text IsNot Nothing Then WriteValue(uid, Category, item.Args.GridID, text)
            Next
        End Sub

        Public Overrides Sub LoadSettings(userId As Integer)
            Me.UserID = userId
            For Each item In _items
                RestoreLayoutText(item.View, ReadValue(userId, Category, item.Args.GridID))
            Next
        End Sub

        Public Overrides Sub RestoreDefaults()
            For Each item In _items
                RestoreLayoutText(item.View, item.DefaultLayout)
            Next
        End Sub
    End Class

End Namespace

Namespace GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Form

    ''' <summary>Window bounds manager: src creates and registers it but gives it no form to manage.</summary>
    Public Class FormSettingsManager
        Inherits SettingsManagerBase

        Public Overrides Sub SaveChanges(args As SaveSettingArgs)
        End Sub

        Public Overrides Sub LoadSettings(userId As Integer)
        End Sub
    End Class

End Namespace
