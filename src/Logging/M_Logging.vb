' Writes structured ".glog" log files. A Log object builds a base file name from its program type,
' the format version and a log name whose [NOW], [CCC], [USERNAME] and [TERMINAL#] tokens are
' replaced with tagged values, and it chooses either a network directory or a local debug
' directory. Header and parameter collections are filled and committed, and each commit calls back
' into Log.PrintLines, which appends pending headers, then parameters, then the current line to
' the open file. Each file starts with a "00" program line, followed by "20" header lines and "10"
' parameter lines, and OpenLogFile starts a new file by size or by day. StartLogging requires
' committed parameters, and once a file exists the log name, program type, assembly and network
' flag are locked. Module-level helpers route errors, move and delete files, build incremented
' paths and parse values.
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions
Imports GssLibrary.ProjectTools.AppData
Imports GssLibrary.ProjectTools.File_IO
Imports GssLibrary.ProjectTools.Logging
Imports GssLibrary.ProjectTools.VBHelper

Namespace Logging
Partial Public Module M_Logging

    ''' <summary>
    ''' Holds the naming, directory and status state for one log and does the file writing. The
    ''' collections and the current line call back into it through PrintLines, and OpenLogFile
    ''' creates or rolls over the file that PrintLine appends to.
    ''' </summary>
    Public Class Log
        Implements IGssLogging

        ''' <summary>
        ''' This version number is written into every base file name (the middle part of
        ''' "type--version--name") and into the "Log Version" field of each file's 00 header line.
        ''' </summary>
        Public Const LogVersion As Integer = 4

        ''' <summary>
        ''' Program type IDs written into every log file name and header.
        ''' </summary>
        Public Enum ProgramTypes
            ''' <summary>
            ''' ProgramType itself is a plain Integer, so any value above zero passes the
            ''' StartLogging check, not only the members listed here.
            ''' </summary>
            NT_Program = 1
        End Enum
        ''' <summary>
        ''' PrintLine takes this lock around each open-append-close cycle, so threads that share
        ''' this Log write whole lines one at a time.
        ''' </summary>
        Protected printLock As New Object

#Region "IGssLogging Members"
#Region "Public"

#Region "Log Line Methods"

        ''' <summary>
        ''' Passes the text and the caller details that the compiler fills in to M_LoggingHelper.DL
        ''' together with this instance. The default level is 200, and the result is False only when
        ''' that call throws.
        ''' </summary>
        Public Function DL(Optional ByVal description As String = Nothing,
                           Optional ByVal debugLevel As DebugLevelType = 200,
                           Optional ByVal exceptionString As String = Nothing,
                           <CallerMemberName> Optional ByVal memberName As String = "", <CallerFilePath> Optional ByVal sourcefilePath As String = "", <CallerLineNumber()> Optional ByVal sourceLineNumber As Integer = -1) As Boolean Implements IGssLogging.DL

            Try
                M_LoggingHelper.DL(Me, description, debugLevel, exceptionString, memberName, sourcefilePath, sourceLineNumber)
            Catch
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Same pattern as DL, but for an exception object and with a default level of -100.
        ''' Anything the helper throws is swallowed and reported as False.
        ''' </summary>
        Public Function DLException(Optional ByVal exception As Exception = Nothing,
                                    Optional ByVal description As String = Nothing,
                                    Optional ByVal debugLevel As DebugLevelType = -100,
                                    <CallerMemberName> Optional ByVal memberName As String = "", <CallerFilePath> Optional ByVal sourcefilePath As String = "", <CallerLineNumber()> Optional ByVal sourceLineNumber As Integer = -1) As Boolean Implements IGssLogging.DLException

            Try
                M_LoggingHelper.DLException(Me, exception, description, debugLevel, memberName, sourcefilePath, sourceLineNumber)
            Catch
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Unlike DL and DLException there is no Try here, so anything
        ''' M_LoggingHelper.RaiseException throws reaches the caller. isSync is passed through
        ''' unchanged.
        ''' </summary>
        Public Sub RaiseException(Optional ByVal exception As Exception = Nothing,
                                  Optional ByVal description As String = Nothing,
                                  Optional ByVal debugLevel As DebugLevelType = -100,
                                  Optional ByVal isSync As Boolean? = Nothing,
                                  <CallerMemberName> Optional ByVal memberName As String = "", <CallerFilePath> Optional ByVal sourcefilePath As String = "", <CallerLineNumber()> Optional ByVal sourceLineNumber As Integer = -1) Implements IGssLogging.RaiseException
            M_LoggingHelper.RaiseException(Me, exception, description, debugLevel, isSync, memberName, sourcefilePath, sourceLineNumber)
        End Sub


#End Region

#Region "Properties"

        ''' <summary>
        ''' Declared WithEvents so that AppDataDefinitionChangedHandler runs when the assigned
        ''' object raises ApplicationDataLoaded, which re-applies its directory, company, user and
        ''' terminal values.
        ''' </summary>
        Protected WithEvents _AppData As IAppData

        ''' <summary>
        ''' The program type constant to allow inquiry screen to group and show only certain program log files.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ProgramType As Integer
            Get
                Return _programType
            End Get
            Set(ByVal value As Integer)
                ' Goes through SetProgramType, which rejects the change once a file has been
                ' committed and otherwise rebuilds the base file name, since the program type is
                ' the first part of that name.
                SetProgramType(value)
            End Set
        End Property
        ''' <summary>
        ''' Clear sets this to -1, so a log built with the parameterless constructor cannot start
        ''' until a positive type is assigned.
        ''' </summary>
        Protected _programType As Integer


        ''' <summary>
        ''' Basic description of log lines included.  This name aids GSS in finding and troubleshooting bugs with the log
        ''' </summary>
        ''' <remarks>Must adhere to log name wildcard replacement
        ''' format putting in replacement words where users name, company code, terminal number and time stamp would go.
        ''' example: [CCC][USERNAME][TERMINAL#][NOW]_Log_Name</remarks>
        Public Property LogName As String
            Get
                Return _LogName
            End Get
            Set(ByVal value As String)
                ' SetLogName stores the raw pattern. The token replacement happens in
                ' GetConvertedFilePattern while the base name is rebuilt.
                SetLogName(value)
            End Set
        End Property
        Protected _LogName As String

        ''' <summary>
        ''' Stored inverted from the constructor's localLogging argument. The setter is refused
        ''' after commit and otherwise recomputes FileDirectory.
        ''' </summary>
        Public Property LogToNetwork As Boolean
            Get
                Return _LogToNetwork
            End Get
            Set(ByVal value As Boolean)
                SetLogToNetwork(value)
            End Set
        End Property
        Protected _LogToNetwork As Boolean

        ''' <summary>
        ''' Supplies the application name, version, build date and folder for the 00 header line of
        ''' each new file. Assigning Nothing falls back to the entry assembly.
        ''' </summary>
        Public Property LogAssembly As Reflection.Assembly
            Get
                Return _Assembly
            End Get
            Set(ByVal value As Reflection.Assembly)
                SetLogAssembly(value)
            End Set
        End Property
        Protected _Assembly As Reflection.Assembly

        ''' <summary>
        ''' Stored as given by the constructor, and reset to 0 by Clear.
        ''' </summary>
        Public Property DebugLevel As Integer Implements IGssLogging.DebugLevel

        ''' <summary>
        ''' A value of -1 turns off size-based rollover. Otherwise OpenLogFile counts 1000 bytes per
        ''' unit, so 500 starts a new file once the current one reaches 500,000 bytes.
        ''' </summary>
        Public Property MaxFileSizeKB As Integer

        ''' <summary>
        ''' If set to true, the log file will increment every day at the first logged event of the new day.  If set to true, the MaxFileSizekB attribute is ignored.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DailyLogFile As Boolean

        ''' <summary>
        ''' The setter recomputes FileDirectory at once. That can create the local debug directory
        ''' when network logging is off or this directory does not exist.
        ''' </summary>
        Public Property NetworkDirectory As String
            Get
                Return _NetworkDirectory
            End Get
            Set(ByVal value As String)
                _NetworkDirectory = value
                ' Runs after the field is stored because UpdateFileDirectory reads
                ' NetworkDirectory.
                UpdateFileDirectory()
            End Set
        End Property
        Protected _NetworkDirectory As String

        Public Property CompanyCode As String
            Get
                Return _CompanyCode
            End Get
            Set(ByVal value As String)
                _CompanyCode = value
                ' These four identity setters (company code, user, terminal, time stamp) are not
                ' guarded by the Committed status. Each change rebuilds the base name, and if the
                ' name changes, files already written are renamed to match.
                CompanyCodeChanged()
            End Set
        End Property
        Protected _CompanyCode As String

        Public Property GSUser As String
            Get
                Return _GSUser
            End Get
            Set(ByVal value As String)
                _GSUser = value
                ' The user value is substituted for the [USERNAME] token.
                GSUserChanged()
            End Set
        End Property
        Protected _GSUser As String

        Public Property GSTerminal As String
            Get
                Return _GSTerminal
            End Get
            Set(ByVal value As String)
                _GSTerminal = value
                ' The terminal value is substituted for the [TERMINAL#] token.
                GSTerminalChanged()
            End Set
        End Property
        Protected _GSTerminal As String

        Public Property TimeStamp As String
            Get
                Return _TimeStamp
            End Get
            Set(ByVal value As String)
                ' Clear fills this with twelve digits, two each for year, month, day, hour, minute
                ' and second. It is substituted for the [NOW] token.
                _TimeStamp = value
                TimeStampChanged()
            End Set
        End Property
        Protected _TimeStamp As String

#End Region
#End Region

#Region "Public New GSS API Properties"

        Public Property AppData As IAppData
            Get
                Return _AppData
            End Get
            Set(ByVal value As IAppData)
                _AppData = value
                ' Runs even when the value is Nothing, but AppDataDefinitionChanged ignores
                ' Nothing, so clearing AppData keeps the directory and identity values it supplied
                ' earlier.
                AppDataDefinitionChanged()
            End Set
        End Property

        ''' <summary>
        ''' Created by Clear with a reference back to this Log, so that committing the collection
        ''' can print through PrintLines.
        ''' </summary>
        Public Property Headers As LogHeaderCollection

        ''' <summary>
        ''' Created the same way as Headers. Its committed status is a precondition of StartLogging.
        ''' </summary>
        Public Property Parameters As LogLineParameterCollection

        ''' <summary>
        ''' Assigned only by SetNewCurrentLine, so it is Nothing until StartLogging runs.
        ''' </summary>
        Public Property CurrentLine As LogLine

