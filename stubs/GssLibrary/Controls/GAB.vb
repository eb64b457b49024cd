' Stand-in for GssLibrary.Controls.GAB (the maker's GAB hooks): hooks and their script sequences come from the
' company database (public.gab_hooks, public.gab_hook_sequences); InvokeHook runs each active sequence's script
' (GLOBALDIR\GAB\<script>) through the GAB script runner stand-in (GabRunner.exe), passing the parameters as
' environment variables, and turns the NAME=VALUE lines it prints into the returned parameters.
Imports System.ComponentModel
Imports GssLibrary.Controls.Alerts

Namespace GssLibrary.Controls.GAB

    Public Module GAB

        Public Enum RuntimeType
            Unassigned = -1
            [Default] = 0
            Sync = 1
            Async = 2
        End Enum

        Public Enum ParameterDataType
            AlpNum = 0
            Numeric = 1
            [Date] = 2
            [Boolean] = 3
        End Enum

        ''' <summary>A value passed to and returned from a hook script.</summary>
        Public Class Parameter
            Public Sub New()
            End Sub

            Public Sub New(id As Object, dataVal As Object, description As String, dataType As ParameterDataType, length As Integer)
                Me.ID = id
                Me.DataVal = dataVal
                Me.Description = description
                Me.DataType = dataType
                Me.Length = length
            End Sub

            Public Property ID As Object
            Public Property DataVal As Object
            Public Property Description As String
            Public Property DataType As ParameterDataType
            Public Property Length As Integer

            Public Overrides Function ToString() As String
                Return $"{ID}={DataVal}"
            End Function
        End Class

        ''' <summary>One script of a hook.</summary>
        Public Class HookSequence
            Public Property SequenceNumber As Integer
            Public Property ScriptName As String = ""
            Public Property Description As String = ""
            Public Property Active As Boolean = True
        End Class

        Public Class Hook
            Public Property ID As Integer
            Public Property Program As String = ""
            Public Property Description As String = ""
            Public Property Active As Boolean
            Public Property Sequences As New List(Of HookSequence)

            ''' <summary>Where hook failures are shown.</summary>
            Public Shared Property NotificationManager As AlertManager

            Public Overrides Function ToString() As String
                Return $"{ID} {Description}"
            End Function
        End Class

        ''' <summary>What a hook is called with, and what it gives back (Parameters, IsOverridden).</summary>
        Public Class HookFileHeader
            Public Sub New()
            End Sub

            Public Sub New(hookFile As Object, caller As Object, scriptName As String, runtime As RuntimeType, grid As Object, rowHandle As Integer,
                           parameters As List(Of Parameter), isOverridden As Boolean, isAsync As Boolean, tag As Object,
                           suppressMessages As Boolean, timeoutSeconds As Integer)
                Me.Runtime = runtime
                Me.Parameters = If(parameters, New List(Of Parameter))
                Me.IsOverridden = isOverridden
                Me.TimeoutSeconds = timeoutSeconds
            End Sub

            Public Property Runtime As RuntimeType = RuntimeType.Default
            Public Property Parameters As New List(Of Parameter)
            ''' <summary>A script asked the program to skip its own action (e.g. an exit hook keeps the window open).</summary>
            Public Property IsOverridden As Boolean
            Public Property TimeoutSeconds As Integer = -1

            Friend Function GetParameter(id As String) As Parameter
                Return Parameters.FirstOrDefault(Function(p) p.ID IsNot Nothing AndAlso String.Equals(p.ID.ToString(), id, StringComparison.OrdinalIgnoreCase))
            End Function
        End Class

        ''' <summary>The hooks loaded by FillHooks.</summary>
        Public Property Hooks As New List(Of Hook)

        ''' <summary>The GAB folder: GLOBALDIR\GAB.</summary>
        Public Function GetGabFolder() As String
            Dim root = GssLibrary.ProjectTools.AppData.M_AppData.uApp.GlobalDir
            If String.IsNullOrEmpty(root) Then root = Environment.GetEnvironmentVariable("GLOBALDIR")
            If String.IsNullOrEmpty(root) Then root = "."
            Return NativePath(root & "\GAB")
        End Function

        Private Function NativePath(p As String) As String
            If IO.Path.DirectorySeparatorChar = "\"c Then Return p
            Return p.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function

        ''' <summary>Loads the hooks with these numbers (and their sequences) from the database; a number with no row is an inactive hook.</summary>
        Public Sub FillHooks(hookNumbers As IEnumerable(Of Integer))
            Dim program = GssLibrary.ProjectTools.M_GssDb.ProgramKey()
            Dim list As New List(Of Hook)
            Dim wanted = If(hookNumbers, Enumerable.Empty(Of Integer)()).Distinct().ToList()
            Dim hookRows As DataTable = Nothing
            Dim seqRows As DataTable = Nothing
            Try
                Dim db = GssLibrary.ProjectTools.M_GssDb.NewDb()
                hookRows = db.GetDataTable("SELECT hook_id, description, is_active FROM public.gab_hooks WHERE program = @p ORDER BY hook_id", "@p", program)
                seqRows = db.GetDataTable("SELECT hook_id, sequence_number, script_name, description, is_active FROM public.gab_hook_sequences WHERE program = @p ORDER BY hook_id, sequence_number", "@p", program)
            Catch ex As Exception
                GssLibrary.ProjectTools.Logging.M_GssLog.LibDL("GAB.FillHooks: could not read the hooks", ProjectTools.Logging.DebugLevelType.Info, ex)
            End Try
            For Each n In wanted
                Dim h As New Hook With {.ID = n, .Program = program}
                If hookRows IsNot Nothing Then
                    Dim r = hookRows.Rows.Cast(Of DataRow).FirstOrDefault(Function(x) CInt(x("hook_id")) = n)
                    If r IsNot Nothing Then
                        h.Description = If(IsDBNull(r("description")), "", CStr(r("description")))
                        h.Active = CBool(r("is_active"))
                        For Each s In seqRows.Rows.Cast(Of DataRow).Where(Function(x) CInt(x("hook_id")) = n)
                            h.Sequences.Add(New HookSequence With {
                                .SequenceNumber = CInt(s("sequence_number")),
                                .ScriptName = If(IsDBNull(s("script_name")), "", CStr(s("script_name")).Trim()),
                                .Description = If(IsDBNull(s("description")), "", CStr(s("description"))),
                                .Active = CBool(s("is_active"))})
                        Next
                    End If
                End If
                list.Add(h)
            Next
            Hooks = list
            GssLibrary.ProjectTools.Logging.M_GssLog.LibDL($"GAB.FillHooks: {list.Count} hooks, {list.Where(Function(h) h.Active AndAlso h.Sequences.Count > 0).Count} configured ({program})", ProjectTools.Logging.DebugLevelType.Info)
        End Sub

        ''' <summary>
        ''' Runs the hook's active scripts in sequence order, each given the header's parameters (environment variables
        ''' NAME=VALUE), and returns the header with the values the scripts printed (NAME=VALUE lines; OVERRIDE=1 or
        ''' ISOVERRIDDEN=TRUE sets IsOverridden). An unknown hook or a missing script raises an exception.
        ''' </summary>
        Public Function InvokeHook(hookNumber As Integer, header As HookFileHeader, Optional arg3 As Object = Nothing, Optional arg4 As Object = Nothing,
                                   Optional ignoreList As List(Of Object) = Nothing, Optional arg6 As Object = Nothing) As HookFileHeader
            If header Is Nothing Then header = New HookFileHeader()
            If header.Parameters Is Nothing Then header.Parameters = New List(Of Parameter)
            Dim hook = Hooks.FirstOrDefault(Function(h) h.ID = hookNumber)
            If hook Is Nothing Then Throw New KeyNotFoundException($"Hook {hookNumber} was not found.")
            If Not hook.Active Then Return header
            For Each seq In hook.Sequences.Where(Function(s) s.Active AndAlso s.ScriptName <> "").OrderBy(Function(s) s.SequenceNumber)
                RunSequence(hook, seq, header)
                If header.IsOverridden Then Exit For
            Next
            Return header
        End Function

        Private Sub RunSequence(hook As Hook, seq As HookSequence, header As HookFileHeader)
            Dim script = NativePath(seq.ScriptName)
            If Not IO.Path.IsPathRooted(script) Then script = IO.Path.Combine(GetGabFolder(), script)
            If Not IO.File.Exists(script) Then Throw New IO.FileNotFoundException($"GAB script {seq.ScriptName} was not found.", script)
            Dim runner = FindRunner()
            If runner Is Nothing Then Throw New IO.FileNotFoundException("The GAB script runner (GabRunner.exe) was not found.")

            Dim psi As New ProcessStartInfo(runner) With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True,
                .WorkingDirectory = IO.Path.GetDirectoryName(script)}
            psi.Arguments = """" & script & """"
            psi.EnvironmentVariables("GAB_HOOK") = hook.ID.ToString()
            psi.EnvironmentVariables("GAB_HOOK_DESCRIPTION") = hook.Description
            psi.EnvironmentVariables("GAB_PROGRAM") = hook.Program
            psi.EnvironmentVariables("GAB_SEQUENCE") = seq.SequenceNumber.ToString()
            psi.EnvironmentVariables("GAB_SCRIPT") = script
            psi.EnvironmentVariables("GAB_RUNTIME") = header.Runtime.ToString()
            Dim names As New List(Of String)
            For Each p In header.Parameters
                If p Is Nothing OrElse p.ID Is Nothing Then Continue For
                Dim name = p.ID.ToString()
                If Not IsEnvName(name) Then Continue For
                psi.EnvironmentVariables(name) = If(p.DataVal Is Nothing, "", p.DataVal.ToString())
                names.Add(name)
            Next
            psi.EnvironmentVariables("GAB_PARAMETERS") = String.Join(",", names)

            GssLibrary.ProjectTools.Logging.M_GssLog.LibDL($"GAB.InvokeHook: hook {hook.ID} sequence {seq.SequenceNumber} runs {script}", ProjectTools.Logging.DebugLevelType.Info)
            Dim output As String, errors As String, exitCode As Integer
            Using proc = Process.Start(psi)
                Dim errTask = proc.StandardError.ReadToEndAsync()
                output = proc.StandardOutput.ReadToEnd()
                Dim timeoutMs = If(header.TimeoutSeconds > 0, header.TimeoutSeconds * 1000, 60000)
                If Not proc.WaitForExit(timeoutMs) Then
                    Try
                        proc.Kill()
                    Catch
                    End Try
                    Throw New TimeoutException($"GAB script {seq.ScriptName} did not finish.")
                End If
                errors = errTask.Result
                exitCode = proc.ExitCode
            End Using
            If exitCode = 3 Then Throw New IO.FileNotFoundException($"GAB script {seq.ScriptName} was not found.", script)
            If exitCode <> 0 Then
                GssLibrary.ProjectTools.Logging.M_GssLog.LibDL($"GAB.InvokeHook: {seq.ScriptName} ended with {exitCode}: {errors}", ProjectTools.Logging.DebugLevelType.Info)
            End If
            For Each raw In output.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim i = raw.IndexOf("="c)
                If i <= 0 Then Continue For
                Dim name = raw.Substring(0, i).Trim()
                Dim value = raw.Substring(i + 1)
                If Not IsEnvName(name) Then Continue For
                Select Case name.ToUpperInvariant()
                    Case "ISOVERRIDDEN", "OVERRIDE", "GAB_OVERRIDE"
                        header.IsOverridden = {"1", "TRUE", "Y", "YES"}.Contains(value.Trim().ToUpperInvariant())
                        Continue For
                End Select
                Dim p = header.GetParameter(name)
                If p Is Nothing Then
                    p = New Parameter(name, value, "", ParameterDataType.AlpNum, value.Length)
                    header.Parameters.Add(p)
                Else
                    p.DataVal = value
                End If
            Next
        End Sub

        Private Function IsEnvName(name As String) As Boolean
            If String.IsNullOrEmpty(name) Then Return False
            If Not (Char.IsLetter(name(0)) OrElse name(0) = "_"c) Then Return False
            Return name.All(Function(c) Char.IsLetterOrDigit(c) OrElse c = "_"c)
        End Function

        ''' <summary>GabRunner.exe in GLOBALDIR\GAB (run.sh puts it there), or Nothing.</summary>
        Private Function FindRunner() As String
            Dim p = IO.Path.Combine(GetGabFolder(), "GabRunner.exe")
            Return If(IO.File.Exists(p), p, Nothing)
        End Function

    End Module

End Namespace
