' Stand-in for GssLibrary.ProjectTools.ApplicationSettings (the maker's settings framework): managers keep
' per-user values in the company database (table public.user_settings, through the GSSEO stand-in's DB).
Imports System.ComponentModel

Namespace GssLibrary.ProjectTools.ApplicationSettings

    Public Enum ApplicationSettingTypes
        DB = 0
        Form = 1
        Layout = 2
        Grid = 3
        Bar = 4
        Other = 5
    End Enum

    ''' <summary>Arguments of a save: the user the values are saved for.</summary>
    Public Class SaveSettingArgs
        Inherits EventArgs
        Public Property UserID As Integer = AppData.M_AppData.uApp.UserID
        Public Property MachineName As String = Environment.MachineName
    End Class

    ''' <summary>One stored setting row: name, machine ("" = any machine), user and its text value.</summary>
    Public Class SettingItemDescriptor
        Public Property SettingsName As String
        Public Property MachineName As String = String.Empty
        Public Property UserID As Integer
        Public Property Category As String
        Public Property Value As String

        Public ReadOnly Property Key As String
            Get
                Return SettingsName & "|" & If(MachineName, "")
            End Get
        End Property
    End Class

    ''' <summary>Common base of the settings managers.</summary>
    Public MustInherit Class SettingsManagerBase
        Public Property SettingType As ApplicationSettingTypes
        Public Property Owner As ApplicationSettingsManager
        Public Event SettingsSaved As EventHandler
        Public Event SettingsLoaded As EventHandler

        ''' <summary>The user whose values are loaded (uApp.UserID unless set).</summary>
        Public Property UserID As Integer = AppData.M_AppData.uApp.UserID

        Public MustOverride Sub SaveChanges(args As SaveSettingArgs)
        Public MustOverride Sub LoadSettings(userId As Integer)
        Public Overridable Sub RestoreDefaults()
        End Sub

        Protected Sub OnSettingsSaved()
            RaiseEvent SettingsSaved(Me, EventArgs.Empty)
        End Sub
        Protected Sub OnSettingsLoaded()
            RaiseEvent SettingsLoaded(Me, EventArgs.Empty)
        End Sub

        Protected Shared Function ReadValue(userId As Integer, category As String, key As String) As String
            Try
                Return M_GssDb.ReadUserSetting(userId, category, key)
            Catch ex As Exception
                Logging.M_GssLog.LibDL($"Settings {category}/{key} could not be read", Logging.DebugLevelType.Exception, ex)
                Return Nothing
            End Try
        End Function

        Protected Shared Function WriteValue(userId As Integer, category As String, key As String, value As String) As Boolean
            Try
                M_GssDb.WriteUserSetting(userId, category, key, value)
                Return True
            Catch ex As Exception
                Logging.M_GssLog.LibDL($"Settings {category}/{key} could not be saved", Logging.DebugLevelType.Exception, ex)
                Return False
            End Try
        End Function

        Protected Shared Function DeleteValue(userId As Integer, category As String, key As String) As Boolean
            Try
                M_GssDb.DeleteUserSetting(userId, category, key)
                Return True
            Catch ex As Exception
                Logging.M_GssLog.LibDL($"Settings {category}/{key} could not be deleted", Logging.DebugLevelType.Exception, ex)
                Return False
            End Try
        End Function
    End Class

    ''' <summary>Holds the program's settings managers by type.</summary>
    Public Class ApplicationSettingsManager
        Private ReadOnly _managers As New List(Of KeyValuePair(Of ApplicationSettingTypes, Object))

        Public Sub AddManager(manager As Object, settingType As ApplicationSettingTypes)
            If manager Is Nothing Then Exit Sub
            _managers.Add(New KeyValuePair(Of ApplicationSettingTypes, Object)(settingType, manager))
            Dim b = TryCast(manager, SettingsManagerBase)
            If b IsNot Nothing Then
                b.SettingType = settingType
                b.Owner = Me
            End If
        End Sub

        Public ReadOnly Property Managers As List(Of Object)
            Get
                Return _managers.Select(Function(k) k.Value).ToList
            End Get
        End Property

        Public Function GetManager(settingType As ApplicationSettingTypes) As Object
            Return _managers.Where(Function(k) k.Key = settingType).Select(Function(k) k.Value).FirstOrDefault
        End Function

        Public Function GetManagers(settingType As ApplicationSettingTypes) As List(Of Object)
            Return _managers.Where(Function(k) k.Key = settingType).Select(Function(k) k.Value).ToList
        End Function

        ''' <summary>Saves every manager for the user.</summary>
        Public Sub SaveChanges(args As SaveSettingArgs)
            For Each m In Managers
                Dim b = TryCast(m, SettingsManagerBase)
                If b IsNot Nothing Then b.SaveChanges(args)
            Next
        End Sub

        Public Sub SaveChanges()
            SaveChanges(New SaveSettingArgs)
        End Sub

        Public Sub LoadSettings(userId As Integer)
            For Each m In Managers
                Dim b = TryCast(m, SettingsManagerBase)
                If b IsNot Nothing Then b.LoadSettings(userId)
            Next
        End Sub

        Public Sub RestoreDefaults()
            For Each m In Managers
                Dim b = TryCast(m, SettingsManagerBase)
                If b IsNot Nothing Then b.RestoreDefaults()
            Next
        End Sub
    End Class

End Namespace

Namespace GssLibrary.ProjectTools.ApplicationSettings.Interfaces

    ''' <summary>A settings object that is stored as XML text.</summary>
    Public Interface ISerializableSettingsObject
        Function GetXml() As String
        Function GetConfiguration(setting As SettingItemDescriptor) As ISerializableSettingsObject
    End Interface

End Namespace