#End Region

#Region "Public Default Property"

        Default Public Property Item(ByVal parameter As Object) As Object
            Get
                ' Forwards to the current line's indexer, so fields are set on the line that the
                ' next commit will print.
                Return CurrentLine(parameter)
            End Get
            Set(ByVal value As Object)
                CurrentLine(parameter) = value
            End Set
        End Property

#End Region


#Region "Internal GssLibrary.ProjectTools.Logging.GssLogging Properties"

        ''' <summary>
        ''' Lowest debug level among printed lines, tracked by PrintCurrentLine. It is Nothing until
        ''' a line prints and is cleared when StopLogging deletes the files.
        ''' </summary>
        Public Property MinimumDebugLevel As Integer?

        ''' <summary>
        ''' Built as "{ProgramType}--{LogVersion}--{ConvertedLogName}". For example, type 1 with log
        ''' name "[CCC]_Orders" and company code "01" gives "1--4--[!C01]_Orders". Each file then
        ''' adds "--n.glog".
        ''' </summary>
        Public Property BaseFileName As String
            Get
                Return _BaseFileName
            End Get
            Protected Set(value As String)
                _BaseFileName = value
            End Set
        End Property
        Protected _BaseFileName As String

        ''' <summary>
        ''' Set only by UpdateFileDirectory, with no trailing backslash.
        ''' </summary>
        Public Property FileDirectory As String
            Get
                Return _FileDirectory
            End Get
            Protected Set(value As String)
                _FileDirectory = value
            End Set
        End Property
        Protected _FileDirectory As String

        ''' <summary>
        ''' Empty until CreateLogFile runs, and PrintLines writes nothing while it is empty.
        ''' RenameLogFiles keeps it pointing at the renamed file.
        ''' </summary>
        Public Property CurrentFilePath As String
            Get
                Return _CurrentFilePath
            End Get
            Protected Set(value As String)
                _CurrentFilePath = value
            End Set
        End Property
        Protected _CurrentFilePath As String

        ''' <summary>
        ''' Set when a printed line has a debug level below 100. Clear resets it, and nothing else
        ''' in this class sets it back to False.
        ''' </summary>
        Public Property ErrorLinesPresent As Boolean
            Get
                Return _ErrorLinesPresent
            End Get
            Protected Set(value As Boolean)
                _ErrorLinesPresent = value
            End Set
        End Property
        Protected _ErrorLinesPresent As Boolean

#End Region
#End Region


