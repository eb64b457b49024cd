' Stand-in for DevExpress.Data and DevExpress.Data.Filtering: selection-change event data, unbound column
' types, and a minimal criteria operator.
Imports System.ComponentModel

Namespace DevExpress.Data

    Public Enum UnboundColumnType
        Bound = 0
        [Integer] = 1
        [Decimal] = 2
        [DateTime] = 3
        [String] = 4
        [Boolean] = 5
        [Object] = 6
    End Enum

    ''' <summary>Selection change of a grid: Action (Add, Remove, Refresh) and the row (controller row handle).</summary>
    Public Class SelectionChangedEventArgs
        Inherits EventArgs
        Public Sub New()
            Me.New(CollectionChangeAction.Refresh, -1)
        End Sub
        Public Sub New(action As CollectionChangeAction, controllerRow As Integer)
            Me.Action = action
            Me.ControllerRow = controllerRow
        End Sub
        Public ReadOnly Property Action As CollectionChangeAction
        Public ReadOnly Property ControllerRow As Integer
    End Class

End Namespace

Namespace DevExpress.Data.Filtering

    ''' <summary>A filter criterion kept as text (e.g. "[Field] = 'A'").</summary>
    Public Class CriteriaOperator
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            Me.Text = text
        End Sub
        Public Property Text As String = ""

        Public Shared Function Parse(text As String, ParamArray parameters As Object()) As CriteriaOperator
            Return New CriteriaOperator(text)
        End Function

        Public Shared Overloads Function ToString(op As CriteriaOperator) As String
            Return If(op Is Nothing, "", op.Text)
        End Function

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

End Namespace
