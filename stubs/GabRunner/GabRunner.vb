' Stand-in for the GAB script runner (the host system's hook script engine) that GssLibrary's GAB.InvokeHook starts.
' Usage: GabRunner.exe <script file>
' It runs the hook script (a shell script on Linux/Mono: /bin/sh <script>; .bat/.cmd with cmd on Windows), which
' finds the hook's parameters in its environment (NAME=VALUE, as InvokeHook sets them, plus GAB_HOOK, GAB_SEQUENCE,
' GAB_PROGRAM ...). Every line the script prints that reads NAME=VALUE is printed on standard output, where
' InvokeHook turns it into a returned parameter (OVERRIDE=1 asks the program to skip its own action); other lines go
' to standard error. Exit codes: 0 the script ran and ended with 0, 1 the script ended with an error, 2 usage,
' 3 the script file is missing.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace GabRunner

    Public Module M_GabRunner

        Private ReadOnly NameValue As New Regex("^\s*([A-Za-z_][A-Za-z0-9_]*)=(.*)$")

        Public Function Main(args As String()) As Integer
            If args Is Nothing OrElse args.Length < 1 OrElse String.IsNullOrWhiteSpace(args(0)) Then
                Console.Error.WriteLine("usage: GabRunner <script file>")
                Return 2
            End If
            Dim script = args(0).Trim().Trim(""""c)
            If Path.DirectorySeparatorChar <> "\"c Then script = script.Replace("\"c, Path.DirectorySeparatorChar)
            If Not File.Exists(script) Then
                Console.Error.WriteLine("GabRunner: script not found: " & script)
                Return 3
            End If

            ' By the extension: .bat/.cmd with cmd, a shell script otherwise.
            Dim isBatch = {".bat", ".cmd"}.Contains(Path.GetExtension(script).ToLowerInvariant())
            Dim shell = If(isBatch, "cmd.exe", If(Environment.OSVersion.Platform = PlatformID.Win32NT, "sh.exe", "/bin/sh"))
            Dim psi As New ProcessStartInfo(shell, If(isBatch, "/c """, """") & script & """") With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True,
                .WorkingDirectory = Path.GetDirectoryName(Path.GetFullPath(script))}

            Try
                Using proc = Process.Start(psi)
                    Dim errTask = proc.StandardError.ReadToEndAsync()
                    Dim line As String = proc.StandardOutput.ReadLine()
                    While line IsNot Nothing
                        If NameValue.IsMatch(line) Then
                            Console.Out.WriteLine(line.Trim())
                        Else
                            Console.Error.WriteLine(line)
                        End If
                        line = proc.StandardOutput.ReadLine()
                    End While
                    proc.WaitForExit()
                    Dim errText = errTask.Result
                    If Not String.IsNullOrEmpty(errText) Then Console.Error.Write(errText)
                    Console.Out.Flush()
                    Return If(proc.ExitCode = 0, 0, 1)
                End Using
            Catch ex As Exception
                Console.Error.WriteLine("GabRunner: could not run " & script & ": " & ex.Message)
                Return 1
            End Try
        End Function

    End Module

End Namespace
