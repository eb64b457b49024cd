' Exposes per-function permission flags. Each is fetched from FunctionSecurity by its FunctionIDs
' value on first read and cached in a shared nullable field for the rest of the process.
Imports GssLibrary.ProjectTools.Security

Namespace Security
    Public Class FunctionalSecurity

        ''' <summary>
        ''' These values are the IDs passed to FunctionSecurity.GetFunctionSecurity, so changing one
        ''' changes which permission is read.
        ''' </summary>
        Public Enum FunctionIDs As Integer
            ' 500 Series -- Detail Board Functions
            ShowDollarsId = 504
            AllowInventoryView = 507

        End Enum

#Region "500 Functions"
        Private Shared _allowInventoryView As Boolean? = Nothing
        Public Shared ReadOnly Property AllowInventoryView As Boolean
            Get
                If _allowInventoryView Is Nothing Then
                    _allowInventoryView = FunctionSecurity.GetFunctionSecurity(FunctionIDs.AllowInventoryView)
                End If
                ' Returned as Boolean, whereas ShowDollars returns its cached Boolean? unchanged.
                Return _allowInventoryView
            End Get
        End Property
        Private Shared _ShowDollars As Boolean? = Nothing
        Public Shared ReadOnly Property ShowDollars As Boolean?
            Get
                If IsNothing(_ShowDollars) Then
                    _ShowDollars = FunctionSecurity.GetFunctionSecurity(FunctionIDs.ShowDollarsId)
                End If
                Return _ShowDollars
            End Get
        End Property

#End Region

    End Class
End Namespace
