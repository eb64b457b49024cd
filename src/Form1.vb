' Declares the shell of a DevExpress main form: the designer-created button-edit repository items
' and bar buttons, the events the form exposes, and the settings, header, hotkey and content
' references it holds. The settings managers and the argument array are Shared, so every Form1
' instance reads and writes one copy. The header, hotkey manager and current content belong to
' each instance. A native user32 import gives access to a window's DPI, and disposal releases the
' designer component container before handing off to the base form.
Imports System.Runtime.InteropServices
Imports AutoWOGeneration.UI.UI
Imports GssLibrary.Controls.Content.ContentBaseTypes
Imports GssLibrary.ProjectTools.ApplicationSettings
Imports GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Grid
Imports GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Layout

Partial Public Class Form1
    Inherits DevExpress.XtraEditors.XtraForm
    Implements IGssForm


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each Friend WithEvents field lets a method in this class subscribe with a Handles clause.
    ''' Assigning a new object to the field detaches those handlers from the old object and attaches
    ''' them to the new one, and assigning Nothing leaves them attached to nothing.
    ''' </summary>
    Friend WithEvents RepositoryItemButtonEdit21 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit22 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit23 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit24 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit25 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemButtonEdit26 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit27 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents cmdSaveSearchCriteria As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemButtonEdit29 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit28 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit30 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit31 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit32 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit33 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit34 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit35 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit36 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents cmdCollapseExpand As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemButtonEdit37 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit39 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit38 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit40 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit41 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit42 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit43 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit44 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit45 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit46 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit47 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit48 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit49 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit50 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit52 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit51 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit53 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit54 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    ''' <summary>
    ''' Both dock fields come from the same imported user-control namespace. The left one is written
    ''' with Global. so its name resolves from the root even if a nested namespace or member with a
    ''' matching name exists.
    ''' </summary>
    Friend WithEvents U_RightDock1 As U_RightDock
    Friend WithEvents U_LeftDock1 As Global.AutoWOGeneration.UI.UI.U_LeftDock
    Friend WithEvents RepositoryItemButtonEdit55 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit56 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit57 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit58 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit59 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit60 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit

    Friend Const MAX_F_SHORTCUT As Integer = 11

#Region "Declarations"
    ''' <summary>
    ''' Callers subscribe with AddHandler or a Handles clause, and the delegate types fix the
    ''' arguments passed when the form raises these events.
    ''' </summary>
    Public Event CurrentContentChanged As CurrentContentChangedEventHandler
    Public Event ChangeView As ChangeViewEventHandler

    ''' <summary>
    ''' These Shared fields hold one value for the whole application domain rather than one per
    ''' form, so a value set through any instance is what all others see. Until something assigns
    ''' them they are Nothing.
    ''' </summary>
    Friend Shared uSettings As U_Settings
    Friend Shared ApplicationsSettings As ApplicationSettingsManager
    Private Shared _formSettings As GssLibrary.ProjectTools.ApplicationSettings.DefaultManagers.Form.FormSettingsManager
    Private _uHeader As U_Header
    Private _hotkey As GssLibrary.Shared.Hotkeys.HotkeyManager
    ''' <summary>
    ''' Shared string array that is Nothing until assigned, and an assigned array may still have
    ''' zero elements, so readers have to allow for both cases.
    ''' </summary>
    Private Shared _CommandArgs As String()
    ''' <summary>
    ''' Because this field is WithEvents, handlers bound with Handles _CurrentContent.SomeEvent
    ''' follow whichever U_Content is currently assigned. Swapping the content therefore rewires
    ''' them without explicit RemoveHandler and AddHandler calls.
    ''' </summary>
    Friend WithEvents _CurrentContent As U_Content
    Private Shared _layoutSettings As LayoutSettingsManager
    Private Shared _gridSettings As GridSettingsManager
#End Region

    ''' <summary>
    ''' Binds to the user32 function that returns the dots-per-inch of a given window. It returns
    ''' zero when the call fails, and SetLastError lets a caller then read Marshal.GetLastWin32Error
    ''' for the reason.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="GetDpiForWindow", SetLastError:=True)>
    Private Shared Function GetDpiForWindow(ByVal hdc As Integer) As Integer
    End Function

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from finalization, so the managed components are
        ' left alone. The Nothing check covers a form whose designer never created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases and comes after the components, so the form's own
        ' resources are released last.
        MyBase.Dispose(disposing)
    End Sub

End Class
