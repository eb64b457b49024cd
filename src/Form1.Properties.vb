' Partial Form1 exposes form-wide state as properties. The shared members (command arguments, the
' database object, and the layout and grid settings managers) hold one value for every Form1
' instance. The instance members expose the designer's component container, the active content
' panel and a navigation-shortcut flag. Assigning CurrentContent always re-runs
' U_LeftDock1.Initialize, so the dock refreshes from the newly assigned content.
Imports System.ComponentModel
Imports GssLibrary
Imports GssLibrary.Controls.Content
Imports GssLibrary.Controls.Content.ContentBaseTypes
Imports GssLibrary.Controls.Bar
Imports GssLibrary.Translation
Imports GssLibrary.ProjectTools
Imports GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers
Imports GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Layout
Imports GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Grid
Imports GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.BarSettings
Imports AutoWOGeneration.UI.UI
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars.Docking2010.Views.Widget
Imports DevExpress.XtraBars.Docking
Imports GSSEO
Imports GSSEO.Common
Imports GssLibrary.Forms


Partial Public Class Form1
    Inherits XtraForm
    Implements IGssForm

#Region " My Variables "
#End Region

    Friend WithEvents GssExportButton1 As GssExportButton
    Friend WithEvents GssTranslationProvider1 As GssTranslationProvider

#Region "============================   Form Designer - Controls - Events   ==================================="

#End Region

#Region "========================================   Form Custom Events   ======================================"
#End Region

#Region "==================================   Public Shared Properties   ======================================"
    ' Provides a structure for custom functions not yet provided by this Form
    Public Shared Property CommandArgs() As String()
        Get
            ' Shared, so every Form1 instance reads and writes the same array.
            Return _CommandArgs
        End Get
        Set(ByVal value As String())
            _CommandArgs = value
        End Set
    End Property

    ' Immutable - public global database queries
    Private Shared _databaseObjects As GSSEO.DataAccess.DB
    Public Shared ReadOnly Property DatabaseObjects() As GSSEO.DataAccess.DB
        Get
            ' The DB object is created on the first read, and every later read returns that same
            ' instance.
            If _databaseObjects Is Nothing Then
                _databaseObjects = New GSSEO.DataAccess.DB
            End If

            Return _databaseObjects
        End Get
    End Property
#End Region

#Region "=========================================   Public Properties   ======================================="
    Public ReadOnly Property FormComponents() As IContainer
        Get
            ' Gives outside code the form's component container, so it can register components
            ' there instead of holding them separately.
            Return Me.components
        End Get
    End Property

    ' If a new content is added set the initialization requirement
    ''' <summary>
    ''' Setting this property does not raise CurrentContentChanged. Callers that need the event must
    ''' raise it themselves.
    ''' </summary>
    Friend Property CurrentContent() As U_Content
        Get
            Return _CurrentContent
        End Get
        Set(ByVal value As U_Content)
            ' Initialize after value is set 
            _CurrentContent = value
            ' Runs on every assignment, including Nothing or the same content again, so Initialize
            ' must cope with those values.
            U_LeftDock1.Initialize()
        End Set
    End Property

    Public Property ShowNavShortcuts As Boolean
        Get
            Return _showNavShortcuts
        End Get
        Set(value As Boolean)
            ' Only the value is stored here; nothing else is notified or refreshed when it
            ' changes.
            _showNavShortcuts = value
        End Set
    End Property

    Public Shared ReadOnly Property LayoutSettings() As LayoutSettingsManager
        Get
            ' Unlike DatabaseObjects, nothing is created here; callers get whatever the shared
            ' field currently holds.
            Return _layoutSettings
        End Get
    End Property

    Public Shared ReadOnly Property GridSettings() As GridSettingsManager
        Get
            ' Returns the shared field as it stands, with no lazy creation.
            Return _gridSettings
        End Get
    End Property

#End Region

End Class