#Region "New Internal GssLibrary.ProjectTools.Logging.GssLogging Properties"
        ''' <summary>
        ''' A combination of LoggingStatus flags. Started comes from StartLogging, Committed from
        ''' the first CreateLogFile, and Suspended from StopLogging.
        ''' </summary>
        Public Property Status As LoggingStatus
            Get
                Return _Status
            End Get
            Protected Set(value As LoggingStatus)
                _Status = value
            End Set
        End Property
        Protected _Status As LoggingStatus

        ''' <summary>
        ''' Incremented before each new LogLine is created, so the first line after StartLogging is
        ''' number 1, and numbering continues across a stop and restart.
        ''' </summary>
        Public Property LineNumber As Integer
            Get
                Return _LineNumber
            End Get
            Protected Set(value As Integer)
                _LineNumber = value
            End Set
        End Property
        Protected _LineNumber As Integer

        ''' <summary>
        ''' The log name after token replacement. It becomes the last part of BaseFileName.
        ''' </summary>
        Public Property ConvertedLogName As String
            Get
                Return _ConvertedLogName
            End Get
            Protected Set(value As String)
                _ConvertedLogName = value
            End Set
        End Property
        Protected _ConvertedLogName As String

        ''' <summary>
        ''' Every file path created by this object, in creation order. RenameLogFiles replaces
        ''' entries in place when the base name changes, and Clear starts a new empty list.
        ''' </summary>
        Public Property AllLogFiles As List(Of String)
            Get
                Return _AllLogFiles
            End Get
            Protected Set(value As List(Of String))
                _AllLogFiles = value
            End Set
        End Property
        Protected _AllLogFiles As List(Of String)

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Leaves every setting at the defaults from Clear. ProgramType and LogName must be set
        ''' before StartLogging.
        ''' </summary>
        Public Sub New()
            Clear()
        End Sub

        Public Sub New(ByVal logName As String, ByVal localLogging As Boolean, ByVal debugLevel As Integer, ByVal programType As Integer, Optional maxFileSize As Integer = -1, Optional ByVal primaryAssembly As Assembly = Nothing, Optional appData As IAppData = Nothing, Optional dailyLogFile As Boolean = False)
            ' Calling InitializeLog from here leaves the same setup available to derived classes.
            InitializeLog(logName, localLogging, debugLevel, programType, maxFileSize, primaryAssembly, appData, dailyLogFile)
        End Sub

        ''' <summary>
        ''' The order matters. Clear runs first, and AppData is applied before LogName so that the
        ''' first base name already uses the AppData company, user and terminal. ProgramType is set
        ''' after LogName, so the base name is rebuilt with the real type. LogToNetwork recomputes
        ''' FileDirectory using whatever NetworkDirectory AppData or GLOBALPATH supplied.
        ''' </summary>
        Protected Sub InitializeLog(ByVal logName As String, ByVal localLogging As Boolean, ByVal debugLevel As Integer, ByVal programType As Integer, Optional maxFileSize As Integer = -1, Optional ByVal primaryAssembly As Assembly = Nothing, Optional appData As IAppData = Nothing, Optional dailyLogFile As Boolean = False)
            Clear()

            Me.AppData = appData

            Me.LogName = logName
            LogToNetwork = Not localLogging
            Me.DebugLevel = debugLevel
            Me.ProgramType = programType
            MaxFileSizeKB = maxFileSize

            ' When no assembly is given, the entry assembly chosen by Clear stays in place.
            If Not primaryAssembly Is Nothing Then LogAssembly = primaryAssembly

            Me.DailyLogFile = dailyLogFile
        End Sub

        ''' <summary>
        ''' Resets settings and state to defaults taken from the environment. ProgramType is cleared
        ''' before LogName, so each rebuild of the base name sees an empty log name and leaves
        ''' BaseFileName alone. The Headers and Parameters objects are kept and emptied rather than
        ''' replaced.
        ''' </summary>
        Public Overridable Sub Clear()
            ProgramType = -1
            LogAssembly = Assembly.GetEntryAssembly
            LogName = ""
            DebugLevel = 0
            ErrorLinesPresent = False

            MaxFileSizeKB = -1

            ' GLOBALPATH is used only when it is set and not empty. Trailing backslashes are
            ' stripped before "\Files" is appended, so "X:\Root\\" becomes "X:\Root\Files".
            If Not Environment.GetEnvironmentVariable("GLOBALPATH") Is Nothing AndAlso Environment.GetEnvironmentVariable("GLOBALPATH") <> "" Then
                NetworkDirectory = FDir(Environment.GetEnvironmentVariable("GLOBALPATH")) & "\Files"
            Else
                NetworkDirectory = ""
            End If

            ' Taken once here, so every file of this log shares the same [NOW] value unless
            ' TimeStamp is assigned again.
            TimeStamp = Format(Now, "yyMMddHHmmss")
            ' These variables may be missing. A missing value is Nothing and adds nothing to the
            ' converted name when concatenated.
            CompanyCode = Environment.GetEnvironmentVariable("GS_CMPNY")
            GSUser = Environment.GetEnvironmentVariable("GSSUSER")
            GSTerminal = Environment.GetEnvironmentVariable("GSTERMINAL")

            ' Network logging is off by default, which points FileDirectory at the local debug
            ' directory and creates it if needed.
            LogToNetwork = False
            AppData = Nothing

            Status = LoggingStatus.None
            LineNumber = 0
            MinimumDebugLevel = Nothing
            ' A fresh list, so files from before Clear are no longer tracked for renaming.
            AllLogFiles = New List(Of String)

            ' Headers.Clear always empties the list. Parameters.Clear empties it only while the
            ' parameters are uncommitted, and neither collection's Status is reset here.
            If Headers Is Nothing Then
                _Headers = New LogHeaderCollection(Me)
            Else
                Headers.Clear()
            End If

            If Parameters Is Nothing Then
                _Parameters = New LogLineParameterCollection(Me)
            Else
                Parameters.Clear()
            End If
        End Sub

        ''' <summary>
        ''' Once a file has been committed the change is refused through RaiseLoggingError and the
        ''' base name is left alone. Otherwise the value is stored and the base name is rebuilt.
        ''' </summary>
        Protected Sub SetProgramType(ByVal value As Integer)
            If StatusContains(LoggingStatus.Committed) Then
                RaiseLoggingError(Nothing, "Since a log line has already been committed, Program Type may no longer be changed.")
                Exit Sub
            Else
                _programType = value
            End If

            UpdateBaseFileName()
        End Sub

        ''' <summary>
        ''' Same guard as SetProgramType. The new pattern is stored and the base name is rebuilt
        ''' only when the change is accepted.
        ''' </summary>
        Protected Sub SetLogName(ByVal value As String)
            If StatusContains(LoggingStatus.Committed) Then
                RaiseLoggingError(Nothing, "Since a log line has already been committed, Log Name may no longer be changed.")
                Exit Sub
            Else
                _LogName = value

                UpdateBaseFileName()
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds the base name so the [CCC] token reflects the new company code.
        ''' </summary>
        Protected Sub CompanyCodeChanged()
            UpdateBaseFileName()
        End Sub

        ''' <summary>
        ''' Rebuilds the base name so the [USERNAME] token reflects the new user.
        ''' </summary>
        Protected Sub GSUserChanged()
            UpdateBaseFileName()
        End Sub

        ''' <summary>
        ''' Rebuilds the base name so the [TERMINAL#] token reflects the new terminal.
        ''' </summary>
        Protected Sub GSTerminalChanged()
            UpdateBaseFileName()
        End Sub

        ''' <summary>
        ''' Rebuilds the base name so the [NOW] token reflects the new time stamp.
        ''' </summary>
        Protected Sub TimeStampChanged()
            UpdateBaseFileName()
        End Sub

        ''' <summary>
        ''' Refused after commit, so all lines of a log stay in one directory. An accepted change
        ''' recomputes FileDirectory.
        ''' </summary>
        Protected Sub SetLogToNetwork(ByVal value As Boolean)
            If StatusContains(LoggingStatus.Committed) Then
                RaiseLoggingError(Nothing, "Since a log line has already been committed, Log to Network may no longer be changed.")
                Exit Sub
            Else
                _LogToNetwork = value
            End If

            UpdateFileDirectory()
        End Sub

        ''' <summary>
        ''' The network directory is used only when network logging is on, the path is not empty and
        ''' the directory exists. Otherwise logging falls back to the debug directory from
        ''' GetDebugDir, which MkDir creates if it is missing.
        ''' </summary>
        Protected Sub UpdateFileDirectory()
            If LogToNetwork AndAlso NetworkDirectory <> "" AndAlso IO.Directory.Exists(NetworkDirectory) Then
                FileDirectory = FDir(NetworkDirectory)
            Else
                FileDirectory = GetDebugDir()
                If Not IO.Directory.Exists(FileDirectory) Then
                    MkDir(FileDirectory)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Refused after commit because the 00 header of later rollover files would otherwise
        ''' describe a different assembly.
        ''' </summary>
        Protected Sub SetLogAssembly(ByVal value As Assembly)
            If StatusContains(LoggingStatus.Committed) Then
                RaiseLoggingError(Nothing, "Since a log line has already been committed, Log Assembly may no longer be changed.")
                Exit Sub
            Else
                If value Is Nothing Then
                    _Assembly = Assembly.GetEntryAssembly
                Else
                    _Assembly = value
                End If
            End If
        End Sub

        ''' <summary>
        ''' Lets AppData that loads after assignment still update the directory and identity fields.
        ''' </summary>
        Protected Sub AppDataDefinitionChangedHandler(ByVal sender As Object, ByVal e As EventArgs) Handles _AppData.ApplicationDataLoaded
            AppDataDefinitionChanged()
        End Sub

        ''' <summary>
        ''' NetworkDirectory is assigned first so FileDirectory is settled before the three identity
        ''' setters run. Each of those setters rebuilds the base name, so one call can rename
        ''' existing files up to three times.
        ''' </summary>
        Protected Sub AppDataDefinitionChanged()
            If Not _AppData Is Nothing Then
                NetworkDirectory = _AppData.FileDir

                CompanyCode = _AppData.DefaultCoCode
                GSUser = _AppData.User
                GSTerminal = _AppData.Terminal
            End If
        End Sub

        ''' <summary>
        ''' With an empty LogName nothing changes, so BaseFileName keeps its last value or stays
        ''' empty. Files are renamed only when a previous base name exists and differs from the new
        ''' one, which keeps on-disk names in step with the identity values.
        ''' </summary>
        Protected Sub UpdateBaseFileName()
            If LogName <> "" Then
                ConvertedLogName = GetConvertedFilePattern()
                ' Example: ProgramType 2 and ConvertedLogName "[!UUSER1]_Log" give
                ' "2--4--[!UUSER1]_Log". Only the first three format arguments appear in the
                ' pattern.
                Dim newBaseFileName As String = String.Format("{0}--{1}--{2}", ProgramType, LogVersion, ConvertedLogName, New Random(Now.Millisecond).Next())

                If BaseFileName <> "" AndAlso BaseFileName <> newBaseFileName Then RenameLogFiles(newBaseFileName)
                BaseFileName = newBaseFileName
            Else
                'Do nothing
            End If
        End Sub

        ''' <summary>
        ''' Replaces each known token, ignoring case, with the same brackets holding "!" plus a tag
        ''' letter and the value. For example, "[CCC][USERNAME]_Orders" with company "01" and user
        ''' "USER1" becomes "[!C01][!UUSER1]_Orders". Bracketed text that is not one of the four
        ''' tokens is left as it is.
        ''' </summary>
        Protected Function GetConvertedFilePattern() As String
            ' A Nothing log name becomes "", and the If below then skips all replacements.
            Dim result As String = If(LogName Is Nothing, "", LogName)

            If LogName <> "" Then
                'Update [NOW]
                result = Regex.Replace(result, Regex.Escape("[") & "NOW" & Regex.Escape("]"), "[!N" & TimeStamp & "]", RegexOptions.IgnoreCase)

                'Update [CCC]
                result = Regex.Replace(result, Regex.Escape("[") & "CCC" & Regex.Escape("]"), "[!C" & CompanyCode & "]", RegexOptions.IgnoreCase)

                'Update [USERNAME]
                result = Regex.Replace(result, Regex.Escape("[") & "USERNAME" & Regex.Escape("]"), "[!U" & GSUser & "]", RegexOptions.IgnoreCase)

                'Update [TERMINAL#]
                result = Regex.Replace(result, Regex.Escape("[") & "TERMINAL#" & Regex.Escape("]"), "[!T" & GSTerminal & "]", RegexOptions.IgnoreCase)
            End If

            Return result
        End Function

#End Region


        ''' <summary>
        ''' Bitwise test that every bit of the flag is set. For example, Status 5 (Started Or
        ''' Suspended) And 2 gives 0, so Committed is False. Passing None always gives True.
        ''' </summary>
        Protected Friend Function StatusContains(ByVal flag As LoggingStatus) As Boolean
            Return ((Status And flag) = flag)
        End Function

#Region "Log Lines"
        ''' <summary>
        ''' Checks a positive program type, a non-empty log name and committed parameters. Any
        ''' failure goes to RaiseLoggingError rather than to the caller, and the status is left
        ''' unchanged. On success the Committed bit is kept, Suspended is dropped, and a new current
        ''' line is created.
        ''' </summary>
        Public Sub StartLogging()
            Try
                If ProgramType <= 0 Then Throw New ArgumentException("Log object requires a Program Type ID.  Unable to start logging.")
                If LogName = "" Then Throw New ArgumentException("Log object requires a Log Name.  Unable to start logging.")
                ' Parameters.Status leaves None only through LogLineParameterCollection.Commit, so
                ' parameters must be committed before logging starts.
                If Parameters.Status = LoggingElementStatus.None Then Throw New InvalidOperationException("In order to start logging for log process, you must first commit Log Line parameters.")

                'Change the status to reflect process has started
                If StatusContains(LoggingStatus.Committed) Then
                    Status = LoggingStatus.StartedCommitted
                Else
                    Status = LoggingStatus.Started
                End If

                SetNewCurrentLine()
            Catch ex As Exception
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Optionally deletes this log's files, then moves the status on. Started (1) becomes 5 and
        ''' StartedCommitted (3) becomes 7, keeping Started set. Any other value, including one
        ''' already suspended or Committed alone, becomes None.
        ''' </summary>
        Public Sub StopLogging(Optional ByVal deleteLogFiles As Boolean = False)
            Try
                'Delete the log files if necessary
                If deleteLogFiles AndAlso StatusContains(LoggingStatus.Committed) AndAlso BaseFileName <> "" Then
                    ' Deletion happens only if a file was committed and a base name exists. The
                    ' pattern covers every rollover file, such as "...--1.glog" and "...--2.glog".
                    DeleteFiles(FileDirectory, BaseFileName & "*.glog")
                    ' Reset because the lines it summarised were in the files just deleted.
                    MinimumDebugLevel = Nothing
                End If

                Select Case Status
                    Case LoggingStatus.Started
                        Status = LoggingStatus.Started Or LoggingStatus.Suspended
                    Case LoggingStatus.StartedCommitted
                        Status = LoggingStatus.Started Or LoggingStatus.Committed Or LoggingStatus.Suspended
                    Case Else
                        Status = LoggingStatus.None
                End Select
            Catch ex As Exception
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Deletes the files only when every printed line was less severe than the threshold. With
        ''' MinimumDebugLevel 150, a threshold of 100 deletes and a threshold of 200 keeps. If no
        ''' line was printed, the files are kept.
        ''' </summary>
        Public Sub StopLogging(ByVal minDebugLevel As Integer)
            ' A Nothing MinimumDebugLevel short-circuits to False, so a log that printed nothing
            ' is never deleted here.
            Dim deleteLogFiles As Boolean = (MinimumDebugLevel.HasValue AndAlso MinimumDebugLevel.Value > minDebugLevel)

            StopLogging(deleteLogFiles)
        End Sub

        ''' <summary>
        ''' IsLoggingStarted throws when the Started bit is missing. That error is caught below and
        ''' routed to RaiseLoggingError, so the line is not committed.
        ''' </summary>
        Public Sub CommitLine(ByVal debugLevel As Integer)
            Try
                'Make sure logging has started
                If IsLoggingStarted() Then
                    'Attempt commit
                    CurrentLine.Commit(debugLevel)
                End If
            Catch ex As Exception
                RaiseLoggingError(ex)
            End Try
        End Sub

#End Region

#Region "Log File Methods"

        ''' <summary>
        ''' Renames each tracked file to the new base name and keeps CurrentFilePath pointing at the
        ''' renamed current file. A file that cannot be moved keeps its old path in the list.
        ''' </summary>
        Protected Sub RenameLogFiles(ByVal newBaseFile As String)
            If AllLogFiles IsNot Nothing And AllLogFiles.Count > 0 Then
                For i As Integer = 0 To AllLogFiles.Count - 1
                    ' The comparison is made before the rename because the entry changes in the
                    ' next step.
                    Dim isCurrentFile As Boolean = (AllLogFiles(i) = CurrentFilePath)

                    AllLogFiles(i) = RenameLogFile(AllLogFiles(i), newBaseFile)
                    If isCurrentFile Then CurrentFilePath = AllLogFiles(i)
                Next
            End If
        End Sub

        Protected Function RenameLogFile(ByVal file As String, ByVal newBaseFile As String) As String
            Dim result As String = file

            ' Replaces everything before the "--n.glog" suffix, so "1--4--A--2.glog" with new base
            ' "1--4--B" becomes "1--4--B--2.glog". A name without that suffix is left as it is,
            ' and MoveFile then refuses because the target already exists.
            Dim newFileName = Regex.Replace(IO.Path.GetFileName(file), "^.*(?=--\d+\.glog)", newBaseFile, RegexOptions.IgnoreCase)
            ' The file stays in its original directory even if FileDirectory has changed since.
            Dim newPath = $"{IO.Path.GetDirectoryName(file)}\{newFileName}"

            ' MoveFile returns False instead of throwing, so on failure the old path is returned
            ' and tracking stays accurate.
            If MoveFile(file, newPath) Then
                result = newPath
            Else
                'Do nothing.
            End If

            Return result
        End Function

        ''' <summary>
        ''' Decides whether a file must be created. That happens when there is no current path, when
        ''' the file has disappeared, when the size limit is reached, or, under DailyLogFile, when
        ''' the file was created on an earlier day. The last two cases pick the next free increment
        ''' rather than "--1".
        ''' </summary>
        Protected Friend Sub OpenLogFile()
            Dim buildFile As Boolean = False
            Dim bIncrement As Boolean = False

            'If the current file path does not exist, we must build
            If CurrentFilePath = "" Then
                buildFile = True
            ElseIf Not IO.File.Exists(CurrentFilePath) Then
                buildFile = True
            Else
                Dim currentFileInfo As New IO.FileInfo(CurrentFilePath)

                'If the current file is larger than the maximum file size allowed
                If MaxFileSizeKB <> -1 AndAlso currentFileInfo.Length >= (MaxFileSizeKB * 1000) Then
                    buildFile = True
                    bIncrement = True
                ElseIf DailyLogFile Then
                    'if we are not checking for file size, check for log for previous day, and increment if necessary
                    If currentFileInfo.CreationTime.Date <> Now.Date Then
                        buildFile = True
                        bIncrement = True
                    End If
                End If
            End If

            'if file must be created, or a new file is necessary, create the file
            If buildFile Then
                CreateLogFile(bIncrement)
            End If
        End Sub

        ''' <summary>
        ''' Picks the path, records it and writes the 00 program line. It then repeats the committed
        ''' headers and parameters so the file describes its own lines, and finally sets the
        ''' Committed flag that locks the naming settings.
        ''' </summary>
        Protected Sub CreateLogFile(ByVal bIncrement As Boolean)
            PopulateCurrentFilePath(bIncrement)
            AllLogFiles.Add(CurrentFilePath)

            'Add header information
            Dim LogHeader As String
            ' "\\\" separates fields and ":::" separates each name from its value. The leading
            ' "00" marks the line type, alongside "20" for headers and "10" for parameters.
            LogHeader = "00\\\App Name:::{0}\\\App Version:::{1}\\\App Build Date:::{2}\\\App Path:::{3}\\\Program ID:::{4}\\\Run Date:::{5}\\\Log Version:::{6}"
            ' The App Path field is the folder of LogAssembly's location, not the full file path.
            LogHeader = String.Format(LogHeader, GetProgramInfo(LogAssembly).Name, GetProgramInfo(LogAssembly).Version, GetProgramInfo(LogAssembly).BuildDate, IO.Path.GetDirectoryName(LogAssembly.Location), ProgramType, Format(Now, "General Date"), LogVersion)
            PrintLine(LogHeader)

            'Add log headers
            If Headers.Status = LoggingElementStatus.Committed Then
                ' PrintHeaders skips headers already marked Printed, so in a rollover file only
                ' headers not yet written appear. The 00 line and parameters are repeated in every
                ' file.
                PrintHeaders(True)
            End If

            'Add log parameters
            If Parameters.Status = LoggingElementStatus.Committed Then
                ' Parameters have no Printed flag, so every committed parameter is written again
                ' in each new file.
                PrintParameters(True)
            End If

            'Update the status after the file is built
            If Not StatusContains(LoggingStatus.Committed) Then
                If Status = LoggingStatus.None Then
                    Status = LoggingStatus.Committed
                Else
                    Status = Status Or LoggingStatus.Committed
                End If
            End If
        End Sub

        ''' <summary>
        ''' Without increment the path is always "--1.glog", and an existing file of that name is
        ''' appended to. With increment, GetIncrementedFilePath returns the first free number, so
        ''' with "--1" and "--2" present the result ends "--3.glog".
        ''' </summary>
        Public Sub PopulateCurrentFilePath(ByVal bIncrement As Boolean)
            If bIncrement Then
                CurrentFilePath = GetIncrementedFilePath(FDir(FileDirectory), BaseFileName, "glog", "--", True)
            Else
                CurrentFilePath = $"{FDir(FileDirectory)}\{BaseFileName}--1.glog"
            End If
        End Sub

#End Region

#Region "Private Methods"

        ''' <summary>
        ''' Called by the collections' Commit methods. Nothing is written until CreateLogFile has
        ''' set a path, so commits before then only change status. Headers print before parameters,
        ''' and parameters before the line, which keeps each line's definitions ahead of it.
        ''' </summary>
        Protected Friend Sub PrintLines()
            If CurrentFilePath <> "" Then
                'Print headers
                PrintHeaders()

                'Print logging mode parameters
                PrintParameters()

                'Print Line
                PrintCurrentLine()
            End If
        End Sub


        ''' <summary>
        ''' Prints only while the collection is in Print status or when override is passed, and only
        ''' headers not yet marked Printed. Headers added after a commit wait for another Commit or
        ''' a new file. Setting Committed here is the one transition the Status setter accepts.
        ''' </summary>
        Protected Sub PrintHeaders(Optional ByVal override As Boolean = False)
            If Headers.Status = LoggingElementStatus.Print Or override Then
                'Loop through options and print any which have not yet been printed
                For Each header In Headers
                    If Not header.Printed Then
                        ' The header is marked before it is written, so a failed write is not
                        ' retried on the next pass.
                        header.Printed = True
                        PrintLine(header.ToString)
                    End If
                Next

                'Update Logging Mode status
                Headers.Status = LoggingElementStatus.Committed
            End If
        End Sub

        ''' <summary>
        ''' Unlike headers, every parameter is written on each pass. Commit is blocked once
        ''' parameters are committed, so outside CreateLogFile's override this runs at most once per
        ''' log.
        ''' </summary>
        Protected Sub PrintParameters(Optional ByVal override As Boolean = False)

            If Parameters.Status = LoggingElementStatus.Print Or override Then
                For Each param In Parameters
                    PrintLine(param.ToString)
                Next

                'Update Logging Mode status
                Parameters.Status = LoggingElementStatus.Committed
            End If
        End Sub

        ''' <summary>
        ''' Acts only on a line whose own Commit put it in Print status. It updates
        ''' ErrorLinesPresent and MinimumDebugLevel, writes the line, and replaces it with a fresh
        ''' line so later field values do not leak into the printed one.
        ''' </summary>
        Protected Sub PrintCurrentLine()
            If CurrentLine.Status = LoggingElementStatus.Print Then
                If CurrentLine.DebugLevel < 100 Then
                    ErrorLinesPresent = True
                End If

                ' Example: with printed levels 200 and then 50, MinimumDebugLevel goes from
                ' Nothing to 200 and then to 50.
                If (Not MinimumDebugLevel.HasValue) OrElse (CurrentLine.DebugLevel < MinimumDebugLevel.Value) Then
                    MinimumDebugLevel = CurrentLine.DebugLevel
                End If

                'Log line without debug level
                PrintLine(CurrentLine.ToString)
                CurrentLine.Status = LoggingElementStatus.Committed

                'Set up a new LogLine
                SetNewCurrentLine()
            End If
        End Sub


        ''' <summary>
        ''' Overridable so that derived logs can supply their own line setup. Numbering is done here
        ''' so every new line gets the next number.
        ''' </summary>
        Protected Overridable Sub SetNewCurrentLine()
            LineNumber += 1
            CurrentLine = New LogLine(Me) With {.LineNumber = Me.LineNumber}
        End Sub

        ''' <summary>
        ''' Opens the file in append mode for each line, which creates it if needed, and closes it
        ''' right away. That keeps no handle open between writes, so renames and deletes can
        ''' proceed. Failures go to RaiseLoggingError and the line is lost.
        ''' </summary>
        Protected Sub PrintLine(ByVal line As String)
            Try
                SyncLock printLock
                    Using writer As New IO.StreamWriter(CurrentFilePath, True)
                        writer.WriteLine(line)
                    End Using
                End SyncLock
            Catch ex As Exception
                RaiseLoggingError(ex)
            End Try
        End Sub

