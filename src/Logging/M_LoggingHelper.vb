Imports GssLibrary.ProjectTools
Imports GssLibrary.ProjectTools.Logging
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports M_Logging

Namespace Logging
    ''' <summary>
    ''' Module-wide logging helpers. objLog is the shared log that the overloads without a log
    ''' argument use. The ByRef overloads can work on any other Log.
    ''' </summary>
    Public Module M_LoggingHelper
        ''' <summary>
        ''' All threads share this lock. It keeps the five column assignments and CommitLine
        ''' together, so one committed row never holds another thread's values.
        ''' </summary>
        Private lockWriteLine As Object = New Object
        Public objLog As Log = Nothing

        Private Const LogNotInitializedMessage As String = "Log object is not initialized.  Please see M_LoggingHelper.vb:SetupLog."
        Private Const LogNotStartedMessage As String = "Log object has not been started.  Please see M_LoggingHelper.vb:SetupLog."

        ''' <summary>
        ''' CompanyCode, GSUser and GSTerminal are read when this runs. The "Start" headers show
        ''' those values at setup time, not later updates from UpdateLogPELDERIXProperties.
        ''' </summary>
        Public Sub SetupUserLogHeaders(ByRef objLog As Log, Optional userHeaderValues() As String = Nothing)
            'Set all the header information.
            Dim appPath As String = objLog.LogAssembly.Location
            ' If the assembly location is empty or missing on disk, the timestamp and version
            ' headers are skipped. The other headers are still added.
            If File_IO.M_FileIO.FileExists(appPath) Then
                Dim appPathInfo As New System.IO.FileInfo(appPath)
                objLog.Headers.Add("Application Last Access Time", appPathInfo.LastAccessTime)
                objLog.Headers.Add("Application Last Write Time", appPathInfo.LastWriteTime)
                objLog.Headers.Add("Application Creation Time", appPathInfo.CreationTime)
                objLog.Headers.Add("Application Version", objLog.LogAssembly.GetName().Version)
            End If
            objLog.Headers.Add("Computer Name", System.Environment.GetEnvironmentVariable("COMPUTERNAME"))
            objLog.Headers.Add("Windows User", System.Environment.GetEnvironmentVariable("USERNAME"))
            objLog.Headers.Add("Command Line", Command().ToString)
            objLog.Headers.Add("Start CCC", objLog.CompanyCode)
            objLog.Headers.Add("Start GS User", objLog.GSUser)
            objLog.Headers.Add("Start Terminal #", objLog.GSTerminal)
        End Sub

        ''' <summary>
        ''' These column names must match the keys DL assigns: Description, Sub, Module, LineNo and
        ''' Exception. DL never sets "Last Action".
        ''' </summary>
        Public Sub SetupUserLogParameters(ByRef objLog As Log)
            'add in various log items
            objLog.Parameters.Add("Description")
            objLog.Parameters.Add("Sub")
            objLog.Parameters.Add("Last Action")
            objLog.Parameters.Add("Module")
            ' LineNo is numeric. DL writes -1 into it when no caller line number is supplied.
            objLog.Parameters.Add("LineNo", LogDataType.IntegerValue)
            objLog.Parameters.Add("Exception")
        End Sub

        ''' <summary>
        ''' Writes one row only when the log exists, has been started, is not suspended, and
        ''' debugLevel is not above the log's level. The caller attributes fill Sub, Module and
        ''' LineNo unless they are passed explicitly.
        ''' </summary>
        Public Sub DL(ByRef objLog As Log, Optional description As String = Nothing, Optional debugLevel As DebugLevelType = DebugLevelType.ltNormalFunction, Optional exceptionString As String = Nothing, <CallerMemberName()> Optional memberName As String = "", <CallerFilePath()> Optional sourcefilePath As String = "", <CallerLineNumber()> Optional sourceLineNumber As Integer = -1)

            Try
                ' CanLogLines throws here if the log is Nothing or not started, and the Catch
                ' below handles that. If the log is suspended or the level is too high, it just
                ' returns False.
                If Not CanLogLines(objLog, debugLevel) Then Exit Sub

                ' A Nothing path leaves the Module column empty instead of failing in
                ' GetFileWithoutExt.
                Dim fileNameWOExt As String = If(
                sourcefilePath Is Nothing, "",
                File_IO.M_FileIO.GetFileWithoutExt(sourcefilePath))

                SyncLock lockWriteLine
                    objLog("Description") = description
                    objLog("Exception") = exceptionString
                    objLog("Sub") = memberName
                    objLog("Module") = fileNameWOExt
                    objLog("LineNo") = sourceLineNumber
                    objLog.CommitLine(debugLevel)
                End SyncLock

                ' The console echo appears only when running in the IDE. It mirrors the committed
                ' row for live debugging.
                If GssLibrary.ProjectTools.VBHelper.M_VBHelper.InIDE Then
                    If objLog.DebugLevel >= debugLevel Then
                        Console.WriteLine($"(Caller) {fileNameWOExt}:{If(memberName Is Nothing, "", memberName)}:{sourceLineNumber} (Debug) {CInt(debugLevel)} (Description) {If(description Is Nothing, "", description)} (Exception) {If(exceptionString Is Nothing, "", exceptionString)}")
                    End If
                End If
            Catch ex As Exception
                ' Level 0 is the lowest value. If the log is missing or not started, DLException's
                ' own CanLogLines throws inside its Try and canLogLine stays False, so this path
                ' stops there. Otherwise DLException passes this method's name back as memberName,
                ' so a second failure here is not reported again.
                If MethodBase.GetCurrentMethod().Name <> memberName Then DLException(objLog, ex, description, CType(0, DebugLevelType))
            End Try
        End Sub

        ''' <summary>
        ''' Caller information is passed through, so the row names the original caller and not this
        ''' wrapper.
        ''' </summary>
        Public Sub DL(Optional description As String = Nothing, Optional debugLevel As DebugLevelType = DebugLevelType.ltNormalFunction, Optional exceptionString As String = Nothing, <CallerMemberName()> Optional memberName As String = "", <CallerFilePath()> Optional sourcefilePath As String = "", <CallerLineNumber()> Optional sourceLineNumber As Integer = -1)
            DL(objLog, description, debugLevel, exceptionString, memberName, sourcefilePath, sourceLineNumber)
        End Sub

        ''' <summary>
        ''' Writes one row per exception in the InnerException chain, outermost first, with the same
        ''' description and caller on each. Example: an exception wrapping one inner exception gives
        ''' two rows. The first row holds the outer ToString, the second the inner one. Returns
        ''' whether a line at debugLevel could be written.
        ''' </summary>
        Public Function DLException(ByRef objlog As Log, Optional exception As Exception = Nothing, Optional description As String = Nothing, Optional debugLevel As DebugLevelType = DebugLevelType.ltException, <CallerMemberName()> Optional memberName As String = "", <CallerFilePath()> Optional sourcefilePath As String = "", <CallerLineNumber()> Optional sourceLineNumber As Integer = -1) As Boolean
            Dim canLogLine As Boolean = False
            Try
                'We want to log even if the Exception line is not going to print a DL line.
                canLogLine = CanLogLines(objlog, debugLevel)

                ' Do...Loop While runs at least once. With a Nothing exception, one row is still
                ' written with empty exception text.
                Do
                    Dim exceptionString As String = If(exception Is Nothing, "", exception.ToString)
                    DL(objlog, description, debugLevel, exceptionString, memberName, sourcefilePath, sourceLineNumber)
                    exception = exception?.InnerException
                Loop While Not exception Is Nothing
            Catch ex As Exception
                ' The failure is re-logged only if logging was possible. The nested call passes
                ' this method's name as memberName, so a second failure inside it does not recurse
                ' again.
                If canLogLine AndAlso MethodBase.GetCurrentMethod().Name <> memberName Then
                    DLException(objlog, ex, "Unable to complete log error.", DebugLevelType.ltException, MethodBase.GetCurrentMethod().Name, MethodBase.GetCurrentMethod().Module.Name)
                End If
            End Try

            Return canLogLine
        End Function

        Public Sub DLException(Optional exception As Exception = Nothing, Optional description As String = Nothing, Optional debugLevel As DebugLevelType = DebugLevelType.ltException, <CallerMemberName()> Optional memberName As String = "", <CallerFilePath()> Optional sourcefilePath As String = "", <CallerLineNumber()> Optional sourceLineNumber As Integer = -1)
            DLException(objLog, exception, description, debugLevel, memberName, sourcefilePath, sourceLineNumber)
        End Sub

        ''' <summary>
        ''' Holds the handle of the last background error box. While that box is open, further
        ''' background error boxes are not shown.
        ''' </summary>
        Private _asyncRaiseException As IAsyncResult
        ''' <summary>
        ''' This is the default for RaiseException when isSync is Nothing.
        ''' </summary>
        Public isRaiseExceptionSync As Boolean = True

        ''' <summary>
        ''' Logs first, then shows the user message. If showing the message fails, the failure is
        ''' logged once under the same recursion guard as DLException.
        ''' </summary>
        Public Sub RaiseException(ByRef objlog As Log, Optional exception As Exception = Nothing, Optional description As String = Nothing, Optional debugLevel As DebugLevelType = DebugLevelType.ltException, Optional ByVal isSync As Boolean? = Nothing, <CallerMemberName()> Optional memberName As String = "", <CallerFilePath()> Optional sourcefilePath As String = "", <CallerLineNumber()> Optional sourceLineNumber As Integer = -1)
            Dim canLogLine As Boolean = DLException(objlog, exception, description, debugLevel, memberName, sourcefilePath, sourceLineNumber)

            Try
                'First format the exception to inform the user.
                Dim errorUserMsg As String = FormatExceptionUserMessage(exception, description, memberName, sourcefilePath, sourceLineNumber)

                'Then display the message to the user.
                If If(isSync, isRaiseExceptionSync) Then
                    ' This call blocks the calling thread until the user closes the box.
                    VBHelper.M_MessageBoxHelper.ShowSyncMessageBox(errorUserMsg, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Else
                    ' If the previous box on _asyncRaiseException is still open, nothing is shown.
                    ' The error has already been logged above.
                    VBHelper.M_MessageBoxHelper.ShowAsyncMessageBox(errorUserMsg, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Hand, _asyncRaiseException, Nothing)
                End If
            Catch ex As Exception
                If canLogLine AndAlso System.Reflection.MethodBase.GetCurrentMethod().Name <> memberName Then
                    DLException(objlog, ex, "Unable to complete log error.", DebugLevelType.ltException, System.Reflection.MethodBase.GetCurrentMethod().Name, System.Reflection.MethodBase.GetCurrentMethod().Module.Name)
                End If
            End Try
        End Sub

        Public Sub RaiseException(Optional exception As Exception = Nothing, Optional description As String = Nothing, Optional debugLevel As DebugLevelType = DebugLevelType.ltException, Optional ByVal isSync As Boolean? = Nothing, <CallerMemberName()> Optional memberName As String = "", <CallerFilePath()> Optional sourcefilePath As String = "", <CallerLineNumber()> Optional sourceLineNumber As Integer = -1)
            RaiseException(objLog, exception, description, debugLevel, isSync, memberName, sourcefilePath, sourceLineNumber)
        End Sub

        ''' <summary>
        ''' Builds description, a blank line, "file:member:line", a new line, then the typed message
        ''' chain. Example: description "Save failed" with System.InvalidOperationException "Bad
        ''' state" ends in "(InvalidOperationException): Bad state". Returns "" when the exception
        ''' is Nothing and the description is blank.
        ''' </summary>
        Public Function FormatExceptionUserMessage(exception As Exception, Optional description As String = Nothing, <CallerMemberName()> Optional memberName As String = "", <CallerFilePath()> Optional sourcefilePath As String = "", <CallerLineNumber()> Optional sourceLineNumber As Integer = -1) As String
            FormatExceptionUserMessage = ""

            If Not exception Is Nothing Then
                'Format the location where the exception was caught.
                FormatExceptionUserMessage = If(sourcefilePath.Contains("."), File_IO.M_FileIO.GetFileWithoutExt(sourcefilePath), sourcefilePath)
                FormatExceptionUserMessage &= $":{memberName}:{sourceLineNumber}"

                'Next, format the content of the exception itself.
                FormatExceptionUserMessage &= vbCrLf & FormatExceptionMessage(exception, True)
            End If

            ' A whitespace-only description is ignored, just like Nothing.
            If Not description Is Nothing AndAlso Not String.IsNullOrWhiteSpace(description) Then
                FormatExceptionUserMessage = description & If(String.IsNullOrWhiteSpace(FormatExceptionUserMessage), "", vbCrLf & vbCrLf & FormatExceptionUserMessage)
            End If

            Return FormatExceptionUserMessage
        End Function

        ''' <summary>
        ''' With userMessage True, a leading "System." is removed from the type name,
        ''' case-insensitively. Example: System.IO.IOException shows as "(IO.IOException): message".
        ''' Each inner exception follows after a blank line, prefixed "[INNER]".
        ''' </summary>
        Public Function FormatExceptionMessage(exception As Exception, userMessage As Boolean) As String
            FormatExceptionMessage = ""

            If exception Is Nothing Then
                FormatExceptionMessage = "(Exception is NULL)"
            Else
                If userMessage Then
                    Dim typeName As String = System.Text.RegularExpressions.Regex.Replace(exception.GetType.FullName, "^System\.", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                    FormatExceptionMessage = $"({typeName}): {exception.Message}"
                Else
                    FormatExceptionMessage = exception.ToString
                End If

                If Not exception.InnerException Is Nothing Then
                    FormatExceptionMessage &= $"{vbCrLf}{vbCrLf}[INNER] {FormatExceptionMessage(exception.InnerException, userMessage)}"
                End If
            End If
        End Function

        ''' <summary>
        ''' Order matters: create, commit headers, commit parameters, then StartLogging. Any DL call
        ''' made before StartLogging throws inside CanLogLines.
        ''' </summary>
        Public Sub SetupLog(ByRef objLog As Log, logName As String, localLogging As Boolean, debugLevel As Integer, Optional programType As Integer = Log.ProgramTypes.NT_Program, Optional maxFileSize As Integer = -1, Optional primaryAssembly As Assembly = Nothing, Optional appData As AppData.IAppData = Nothing, Optional dailyLogFile As Boolean = False, Optional userHeaderValues() As String = Nothing)

            'It is ok to run these separately so that UpdatePELDERIXProperties can be called at a later time when the PELDERIXProperties are known (not in a disconnected state).
            InitLog(objLog, logName, localLogging, debugLevel, programType, maxFileSize, primaryAssembly, appData, dailyLogFile)
            SetupLogHeaders(objLog, userHeaderValues)
            SetupLogParameters(objLog)

            objLog.StartLogging()

        End Sub

        '' This is a sub-process of SetupLog so objLog.startLogging() is not necessarily called inside this method.
        '' Logging is not started until the application's PELDERIX properties are confirmed.
        Public Sub InitLog(ByRef objLog As Log, logName As String, localLogging As Boolean, debugLevel As Integer, programType As Integer, Optional maxFileSize As Integer = -1, Optional primaryAssembly As Assembly = Nothing, Optional appData As AppData.IAppData = Nothing, Optional dailyLogFile As Boolean = False)

            ' Always replaces the Log passed in with a new instance.
            objLog = New Log(logName, localLogging, debugLevel, programType, maxFileSize, primaryAssembly, appData, dailyLogFile)
            ' The variable name is logName in upper case plus "TIMESTAMP", e.g. "orders" becomes
            ' "ORDERSTIMESTAMP". The first InitLog in the process stores its timestamp, and later
            ' ones reuse it. Child processes started afterwards inherit the variable.
            If String.IsNullOrEmpty(System.Environment.GetEnvironmentVariable(logName.ToUpper & "TIMESTAMP")) Then
                System.Environment.SetEnvironmentVariable(logName.ToUpper & "TIMESTAMP", objLog.TimeStamp)
            Else
                objLog.TimeStamp = System.Environment.GetEnvironmentVariable(logName.ToUpper & "TIMESTAMP")
            End If

        End Sub

        '' This is a sub-process of SetupLog so objLog.startLogging() is not necessarily called inside this method.
        '' Logging is not started until the application's PELDERIX properties are confirmed.
        Public Sub SetupLogHeaders(ByRef objLog As Log, Optional userHeaderValues() As String = Nothing)

            ' With throwErrors True this either throws ArgumentNullException or returns False, so
            ' a Nothing log never just exits quietly.
            If CheckIsLogNothing(objLog, True) Then Exit Sub

            ' SetupUserLogHeaders reads LogAssembly.Location and its version, so LogAssembly must
            ' be set first.
            If objLog.LogAssembly Is Nothing Then Throw New ArgumentNullException("objLog.LogAssembly", "No log assembly has been set.")

            'Set all the header information.
            SetupUserLogHeaders(objLog, userHeaderValues)

            'commit in
            objLog.Headers.Commit()

        End Sub

        '' This is a sub-process of SetupLog so objLog.startLogging() is not necessarily called inside this method.
        '' Logging is not started until the application's PELDERIX properties are confirmed.
        Public Sub SetupLogParameters(ByRef objLog As Log)

            If CheckIsLogNothing(objLog, True) Then Exit Sub

            ' Parameters can be committed only once per Log object. A second call on the same
            ' object throws.
            If objLog.Parameters.IsCommitted Then Throw New InvalidOperationException("Log parameters have already been committed for this log object.")

            SetupUserLogParameters(objLog)

            'Commit in the parameters
            objLog.Parameters.Commit()

        End Sub

        ''' <summary>
        ''' Nothing arguments leave the current values unchanged. Supplied values are trimmed.
        ''' </summary>
        Public Sub UpdateLogPELDERIXProperties(ByRef objLog As Log, Optional companyCode As String = Nothing, Optional filesDir As String = Nothing, Optional gsUser As String = Nothing, Optional terminalNumber As String = Nothing)

            If CheckIsLogNothing(objLog, True) Then Exit Sub

            If Not companyCode Is Nothing Then objLog.CompanyCode = companyCode.Trim()
            If Not filesDir Is Nothing Then objLog.NetworkDirectory = filesDir.Trim()
            If Not gsUser Is Nothing Then objLog.GSUser = gsUser.Trim()
            If Not terminalNumber Is Nothing Then objLog.GSTerminal = terminalNumber.Trim()

        End Sub

        ''' <summary>
        ''' A numeric value in the debug file overrides appDataDebugLevel. Otherwise
        ''' appDataDebugLevel is kept. With an empty path, resolving the file path can throw if the
        ''' debug directory is missing.
        ''' </summary>
        Public Function GetDebugLevel(appDataDebugLevel As Integer, debugLevelFilePath As String) As Integer
            GetDebugLevel = appDataDebugLevel
            GetDebugLevelFromDebugFile(GetDebugLevel, debugLevelFilePath, appDataDebugLevel)
        End Function

        Public Function GetDebugLevelFromAppData() As Integer
            ' Maps the app data debug flag to 999, or to 0 when the flag is off or app data is not
            ' available.
            If GssLibrary.ProjectTools.M_Main.IsAppDataInitialized AndAlso Not objLog?.AppData Is Nothing AndAlso objLog.AppData.Debug Then
                GetDebugLevelFromAppData = 999
            Else
                GetDebugLevelFromAppData = 0
            End If
        End Function

        Public Function GetDebugLevelFromAppData(appDebug As Boolean) As Integer
            GetDebugLevelFromAppData = 0
            Select Case appDebug
                Case True
                    GetDebugLevelFromAppData = 999
            End Select
        End Function

        ''' <summary>
        ''' Returns True only when the file exists and its trimmed content is numeric. On failure,
        ''' debugLevel changes only if defaultLevel is given. CInt rounds to even, so "2.5" reads as
        ''' 2. A numeric value beyond Integer range throws OverflowException.
        ''' </summary>
        Public Function GetDebugLevelFromDebugFile(ByRef debugLevel As Integer, Optional filePath As String = "", Optional defaultLevel As Integer? = Nothing) As Boolean
            GetDebugLevelFromDebugFile = False

            'Get the path of the debug level file.
            If String.IsNullOrWhiteSpace(filePath) Then filePath = GetDebugLevelFilepath()

            If File_IO.M_FileIO.FileExists(filePath) Then
                Dim fileContent As String = File_IO.M_FileIO.File2String(filePath)

                If Not (String.IsNullOrWhiteSpace(fileContent) OrElse Not IsNumeric(fileContent.Trim())) Then
                    debugLevel = CInt(fileContent.Trim())
                    GetDebugLevelFromDebugFile = True
                End If
            End If

            If Not defaultLevel Is Nothing AndAlso GetDebugLevelFromDebugFile = False Then
                debugLevel = defaultLevel.Value
            End If
        End Function

        ''' <summary>
        ''' Sets the running level, then saves it so later GetDebugLevelFromDebugFile calls read the
        ''' same value.
        ''' </summary>
        Public Sub ChangeDebugLevel(ByRef objLog As Log, debugLevel As DebugLevelType, Optional filePath As String = "")

            If CheckIsLogNothing(objLog, True) Then Exit Sub

            objLog.DebugLevel = debugLevel
            CreateDebugLevelFile(debugLevel, filePath)

        End Sub

        ''' <summary>
        '''  Overwrites (or creates) a file containing the number representing the debug level.
        ''' </summary>
        ''' <param name="debugLevel"></param>
        ''' <param name="filePath"></param>
        Public Sub CreateDebugLevelFile(debugLevel As DebugLevelType, Optional filePath As String = "")

            'Get the path of the debug level file.
            If String.IsNullOrWhiteSpace(filePath) Then filePath = GetDebugLevelFilepath()

            ' The file is removed first. If DeleteFile reports failure, nothing is written.
            If Not File_IO.M_FileIO.DeleteFile(filePath) Then Throw New InvalidOperationException("Unable to overwite debug level file: " & filePath)

            ' CStr of the enum writes its number, e.g. "3", which GetDebugLevelFromDebugFile
            ' parses back.
            File_IO.M_FileIO.String2File(filePath, CStr(debugLevel))

        End Sub

        ''' <summary>
        ''' GetEntryAssembly can return Nothing, for example under an unmanaged host. The next
        ''' overload then throws ArgumentNullException.
        ''' </summary>
        Public Function GetDebugLevelFilepath(Optional directory As String = "") As String
            Return GetDebugLevelFilepath(System.Reflection.Assembly.GetEntryAssembly(), directory)
        End Function
        Public Function GetDebugLevelFilepath(ByVal primaryAssembly As System.Reflection.Assembly, Optional directory As String = "") As String
            If primaryAssembly Is Nothing Then Throw New ArgumentNullException("primaryAssembly")
            Return GetDebugLevelFilepath(primaryAssembly.GetName().Name, directory)
        End Function
        ''' <summary>
        ''' The result is FDir(directory) &amp; "\" &amp; programName &amp; ".do". Example: program
        ''' "WOGen" gives "...\WOGen.do".
        ''' </summary>
        Public Function GetDebugLevelFilepath(programName As String, directory As String) As String
            'Get the path of the debug level file.
            If String.IsNullOrWhiteSpace(directory) Then
                directory = File_IO.M_FileIO.GetDebugDir()
            End If

            If Not File_IO.M_FileIO.DirExists(directory, True) Then Throw New IO.DirectoryNotFoundException("Debug level directory does not exist.")

            Return String.Format("{0}\{1}.do", File_IO.M_FileIO.FDir(directory), programName)
        End Function

        ''' <summary>
        ''' Determine if a Log object has been created.
        ''' </summary>
        ''' <param name="objLog">The Log object.</param>
        ''' <param name="throwErrors">(Default=True) Determines whether to throw an exception if Log object is nothing.</param>
        ''' <returns>True if Log is nothing, otherwise false.</returns>
        ''' <exception cref="ArgumentNullException">Log object was not created.</exception>
        Private Function CheckIsLogNothing(ByRef objLog As Log, Optional throwErrors As Boolean = True) As Boolean
            If objLog Is Nothing Then
                If throwErrors Then Throw New ArgumentNullException("objLog", LogNotInitializedMessage)
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Determine if Log object can write to log file.
        ''' </summary>
        ''' <param name="objLog">The Log object.</param>
        ''' <param name="debugLevel">The debug level.</param>
        ''' <param name="throwErrors">(Default=True) Determines whether to throw an exception.</param>
        ''' <returns>True if log line can be written.  False if unable to write.  See
        ''' <paramref name="throwErrors"/> if not wanting to use the Boolean return value.</returns>
        ''' <exception cref="InvalidOperationException">Log object is not initialized or logging
        ''' has not been started.  Only thrown if <paramref name="throwErrors"/> is True.</exception>
        Private Function CanLogLines(ByRef objLog As Log, debugLevel As Integer, Optional throwErrors As Boolean = True) As Boolean
            Dim returnValue As Boolean = False

            Try
                If CheckIsLogNothing(objLog, False) Then
                    If throwErrors Then Throw New InvalidOperationException(LogNotInitializedMessage)
                ElseIf Not objLog.IsLoggingStarted(False) Then
                    If throwErrors Then Throw New InvalidOperationException(LogNotStartedMessage)
                ElseIf objLog.StatusContains(LoggingStatus.Suspended) OrElse debugLevel > objLog.DebugLevel Then
                    ' Logging interruption has been detected or log entry is greater than debug level.
                Else
                    ' Able to log.
                    returnValue = True
                End If
            Catch ex As Exception
                ' Throw without an argument keeps the original stack. With throwErrors False, any
                ' exception gives False.
                If throwErrors Then Throw
            End Try

            Return returnValue
        End Function
    End Module
End Namespace
