' Stand-in helper of GssLibrary: the library's own database work, done through the GSSEO stand-in's DB
' (GSSEO.DataAccess.DB) on the company database with parameterized SQL.
Namespace GssLibrary.ProjectTools

    Friend Module M_GssDb

        ''' <summary>Program name used as key in the common tables (M_Main.ProgramName).</summary>
        Friend Function ProgramKey() As String
            Return M_Main.ProgramName
        End Function

        Friend Function NewDb() As GSSEO.DataAccess.DB
            Return New GSSEO.DataAccess.DB(AppData.M_AppData.uApp.DefaultCoCode)
        End Function

        Friend Function Table(sql As String, ParamArray args() As Object) As DataTable
            Return NewDb().GetDataTable(sql, args)
        End Function

        Friend Function Execute(sql As String, ParamArray args() As Object) As Integer
            Return NewDb().ExecuteNonQuery(sql, args)
        End Function

        Friend Function Scalar(sql As String, ParamArray args() As Object) As Object
            Return NewDb().ExecuteScalar(sql, args)
        End Function

        ''' <summary>Reads one user setting (Nothing when none is saved).</summary>
        Friend Function ReadUserSetting(userId As Integer, category As String, key As String) As String
            Dim v = Scalar("SELECT setting_value FROM public.user_settings WHERE user_id = @u AND program = @p AND category = @c AND setting_key = @k",
                           "@u", userId, "@p", ProgramKey(), "@c", category, "@k", key)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
            Return CStr(v)
        End Function

        ''' <summary>Inserts or replaces one user setting.</summary>
        Friend Sub WriteUserSetting(userId As Integer, category As String, key As String, value As String)
            Execute("INSERT INTO public.user_settings (user_id, program, category, setting_key, setting_value, updated_at) VALUES (@u, @p, @c, @k, @v, now()) " &
                    "ON CONFLICT (user_id, program, category, setting_key) DO UPDATE SET setting_value = EXCLUDED.setting_value, updated_at = now()",
                    "@u", userId, "@p", ProgramKey(), "@c", category, "@k", key, "@v", If(value, ""))
        End Sub

    End Module

End Namespace
