' Stand-in for the GSSEO data-access layer (GSSEO.DataAccess.DB): opens the company database on
' PostgreSQL through Npgsql and runs parameterized SQL for the business objects and the data layer.
Imports Npgsql

Namespace GSSEO.DataAccess

    ''' <summary>Raised when the company database cannot be used (missing settings, server down, bad login, no such database or company).</summary>
    Public Class DatabaseUnavailableException
        Inherits InvalidOperationException

        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    ''' <summary>
    ''' Connection to the company database: host CDBSERVER, database COMMONDB, login PGUSER/PGPASSWORD,
    ''' search path co&lt;company&gt;, public.
    ''' </summary>
    Public Class DB

        Private ReadOnly _coCode As String
        Private ReadOnly _connectionString As String
        Private _txConnection As NpgsqlConnection
        Private _transaction As NpgsqlTransaction

        Public Sub New()
            Me.New(Nothing)
        End Sub

        Public Sub New(ByVal coCode As String)
            If String.IsNullOrWhiteSpace(coCode) Then coCode = Environment.GetEnvironmentVariable("GS_CMPNY")
            If String.IsNullOrWhiteSpace(coCode) Then coCode = "01"
            coCode = coCode.Trim()
            For Each c As Char In coCode
                If Not Char.IsLetterOrDigit(c) Then Throw New DatabaseUnavailableException("Invalid company code '" & coCode & "'.")
            Next
            _coCode = coCode

            Host = Env("CDBSERVER", "127.0.0.1")
            DatabaseName = Env("COMMONDB", "")
            UserName = Env("PGUSER", Environment.UserName)
            Dim port As Integer = 5432
            Integer.TryParse(Env("PGPORT", "5432"), port)

            If DatabaseName = "" Then
                Throw New DatabaseUnavailableException("The company database is not set: set the environment variable COMMONDB to the database name (and CDBSERVER, PGUSER, PGPASSWORD).")
            End If

            Dim b As New NpgsqlConnectionStringBuilder()
            b.Host = Host
            b.Port = port
            b.Database = DatabaseName
            b.Username = UserName
            Dim pw As String = Environment.GetEnvironmentVariable("PGPASSWORD")
            If pw IsNot Nothing Then b.Password = pw
            b.SearchPath = SchemaName & ",public"
            b.Timeout = 10
            _connectionString = b.ConnectionString

            ' Check at once, so a missing or unreachable database fails here with a clear message.
            Dim found As Object
            Using cn = OpenConnection()
                Using cmd As New NpgsqlCommand("SELECT 1 FROM information_schema.schemata WHERE schema_name = @s", cn)
                    cmd.Parameters.AddWithValue("s", SchemaName)
                    found = cmd.ExecuteScalar()
                End Using
            End Using
            If found Is Nothing Then
                Throw New DatabaseUnavailableException(String.Format("Company '{0}' does not exist in database '{1}' on host {2} (schema {3} is missing; load stubs/GSSEO/schema.sql and sample.sql).", _coCode, DatabaseName, Host, SchemaName))
            End If
        End Sub

        Private Shared Function Env(name As String, def As String) As String
            Dim v As String = Environment.GetEnvironmentVariable(name)
            If String.IsNullOrWhiteSpace(v) Then Return def
            Return v.Trim()
        End Function

        Public ReadOnly Property CompanyCode As String
            Get
                Return _coCode
            End Get
        End Property

        ''' <summary>Schema holding the company's tables (co01 for company 01).</summary>
        Private ReadOnly Property SchemaName As String
            Get
                Return "co" & _coCode.ToLowerInvariant()
            End Get
        End Property

        Private ReadOnly Property Host As String
        Private ReadOnly Property DatabaseName As String
        Private ReadOnly Property UserName As String

        ''' <summary>A new open connection; the caller disposes it.</summary>
        Private Function OpenConnection() As NpgsqlConnection
            Dim cn As New NpgsqlConnection(_connectionString)
            Try
                cn.Open()
            Catch ex As Exception
                cn.Dispose()
                Dim cause As String = ex.Message
                If ex.InnerException IsNot Nothing Then cause &= ": " & ex.InnerException.Message
                Throw New DatabaseUnavailableException(String.Format("Cannot open the company database '{0}' on host {1} as user '{2}': {3} (check CDBSERVER, COMMONDB, PGUSER, PGPASSWORD and that PostgreSQL is running).", DatabaseName, Host, UserName, cause), ex)
            End Try
            Return cn
        End Function

        ''' <summary>Runs work with every call on this DB object sharing one connection and transaction.</summary>
        Public Sub RunInTransaction(ByVal work As Action(Of DB))
            If _transaction IsNot Nothing Then
                work(Me)
                Return
            End If
            _txConnection = OpenConnection()
            Try
                _transaction = _txConnection.BeginTransaction()
                work(Me)
                _transaction.Commit()
            Catch
                Try
                    If _transaction IsNot Nothing Then _transaction.Rollback()
                Catch
                End Try
                Throw
            Finally
                If _transaction IsNot Nothing Then _transaction.Dispose()
                _transaction = Nothing
                _txConnection.Dispose()
                _txConnection = Nothing
            End Try
        End Sub

        Private Function Run(Of T)(ByVal sql As String, ByVal args() As Object, ByVal body As Func(Of NpgsqlCommand, T)) As T
            Dim own As Boolean = (_txConnection Is Nothing)
            Dim cn As NpgsqlConnection = If(own, OpenConnection(), _txConnection)
            Try
                Using cmd As New NpgsqlCommand(sql, cn)
                    If Not own Then cmd.Transaction = _transaction
                    AddParameters(cmd, args)
                    Return body(cmd)
                End Using
            Finally
                If own Then cn.Dispose()
            End Try
        End Function

        Private Shared Sub AddParameters(ByVal cmd As NpgsqlCommand, ByVal args() As Object)
            If args Is Nothing Then Return
            Dim i As Integer = 0
            While i < args.Length
                Dim a As Object = args(i)
                If TypeOf a Is NpgsqlParameter Then
                    cmd.Parameters.Add(DirectCast(a, NpgsqlParameter))
                    i += 1
                ElseIf TypeOf a Is String Then
                    If i + 1 >= args.Length Then Throw New ArgumentException("Parameter '" & CStr(a) & "' has no value (give name/value pairs).")
                    Dim name As String = CStr(a).TrimStart("@"c, ":"c)
                    Dim v As Object = args(i + 1)
                    If v Is Nothing Then v = DBNull.Value
                    cmd.Parameters.AddWithValue(name, v)
                    i += 2
                Else
                    Throw New ArgumentException("SQL parameters are NpgsqlParameter objects or name/value pairs; got " & If(a Is Nothing, "Nothing", a.GetType().Name) & " at position " & i & ".")
                End If
            End While
        End Sub

        Public Function GetDataTable(ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
            Return Run(sql, args, Function(cmd)
                                      Dim dt As New DataTable()
                                      Using rd = cmd.ExecuteReader()
                                          dt.Load(rd)
                                      End Using
                                      ' A plain, editable table: callers add columns and set values.
                                      dt.Constraints.Clear()
                                      For Each col As DataColumn In dt.Columns
                                          col.ReadOnly = False
                                          col.AllowDBNull = True
                                          col.Unique = False
                                          col.AutoIncrement = False
                                          If col.DataType Is GetType(String) Then col.MaxLength = -1
                                      Next
                                      Return dt
                                  End Function)
        End Function

        Public Function GetDataRow(ByVal sql As String, ByVal ParamArray args() As Object) As DataRow
            Dim dt As DataTable = GetDataTable(sql, args)
            If dt.Rows.Count = 0 Then Return Nothing
            Return dt.Rows(0)
        End Function

        Public Function ExecuteNonQuery(ByVal sql As String, ByVal ParamArray args() As Object) As Integer
            Return Run(sql, args, Function(cmd) cmd.ExecuteNonQuery())
        End Function

        Public Function ExecuteScalar(ByVal sql As String, ByVal ParamArray args() As Object) As Object
            Return Run(sql, args, Function(cmd)
                                      Dim v As Object = cmd.ExecuteScalar()
                                      If v Is DBNull.Value Then Return Nothing
                                      Return v
                                  End Function)
        End Function

    End Class

End Namespace
