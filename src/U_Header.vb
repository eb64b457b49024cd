' Declares the fields of a header control derived from GssHeaderBase and marked with the
' DesignerGenerated attribute. The fields cover a DevExpress LayoutControl with its root group and
' nested groups, items and empty-space items, a bar manager, four GssValidationProvider components
' and a translation provider. A further set of fields holds working state: company options, a
' Form1 reference, a grid row index and three DataTables. Because the controls are WithEvents,
' methods with Handles clauses can bind to their events. The header also exposes a
' SetSplitterPosition event for listeners.
Imports GssLibrary
Imports GssLibrary.Interfaces.Core
Imports GssLibrary.Lookup.DataModels
Imports GssLibrary.Shared.DataModel
Imports GssLibrary.Shared.Interfaces
Imports GssLibrary.Translation
Imports GssLibrary.User
Imports AutoWOGeneration.Interfaces.DataModel
Imports GssLibrary.Shared
Imports GssLibrary.Validation
Imports System.ComponentModel
Imports System.Resources
Imports AutoWOGeneration.Interfaces.SQLProcParamsWOGen
Imports AutoWOGeneration.Interfaces.SQLProcParams
Imports DevExpress.XtraEditors.Controls
Imports GssLibrary.Shared.Interfaces.Environment
Imports DevExpress.XtraLayout
Imports GssLibrary.Interfaces
Imports GssLibrary.Reporting
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid
Imports AutoWOGeneration.Interfaces.DataModel.Shared
Imports GssLibrary.Controls.Content.ContentBaseTypes

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class U_Header : Inherits GssLibrary.Controls.Content.ContentBaseTypes.GssHeaderBase

    ''' <summary>
    ''' Container for designer-created components; it stays Nothing until something assigns it.
    ''' </summary>
    Private components As IContainer

    ''' <summary>
    ''' Protected rather than Friend, so classes deriving from this header can reach the layout
    ''' control, its root group and the bar manager.
    ''' </summary>
    Protected WithEvents layCtrlHeader As LayoutControl
    Protected WithEvents layGrpRoot As LayoutControlGroup
    Protected WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents layGrpItemStatus As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem21 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem24 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem25 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem26 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayCtrlGrpBreakOutSORequirement As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents layCtrlGroupUseDateRange As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem20 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayCtrlGrpCalculateNetSelectedLocations As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup8 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents layItemEndLocation As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents layItemBegLocation As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    ''' <summary>
    ''' Four separate validation providers, one each for part, PL, sort code and location, so each
    ''' group of editors can be validated on its own.
    ''' </summary>
    Friend WithEvents PartValidationProvider As GssLibrary.Controls.UiHelpers.Validation.GssValidationProvider
    Friend WithEvents PLValidationProvider As GssLibrary.Controls.UiHelpers.Validation.GssValidationProvider
    Friend WithEvents SortCodeValidationProvider As GssLibrary.Controls.UiHelpers.Validation.GssValidationProvider
    Friend WithEvents LocationValidationProvider As GssLibrary.Controls.UiHelpers.Validation.GssValidationProvider
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    ''' <summary>
    ''' Translation provider component for the header's visible text.
    ''' </summary>
    Friend WithEvents GssTranslationProvider1 As GssLibrary.Translation.GssTranslationProvider
    ''' <summary>
    ''' Interface reference with no WithEvents, so it raises nothing here and stays Nothing until
    ''' assigned.
    ''' </summary>
    Private GssCompanyOptions As iGssCompanyOptions
    ''' <summary>
    ''' WithEvents on the form reference lets handlers in this class subscribe to Form1 events with
    ''' Handles clauses; reassigning the field moves those bindings to the new form.
    ''' </summary>
    Private WithEvents _form As Form1
    ''' <summary>
    ''' Dim at class level makes this field Private; it starts at 0 until a row index is stored.
    ''' </summary>
    Dim CurrentGridRowIndex As Integer
    ''' <summary>
    ''' These three DataTables start as Nothing, so code reading them must assign them first or
    ''' check for Nothing.
    ''' </summary>
    Dim dtPLRange As DataTable
    Dim dtSortCodeRange As DataTable
    Dim dtPart As DataTable
    ''' <summary>
    ''' Raised with RaiseEvent using the SetSplitterPositionEventHandler signature; listeners attach
    ''' with AddHandler or a Handles clause on a WithEvents reference.
    ''' </summary>
    Public Event SetSplitterPosition As SetSplitterPositionEventHandler
End Class
