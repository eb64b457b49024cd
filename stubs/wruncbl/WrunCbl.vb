' Stand-in for the COBOL runtime wruncbl.exe (GLOBALDIR\wrun\wruncbl.exe) that src/Core/Sys100/Sys100.vb starts.
' It runs no COBOL program: it reads the input file Sys100 wrote and writes the return file Sys100 reads back,
' holding the program name and the fields it received, so CallSys100 returns what this program wrote.
'
' Command lines it accepts (as LaunchSYSApp builds them):
'   [-DLEX|-LEX|-D <trace file>] -C <etc>\cblconfi.<terminal> SYS050  FILE:<input file>
'   [-DLEX|-LEX|-D <trace file>] -C <etc>\cblconfi.<terminal> SYS100  "<launch file>"   (GSSPARMFILE names the input file)
'
' SYS050: the first line of the input file is CoCode*!*User*!*Program*!*ReturnFile[*!*SYS050Mode]; the other lines
'   are the fields. The return file (4th header field) gets PROGRAM*!*<program>, COMPANY*!*, USER*!* and the fields.
' SYS100: the launch file holds KEY::value lines, PROGRAM001::<program> and then the job lines. When the GSSPARMFILE
'   file exists it holds ::PROGRAMID::<program>, NAME::value fields and ::OUTPUTFILE::<return file>; the return file
'   gets PROGRAM::<program> and the fields (from the input file and the job lines). With no ::OUTPUTFILE:: line it is
'   <input file>.ret. With no input file (jobstream-only modes) Sys100 reads the launch file back, so RETURN-CODE::0
'   is appended to the launch file.
' Exit code 0 when the return file was written; 2 bad command line; 3 input or launch file missing; 4 bad header;
' 5 a file could not be read or written. One line on standard output (errors on standard error), also appended to
' the trace file when a debug switch names one.

Imports System.IO

