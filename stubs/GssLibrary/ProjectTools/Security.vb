' Stand-in for GssLibrary.ProjectTools.Security (the maker's function security): the user's permission for a
' function is read from the company database (table function_security; no row = not allowed).
Namespace GssLibrary.ProjectTools.Security

    Public NotInheritable Class FunctionSecurity
        Private Sub New()
        End Sub

        ''' <summary>True when the current user (uApp.UserID) may use the function.</summary>
        Public Shared Function GetFunctionSecurity(functionId As Integer) As Boolean
            Return GetFunctionSecurity(functionId, AppData.M_AppData.uApp.UserID)
        End Function

        Public Shared Function GetFunctionSecurity(functionId As Integer, userId As Integer) As Boolean
            Try
                Dim v = M_GssDb.Scalar("SELECT is_allowed FROM public.function_security WHERE user_id = @u AND function_code = @f AND program IN (@p, '', '*') " &
                                       "ORDER BY CASE WHEN program = @p THEN 0 ELSE 1 END LIMIT 1",
                                       "@u", userId, "@f", functionId.ToString, "@p", M_GssDb.ProgramKey())
                Dim allowed = v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso CBool(v)
                Logging.M_GssLog.LibDL($"FunctionSecurity {functionId} for user {userId}: {allowed}", Logging.DebugLevelType.Debug)
                Return allowed
            Catch ex As Exception
                Logging.M_GssLog.LibDL($"FunctionSecurity {functionId} could not be read", Logging.DebugLevelType.Exception, ex)
                Return False
            End Try
        End Function
    End Class

End Namespace
