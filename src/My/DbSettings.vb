' Exposes database-backed settings through My.DbSettings, a single shared DbSettings instance that
' routes each typed property to one of two descriptor objects: one for settings shared across
' machines and one for settings specific to this machine. Both descriptors are registered under
' the name "Settings" with a DbSettingsManager, which is itself added to
' Form1.ApplicationsSettings. When the manager loads a stored item, GetConfiguration picks the
' descriptor type by whether the item has a machine name, and falls back to a fresh default object
' when nothing was saved yet. Changes are written by SaveChanges, either on demand or on
' application exit when SaveMySettingsOnExit is True. The search-mode classes at the end convert
' their contents to and from XML strings with XmlSerializer.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports GssLibrary.ProjectTools
Imports GssLibrary.ProjectTools.AppData
Imports GssLibrary.ProjectTools.ApplicationSettings

Namespace My
    ''' <summary>
    ''' Reading My.DbSettings goes through DbSettings.Default, so the first read also attaches the
    ''' exit-save handler.
    ''' </summary>
    Friend Module MyDbSettingsProperty
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.DbSettings")> _
        Friend ReadOnly Property DbSettings() As Global.AutoWOGeneration.UI.DbSettings
            Get
                Return Global.AutoWOGeneration.UI.DbSettings.Default
            End Get
        End Property
    End Module
End Namespace

Namespace My
    ''' <summary>
    ''' My.Settings returns the ordinary Settings.Default object, which is separate from the
    ''' database-backed settings below.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.AutoWOGeneration.UI.Settings
            Get
                Return Global.AutoWOGeneration.UI.Settings.Default
            End Get
        End Property
    End Module
End Namespace

''' <summary>
''' Wraps the manager and its two descriptor collections behind typed properties. Every instance
''' built with New runs Initialize, so each one registers its own manager with
''' Form1.ApplicationsSettings.
''' </summary>
Friend NotInheritable Class DbSettings
    ''' <summary>
    ''' Created by the shared initializer when the type is first used, which runs Initialize at that
    ''' moment. Form1.ApplicationsSettings must therefore be usable before anything touches
    ''' DbSettings.
    ''' </summary>
    Private Shared defaultInstance As DbSettings = New DbSettings

    ''' <summary>
    ''' Set once the ApplicationExit handler is attached; the lock object guards the
    ''' check-then-attach step in Default.
    ''' </summary>
    Private Shared addedHandler As Boolean
    Private Shared addedHandlerLockObject As New Object

    ''' <summary>
    ''' False by default, so AutoSaveSettings does nothing on exit unless a caller turns this on.
    ''' </summary>
    Private Shared _SaveMySettingsOnExit As Boolean = False
    Private _mySettings As DbSettingsManager
#Region "ReadOnly properties"
    ''' <summary>
    ''' Holds the cross-machine descriptor; the properties cast its CurrentSetting to
    ''' DbSettingsCrossMachine.
    ''' </summary>
    Private _myCrossMachineSettings As ApplicationSettings.DefaultManagers.DbSettings.DbSettingsDescriptorCollection
    ''' <summary>
    ''' Holds the machine-specific descriptor; the properties cast its CurrentSetting to
    ''' DbSettingsSpecificMachine.
    ''' </summary>
    Private _mySpecificMachineSettings As ApplicationSettings.DefaultManagers.DbSettings.DbSettingsDescriptorCollection
