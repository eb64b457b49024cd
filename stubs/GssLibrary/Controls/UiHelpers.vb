' Stand-in for GssLibrary.Controls.UiHelpers (the maker's UI helpers): a validation provider that runs the
' DevExpress validation rules and marks failing controls with their ErrorText, knowing every provider of the
' process; and grid helpers (display trimming, link-styled columns).
Imports System.ComponentModel
Imports DevExpress.XtraEditors.DXErrorProvider

Namespace GssLibrary.Controls.UiHelpers.Validation

    ''' <summary>A validation provider (rules run by Validate, failing controls marked) that all providers of the process can be asked about.</summary>
    Public Class GssValidationProvider
        Inherits DXValidationProvider

        Private Shared ReadOnly _all As New List(Of WeakReference)

        Public Sub New()
            MyBase.New()
            Register()
        End Sub

        Public Sub New(container As IContainer)
            MyBase.New(container)
            Register()
        End Sub

        Private Sub Register()
            AddHandler ValidationFailed, Sub(s, e) SetEditorError(e.InvalidControl, e.ErrorText)
            AddHandler ValidationSucceeded, Sub(s, e) SetEditorError(e.ValidControl, Nothing)
            SyncLock _all
                _all.RemoveAll(Function(w) Not w.IsAlive)
                _all.Add(New WeakReference(Me))
            End SyncLock
        End Sub

        ''' <summary>Every provider still alive.</summary>
        Private Shared Function GetAllProviders() As List(Of GssValidationProvider)
            SyncLock _all
                Return _all.Select(Function(w) TryCast(w.Target, GssValidationProvider)).Where(Function(p) p IsNot Nothing).ToList()
            End SyncLock
        End Function

        ''' <summary>The controls marked invalid by any provider.</summary>
        Public Shared Function GetInvalidControlsOnAllProviders() As List(Of Control)
            Dim result As New List(Of Control)
            For Each p In GetAllProviders()
                For Each c In p.GetInvalidControls()
                    If Not result.Contains(c) Then result.Add(c)
                Next
            Next
            Return result
        End Function

        ''' <summary>Removes every error mark of every provider.</summary>
        Public Shared Sub ClearAllValidationErrors()
            For Each p In GetAllProviders()
                p.ClearValidationErrors()
            Next
        End Sub

        ''' <summary>The editor shows the error text too (BaseEdit.ErrorText).</summary>
        Private Shared Sub SetEditorError(control As Control, text As String)
            Dim be = TryCast(control, DevExpress.XtraEditors.BaseEdit)
            If be IsNot Nothing Then be.ErrorText = text
        End Sub

        ''' <summary>Removes the control's error mark and error text.</summary>
        Public Shadows Sub RemoveControlError(control As Control)
            MyBase.RemoveControlError(control)
            SetEditorError(control, Nothing)
        End Sub

        ''' <summary>Removes this provider's error marks.</summary>
        Public Sub ClearValidationErrors()
            For Each c In GetInvalidControls().ToList()
                RemoveControlError(c)
            Next
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            SyncLock _all
                _all.RemoveAll(Function(w) Not w.IsAlive OrElse w.Target Is Me)
            End SyncLock
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

Namespace GssLibrary.Controls.UiHelpers.Grids

    Public Module M_GridHelpers

        ''' <summary>How a link-styled column looks.</summary>
        Public Class ColumnLinkStyleArgs
            Public Property ForeColor As Color = Color.RoyalBlue
        End Class

        Private ReadOnly _linkColumns As New Dictionary(Of Object, ColumnLinkStyleArgs)

        ''' <summary>Turns text trimming (ellipsis) of the view's cells on or off.</summary>
        Public Sub SetGridDisplayTrimming(view As Object, trim As Boolean)
            If view Is Nothing Then Return
            Try
                Dim t = If(trim, DevExpress.Utils.Trimming.EllipsisCharacter, DevExpress.Utils.Trimming.Default)
                view.Appearance.Row.TextOptions.Trimming = t
            Catch
            End Try
        End Sub

        ''' <summary>Shows the column's cells as links (colour, underline); GridViewCellIsHyperlink then answers True for them.</summary>
        Public Sub SetGridColumnLinkStyle(column As DevExpress.XtraGrid.Columns.GridColumn, args As ColumnLinkStyleArgs, Optional enabled As Boolean = True)
            If column Is Nothing Then Return
            If args Is Nothing Then args = New ColumnLinkStyleArgs()
            If Not enabled Then
                _linkColumns.Remove(column)
                Return
            End If
            _linkColumns(column) = args
            Try
                Dim app As Object = CObj(column).AppearanceCell
                app.ForeColor = args.ForeColor
                app.Options.UseForeColor = True
                app.Font = New Font(SystemFonts.DefaultFont, FontStyle.Underline)
                app.Options.UseFont = True
            Catch
            End Try
        End Sub

        ''' <summary>True when the cell's column is link-styled and the cell holds a value.</summary>
        Public Function GridViewCellIsHyperlink(column As DevExpress.XtraGrid.Columns.GridColumn, rowHandle As Integer) As Boolean
            If column Is Nothing OrElse Not _linkColumns.ContainsKey(column) Then Return False
            Try
                Dim view As Object = CObj(column).View
                If view IsNot Nothing Then
                    Dim v = view.GetRowCellValue(rowHandle, CObj(column).FieldName)
                    If v Is Nothing OrElse IsDBNull(v) OrElse v.ToString().Trim() = "" Then Return False
                End If
            Catch
            End Try
            Return True
        End Function

    End Module

End Namespace
