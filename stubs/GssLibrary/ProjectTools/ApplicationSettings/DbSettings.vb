' Stand-in for GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.DbSettings (the maker's database
' settings manager): descriptor objects are stored per user as XML in public.user_settings (category 'DB') and
' loaded back when they are registered.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization
Imports GssLibrary.ProjectTools.ApplicationSettings.Interfaces

Namespace GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.DbSettings

    ''' <summary>Base of a settings object saved as XML (public read/write properties are saved).</summary>
    Public MustInherit Class DbSettingsDescriptorBase
        Implements INotifyPropertyChanged, ISerializableSettingsObject

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>True: saved for this machine only; False: for every machine of the user.</summary>
        Public Property IsMachineSpecific As Boolean

        Protected Overridable Sub OnPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            RaiseEvent PropertyChanged(sender, e)
        End Sub

        Public Function GetXml() As String Implements ISerializableSettingsObject.GetXml
            Dim ser As New XmlSerializer(Me.GetType)
            Using sw As New StringWriter()
                ser.Serialize(sw, Me)
                Return sw.ToString
            End Using
        End Function

        ''' <summary>The object stored in the setting, of this object's type; Nothing when nothing is saved.</summary>
        Public Function GetConfiguration(setting As SettingItemDescriptor) As ISerializableSettingsObject Implements ISerializableSettingsObject.GetConfiguration
            If setting Is Nothing OrElse String.IsNullOrWhiteSpace(setting.Value) Then Return Nothing
            Try
                Dim ser As New XmlSerializer(Me.GetType)
                Using sr As New StringReader(setting.Value)
                    Dim o = TryCast(ser.Deserialize(sr), DbSettingsDescriptorBase)
                    If o IsNot Nothing Then o.IsMachineSpecific = (setting.MachineName <> "")
                    Return o
                End Using
            Catch ex As Exception
                Logging.M_GssLog.LibDL($"DbSettings {setting.Key} could not be read back", Logging.DebugLevelType.Exception, ex)
                Return Nothing
            End Try
        End Function
    End Class

    Public Class DbSettingsArgs
        Public Property SettingsName As String
    End Class

    ''' <summary>The settings of one name and machine kind; CurrentSetting is the object in use.</summary>
    Public Class DbSettingsDescriptorCollection
        Inherits List(Of DbSettingsDescriptorBase)

        Public Property SettingsName As String
        Public Property IsMachineSpecific As Boolean
        Public Property CurrentSetting As DbSettingsDescriptorBase

        Public ReadOnly Property MachineName As String
            Get
                Return If(IsMachineSpecific, Environment.MachineName, String.Empty)
            End Get
        End Property
    End Class

    ''' <summary>Registers descriptor objects, loads their saved values for the user and saves them back.</summary>
    Public MustInherit Class DbSettingsManagerBase
        Inherits SettingsManagerBase

        Public Const Category As String = "DB"
        Private ReadOnly _collections As New List(Of DbSettingsDescriptorCollection)

        ''' <summary>Turns a stored row into the settings object (the program decides the type).</summary>
        Protected MustOverride Function GetConfiguration(setting As SettingItemDescriptor) As DbSettingsDescriptorBase

        Public ReadOnly Property Collections As List(Of DbSettingsDescriptorCollection)
            Get
                Return _collections
            End Get
        End Property

        ''' <summary>Registers the object under the name and loads the user's saved values (the object itself when none).</summary>
        Public Sub AddManagedObject(obj As DbSettingsDescriptorBase, args As DbSettingsArgs)
            Dim name = If(args?.SettingsName, "Settings")
            Dim col = GetSettings(name, obj.IsMachineSpecific)
            If col Is Nothing Then
                col = New DbSettingsDescriptorCollection With {.SettingsName = name, .IsMachineSpecific = obj.IsMachineSpecific}
                _collections.Add(col)
            End If
            col.Clear()
            col.Add(obj)
            col.CurrentSetting = obj
            Load(col, UserID)
        End Sub

        Public Function GetSettings(name As String, isMachineSpecific As Boolean) As DbSettingsDescriptorCollection
            Return _collections.FirstOrDefault(Function(c) c.SettingsName = name AndAlso c.IsMachineSpecific = isMachineSpecific)
        End Function

        Private Sub Load(col As DbSettingsDescriptorCollection, userId As Integer)
            Dim item As New SettingItemDescriptor With {.SettingsName = col.SettingsName, .MachineName = col.MachineName, .UserID = userId, .Category = Category}
            item.Value = ReadValue(userId, Category, item.Key)
            If String.IsNullOrWhiteSpace(item.Value) Then Exit Sub
            Try
                Dim loaded = GetConfiguration(item)
                If loaded IsNot Nothing Then
                    loaded.IsMachineSpecific = col.IsMachineSpecific
                    col.Clear()
                    col.Add(loaded)
                    col.CurrentSetting = loaded
                End If
            Catch ex As Exception
                Logging.M_GssLog.LibDL($"DbSettings {item.Key} could not be loaded", Logging.DebugLevelType.Exception, ex)
            End Try
        End Sub

        Public Overrides Sub LoadSettings(userId As Integer)
            Me.UserID = userId
            For Each c In _collections
                Load(c, userId)
            Next
        End Sub

        ''' <summary>Saves every registered object for args.UserID.</summary>
        Public Overrides Sub SaveChanges(args As SaveSettingArgs)
            Dim uid = If(args Is Nothing, UserID, args.UserID)
            For Each c In _collections
                If c.CurrentSetting Is Nothing Then Continue For
                Dim key = c.SettingsName & "|" & c.MachineName
                WriteValue(uid, Category, key, c.CurrentSetting.GetXml)
            Next
        End Sub
    End Class

End Namespace
