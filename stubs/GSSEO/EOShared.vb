' Stand-in for the GSSEO business-object base (GSSEO.EOShared) and GSSEO.Common: the shared base of
' the business objects, which write their own row with Update.
Namespace GSSEO

    ''' <summary>Base of the business objects: Update writes the object's row to the company database.</summary>
    Public MustInherit Class EOShared

        Private _db As DataAccess.DB

        Protected Sub New()
        End Sub

        Protected Sub New(ByVal db As DataAccess.DB)
            _db = db
        End Sub

        ''' <summary>The database the object reads and writes; a DB for the current company (GS_CMPNY) when none was given.</summary>
        <ComponentModel.Browsable(False)>
        Public Property Database As DataAccess.DB
            Get
                If _db Is Nothing Then _db = New DataAccess.DB()
                Return _db
            End Get
            Set(value As DataAccess.DB)
                _db = value
            End Set
        End Property

        ''' <summary>The database given to the object, or Nothing (no connection is made).</summary>
        Protected Friend ReadOnly Property DatabaseIfSet As DataAccess.DB
            Get
                Return _db
            End Get
        End Property

        ''' <summary>Writes the object's row (inserted when it is not there yet).</summary>
        Public MustOverride Sub Update()

    End Class

    ''' <summary>Column values of a data row as plain values (DBNull gives the empty value).</summary>
    Friend Module M_Values

        Friend Function Str(ByVal v As Object) As String
            If v Is Nothing OrElse v Is DBNull.Value Then Return ""
            Return CStr(v).TrimEnd()
        End Function

        Friend Function Dec(ByVal v As Object) As Decimal
            If v Is Nothing OrElse v Is DBNull.Value Then Return 0D
            ' Without trailing zeros of the column's scale (10.0000 -> 10).
            Return Convert.ToDecimal(v) / 1.0000000000000000000000000000D
        End Function

        Friend Function Int(ByVal v As Object) As Integer
            If v Is Nothing OrElse v Is DBNull.Value Then Return 0
            Return Convert.ToInt32(v)
        End Function

        Friend Function Bool(ByVal v As Object) As Boolean
            If v Is Nothing OrElse v Is DBNull.Value Then Return False
            Return Convert.ToBoolean(v)
        End Function

        Friend Function Dat(ByVal v As Object) As Date
            If v Is Nothing OrElse v Is DBNull.Value Then Return Common.EODefaults.EmptyDate
            Return Convert.ToDateTime(v)
        End Function

    End Module

End Namespace

Namespace GSSEO.Common

    ''' <summary>Values shared by the business objects.</summary>
    Public NotInheritable Class EODefaults
        ''' <summary>The "no date" value (1900-01-01).</summary>
        Public Shared ReadOnly EmptyDate As Date = New Date(1900, 1, 1)

        Private Sub New()
        End Sub
    End Class

End Namespace
