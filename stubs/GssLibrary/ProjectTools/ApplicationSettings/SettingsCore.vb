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
        ''' <summary>The user whose values are loaded (uApp.UserID unless set).</summary>
        Public Property UserID As Integer = AppData.M_AppData.uApp.UserID

        Public MustOverride Sub SaveChanges(args As SaveSettingArgs)
        Public MustOverride Sub LoadSettings(userId As Integer)
        Public Overridable Sub RestoreDefaults()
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

    End Class

    ''' <summary>Holds the program's settings managers by type (src only registers them).</summary>
    Public Class ApplicationSettingsManager
        Private ReadOnly _managers As New List(Of KeyValuePair(Of ApplicationSettingTypes, Object))

        Public Sub AddManager(manager As Object, settingType As ApplicationSettingTypes)
            If manager IsNot Nothing Then _managers.Add(New KeyValuePair(Of ApplicationSettingTypes, Object)(settingType, manager))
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