Public Module WrunCbl

    ' True when the input file was found under its name as given although it holds backslashes (no path mapping);
    ' the return file is then written the same way so the caller finds it.
    Private literalPaths As Boolean = False
    ' Folder of the input (SYS050) or launch (SYS100) file that was found.
    Private inputDir As String = ""

    Public Function Main(args() As String) As Integer
        Dim config As String = ""
        Dim traceFile As String = ""
        Dim kind As String = ""
        Dim rest As New List(Of String)

        Dim i As Integer = 0
        While i < args.Length
            Dim a As String = args(i)
            If kind <> "" Then
                rest.Add(a)
            ElseIf a.Equals("-C", StringComparison.OrdinalIgnoreCase) AndAlso i + 1 < args.Length Then
                i += 1 : config = args(i)
            ElseIf (a = "-DLEX" OrElse a = "-LEX" OrElse a = "-D") AndAlso i + 1 < args.Length Then
                i += 1 : traceFile = args(i)
            ElseIf a.Equals("SYS050", StringComparison.OrdinalIgnoreCase) OrElse a.Equals("SYS100", StringComparison.OrdinalIgnoreCase) Then
                kind = a.ToUpperInvariant()
            End If
            i += 1
        End While

        Dim target As String = String.Join(" ", rest).Trim().Trim(""""c)
        If kind = "" OrElse target = "" Then
            Console.Error.WriteLine("wruncbl (stand-in): usage: [-DLEX <trace>] -C <config> SYS050 FILE:<input> | SYS100 <launch file>")
            Return 2
        End If

        Dim rc As Integer
        Dim report As String = ""
        Try
            If kind = "SYS050" Then
                If target.StartsWith("FILE:", StringComparison.OrdinalIgnoreCase) Then target = target.Substring(5)
                rc = RunSys050(target, report)
            Else
                rc = RunSys100(target, Environment.GetEnvironmentVariable("GSSPARMFILE"), report)
            End If
        Catch ex As Exception
            report = ex.GetType().Name & ": " & ex.Message
            rc = 5
        End Try

        Dim line As String = String.Format("wruncbl (stand-in): {0} config={1} {2} rc={3}", kind, config, report, rc)
        If rc = 0 Then Console.WriteLine(line) Else Console.Error.WriteLine(line)
        If traceFile <> "" Then
            Try
                Dim trace As String = OutputPath(traceFile)
                ' An unquoted trace path loses its backslash on Mono (see FindFile); Sys100 puts it in the debug
                ' directory, which also holds the input file.
                Dim traceOk As Boolean = Directory.Exists(IO.Path.GetDirectoryName(trace)) AndAlso IO.Path.GetFileName(trace).Equals("sys050.trc", StringComparison.OrdinalIgnoreCase)
                If Not traceOk AndAlso inputDir <> "" Then trace = IO.Path.Combine(inputDir, "sys050.trc")
                File.AppendAllText(trace, line & Environment.NewLine)
            Catch
            End Try
        End If
        Return rc
    End Function

    ' Finds the input or launch file and keeps its folder; Nothing (with the report) when it is missing.
    Private Function FindInput(p As String, what As String, ByRef report As String) As String
        Dim found As String = FindFile(p)
        If found Is Nothing Then
            report = what & " file not found: " & p
        Else
            inputDir = IO.Path.GetDirectoryName(found)
        End If
        Return found
    End Function

    Private Function RunSys050(inputFile As String, ByRef report As String) As Integer
        Dim found As String = FindInput(inputFile, "input", report)
        If found Is Nothing Then Return 3
        Dim lines As List(Of String) = ReadLines(found)
        If lines.Count = 0 Then
            report = "input file is empty: " & inputFile
            Return 4
        End If

        Dim header() As String = lines(0).Split(New String() {"*!*"}, StringSplitOptions.None)
        If header.Length < 4 OrElse header(3).Trim() = "" Then
            report = "header line has no return file: " & lines(0)
            Return 4
        End If
        Dim program As String = header(2)

        Dim out As New List(Of String) From {"PROGRAM*!*" & program, "COMPANY*!*" & header(0), "USER*!*" & header(1)}
        If header.Length > 4 Then out.Add("SYS050-MODE*!*" & header(4))
        out.AddRange(lines.Skip(1))

        Dim returnFile As String = OutputPath(header(3).Trim())
        File.WriteAllLines(returnFile, out)
        report = String.Format("program={0} fields={1} return={2}", program, lines.Count - 1, returnFile)
        Return 0
    End Function

    Private Function RunSys100(launchFile As String, paramFile As String, ByRef report As String) As Integer
        Dim foundLaunch As String = FindInput(launchFile, "launch", report)
        If foundLaunch Is Nothing Then Return 3

        ' The launch file: settings, then PROGRAM001::<program>, then the job lines.
        Dim program As String = ""
        Dim jobLines As New List(Of String)
        Dim afterProgram As Boolean = False
        For Each l As String In ReadLines(foundLaunch)
            If afterProgram Then
                If l.Trim() <> "" Then jobLines.Add(l)
            ElseIf l.TrimStart().StartsWith("PROGRAM001::", StringComparison.OrdinalIgnoreCase) Then
                program = l.Trim().Substring("PROGRAM001::".Length)
                afterProgram = True
            End If
        Next

        Dim foundParam As String = Nothing
        If Not String.IsNullOrWhiteSpace(paramFile) Then foundParam = FindFile(paramFile)

        If foundParam Is Nothing Then
            ' Jobstream-only mode: Sys100 reads the launch file itself back after a synchronous run.
            File.AppendAllText(foundLaunch, "RETURN-CODE::0" & Environment.NewLine)
            report = String.Format("program={0} job lines={1} return={2}", program, jobLines.Count, foundLaunch)
            Return 0
        End If

        Dim returnFile As String = ""
        Dim fields As New List(Of String)
        For Each l As String In ReadLines(foundParam)
            Dim t As String = l.Trim()
            If t.StartsWith("::PROGRAMID::", StringComparison.OrdinalIgnoreCase) Then
                program = t.Substring("::PROGRAMID::".Length)
            ElseIf t.StartsWith("::OUTPUTFILE::", StringComparison.OrdinalIgnoreCase) Then
                returnFile = t.Substring("::OUTPUTFILE::".Length)
            ElseIf t <> "" Then
                fields.Add(l)
            End If
        Next
        fields.AddRange(jobLines)
        If returnFile = "" Then returnFile = paramFile & ".ret"

        returnFile = OutputPath(returnFile)
        File.WriteAllLines(returnFile, {"PROGRAM::" & program}.Concat(fields))
        report = String.Format("program={0} fields={1} return={2}", program, fields.Count, returnFile)
        Return 0
    End Function

    ' Lines without their CR/LF endings (Sys100 writes Environment.NewLine, CRLF on Windows, LF on Mono).
    Private Function ReadLines(fileName As String) As List(Of String)
        Dim text As String = File.ReadAllText(fileName)
        Dim lines As List(Of String) = text.Replace(vbCrLf, vbLf).Split(ChrW(10)).ToList()
        If lines.Count > 0 AndAlso lines(lines.Count - 1) = "" Then lines.RemoveAt(lines.Count - 1)
        Return lines
    End Function

    ' Sys100 builds Windows paths (dir\file). Finds the file as given, else with / for \ on Mono.
    Private Function FindFile(p As String) As String
        If File.Exists(p) Then
            If p.Contains("\") AndAlso IO.Path.DirectorySeparatorChar = "/"c AndAlso Not File.Exists(p.Replace("\"c, "/"c)) Then literalPaths = True
            Return p
        End If
        If IO.Path.DirectorySeparatorChar = "/"c Then
            Dim mapped As String = p.Replace("\"c, "/"c)
            If File.Exists(mapped) Then Return mapped
            ' Mono splits a command line like a shell: an unquoted backslash escapes the next character and is
            ' dropped, so FILE:/dir\name.in arrives as FILE:/dirname.in. Find the file whose path, with its
            ' separators removed, reads the same.
            Dim root As String = If(mapped.StartsWith("/"), "/", Directory.GetCurrentDirectory())
            Return FindLost(root, mapped.TrimStart("/"c))
        End If
        Return Nothing
    End Function

    ' Looks in dir for an entry the text begins with: the whole text names a file; a directory continues the search
    ' with the rest of the text (after its / if one is there).
    Private Function FindLost(dir As String, rest As String) As String
        If rest = "" Then Return Nothing
        Dim entries() As String
        Try
            entries = Directory.GetFileSystemEntries(dir)
        Catch
            Return Nothing
        End Try
        For Each entry As String In entries
            ' Without MONO_IOMAP a caller's dir\name is one file name holding a backslash; it arrives without it too.
            Dim name As String = IO.Path.GetFileName(entry).Replace("\", "")
            If name = "" OrElse Not rest.StartsWith(name, StringComparison.Ordinal) Then Continue For
            Dim tail As String = rest.Substring(name.Length)
            If tail = "" Then
                If File.Exists(entry) Then
                    If entry.Contains("\") Then literalPaths = True
                    Return entry
                End If
            ElseIf Directory.Exists(entry) Then
                Dim found As String = FindLost(entry, tail.TrimStart("/"c))
                If found IsNot Nothing Then Return found
            End If
        Next
        Return Nothing
    End Function

    ' Where to write a file Sys100 named: with / for \ on Mono, unless the caller used literal backslash names.
    Private Function OutputPath(p As String) As String
        If literalPaths OrElse IO.Path.DirectorySeparatorChar <> "/"c Then Return p
        Return p.Replace("\"c, "/"c)
    End Function

End Module