#End Region

#Region "Helper Methods"

        ''' <summary>
        ''' Tests only the Started bit. A log stopped into Started Or Suspended still counts as
        ''' started, while one reset to None does not.
        ''' </summary>
        Public Function IsLoggingStarted(Optional ByVal throwException As Boolean = True) As Boolean

            If Not StatusContains(LoggingStatus.Started) Then
                If throwException Then
                    Throw New InvalidOperationException("Log object has not been started.  Please add required fields and call StartLogging.")
                Else
                    Return False
                End If
            Else
                Return True
            End If
        End Function

#End Region

    End Class

#Region "Log Line Elements"

#Region "Log Headers"

    ''' <summary>
    ''' Individual log header object
    ''' </summary>
    ''' <remarks></remarks>
    Public Class LogHeader

        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property
        ''' <summary>
        ''' Header names are compared trimmed and without regard to case when they are looked up or
        ''' checked for duplicates.
        ''' </summary>
        Protected _Name As String

        Public ReadOnly Property Value As Object
            Get
                Return _Value
            End Get
        End Property
        Protected _Value As Object

        Public Property Printed As Boolean
            Get
                Return _Printed
            End Get
            Set(value As Boolean)
                _Printed = value
            End Set
        End Property
        Protected _Printed As Boolean

        ''' <summary>
        ''' Rejects blank names and names that IsNumeric accepts, because TryGetIndexOfField reads
        ''' numeric fields as positions. On failure the error goes to RaiseLoggingError and the
        ''' object is still returned with Name and Value unset.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal value As Object)
            Try
                If name.Trim = "" Then Throw New ArgumentNullException("Log Header names may not be blank.")
                If IsNumeric(name) Then Throw New ArgumentException("Log Header names may not be numeric.")

                _Name = name
                _Value = value
                _Printed = False
            Catch ex As Exception
                RaiseLoggingError(ex)
            End Try
        End Sub
        ''' <summary>
        ''' Produces "20\\\Name:::Value". A Nothing value is written as empty, for example
        ''' "20\\\Region:::".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Format("20\\\{0}:::{1}", Name, (If(Value Is Nothing, "", Value).ToString & ""))
        End Function

        ''' <summary>
        ''' Splits on ":::". The first part is the name and the second the value, or empty when
        ''' there is none. It returns True only for exactly two parts, but a header is created in
        ''' every case, so "Region" gives an empty value and False, and "A:::B:::C" drops "C" and
        ''' also gives False.
        ''' </summary>
        Friend Shared Function FromString(ByVal text As String, ByRef logHeader As LogHeader) As Boolean

            Dim results As String() = Split(text, ":::")

            Dim name As String = results(0)
            Dim value As String = If(results.Length >= 2, results(1), "")

            logHeader = New LogHeader(name, value)

            Return results.Length = 2

        End Function

    End Class

    ''' <summary>
    ''' Log Headers collection
    ''' </summary>
    ''' <remarks></remarks>
    Public Class LogHeaderCollection
        Implements IList(Of LogHeader)

        ''' <summary>
        ''' The owning Log, through which Commit prints.
        ''' </summary>
        Protected log As Log
        Protected items As New List(Of LogHeader)

        ''' <summary>
        ''' Status starts at None. The only change the setter accepts is Print to Committed, and
        ''' assigning the current value does nothing. Commit writes the field directly to reach
        ''' Print.
        ''' </summary>
        Public Property Status As LoggingElementStatus
            Get
                Return _Status
            End Get
            Set(ByVal value As LoggingElementStatus)
                Try
                    If value <> _Status Then
                        If _Status <> LoggingElementStatus.Print Or value <> LoggingElementStatus.Committed Then
                            Throw New ArgumentException("You may only change the status of a logging element if it is from Print to Committed.")
                        Else
                            _Status = value
                        End If
                    End If
                Catch ex As Exception
                    RaiseLoggingError(ex)
                End Try
            End Set
        End Property
        Protected _Status As LoggingElementStatus

        ''' <summary>
        ''' A missing Log is reported through RaiseLoggingError, and the collection is still created
        ''' without an owner.
        ''' </summary>
        Public Sub New(ByVal log As Log)
            Try
                If log Is Nothing Then Throw New InvalidOperationException("Log object is required when initializing a LogHeaderCollection.")
                Me.log = log
            Catch ex As Exception
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Both strings use "*!*" between entries. For example, names "Region*!*Branch" with values
        ''' "East*!*12" give two headers whose values are strings.
        ''' </summary>
        Public Sub AddRange(ByVal names As String, ByVal values As String, Optional ByVal clear As Boolean = False, Optional ByVal commit As Boolean = False)
            AddRange(Split(names, "*!*"), Split(values, "*!*"), clear, commit)
        End Sub

        ''' <summary>
        ''' Name and value arrays must have the same length. Each pair becomes a LogHeader, so blank
        ''' or numeric names are reported by the LogHeader constructor.
        ''' </summary>
        Public Sub AddRange(ByVal names As String(), ByVal values() As Object, Optional ByVal clear As Boolean = False, Optional ByVal commit As Boolean = False)
            Try
                If Not IsCommittedException() Then
                    If names.Length <> values.Length Then Throw New ArgumentException("Unable to add LogHeader elements.  Array lengths must match.")

                    'Turn arrays into a list of LogHeaders and add
                    Dim logHeaders As New List(Of LogHeader)
                    For i As Integer = 0 To names.Length - 1
                        logHeaders.Add(New LogHeader(names(i), values(i)))
                    Next

                    'Add items
                    AddRange(logHeaders.ToArray, clear, commit)
                End If
            Catch ex As Exception
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Expects one row per header, with the name in column 0 and the value in column 1. The
        ''' width must be exactly 2, and a zero-row array is rejected because its width is never
        ''' read.
        ''' </summary>
        Public Sub AddRange(ByVal logHeaders As Object(,), Optional ByVal clear As Boolean = False, Optional ByVal commit As Boolean = False)
            Try
                Dim listHeaders As New List(Of Object())
                Dim arraySize As Integer = -1

                If Not Convert2DArrayToList(logHeaders, listHeaders, arraySize) OrElse arraySize <> 2 Then
                    Throw New ArgumentException("Unable to add LogHeaders.  Each value must be an array with three positions.", "logHeaders")
                Else
                    ' The name column is converted with ToString. The value object is stored as
                    ' is.
                    Dim headers As LogHeader() = (From header In listHeaders Select New LogHeader(header(0).ToString, header(1))).ToArray
                    AddRange(headers, clear, commit)
                End If
            Catch ex As ArgumentException
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Clears first if asked, appends, then commits if asked. Unlike Add, items.AddRange does
        ''' not check for duplicate names.
        ''' </summary>
        Public Sub AddRange(ByVal logHeaders As LogHeader(), Optional ByVal clear As Boolean = False, Optional ByVal commit As Boolean = False)
            Try
                If Not IsCommittedException() Then
                    If clear Then Me.Clear()
                    items.AddRange(logHeaders)
                    If commit Then Me.Commit()
                End If
            Catch ex As Exception
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Sets Print and asks the Log to print. With no file open yet the status stays Print, so
        ''' the headers are written with the next printed line.
        ''' </summary>
        Public Sub Commit()
            If Not IsCommittedException() Then
                _Status = LoggingElementStatus.Print
                log.PrintLines()
            End If
        End Sub

        ''' <summary>
        ''' Resolves a field three ways. A LogHeader object gives its position. A numeric value is
        ''' taken as the position itself, with no range check. Anything else is matched by trimmed
        ''' name regardless of case, so "region " finds "Region".
        ''' </summary>
        Protected Function TryGetIndexOfField(ByVal field As Object, ByRef index As Integer) As Boolean
            index = -1
            If field Is Nothing Then Return False 'In case null was given for a field

            If TypeOf field Is LogHeader Then
                'Check to see if the field is a header object
                index = items.IndexOf(field)
                Return (index <> -1)
            ElseIf IsNumeric(field) AndAlso TryParseInteger(field.ToString, index) Then
                'Check to see if the field is an index (with the index parameter being passed)
                Return True
            Else
                'check for field name
                index = items.FindIndex(Function(h) h.Name.Trim.ToUpper = field.ToString.Trim.ToUpper)
                Return (index <> -1)
            End If
        End Function

        ''' <summary>
        ''' Returns False unconditionally, so every add, remove, insert and clear on headers goes
        ''' ahead after commit, as the comment below states.
        ''' </summary>
        Protected Function IsCommittedException() As Boolean
            'Disabled because ODBC appends log headers as they go through
            Return False
        End Function

        ''' <summary>
        ''' True from the first Commit onward, since Status never returns to None.
        ''' </summary>
        Public Function IsCommitted() As Boolean
            Return Status <> LoggingElementStatus.None
        End Function

        ''' <summary>
        ''' Parses one header text, tries to add it, and combines a parse error with any add error.
        ''' It returns True only when no message results, and the parsed header is returned through
        ''' the ByRef argument either way.
        ''' </summary>
        Protected Friend Function AddFromString(ByVal line As String, ByRef errorMessage As String, Optional ByRef header As LogHeader = Nothing) As Boolean
            header = Nothing
            Dim success As Boolean = LogHeader.FromString(line, header)
            Add(header.Name, header.Value, errorMessage)

            If Not success Then
                errorMessage = $"Invalid header string positions: {line}{If(errorMessage = "", "", vbCrLf)}{errorMessage}"
            End If

            Return errorMessage = ""
        End Function

#Region "Public GSS API"

        ''' <summary>
        ''' Rejects a name that matches an existing one after trimming, regardless of case. Only
        ''' ArgumentException is caught, so other exceptions reach the caller.
        ''' </summary>
        Public Sub Add(ByVal item As LogHeader) Implements ICollection(Of LogHeader).Add
            Try
                If Not IsCommittedException() Then
                    If Not items.Exists(Function(h) h.Name.Trim.ToUpper = item.Name.Trim.ToUpper) Then
                        items.Add(item)
                    Else
                        Throw New ArgumentException("Unable to add LogHeader.  A LogHeader with this name already exists: " & item.Name, "Name")
                    End If
                End If
            Catch ex As ArgumentException
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Turns the duplicate message from the protected overload into a RaiseLoggingError report.
        ''' </summary>
        Public Sub Add(ByVal name As String, ByVal value As Object)
            Try
                Dim errorMessage As String = ""
                Add(name, value, errorMessage)
                If errorMessage <> "" Then Throw New ArgumentException(errorMessage)
            Catch ex As ArgumentException
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Because TryGetIndexOfField reads numeric strings as positions, a numeric name such as
        ''' "5" is reported as already existing.
        ''' </summary>
        Protected Sub Add(ByVal name As String, ByVal value As Object, ByRef errorMessage As String)
            Dim index As Integer = -1
            If Not TryGetIndexOfField(name, index) Then
                Add(New LogHeader(name, value))
            Else
                errorMessage = "Unable to add LogHeader.  A LogHeader with this name already exists: " & name
            End If
        End Sub

        ''' <summary>
        ''' Always empties the list, since IsCommittedException is always False here.
        ''' </summary>
        Public Sub Clear() Implements ICollection(Of LogHeader).Clear
            If Not IsCommittedException() Then items.Clear()
        End Sub

        Public Function Contains(ByVal item As LogHeader) As Boolean Implements ICollection(Of LogHeader).Contains
            Return items.Contains(item)
        End Function

        ''' <summary>
        ''' Any numeric string returns True, because it is read as a position rather than a name.
        ''' </summary>
        Public Function Contains(ByVal field As String) As Boolean
            Dim tempField As String = field
            Dim tempIndex As Integer = -1
            Return TryGetIndexOfField(tempField, tempIndex)
        End Function

        ''' <summary>
        ''' Protected, so it is reachable only through the ICollection interface or from derived
        ''' classes.
        ''' </summary>
        Protected Sub CopyTo(ByVal array() As LogHeader, ByVal arrayIndex As Integer) Implements ICollection(Of LogHeader).CopyTo
            items.CopyTo(array, arrayIndex)
        End Sub

        Public ReadOnly Property Count As Integer Implements ICollection(Of LogHeader).Count
            Get
                Return items.Count
            End Get
        End Property

        Public ReadOnly Property IsReadOnly As Boolean Implements ICollection(Of LogHeader).IsReadOnly
            Get
                Return False
            End Get
        End Property

        Public Function Remove(ByVal item As LogHeader) As Boolean Implements ICollection(Of LogHeader).Remove
            If Not IsCommittedException() Then
                Return items.Remove(item)
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Resolves the field by position or name, then removes that header object.
        ''' </summary>
        Public Function Remove(ByVal field As String) As Boolean
            Dim index As Integer = -1
            If TryGetIndexOfField(field, index) Then
                Return Remove(items(index))
            Else
                Return False
            End If
        End Function

        Public Function IndexOf(ByVal item As LogHeader) As Integer Implements IList(Of LogHeader).IndexOf
            Return items.IndexOf(item)
        End Function

        ''' <summary>
        ''' Returns -1 when no name matches. A numeric string returns the parsed number whether or
        ''' not that position exists.
        ''' </summary>
        Public Function IndexOf(ByVal field As String) As Integer
            Dim index As Integer = -1
            TryGetIndexOfField(field, index)

            Return index
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal item As LogHeader) Implements IList(Of LogHeader).Insert
            If Not IsCommittedException() Then
                items.Insert(index, item)
            End If
        End Sub

        ''' <summary>
        ''' A header of the same name is removed first, so index refers to the list after that
        ''' removal.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal name As String, ByVal value As Object)
            If Not IsCommittedException() Then
                Dim indexToRemove As Integer = -1
                If TryGetIndexOfField(name, indexToRemove) Then RemoveAt(indexToRemove)

                Insert(index, New LogHeader(name, value))
            End If
        End Sub

        ''' <summary>
        ''' Private, so typed positional access is available only through the IList interface. The
        ''' public default property takes an Object field instead.
        ''' </summary>
        Private Property ListItem(ByVal index As Integer) As LogHeader Implements IList(Of LogHeader).Item
            Get
                Return items(index)
            End Get
            Set(ByVal value As LogHeader)
                If Not IsCommittedException() Then items(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the header's value rather than the header. It returns Nothing when no name
        ''' matches, and a numeric position outside the list throws from the List indexer.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal field As Object) As Object
            Get
                Dim index As Integer = -1
                If TryGetIndexOfField(field, index) Then
                    Return items(index).Value
                Else
                    Return Nothing
                End If
            End Get
        End Property

        Public Sub RemoveAt(ByVal index As Integer) Implements IList(Of LogHeader).RemoveAt
            If Not IsCommittedException() Then items.RemoveAt(index)
        End Sub

#End Region

#Region "IEnumerator"

        ''' <summary>
        ''' Protected Friend, so For Each works inside this assembly, while outside code must
        ''' enumerate through the interface.
        ''' </summary>
        Protected Friend Function GetEnumerator() As IEnumerator(Of LogHeader) Implements IEnumerable(Of LogHeader).GetEnumerator
            Return items.GetEnumerator
        End Function

        Protected Friend Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator
        End Function

#End Region


    End Class

#End Region

    ''' <summary>
    ''' Allows sharing of the same log over different logging objects, such as odbc or eco logging
    ''' </summary>
    ''' <remarks></remarks>
    Public Class LogLineParameter

        ''' <summary>
        ''' Parameter names follow the same rules as header names: not blank and not numeric.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property
        Protected _Name As String

        Public ReadOnly Property DataType As LogDataType
            Get
                Return _DataType
            End Get
        End Property
        Protected _DataType As LogDataType

        Public ReadOnly Property Grouped As Boolean
            Get
                Return _Grouped
            End Get
        End Property
        Protected _Grouped As Boolean

        ''' <summary>
        ''' Invalid names are reported through RaiseLoggingError, and the object is still returned
        ''' with its fields unset.
        ''' </summary>
        Public Sub New(ByVal name As String, Optional ByVal dataType As LogDataType = LogDataType.StringValue, Optional ByVal grouped As Boolean = False)
            Try
                If name.Trim = "" Then Throw New ArgumentException("Unable to create Log Line Parameter.  Name may not be blank.")
                If IsNumeric(name) Then Throw New ArgumentException("Unable to create Log Line Parameter.  Name may not be numeric.")

                _Name = name
                _DataType = dataType
                _Grouped = grouped

            Catch ex As Exception
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Writes the data type as its number, for example "10\\\Qty:::1:::False" for an
        ''' IntegerValue parameter that is not grouped.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Format("10\\\{0}:::{1}:::{2}", Name, CInt(DataType), Grouped)
        End Function

        ''' <summary>
        ''' Expects exactly three parts, "Name:::type:::grouped". Enum.TryParse accepts either the
        ''' number or the name regardless of case. Parts that fail to parse leave StringValue or
        ''' False in place, and a parameter is still produced with a False result.
        ''' </summary>
        Friend Shared Function FromString(ByVal text As String, ByRef logLineParameter As LogLineParameter) As Boolean

            Dim results As String() = Split(text, ":::")

            Dim name As String = results(0)
            Dim dataType As LogDataType = LogDataType.StringValue
            Dim grouped As Boolean = False

            Dim success As Boolean = True
            If results.Length = 3 Then
                If Not [Enum].TryParse(Of LogDataType)(results(1), True, dataType) Then
                    success = False
                End If
                If Not Boolean.TryParse(results(2), grouped) Then
                    success = False
                End If
            Else
                success = False
            End If

            logLineParameter = New LogLineParameter(name, dataType, grouped)

            Return success
        End Function

        ''' <summary>
        ''' Attempts to set valueOut (which is populated with valueIn, if successful) based off the value of the log line parameter.
        ''' </summary>
        ''' <param name="valueIn"></param>
        ''' <param name="valueOut"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Friend Function TrySetValue(ByVal valueIn As Object, ByRef valueOut As Object) As Boolean
            ' Converts a raw value to this parameter's type. Strings always succeed. Booleans
            ' accept "True"/"False" or 0/1. Integers go through TryParseInteger. Dates accept
            ' anything Date.TryParse reads, or eight or six bare digits. On failure valueOut stays
            ' Nothing.
            Dim success As Boolean = False
            ' Nothing is treated as an empty string, which succeeds only for StringValue.
            Dim tempValueString As String = If(valueIn Is Nothing, "", valueIn.ToString)
            valueOut = Nothing

            Dim tempInteger As Integer = 0
            Dim tempBoolean As Boolean = False
            Dim tempDouble As Double = 0.0
            ' Only a placeholder; Date.TryParse overwrites it.
            Dim tempDateTime As Date = #1/1/1900#

            Select Case DataType
                Case LogDataType.StringValue
                    success = True
                    valueOut = tempValueString
                Case LogDataType.BooleanValue
                    If Boolean.TryParse(tempValueString, tempBoolean) Then
                        success = True
                        valueOut = tempBoolean
                    ElseIf TryParseInteger(tempValueString, tempInteger) AndAlso (tempInteger = 0 Or tempInteger = 1) Then
                        success = True
                        valueOut = (tempInteger = 1)
                    End If
                Case LogDataType.IntegerValue
                    If TryParseInteger(tempValueString, tempInteger) Then
                        success = True
                        valueOut = tempInteger
                    End If
                Case LogDataType.DoubleValue
                    If Double.TryParse(tempValueString, tempDouble) Then
                        success = True
                        valueOut = tempDouble
                    End If
                Case LogDataType.DateTimeValue
                    If Date.TryParse(tempValueString, tempDateTime) Then
                        success = True
                        valueOut = tempDateTime
                    ElseIf tempValueString.Trim.Length = 8 AndAlso Regex.Match(tempValueString.Trim, "^\d{8}$").Value <> "" Then
                        success = True
                        valueOut = DateSerial(CInt(Left(tempValueString.Trim, 4)), CInt(tempValueString.Trim.Substring(4, 2)), CInt(Right(tempValueString.Trim, 2)))
                    ElseIf tempValueString.Trim.Length = 6 AndAlso Regex.Match(tempValueString.Trim, "^\d{6}$").Value <> "" Then
                        success = True
                        ' Six digits are read as hours, minutes and seconds, so "134501" gives 13
                        ' hours 45 minutes 1 second as a time of day.
                        valueOut = TimeSerial(CInt(Left(tempValueString.Trim, 2)), CInt(tempValueString.Trim.Substring(2, 2)), CInt(Right(tempValueString.Trim, 2)))
                    End If
            End Select

            Return success
        End Function

    End Class

    ''' <summary>
    ''' Log parameter collection
    ''' </summary>
    ''' <remarks></remarks>
    Public Class LogLineParameterCollection
        Implements IList(Of LogLineParameter)

        ''' <summary>
        ''' The owning Log, through which Commit prints.
        ''' </summary>
        Protected log As Log
        Protected items As New List(Of LogLineParameter)

        ''' <summary>
        ''' Same rule as the header status: only Print to Committed is accepted through the setter.
        ''' </summary>
        Public Property Status As LoggingElementStatus
            Get
                Return _Status
            End Get
            Set(ByVal value As LoggingElementStatus)
                Try
                    If value <> _Status Then
                        If _Status <> LoggingElementStatus.Print Or value <> LoggingElementStatus.Committed Then
                            Throw New ArgumentException("You may only change the status of a logging element if it is from Print to Committed.")
                        Else
                            _Status = value
                        End If
                    End If
                Catch ex As Exception
                    RaiseLoggingError(ex)
                End Try
            End Set
        End Property
        ''' <summary>
        ''' Starts at None, which StartLogging treats as parameters not yet committed.
        ''' </summary>
        Protected _Status As LoggingElementStatus = LoggingElementStatus.None

        Public Sub New(ByVal log As Log)
            Try
                If log Is Nothing Then Throw New InvalidOperationException("Log object is required when initializing a LogLineParameterCollection.")
                Me.log = log
            Catch ex As Exception
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' The string form takes three "*!*"-separated lists. Types may be numbers or names, and
        ''' grouped values must parse as Boolean. Every entry is validated before anything is
        ''' converted, so one bad entry adds nothing.
        ''' </summary>
        Public Sub AddRange(ByVal names As String, ByVal types As String, ByVal grouped As String, Optional ByVal clear As Boolean = False, Optional ByVal commit As Boolean = False)
            Try
                'Add for Log Lines in the form
                'names format: Name1*!*Name2
                'types format: 0/StringValue*!*1/IntegerValue
                Dim typesArray As String() = Split(types, "*!*")
                ' Non-numeric type names are upper-cased and given a single "VALUE" suffix, so
                ' "string", "String" and "StringValue" all become "STRINGVALUE". Numeric codes
                ' such as "1" pass unchanged.
                Dim typesStrings As String() = (From s In typesArray Select If(IsNumeric(s), s, Replace(s.Trim.ToUpper, "VALUE", "") & "VALUE")).ToArray

                'Update grouped booleans to real booleans
                Dim groupedStrings As String() = Split(grouped, "*!*")

                If typesStrings.ToList.Exists(Function(s) Not TryParseEnum(s, True, LogDataType.StringValue)) Then Throw New ArgumentException("Invalid data type values given.", "types")
                If groupedStrings.ToList.Exists(Function(s) Not Boolean.TryParse(s, Nothing)) Then Throw New ArgumentException("Invalid boolean grouped value given.", "grouped")

                'Convert to array of log data types
                Dim convertedTypes As LogDataType() = (From s In typesStrings Select CType([Enum].Parse(GetType(LogDataType), s, True), LogDataType)).ToArray
                ' Only "True" or "False" in any letter case get here, since the check above
                ' rejects anything else.
                Dim convertedGrouped As Boolean() = (From s In groupedStrings Select Boolean.Parse(s)).ToArray

                ' Names are split only now, so an unequal list length is caught by the array
                ' overload.
                AddRange(Split(names, "*!*"), convertedTypes, convertedGrouped, clear, commit)
            Catch ex As ArgumentException
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Without a grouped array every parameter is ungrouped. All three arrays must have the
        ''' same length, and the whole call is refused once parameters are committed.
        ''' </summary>
        Public Sub AddRange(ByVal names As String(), ByVal dataTypes() As LogDataType, Optional ByVal grouped() As Boolean = Nothing, Optional ByVal clear As Boolean = False, Optional ByVal commit As Boolean = False)
            Try
                If Not IsCommittedException() Then
                    ' ReDim fills the new array with False.
                    If grouped Is Nothing Then ReDim grouped(names.Length - 1)
                    If names.Length <> dataTypes.Length OrElse names.Length <> grouped.Length Then Throw New ArgumentException("Unable to add LogLineParameter elements.  Array lengths must match.")

                    'Turn arrays into a list of LogLineParams and add
                    Dim LogLineParams As New List(Of LogLineParameter)
                    For i As Integer = 0 To names.Length - 1
                        LogLineParams.Add(New LogLineParameter(names(i), dataTypes(i), grouped(i)))
                    Next

                    'Add items
                    AddRange(LogLineParams.ToArray, clear, commit)
                End If
            Catch ex As Exception
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Expects three columns per row: name, type (number or name) and a grouped value that
        ''' parses as Boolean. As in the string form, every row is validated before any is added.
        ''' </summary>
        Public Sub AddRange(ByVal logLineParameters As Object(,), Optional ByVal clear As Boolean = False, Optional ByVal commit As Boolean = False)
            Try
                Dim listLogLineParameters As New List(Of Object())
                Dim arraySize As Integer = -1

                If Not Convert2DArrayToList(logLineParameters, listLogLineParameters, arraySize) OrElse arraySize <> 3 Then
                    Throw New ArgumentException("Unable to add LogLineParameters.  Each value must be an array with three positions.", "logLineParameters")
                Else
                    ' The same type normalization as the string overload, applied to column 1 of
                    ' each row.
                    Dim types As String() = (From logLineParameter In listLogLineParameters Select If(IsNumeric(logLineParameter(1)), logLineParameter(1).ToString, Replace(logLineParameter(1).ToString.Trim.ToUpper, "VALUE", "") & "VALUE")).ToArray
                    Dim grouped As Object() = (From logLineParameter In listLogLineParameters Select CObj(logLineParameter(2))).ToArray

                    If types.ToList.Exists(Function(s) Not TryParseEnum(s.ToString, True, LogDataType.StringValue)) Then Throw New ArgumentException("Invalid data type values given.", "types")
                    If grouped.ToList.Exists(Function(s) Not Boolean.TryParse(s.ToString, Nothing)) Then Throw New ArgumentException("Invalid boolean grouped value given.", "grouped")

                    ' Repeats the normalization inline, so every row is parsed the same way the
                    ' checks above accepted it.
                    Dim parameters As LogLineParameter() = (From parameter In listLogLineParameters Select New LogLineParameter(parameter(0).ToString, CType([Enum].Parse(GetType(LogDataType), If(IsNumeric(parameter(1)), parameter(1).ToString, Replace(parameter(1).ToString.Trim.ToUpper, "VALUE", "") & "VALUE"), True), LogDataType), Boolean.Parse(parameter(2).ToString))).ToArray
                    AddRange(parameters, clear, commit)

                End If
            Catch ex As ArgumentException
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Core add: clears if asked, appends without a duplicate check, and commits if asked. All
        ''' of it is skipped once the parameters are committed.
        ''' </summary>
        Public Sub AddRange(ByVal LogLineParameters As LogLineParameter(), Optional ByVal clear As Boolean = False, Optional ByVal commit As Boolean = False)
            Try
                If Not IsCommittedException() Then
                    If clear Then Me.Clear()
                    items.AddRange(LogLineParameters)
                    If commit Then Me.Commit()
                End If
            Catch ex As Exception
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' The first Commit moves the status out of None for good, which enables StartLogging and
        ''' blocks every later change, including a second Commit.
        ''' </summary>
        Public Sub Commit()
            If Not IsCommittedException() Then
                _Status = LoggingElementStatus.Print
                log.PrintLines()
            End If
        End Sub

        ''' <summary>
        ''' Positions and names only. A parameter object is matched by its text, so pass a name or
        ''' an index.
        ''' </summary>
        Protected Friend Function TryGetIndexOfField(ByVal field As Object, ByRef index As Integer) As Boolean
            index = -1
            If field Is Nothing Then Return False 'In case null was given for a field

            If IsNumeric(field) AndAlso TryParseInteger(field.ToString, index) Then
                'Check to see if the field is an index (with the index parameter being passed)
                Return True
            Else
                'check for field name
                index = items.FindIndex(Function(h) h.Name.Trim.ToUpper = field.ToString.Trim.ToUpper)
                Return (index <> -1)
            End If
        End Function

        ''' <summary>
        ''' Unlike the header collection, this reports through RaiseLoggingError and returns True
        ''' once committed, and every mutating method checks it first.
        ''' </summary>
        Protected Function IsCommittedException() As Boolean
            If IsCommitted() Then
                RaiseLoggingError(, "Log parameters have already been committed for this log object.")
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsCommitted() As Boolean
            Return Not (Status = LoggingElementStatus.None)
        End Function

        ''' <summary>
        ''' Parses one parameter text, tries to add it, and combines a parse error with any add
        ''' error. It returns True only when no message results.
        ''' </summary>
        Protected Friend Function AddFromString(ByVal line As String, ByRef errorMessage As String) As Boolean
            Dim logLineParameter As LogLineParameter = Nothing
            Dim success As Boolean = LogLineParameter.FromString(line, logLineParameter)

            Add(logLineParameter.Name, logLineParameter.DataType, logLineParameter.Grouped, errorMessage)

            If Not success Then
                errorMessage = $"Unable to parse Log line parameter: {line}{If(errorMessage = "", "", vbCrLf)}{errorMessage}"
            End If

            Return errorMessage = ""
        End Function

#Region "Public GSS API"

        ''' <summary>
        ''' Duplicate names are compared trimmed and regardless of case, and the error goes to
        ''' RaiseLoggingError.
        ''' </summary>
        Public Sub Add(ByVal item As LogLineParameter) Implements ICollection(Of LogLineParameter).Add
            Try
                If Not IsCommittedException() Then
                    If Not items.Exists(Function(h) h.Name.Trim.ToUpper = item.Name.Trim.ToUpper) Then
                        items.Add(item)
                    Else
                        Throw New ArgumentException("Unable to add LogLineParamter.  A LogLineParameter with this name already exists: " & item.Name, "Name")
                    End If
                End If
            Catch ex As ArgumentException
                RaiseLoggingError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Existing names, and numeric names because they resolve as positions, set errorMessage
        ''' and are reported. errorMessage is cleared before a new parameter is added.
        ''' </summary>
        Public Sub Add(ByVal name As String, Optional ByVal dataType As LogDataType = LogDataType.StringValue, Optional ByVal grouped As Boolean = False, Optional ByRef errorMessage As String = Nothing)
            Dim index As Integer = -1
            Try
                If Not TryGetIndexOfField(name, index) Then
                    errorMessage = ""
                    Add(New LogLineParameter(name, dataType, grouped))
                    If errorMessage <> "" Then Throw New ArgumentException(errorMessage)
                Else
                    errorMessage = "Unable to add LogLineParamter.  A LogLineParameter with this name already exists: " & name
                    Throw New ArgumentException(errorMessage)
                End If
            Catch ex As ArgumentException
                RaiseLoggingError(ex)
            End Try
        End Sub

        Public Sub Clear() Implements ICollection(Of LogLineParameter).Clear
            If Not IsCommittedException() Then items.Clear()
        End Sub

        Public Function Contains(ByVal item As LogLineParameter) As Boolean Implements ICollection(Of LogLineParameter).Contains
            Return items.Contains(item)
        End Function

        Public Function Contains(ByVal field As String) As Boolean
            Dim tempField As String = field
            Dim tempIndex As Integer = -1
            Return TryGetIndexOfField(tempField, tempIndex)
        End Function

        Protected Sub CopyTo(ByVal array() As LogLineParameter, ByVal arrayIndex As Integer) Implements ICollection(Of LogLineParameter).CopyTo
            items.CopyTo(array, arrayIndex)
        End Sub

        Public ReadOnly Property Count As Integer Implements ICollection(Of LogLineParameter).Count
            Get
                Return items.Count
            End Get
        End Property

        ''' <summary>
        ''' Becomes True after Commit, matching the point from which the mutating methods refuse
        ''' changes.
        ''' </summary>
        Public ReadOnly Property IsReadOnly As Boolean Implements ICollection(Of LogLineParameter).IsReadOnly
            Get
                Return IsCommitted()
            End Get
        End Property

        Public Function Remove(ByVal item As LogLineParameter) As Boolean Implements ICollection(Of LogLineParameter).Remove
            If Not IsCommittedException() Then
                Return items.Remove(item)
            Else
                Return False
            End If
        End Function

        Public Function Remove(ByVal field As String) As Boolean
            Dim index As Integer = -1
            If TryGetIndexOfField(field, index) Then
                Return Remove(items(index))
            Else
                Return False
            End If
        End Function

        Public Function IndexOf(ByVal item As LogLineParameter) As Integer Implements IList(Of LogLineParameter).IndexOf
            Return items.IndexOf(item)
        End Function

        Public Function IndexOf(ByVal field As String) As Integer
            Dim index As Integer = -1
            TryGetIndexOfField(field, index)
            Return index
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal item As LogLineParameter) Implements IList(Of LogLineParameter).Insert
            If Not IsCommittedException() Then
                items.Insert(index, item)
            End If
        End Sub

        Public Sub Insert(ByVal index As Integer, ByVal name As String, ByVal dataType As LogDataType, ByVal grouped As Boolean)
            If Not IsCommittedException() Then
                Dim indexToRemove As Integer = -1
                If TryGetIndexOfField(name, indexToRemove) Then RemoveAt(indexToRemove)

                Insert(index, New LogLineParameter(name, dataType, grouped))
            End If
        End Sub

        ''' <summary>
        ''' The getter reads through a read-only wrapper. The setter is refused after commit, and an
        ''' index outside the list throws.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As LogLineParameter Implements IList(Of LogLineParameter).Item
            Get
                Return items.AsReadOnly()(index)
            End Get
            Set(ByVal value As LogLineParameter)
                If Not IsCommittedException() Then items(index) = value
            End Set
        End Property

        Public Sub RemoveAt(ByVal index As Integer) Implements IList(Of LogLineParameter).RemoveAt
            If Not IsCommittedException() Then items.RemoveAt(index)
        End Sub

#End Region

#Region "IEnumerator"

        Protected Friend Function GetEnumerator() As IEnumerator(Of LogLineParameter) Implements IEnumerable(Of LogLineParameter).GetEnumerator
            Return items.GetEnumerator
        End Function

        Protected Friend Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator
        End Function

#End Region


    End Class

    ''' <summary>
    ''' These numbers are what ToString writes, and what the numeric form of the AddRange type lists
    ''' must use.
    ''' </summary>
    Public Enum LogDataType
        StringValue = 0
        IntegerValue = 1
        BooleanValue = 2
        DateTimeValue = 3
        DoubleValue = 4
    End Enum
#End Region

#Region "Enumerations"
    ''' <summary>
    ''' A collection or line goes None to Print on Commit, then Print to Committed once it has been
    ''' printed.
    ''' </summary>
    Public Enum LoggingElementStatus
        None = 0
        Print = 1
        Committed = 2
    End Enum

    ''' <summary>
    ''' Flags, so values combine. StartedCommitted equals Started Or Committed, and StopLogging adds
    ''' Suspended, for example 7 for a started, committed, suspended log.
    ''' </summary>
    <Flags()>
    Public Enum LoggingStatus
        None = 0
        Started = 1
        Committed = 2
        StartedCommitted = 3
        Suspended = 4 'Indicates that logging is only SUSPENDED, not completed, and therefore should not be deleted
    End Enum

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' The enum type comes from the runtime type of the incoming result, so callers must pass a
    ''' value of the target enum. Any parse failure, including a Nothing result, returns False.
    ''' </summary>
    Private Function TryParseEnum(ByVal value As String, ByVal ignoreCase As Boolean, ByRef result As Object) As Boolean
        Try
            result = System.Enum.Parse(result.GetType, value, ignoreCase)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies each row of a rectangular array into its own Object array and reports the column
    ''' count. A 3-by-2 array gives three 2-item arrays and arraySize 2. A zero-row array leaves
    ''' arraySize at -2 and returns True, so callers must check the width.
    ''' </summary>
    Private Function Convert2DArrayToList(ByVal array As Object(,), ByRef results As List(Of Object()), ByRef arraySize As Integer) As Boolean

        arraySize = -2
        results = New List(Of Object())

        'Loop through array
        For i As Integer = 0 To array.GetLength(0) - 1
            If arraySize = -2 Then
                arraySize = array.GetLength(1)
            ElseIf arraySize <> array.GetLength(1) Then
                arraySize = -1
                Exit For
            End If

            Dim anArray(arraySize - 1) As Object
            For c As Integer = 0 To arraySize - 1
                anArray(c) = array(i, c)
            Next

            results.Add(anArray)
        Next

        Return (Not arraySize = -1)
    End Function

    ''' <summary>
    ''' Acts only when InternalUse is True. Otherwise logging errors are dropped silently, so the
    ''' many Try blocks that route here never disturb the host program. When it does act, it breaks
    ''' into an attached debugger under the IDE and forwards the error at level -100.
    ''' </summary>
    Private Sub RaiseLoggingError(Optional ByVal exception As Exception = Nothing, Optional ByVal errorMessage As String = "")
        If InternalUse() Then
            If InIDE() Then
                Debugger.Break()
            End If

            M_LoggingHelper.RaiseException(exception, errorMessage, -100, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Deletion runs inside one Try, so the first file that cannot be deleted stops the loop and
    ''' the error is routed to RaiseLoggingError.
    ''' </summary>
    Private Sub DeleteFiles(ByVal sDirectory As String, ByVal sPattern As String)
        Try
            For Each file As String In IO.Directory.GetFiles(sDirectory, sPattern)
                IO.File.Delete(file)
            Next
        Catch ex As Exception
            RaiseLoggingError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Trims spaces and strips trailing backslashes, so " X:\Logs\\ " becomes "X:\Logs". Nothing
    ''' becomes "".
    ''' </summary>
    Private Function FDir(ByVal fileDir As String) As String
        Return Regex.Replace(Trim(If(fileDir, "")), "\\*$", "")
    End Function

    ''' <summary>
    ''' Finds the text after "Field::" on any line, ignoring case and dropping trailing whitespace,
    ''' so "User::ABC  " gives "ABC". It returns "" when no line matches, and the field name is used
    ''' as a regex fragment.
    ''' </summary>
    Private Function GetLaunchFileVal(ByVal text As String, ByVal fieldName As String) As String
        Dim pattern As String = String.Format("(?<=^\s*{0}::).*?(?=\s*$)", fieldName)
        Dim result As Match = Regex.Match(text, pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline)

        If result.Success Then
            Return result.Value
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Tries the bare name first unless alwaysIncludeIncrement is set, then separator plus 1, 2 and
    ''' so on until the path is free. With directory D, name B, extension glog and "--", existing
    ''' D\B--1.glog gives D\B--2.glog. Any exception returns "".
    ''' </summary>
    Private Function GetIncrementedFilePath(ByVal fileDir As String, ByVal fileName As String, ByVal fileExt As String, Optional ByVal incrementSeperator As String = "-", Optional ByVal alwaysIncludeIncrement As Boolean = False) As String
        Try
            Dim filePattern As String = String.Format("{0}\{1}[[INC]]", FDir(fileDir), fileName)
            If fileExt.Trim <> "" Then filePattern = filePattern & "." & fileExt

            Dim filePath As String = If(alwaysIncludeIncrement, "", Replace(filePattern, "[[INC]]", ""))
            Dim increment As Integer = 0

            While filePath = "" OrElse IO.File.Exists(filePath)
                increment += 1
                filePath = Replace(filePattern, "[[INC]]", incrementSeperator & increment.ToString)
            End While

            Return filePath
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Computed once per process through Static locals. It is True when USERDOMAIN matches one of
    ''' two fixed domain names, compared case-insensitively, or when InIDE reports a development
    ''' environment.
    ''' </summary>
    Private Function InternalUse() As Boolean
        Static isChecked As Boolean = False
        Static isInternal As Boolean

        If Not isChecked Then
            isChecked = True

            If UCase(If(Environment.GetEnvironmentVariable("USERDOMAIN"), "")) = "PELNETEC" Then
                isInternal = True
            ElseIf UCase(If(Environment.GetEnvironmentVariable("USERDOMAIN"), "")) = "GSS" Then
                isInternal = True
            ElseIf InIDE() Then
                isInternal = True
            Else
                isInternal = False
            End If
        End If

        Return isInternal
    End Function

    ''' <summary>
    ''' Returns the whole file as text, or "" when it cannot be read.
    ''' </summary>
    Private Function FileToString(ByVal filePath As String) As String
        Dim result As String = ""

        Try
            Using reader As New IO.StreamReader(filePath)
                result = reader.ReadToEnd
            End Using
        Catch ex As Exception
            result = ""
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Returns False instead of throwing when either path is blank, the source is missing, the
    ''' target already exists, or the move itself fails.
    ''' </summary>
    Private Function MoveFile(ByVal sourceFile As String, ByVal targetFile As String) As Boolean
        Dim success As Boolean = True

        Try
            If sourceFile Is Nothing OrElse sourceFile.Trim = "" Then
                success = False
            ElseIf targetFile Is Nothing OrElse targetFile.Trim = "" Then
                success = False
            ElseIf Not IO.File.Exists(sourceFile.Trim) Then
                success = False
            ElseIf IO.File.Exists(targetFile.Trim) Then
                success = False
            Else
                IO.File.Move(sourceFile, targetFile)
            End If
        Catch ex As Exception
            success = False
        End Try

        Return success
    End Function

    ''' <summary>
    ''' IsNumeric must pass before CInt runs. CInt rounds halves to even, so "2.5" gives 2 and "3.5"
    ''' gives 4, and a value outside the Integer range makes CInt throw, which is caught and returns
    ''' False.
    ''' </summary>
    Private Function TryParseInteger(ByVal value As Object, ByRef result As Integer) As Boolean
        Dim success As Boolean = False

        If value IsNot Nothing AndAlso IsNumeric(value) Then
            Try
                result = CInt(value)
                success = True
            Catch ex As Exception
                success = False
            End Try
        End If

        Return success
    End Function

#End Region

End Module
End Namespace