#End Region

    ''' <summary>
    ''' Handler for Application.ApplicationExit. It saves under the current user's ID taken from
    ''' M_AppData.uApp. Because the method is Shared, it reaches the instance through My.DbSettings.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If SaveMySettingsOnExit Then
            My.DbSettings.SaveChanges(New SaveSettingArgs() With {.UserID = M_AppData.uApp.UserID})
        End If
    End Sub

    Public Shared Property SaveMySettingsOnExit() As Boolean
        Get
            Return _SaveMySettingsOnExit
        End Get
        Set(ByVal value As Boolean)
            _SaveMySettingsOnExit = value
        End Set
    End Property
    ''' <summary>
    ''' The flag is tested twice. The outer test skips the lock after the first read. The inner
    ''' test, made under the lock, stops two threads that both saw False from attaching the handler
    ''' twice, which would make the exit save run twice.
    ''' </summary>
    Public Shared ReadOnly Property [Default]() As DbSettings
        Get

            If Not addedHandler Then
                SyncLock addedHandlerLockObject
                    If Not addedHandler Then
                        AddHandler Global.System.Windows.Forms.Application.ApplicationExit, AddressOf AutoSaveSettings
                        addedHandler = True
                    End If
                End SyncLock
            End If
            Return defaultInstance
        End Get
    End Property

    Public Sub New()

        Initialize()

    End Sub

    ''' <summary>
    ''' The Nothing check makes a second call on the same instance do nothing, so the manager is
    ''' registered only once per instance.
    ''' </summary>
    Private Sub Initialize()
        If _mySettings Is Nothing Then
            _mySettings = New DbSettingsManager()
            ' The manager is added to the application settings before any objects are given to it.
            Form1.ApplicationsSettings.AddManager(_mySettings, ApplicationSettingTypes.DB)
            'And objects
            Dim crosssettings = New DbSettingsCrossMachine With {.IsMachineSpecific = False}
            ' Both descriptors share the SettingsName "Settings". Each one is read back with
            ' GetSettings using that name plus a Boolean that matches the IsMachineSpecific value
            ' it was added with.
            _mySettings.AddManagedObject(crosssettings, New ApplicationSettings.DefaultManagers.DbSettings.DbSettingsArgs With {.SettingsName = "Settings"})
            _myCrossMachineSettings = _mySettings.GetSettings("Settings", False)

            Dim specificsettings = New DbSettingsSpecificMachine With {.IsMachineSpecific = True}
            _mySettings.AddManagedObject(specificsettings, New ApplicationSettings.DefaultManagers.DbSettings.DbSettingsArgs With {.SettingsName = "Settings"})
            _mySpecificMachineSettings = _mySettings.GetSettings("Settings", True)
        End If
    End Sub


    ''' <summary>
    ''' Hands the save to the manager; args carry the user ID that the stored rows are saved under.
    ''' </summary>
    Public Sub SaveChanges(args As SaveSettingArgs)
        _mySettings.SaveChanges(args)
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Each property casts CurrentSetting to the descriptor type that declares it. DockCollapsed,
    ''' GridOrientation and ViewPage use the machine-specific collection; the rest use the
    ''' cross-machine one. A new property read from the wrong collection would fail its DirectCast
    ''' with InvalidCastException.
    ''' </summary>
    Public Property PreferredLookupMode As Integer
        Get
            Return DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).PreferredLookupMode
        End Get
        Set(value As Integer)
            DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).PreferredLookupMode = value
        End Set
    End Property

    Public Property KeepOpenWindowDock As Boolean
        Get
            Return DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).KeepOpenWindowDock
        End Get
        Set(value As Boolean)
            DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).KeepOpenWindowDock = value
        End Set
    End Property

    Public Property KeepOpenAttached As Boolean
        Get
            Return DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).KeepOpenAttached
        End Get
        Set(value As Boolean)
            DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).KeepOpenAttached = value
        End Set
    End Property

    Public Property ThemeMode As Integer
        Get
            Return DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).ThemeMode
        End Get
        Set(value As integer)
            DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).ThemeMode = value
        End Set
    End Property

    Public Property ShowShortcuts As Boolean
        Get
            Return DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).ShowShortcuts
        End Get
        Set(value As Boolean)
            DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).ShowShortcuts = value
        End Set
    End Property

    ''' <summary>
    ''' Machine-specific: the value is kept per machine, unlike the cross-machine properties above.
    ''' </summary>
    Public Property DockCollapsed As Boolean
        Get
            Return DirectCast(_mySpecificMachineSettings.CurrentSetting, DbSettingsSpecificMachine).DockCollapsed
        End Get
        Set(value As Boolean)
            DirectCast(_mySpecificMachineSettings.CurrentSetting, DbSettingsSpecificMachine).DockCollapsed = value
        End Set
    End Property

    Public Property GridOrientation As Boolean
        Get
            Return DirectCast(_mySpecificMachineSettings.CurrentSetting, DbSettingsSpecificMachine).GridOrientation
        End Get
        Set(value As Boolean)
            DirectCast(_mySpecificMachineSettings.CurrentSetting, DbSettingsSpecificMachine).GridOrientation = value
        End Set
    End Property

    Public Property ViewPage As Integer
        Get
            Return DirectCast(_mySpecificMachineSettings.CurrentSetting, DbSettingsSpecificMachine).ViewPage
        End Get
        Set(value As Integer)
            DirectCast(_mySpecificMachineSettings.CurrentSetting, DbSettingsSpecificMachine).ViewPage = value
        End Set
    End Property

    ''' <summary>
    ''' The DbSettingsCrossMachine constructor does not set this value, so it is Nothing until
    ''' assigned or loaded. CustomViews, by contrast, starts as String.Empty.
    ''' </summary>
    Public Property XMLSearchCriteriaMode As String
        Get
            Return DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).XMLSearchCriteriaMode
        End Get
        Set(value As String)
            DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).XMLSearchCriteriaMode = value
        End Set
    End Property

    Public Property CustomViews As String
        Get
            Return DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).CustomViews
        End Get
        Set(value As String)
            DirectCast(_myCrossMachineSettings.CurrentSetting, DbSettingsCrossMachine).CustomViews = value
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Cross machine settings
''' </summary>
''' <remarks></remarks>
Public Class DbSettingsCrossMachine
    Inherits ApplicationSettings.DefaultManagers.DbSettings.DbSettingsDescriptorBase

    ''' <summary>
    ''' These defaults apply whenever GetConfiguration finds nothing stored: KeepOpenWindowDock
    ''' True, KeepOpenAttached False, CustomViews empty. The Integer and Boolean fields not set here
    ''' start at 0 and False.
    ''' </summary>
    Public Sub New()
        _KeepOpenWindowDock = True
        _KeepOpenAttached = False
        _CustomViews = String.Empty
    End Sub

#Region "Properties"

    Public Property PreferredLookupMode As Integer
        Get
            Return _PreferredLookupMode
        End Get
        Set(value As Integer)
            _PreferredLookupMode = value
            ' Each setter raises PropertyChanged through the base class every time it is called,
            ' even when the value is unchanged. The string passed must match the property name
            ' exactly.
            OnPropertyChanged(Me, New PropertyChangedEventArgs("PreferredLookupMode"))
        End Set
    End Property
    Private _PreferredLookupMode As Integer

    Public Property KeepOpenWindowDock As Boolean
        Get
            Return _KeepOpenWindowDock
        End Get
        Set(value As Boolean)
            _KeepOpenWindowDock = value
            OnPropertyChanged(Me, New PropertyChangedEventArgs("KeepOpenWindowDock"))
        End Set
    End Property
    Private _KeepOpenWindowDock As Boolean

    Public Property KeepOpenAttached As Boolean
        Get
            Return _KeepOpenAttached
        End Get
        Set(value As Boolean)
            _KeepOpenAttached = value
            OnPropertyChanged(Me, New PropertyChangedEventArgs("KeepOpenAttached"))
        End Set
    End Property
    Private _KeepOpenAttached As Boolean

    Public Property ThemeMode As Integer
        Get
            Return _ThemeMode
        End Get
        Set(value As Integer)
            _ThemeMode = value
            OnPropertyChanged(Me, New PropertyChangedEventArgs("ThemeMode"))
        End Set
    End Property
    Private _ThemeMode As Integer

    Public Property ShowShortcuts As Boolean
        Get
            Return _ShowShortcuts
        End Get
        Set(value As Boolean)
            _ShowShortcuts = value
            OnPropertyChanged(Me, New PropertyChangedEventArgs("ShowShortcuts"))
        End Set
    End Property
    Private _ShowShortcuts As Boolean

    Public Property XMLSearchCriteriaMode As String
        Get
            Return _XMLSearchCriteriaMode
        End Get
        Set(value As String)
            _XMLSearchCriteriaMode = value
            OnPropertyChanged(Me, New PropertyChangedEventArgs("XMLSearchCriteriaMode"))
        End Set
    End Property
    Private _XMLSearchCriteriaMode As String

    Public Property CustomViews As String
        Get
            Return _CustomViews
        End Get
        Set(value As String)
            _CustomViews = value
            OnPropertyChanged(Me, New PropertyChangedEventArgs("CustomViews"))
        End Set
    End Property
    Private _CustomViews As String

#End Region

End Class


''' <summary>
''' CLass that declared a DbSettingsManager
''' </summary>
''' <remarks></remarks>
Public Class DbSettingsManager
    Inherits ApplicationSettings.DefaultManagers.DbSettings.DbSettingsManagerBase

    ''' <summary>
    ''' Create instance
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Get row from database and deserialize string ( XML ) to object
    ''' </summary>
    ''' <param name="setting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetConfiguration(setting As ApplicationSettings.SettingItemDescriptor) As ApplicationSettings.DefaultManagers.DbSettings.DbSettingsDescriptorBase
        ' Declared as the serializable interface so that either descriptor type's GetConfiguration
        ' result can be held before the type check below.
        Dim result As ApplicationSettings.Interfaces.ISerializableSettingsObject

        ' An empty MachineName marks a cross-machine item. For example, an item with MachineName
        ' "" is loaded by a fresh DbSettingsCrossMachine, and any other value by
        ' DbSettingsSpecificMachine.
        If setting.MachineName = String.Empty Then
            result = (New DbSettingsCrossMachine).GetConfiguration(setting)
        Else
            result = (New DbSettingsSpecificMachine).GetConfiguration(setting)
        End If

        ' Nothing means no row has been saved yet, so a default object of the matching type is
        ' returned instead.
        If result Is Nothing Then
            'IF settings object not yet exist ( not saved yet), return new object
            If setting.MachineName = String.Empty Then
                result = New DbSettingsCrossMachine()
            Else
                result = New DbSettingsSpecificMachine()
            End If
        ElseIf Not TypeOf result Is ApplicationSettings.DefaultManagers.DbSettings.DbSettingsDescriptorBase Then
            ' The loaded object must derive from DbSettingsDescriptorBase, because that is this
            ' function's return type.
            Throw New Exception("XML string provided is not for type DbSettingsDescriptorBase")
        End If
        Return result
    End Function

End Class


''' <summary>
''' Holds settings kept separately for each machine. GetConfiguration builds it when the stored item
''' has a MachineName.
''' </summary>
Public Class DbSettingsSpecificMachine
    Inherits ApplicationSettings.DefaultManagers.DbSettings.DbSettingsDescriptorBase

    ''' <summary>
    ''' Defaults used when nothing is stored: GridOrientation and DockCollapsed False, and ViewPage
    ''' 0 through its field default.
    ''' </summary>
    Public Sub New()
        _GridOrientation = False
        _DockCollapsed   = False
    End Sub

    Public Property ViewPage As Integer
        Get
            Return _ViewPage
        End Get
        Set(value As Integer)
            _ViewPage = value

            OnPropertyChanged(Me, New PropertyChangedEventArgs("ViewPage"))
        End Set
    End Property
    Private _ViewPage As Integer

    Public Property GridOrientation As Boolean
        Get
            Return _GridOrientation
        End Get
        Set(value As Boolean)
            _GridOrientation = value

            OnPropertyChanged(Me, New PropertyChangedEventArgs("GridOrientation"))
        End Set
    End Property
    Private _GridOrientation As Boolean

    Public Property DockCollapsed As Boolean
        Get
            Return _DockCollapsed
        End Get
        Set(value As Boolean)
            _DockCollapsed = value

            OnPropertyChanged(Me, New PropertyChangedEventArgs("DockCollapsed"))
        End Set
    End Property
    Private _DockCollapsed As Boolean
End Class

#Region "for objects serialization"

''' <summary>
''' The public parameterless constructor and the public read/write properties let XmlSerializer
''' create and fill this class.
''' </summary>
Public Class SearchModeSerializableCollection
    Public Property SearchModeID As Integer
    Public Property SearchModeName As String
    Public Property SerializableObjects As SearchModeSerializableObject()

    Public Sub New()

    End Sub

    ''' <summary>
    ''' ToArray copies the sequence when the object is built, so later changes to the source
    ''' sequence are not seen. Passing Nothing for objects raises ArgumentNullException.
    ''' </summary>
    Public Sub New(objects As IEnumerable(Of SearchModeSerializableObject), _searchModeId As Integer, _searchModeName As String)
        SearchModeID = _searchModeId
        SearchModeName = _searchModeName
        SerializableObjects = objects.ToArray
    End Sub

    ''' <summary>
    ''' Writes the XML into a MemoryStream through a StreamWriter. It then rewinds the stream to the
    ''' start and reads it back as text, so the result holds exactly what the serializer wrote.
    ''' </summary>
    Public Function GetXMLString() As String
        Dim result = String.Empty
        Dim serializer = New XmlSerializer(GetType(SearchModeSerializableCollection))
        Using srmstream = New MemoryStream()
            Using srmwriter = New StreamWriter(srmstream)
                serializer.Serialize(srmwriter, Me)
                srmstream.Seek(0, SeekOrigin.Begin)
                Using srmreader = New StreamReader(srmstream)
                    result = srmreader.ReadToEnd()
                End Using
            End Using
        End Using

        Return result
    End Function

    ''' <summary>
    ''' Encodes the text as UTF-8 bytes and deserializes from them. Malformed or empty XML makes
    ''' XmlSerializer throw, and that exception is passed on to the caller.
    ''' </summary>
    Public Shared Function GetObjectFromXML(xmlString As String) As SearchModeSerializableCollection
        Dim result As SearchModeSerializableCollection = Nothing
        Try
            Dim serializer = New XmlSerializer(GetType(SearchModeSerializableCollection))
            Using memstream = New MemoryStream(Encoding.UTF8.GetBytes(xmlString))
                Using reader = New StreamReader(memstream)
                    result = CType(serializer.Deserialize(reader), SearchModeSerializableCollection)
                End Using
            End Using
        Catch ex As Exception
            Throw ex
        End Try

        Return result
    End Function
End Class

''' <summary>
''' As a BindingList, the collection raises ListChanged for UI binding. XmlSerializer writes it as a
''' list of its items.
''' </summary>
Public Class SearchModeSerializableCollectionArray
    Inherits BindingList(Of SearchModeSerializableCollection)

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Adds the items one by one, so a ListChanged event fires for each item.
    ''' </summary>
    Public Sub New(collections As IEnumerable(Of SearchModeSerializableCollection))
        For Each col In collections
            Add(col)
        Next
    End Sub

    Public Function GetXMLString() As String
        Dim result = String.Empty
        ' The extra types array names SearchModeSerializableCollection so the serializer knows the
        ' element type it must handle.
        Dim serializer = New XmlSerializer(GetType(SearchModeSerializableCollectionArray), New Type() {GetType(SearchModeSerializableCollection)})
        Using srmstream = New MemoryStream()
            Using srmwriter = New StreamWriter(srmstream)
                serializer.Serialize(srmwriter, Me)
                srmstream.Seek(0, SeekOrigin.Begin)
                Using srmreader = New StreamReader(srmstream)
                    result = srmreader.ReadToEnd()
                End Using
            End Using
        End Using

        Return result
    End Function

    ''' <summary>
    ''' Reverses GetXMLString and must use the same serializer setup, including the extra element
    ''' type, to read its output.
    ''' </summary>
    Public Shared Function GetObjectFromXML(xmlString As String) As SearchModeSerializableCollectionArray
        Dim result As SearchModeSerializableCollectionArray = Nothing
        Try
            Dim serializer = New XmlSerializer(GetType(SearchModeSerializableCollectionArray), New Type() {GetType(SearchModeSerializableCollection)})
            Using memstream = New MemoryStream(Encoding.UTF8.GetBytes(xmlString))
                Using reader = New StreamReader(memstream)
                    result = CType(serializer.Deserialize(reader), SearchModeSerializableCollectionArray)
                End Using
            End Using
        Catch ex As Exception
            Throw ex
        End Try

        Return result
    End Function
End Class

#End Region
