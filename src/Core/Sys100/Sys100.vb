' Turns a numeric call mode and a "!*!"-separated argument string into parameter text for a COBOL
' run, starts wruncbl.exe with SYS050 or SYS100 as the entry program, and returns the text of a
' result file. The constructor copies company, user, terminal, directories and flags from an
' IAppData. CallSys100 then resets the per-run fields, builds the input and ".ret" paths, and has
' PopulateModeInfo choose a template that sets Program, ParamFile, JobstreamProgParams and
' IsSys100. Numbered "#$#n#$#" markers are filled from the split arguments, and any marker left
' over raises an error. The text then goes to an input file or into a launch file, and
' LaunchSYSApp runs the program either waiting or in the background according to IsSync.
Imports GssLibrary.ProjectTools
Imports System.Text
Imports GssLibrary.ProjectTools.AppData
Imports System.Text.RegularExpressions
Imports GssLibrary.ProjectTools.VBHelper

Namespace Core.Sys100

    ''' <summary>
    ''' Holds one call's context plus per-run state. The shared CallSys100 overload builds a fresh
    ''' instance for a single call. An instance can also be reused, because the instance CallSys100
    ''' clears the per-run fields before each run. The context fields set by the constructor stay as
    ''' they are unless Clear wipes them.
    ''' </summary>
    Public Class Sys100

#Region "Indentifing Properties"
        ''' <summary>
        ''' Global Max Tag.  Starts at 0, this is incremented by each constructor that is used.
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared MaxTag As Integer = 0

        ''' <summary>
        ''' Copy of the shared counter taken in the constructor. DLCallwrapper,
        ''' DLExceptionCallwrapper and RaiseExceptionCallwrapper all prefix their text with
        ''' "CALLWRAPPER" plus this number. The third instance created in a process therefore logs
        ''' as "CALLWRAPPER3: ...", which lets the interleaved log lines of several calls be told
        ''' apart. Clear sets it back to 0.
        ''' </summary>
        Public Property Tag As Integer

#End Region

#Region "Populate By Constructor"


#Region "General Fields"

        ''' <summary>
        ''' Set from the app's global directory through FDir. LaunchSYSApp appends
        ''' "\wrun\wruncbl.exe" to it to find the runtime that every launch goes through, SYS050 or
        ''' SYS100 alike.
        ''' </summary>
        Public Property GlobalPath As String
        ''' <summary>
        ''' Directory passed after the -C switch, joined with "cblconfi." and the terminal. For
        ''' example, ETCDir "D:\etc" with Terminal "007" gives the config path
        ''' "D:\etc\cblconfi.007". A changed terminal therefore selects a different config file.
        ''' </summary>
        Public Property ETCDir As String
        ''' <summary>
        ''' Company code. The constructor falls back to uApp.DefaultCoCode only when it is given
        ''' Nothing. Many templates write it as the first body line or as a CMPNY entry, and
        ''' RunCOBOLProgramSYS100 forces it into the launch file's COMPANYCODE line.
        ''' </summary>
        Public Property CoCode As String
        ''' <summary>
        ''' User id, trimmed in the constructor. It appears in the header of SYS050-style templates,
        ''' in a few bodies, in the launch file name, and in the launch file's USER line.
        ''' </summary>
        Public Property User As String
        ''' <summary>
        ''' Terminal id. It selects the cblconfi file, forms part of the launch file name, and
        ''' replaces the launch file's TERMINAL line. JB0053, AP043IVC, SHP150 and TSCH01 bodies
        ''' also embed it.
        ''' </summary>
        Public Property Terminal As String
        ''' <summary>
        ''' Target that RunCOBOLProgramSYS100 passes to SendIPMText when it requests a launch file.
        ''' </summary>
        Public Property MenuIPM As String
        ''' <summary>
        ''' Value that PopulateModeInfo switches on. A value that matches neither the SYS050-style
        ''' cases nor the SYS100 cases makes CallSys100 throw "Call mode (n) not found." before
        ''' anything is written or started.
        ''' </summary>
        Public Property Mode As Integer

#End Region

#Region "Crystal Fields"
        ''' <summary>
        ''' Raw arguments separated by "!*!". After splitting, element i replaces every "#$#i#$#"
        ''' marker in the chosen template and in the program name.
        ''' </summary>
        Public Property Param As String
        ''' <summary>
        ''' Chooses between waiting for the launched process (LaunchApp) and starting it on a
        ''' background task (LaunchAppAsync). It also decides whether RunCOBOLProgramSYS100 hands
        ''' back the launch file path. The CultureCodesUpgrade and JobQueueMaintenance templates
        ''' copy it into SYNC-FLAG as Y or N.
        ''' </summary>
        Public Property IsSync As Boolean
        ''' <summary>
        ''' When True, CallSys100 appends a "|~|CRYSTAL-OVERRIDE|~|" line to ParamFile before the
        ''' markers are replaced.
        ''' </summary>
        Public Property IsCrystalOverride As Boolean


#End Region

#Region "Additional Parameters To Pas"


        ''' <summary>
        ''' When blank, the SYS050-style header ends at the return path, and CallSys100 fills and
        ''' writes ParamFile. When set, the header gains "*!*" plus this value, and that
        ''' fill-and-write block in CallSys100 is skipped.
        ''' </summary>
        Public Property SYS050Mode As String


#End Region

#Region "Debug Settings"

        ''' <summary>
        ''' Copied from uApp.Debug. RunCOBOLProgramSYS050 turns True into debug value 1, which
        ''' LaunchSYSApp maps to "-DLEX" with a trace file. SYS100 runs take their debug value from
        ''' the launch file instead.
        ''' </summary>
        Public Property Debug As Boolean

#End Region

#End Region

#Region "Used To Run Program"

        Protected Property ProgSanitize As String
        ''' <summary>
        ''' Program name chosen by PopulateModeInfo for SYS100 modes. It stays empty for
        ''' SYS050-style modes, whose program name sits in the ParamFile header instead. CallSys100
        ''' fills its "#$#i#$#" markers, as UploadCutList needs, and RunCOBOLProgramSYS100 writes it
        ''' as the PROGRAM001 line.
        ''' </summary>
        Protected Property Program As String
        ''' <summary>
        ''' Input-file text. It is either a SYS050-style header plus body, or a SYS100 body starting
        ''' with "::PROGRAMID::". Its blankness after PopulateModeInfo and the crystal step decides
        ''' two things: whether InputFilePath is written, and whether the launch file path replaces
        ''' ReturnFilePath.
        ''' </summary>
        Protected Property ParamFile As String
        ''' <summary>
        ''' Key-value lines that RunCOBOLProgramSYS100 appends after PROGRAM001 in the launch file.
        ''' Only SYS100 modes with a jobstream body fill it; for every other mode it stays empty.
        ''' </summary>
        Protected Property JobstreamProgParams As String
        ''' <summary>
        ''' True only for modes handled in PopulateModeInfo's Case Else branch. It selects the
        ''' launch-file path in CallSys100 and the "SYS100" entry argument in LaunchSYSApp, instead
        ''' of "FILE:" and "SYS050".
        ''' </summary>
        Protected Property IsSys100 As Boolean = False

        ''' <summary>
        ''' File in the debug directory named from a timestamp and a random number. In the SYS100
        ''' path it is written with ParamFile and published to the child as GSSPARMFILE. In the
        ''' SYS050 path it is passed on the command line as "FILE:&lt;path&gt;".
        ''' </summary>
        Protected Property InputFilePath As String
        ''' <summary>
        ''' Normally InputFilePath plus ".ret". It is embedded in templates so the COBOL side knows
        ''' where to write, then read back by CallSys100. For SYS100 modes without a parameter file,
        ''' it is replaced by the launch file path after a synchronous run.
        ''' </summary>
        Protected Property ReturnFilePath As String


#End Region

#Region "Constructor"
        ''' <summary>
        ''' Captures the call context once and does no work; CallSys100 does that. The optional
        ''' coCode, user and terminal replace the uApp values only when they are Nothing, because
        ''' If(a, b) coalesces only Nothing. Passing "" therefore keeps an empty company, user or
        ''' terminal rather than the app default.
        ''' </summary>
        Public Sub New(uApp As IAppData, mode As Integer,
                    param As String, isSync As Boolean,
                    Optional isCrystalOverride As Boolean = False,
                    Optional coCode As String = Nothing,
                    Optional user As String = Nothing, Optional terminal As String = Nothing,
                    Optional sys050Mode As String = "")

            ' The shared counter is bumped before it is copied, so the first instance gets Tag 1.
            ' Nothing in this class lowers MaxTag, so tags keep rising across instances in the
            ' process.
            MaxTag += 1
            Tag = MaxTag

            Me.Mode = mode
            Me.Param = param
            Me.IsSync = isSync
            Me.IsCrystalOverride = isCrystalOverride

            Me.CoCode = If(coCode, uApp.DefaultCoCode)
            ' The trim happens after the fallback, so " U1 " from either the argument or uApp
            ' becomes "U1" in headers, file names and the launch file's USER line.
            Me.User = If(user, uApp.User).Trim()
            Me.Terminal = If(terminal, uApp.Terminal)
            Me.GlobalPath = File_IO.M_FileIO.FDir(uApp.GlobalDir)
            Me.ETCDir = File_IO.M_FileIO.FDir(uApp.ETCDir)
            Me.MenuIPM = uApp.MenuIPM

            Me.SYS050Mode = sys050Mode
            Me.Debug = uApp.Debug

            ' Logs the resolved values rather than the raw optional arguments, so a Nothing coCode
            ' shows up here as the default company code.
            DLCallwrapper(String.Format("Mode = {0}, param = {1}, isSync = {2}, isCrystalOverride = {3}, coCode = {4}, User = {5}, Terminal = {6}, MenuIPM = {7}", mode, param, isSync, isCrystalOverride, Me.CoCode, Me.User, Me.Terminal, Me.MenuIPM))
        End Sub
#End Region

#Region "Public Methods"

        ''' <summary>
        ''' One-shot entry point that builds an instance and runs it. mode arrives as a String and
        ''' is converted to the constructor's Integer parameter, so "12" becomes 12. A non-numeric
        ''' string fails with an InvalidCastException at that conversion, before the constructor
        ''' logs anything.
        ''' </summary>
        Public Shared Function CallSys100(uApp As IAppData, ByVal mode As String,
                                                param As String, isSync As Boolean, isCrystalOverride As Boolean,
                                       Optional coCode As String = Nothing,
                                       Optional user As String = Nothing, Optional terminal As String = Nothing,
                                       Optional sys050Mode As String = "") As String

            Dim Sys100 As New Sys100(uApp, mode, param, isSync, isCrystalOverride, coCode, user, terminal, sys050Mode)
            Return Sys100.CallSys100()

        End Function

        ''' <summary>
        ''' Returns every field to empty, zero or False, with Mode set to CallMode.UNDEFINED and Tag
        ''' to 0, then clears the per-run fields. Until the context is set again, CallSys100 would
        ''' build headers, file names and the command line from empty values.
        ''' </summary>
        Public Sub Clear()
            'Set default values for all properties. 

            ''' Identifying / bookkeeping
            Tag = 0                           ' Unique identifier 

            ''' General Fields
            GlobalPath = ""
            ETCDir = ""
            CoCode = ""
            User = ""
            Terminal = ""
            MenuIPM = ""
            Mode = CallMode.UNDEFINED

            ''' Crystal Fields
            Param = ""
            IsSync = False
            IsCrystalOverride = False

            ''' Additional Parameters To Pass
            SYS050Mode = ""

            ''' Debug settings
            Debug = False

            ''' Non-required properties
            ClearPopulatedFields()
        End Sub


        ''' <summary>
        ''' The name should be self-explanetory.
        ''' </summary>
        Private Sub ClearPopulatedFields()
            ''' Used to run program
            ProgSanitize = ""
            ' Everything reset here is rebuilt on each CallSys100 run, so a second call on the
            ' same instance cannot reuse a previous mode's program, bodies or paths.
            Program = ""
            ParamFile = ""
            JobstreamProgParams = ""
            ' This reset matters because PopulateModeInfo sets IsSys100 to True only in its SYS100
            ' branch. Without it, a SYS050-style mode run after a SYS100 mode on the same instance
            ' would still launch SYS100.
            IsSys100 = False
            InputFilePath = ""
            ReturnFilePath = ""
        End Sub

        ''' <summary>
        ''' Runs one call end to end and returns the result file's text. It returns "" when no
        ''' result file exists at the end, which includes an asynchronous run whose file is not
        ''' there yet. It also returns "" when an error is handed to RaiseExceptionCallwrapper and
        ''' control comes back. Step order matters: clear, split, build paths, pick the template,
        ''' then fill, check and write.
        ''' </summary>
        Public Function CallSys100() As String
            Dim returnString As String = ""
            Try
                ' Per-run fields are cleared before the paths are built. PopulateModeInfo reads
                ' ReturnFilePath, so it must see this run's value and not one left over from a
                ' previous run.
                ClearPopulatedFields()

                'Used to sanitize params
                Dim GSSTokenNum As Integer = 0
                Dim GSSTokenSep() As String = {"!*!"}
                ' RemoveEmptyEntries drops empty arguments, which shifts every later index. For
                ' example, "A!*!!*!C" yields {"A","C"}, so "#$#1#$#" gets "C" instead of an empty
                ' value. A template expecting three values then fails the leftover-marker check. A
                ' Nothing Param throws here and lands in the Catch.
                Dim Params() As String = Param.Split(GSSTokenSep, StringSplitOptions.RemoveEmptyEntries)

                ' Get an output file
                InputFilePath = String.Format("{0}\{1}-{2}.in",
                                            File_IO.M_FileIO.GetDebugDir(),
                                               Format(Now, "yyyyMMddHHmmss"),
                                            CStr(CLng(Rnd() * 999999)))

                ' Appending ".ret" to the full name keeps the pair together: "...-4711.in" pairs
                ' with "...-4711.in.ret". This assignment must come before PopulateModeInfo, which
                ' copies the path into SYS050 headers and ::OUTPUTFILE:: lines.
                ReturnFilePath = InputFilePath & ".ret"

                ' Logs both paths before any template is chosen, so a failed mode lookup still
                ' leaves the file names this run would have used in the log.
                DLCallwrapper(String.Format("Calling SYS100.  Input Path = {0}, OutputPath = {1}", InputFilePath, ReturnFilePath))

                ' PopulateModeInfo fills Program, ParamFile, JobstreamProgParams and IsSys100 from
                ' Mode. A False result means no template matched, and the throw stops the run
                ' before any file is written or any process is started.
                If Not PopulateModeInfo() Then
                    Throw New ArgumentException(String.Format("Call mode ({0}) not found.", Mode))
                End If

                ' The override line is added before marker filling, and it is added even when
                ' ParamFile was empty. For a jobstream-only SYS100 mode it makes ParamFile
                ' non-blank, so the input file is written and ReturnFilePath keeps its ".ret"
                ' value instead of becoming the launch file path.
                If IsCrystalOverride Then
                    ParamFile = ParamFile & Environment.NewLine & "|~|CRYSTAL-OVERRIDE|~|"
                End If

                ' {0} is a line break, so the still-unfilled parameter and jobstream templates
                ' appear on their own lines in the log.
                DLCallwrapper(String.Format("Program = {1}, IsSys100 = {2}, Params = {0}{3}{0}JobStreamParams = {0}{4}", vbNewLine, Program, IsSys100, ParamFile, JobstreamProgParams))

                ' Filling, checking and writing of ParamFile happen only when SYS050Mode is blank.
                ' When a SYS050Mode is set, ParamFile keeps its markers and this block does not
                ' write InputFilePath.
                If String.IsNullOrWhiteSpace(SYS050Mode) Then
                    For i = 0 To Params.Count - 1
                        ' Replace swaps every occurrence, so a marker used twice gets the same
                        ' value in both places, as with PrintPackingList's ORDER-START and
                        ' ORDER-END. The closing "#$#" stops "#$#1#$#" from matching inside
                        ' "#$#10#$#". Arguments beyond the highest marker a template uses are
                        ' ignored.
                        ParamFile = Replace(ParamFile, "#$#" & i & "#$#", Params(i))
                        ' Program is filled the same way, which lets a program name carry a
                        ' marker, as in UploadCutList's "UPLCUTL/#$#2#$#". The count below looks
                        ' only at ParamFile, so a marker left in Program is not caught by it.
                        Program = Replace(Program, "#$#" & i & "#$#", Params(i))
                    Next

                    'Validation
                    GSSTokenNum = 0

                    ' Logs the filled text against the path it is about to be written to.
                    DLCallwrapper(String.Format("Input File Path = {0}{1}{2}", InputFilePath, vbNewLine, ParamFile))
                    ' A blank ParamFile, as in jobstream-only SYS100 modes, skips both the count
                    ' and the write and leaves GSSTokenNum at 0.
                    If Not String.IsNullOrWhiteSpace(ParamFile) Then
                        ' Each unfilled marker leaves two "#$#" delimiters, so half the count is
                        ' the number of missing values. For example, a template using up to
                        ' "#$#3#$#" given only three arguments keeps "#$#3#$#". Occurs returns 2,
                        ' 2 / 2 = 1, and the throw below stops the run. An argument value that
                        ' itself contains "#$#" adds to the count too.
                        GSSTokenNum = CInt(File_IO.M_FileIO.Occurs(ParamFile, "#$#") / 2)
                        ' The file is written before the count is tested, so a run that fails the
                        ' check still leaves its partly filled file in the debug directory.
                        File_IO.M_FileIO.String2File(InputFilePath, ParamFile)
                    End If

                    ' Stops before any launch, so the COBOL side is never started with unfilled
                    ' markers in its parameter file.
                    If GSSTokenNum <> 0 Then
                        Throw New ArgumentException("Not enough parameters passed.")
                    End If
                End If


                ' Jobstream lines are filled from the same argument array regardless of
                ' SYS050Mode, and are checked the same way. Nothing is written here, because these
                ' lines go into the launch file later.
                If Not String.IsNullOrWhiteSpace(JobstreamProgParams) Then
                    For i = 0 To Params.Count - 1
                        JobstreamProgParams = Replace(JobstreamProgParams, "#$#" & i & "#$#", Params(i))
                    Next
                    ' Logged after filling, so the log shows the exact key-value lines that will
                    ' follow PROGRAM001.
                    DLCallwrapper("JobstreamProgParams: " & vbNewLine & JobstreamProgParams)
                    'Validation
                    GSSTokenNum = CInt(File_IO.M_FileIO.Occurs(JobstreamProgParams, "#$#") / 2)
                    If GSSTokenNum <> 0 Then
                        Throw New ArgumentException("Not enough parameters passed.")
                    End If
                End If

                'IsSys100Call
                If IsSys100 Then
                    ' The parameter file path is published through a process-level environment
                    ' variable before launching, so the child started by LaunchSYSApp inherits it.
                    ' It is set even when no input file was written. It also stays set for later
                    ' calls in this process until the next SYS100 call overwrites it.
                    System.Environment.SetEnvironmentVariable("GSSPARMFILE", InputFilePath, EnvironmentVariableTarget.Process)

                    ' The result is the launch file path when IsSync is True, and "" otherwise. -1
                    ' goes in as the jobstreamID argument.
                    Dim tempReturn As String = RunCOBOLProgramSYS100(-1)
                    ' Without a parameter file, the result of the run is the launch file itself. A
                    ' synchronous run therefore returns the launch file's contents, while an
                    ' asynchronous run gets "" here and so returns "". When a parameter file
                    ' exists, the ".ret" path is kept.
                    If String.IsNullOrWhiteSpace(ParamFile) Then
                        ReturnFilePath = tempReturn
                    End If
                Else

                    ' SYS050-style modes hand the input file over as "FILE:<path>". ReturnFilePath
                    ' stays the ".ret" path that the header line already names.
                    RunCOBOLProgramSYS050()

                End If

                ' A missing file is not treated as an error; it simply yields "". In asynchronous
                ' mode the process may still be running at this point. The file is then usually
                ' absent and "" is returned even though the program may write it later.
                If Not String.IsNullOrWhiteSpace(ReturnFilePath) AndAlso File_IO.M_FileIO.FileExists(ReturnFilePath) Then
                    returnString = File_IO.M_FileIO.File2String(ReturnFilePath)
                End If

            Catch ex As Exception
                ' Errors, including the two ArgumentExceptions above and the mode-lookup failure,
                ' go to the logging helper tagged with this instance. If control comes back, the
                ' method returns returnString, which is still "" because the file read is the last
                ' step in the Try.
                RaiseExceptionCallwrapper(ex)
            End Try

            Return returnString

        End Function

#End Region

#Region "Mode Information Population"

        ''' <summary>
        ''' Maps Mode to a template. Top-level cases are SYS050-style: a header
        ''' "CoCode*!*User*!*&lt;program&gt;*!*&lt;return path&gt;" plus "*!*"-separated body lines,
        ''' with Program left empty and IsSys100 False. Case Else covers the SYS100 family, which
        ''' uses "::" lines and a program name. It fills either a ParamBody starting with
        ''' ::PROGRAMID:: or a JobstreamBody. The function returns False, without assigning fields,
        ''' when neither group knows the mode.
        ''' </summary>
        Private Function PopulateModeInfo() As Boolean

            'Initialization
            PopulateModeInfo = False

            Dim ParamBody As String = ""
            Dim JobstreamBody As String = ""
            Dim tempProgram As String = ""

            'sets mode, variables, and requirements
            Dim startParams As String = CoCode & "*!*" & User & "*!*#$#PROG#$#*!*" &
                                                            ReturnFilePath & Environment.NewLine


            'Sys050 Input Flag
            If SYS050Mode = "" Then
                ' Header for a blank SYS050Mode. For example, CoCode "01", User "U1" and
                ' ReturnFilePath "C:\d\x.in.ret" give "01*!*U1*!*#$#PROG#$#*!*C:\d\x.in.ret" plus
                ' a line break. Every case must replace "#$#PROG#$#" with its program name. Left
                ' in place, that marker adds two delimiters and trips CallSys100's leftover-marker
                ' check.
                startParams = CoCode & "*!*" & User & "*!*#$#PROG#$#*!*" &
                                                            ReturnFilePath & Environment.NewLine
            Else
                ' With SYS050Mode "M", the same header ends "...x.in.ret*!*M". CallSys100 then
                ' skips filling and writing ParamFile for this run.
                startParams = CoCode & "*!*" & User & "*!*#$#PROG#$#*!*" &
                                                            ReturnFilePath & "*!*" & SYS050Mode & Environment.NewLine

            End If


            ' SYS050-style bodies below never get an ::OUTPUTFILE:: line. Their return path
            ' travels in the header, and Program stays empty because only the Case Else branch
            ' sets tempProgram.
            Select Case Mode

                Case CallMode.GLTransTranslation
                    ' SEC005 body: the company code, two argument lines, then a fixed FUNCTION*!*V
                    ' line. There is no final line break, which is harmless because nothing is
                    ' appended to SYS050-style bodies.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "SEC005") &
                                             CoCode & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "#$#1#$#" & Environment.NewLine &
                                             "FUNCTION*!*V"

                Case CallMode.MaterialRequisition
                    ' JB0052GI body with one keyed line per field, taking values from arguments 0
                    ' to 24. Fewer than 25 arguments leave a marker and fail the check in
                    ' CallSys100.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "JB0052GI") &
                                    "CMPNY*!*#$#0#$#" & Environment.NewLine &
                                    "TRMNL*!*#$#1#$#" & Environment.NewLine &
                                    "CALLING-PGM*!*#$#2#$#" & Environment.NewLine &
                                    "MODE*!*#$#3#$#" & Environment.NewLine &
                                    "PASS-DTL-JOB*!*#$#4#$#" & Environment.NewLine &
                                    "PASS-DTL-SUFFIX*!*#$#5#$#" & Environment.NewLine &
                                    "PASS-DTL-SEQ*!*#$#6#$#" & Environment.NewLine &
                                    "PASS-DTL-FILL*!*#$#7#$#" & Environment.NewLine &
                                    "PASS-DTL-DATE*!*#$#8#$#" & Environment.NewLine &
                                    "PASS-DTL-KEY-SEQ*!*#$#9#$#" & Environment.NewLine &
                                    "WO*!*#$#10#$#" & Environment.NewLine &
                                    "WO-SUFFIX*!*#$#11#$#" & Environment.NewLine &
                                    "TRANSFER-DATE-YEAR*!*#$#12#$#" & Environment.NewLine &
                                    "TRANSFER-DATE-MONTH*!*#$#13#$#" & Environment.NewLine &
                                    "TRANSFER-DATE-DAY*!*#$#14#$#" & Environment.NewLine &
                                    "CLOSE-WORK-ORDER-FLAG*!*#$#15#$#" & Environment.NewLine &
                                    "PART-DESC*!*#$#16#$#" & Environment.NewLine &
                                    "QUANTITY*!*#$#17#$#" & Environment.NewLine &
                                    "COST*!*#$#18#$#" & Environment.NewLine &
                                    "PRICE*!*#$#19#$#" & Environment.NewLine &
                                    "PRINT-LABELS-FLAG*!*#$#20#$#" & Environment.NewLine &
                                    "COST-METHOD*!*#$#21#$#" & Environment.NewLine &
                                    "UPDATE-INVENTORY-FLAG*!*#$#22#$#" & Environment.NewLine &
                                    "INVENTORY-DEBIT-ACCOUNT*!*#$#23#$#" & Environment.NewLine &
                                    "FILENAME*!*#$#24#$#" & Environment.NewLine

                Case CallMode.MaterialReturn
                    ' Same keys as MaterialRequisition plus ACTION from argument 25. This mode
                    ' therefore uses 26 arguments, and its body ends without a line break.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "JB0052GI") &
                                    "CMPNY*!*#$#0#$#" & Environment.NewLine &
                                    "TRMNL*!*#$#1#$#" & Environment.NewLine &
                                    "CALLING-PGM*!*#$#2#$#" & Environment.NewLine &
                                    "MODE*!*#$#3#$#" & Environment.NewLine &
                                    "PASS-DTL-JOB*!*#$#4#$#" & Environment.NewLine &
                                    "PASS-DTL-SUFFIX*!*#$#5#$#" & Environment.NewLine &
                                    "PASS-DTL-SEQ*!*#$#6#$#" & Environment.NewLine &
                                    "PASS-DTL-FILL*!*#$#7#$#" & Environment.NewLine &
                                    "PASS-DTL-DATE*!*#$#8#$#" & Environment.NewLine &
                                    "PASS-DTL-KEY-SEQ*!*#$#9#$#" & Environment.NewLine &
                                    "WO*!*#$#10#$#" & Environment.NewLine &
                                    "WO-SUFFIX*!*#$#11#$#" & Environment.NewLine &
                                    "TRANSFER-DATE-YEAR*!*#$#12#$#" & Environment.NewLine &
                                    "TRANSFER-DATE-MONTH*!*#$#13#$#" & Environment.NewLine &
                                    "TRANSFER-DATE-DAY*!*#$#14#$#" & Environment.NewLine &
                                    "CLOSE-WORK-ORDER-FLAG*!*#$#15#$#" & Environment.NewLine &
                                    "PART-DESC*!*#$#16#$#" & Environment.NewLine &
                                    "QUANTITY*!*#$#17#$#" & Environment.NewLine &
                                    "COST*!*#$#18#$#" & Environment.NewLine &
                                    "PRICE*!*#$#19#$#" & Environment.NewLine &
                                    "PRINT-LABELS-FLAG*!*#$#20#$#" & Environment.NewLine &
                                    "COST-METHOD*!*#$#21#$#" & Environment.NewLine &
                                    "UPDATE-INVENTORY-FLAG*!*#$#22#$#" & Environment.NewLine &
                                    "INVENTORY-DEBIT-ACCOUNT*!*#$#23#$#" & Environment.NewLine &
                                    "FILENAME*!*#$#24#$#" & Environment.NewLine &
                                    "ACTION*!*#$#25#$#"

                Case CallMode.ProcessUncostedInvoice
                    ' ORD876 takes the company from CoCode and a fixed CALLING-PGM of SYS050
                    ' rather than from arguments. Its seventeen amount and range fields come from
                    ' arguments 0 to 16.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD876") &
                        "CMPNY*!*" & CoCode & Environment.NewLine &
                        "CALLING-PGM*!*SYS050" & Environment.NewLine &
                        "PASS-CUST*!*#$#0#$#" & Environment.NewLine &
                        "PASS-BEG-DATE*!*#$#1#$#" & Environment.NewLine &
                        "PASS-END-DATE*!*#$#2#$#" & Environment.NewLine &
                        "GROSS*!*#$#3#$#" & Environment.NewLine &
                        "FREIGHT*!*#$#4#$#" & Environment.NewLine &
                        "TAXES*!*#$#5#$#" & Environment.NewLine &
                        "DISCOUNT*!*#$#6#$#" & Environment.NewLine &
                        "SHIP-CHRG*!*#$#7#$#" & Environment.NewLine &
                        "MATL-SCHRG*!*#$#8#$#" & Environment.NewLine &
                        "NET*!*#$#9#$#" & Environment.NewLine &
                        "CUR-GROSS*!*#$#10#$#" & Environment.NewLine &
                        "CUR-FREIGHT*!*#$#11#$#" & Environment.NewLine &
                        "CUR-TAXES*!*#$#12#$#" & Environment.NewLine &
                        "CUR-DISCOUNT*!*#$#13#$#" & Environment.NewLine &
                        "CUR-SHIP-CHRG*!*#$#14#$#" & Environment.NewLine &
                        "CUR-MATL-SCHRG*!*#$#15#$#" & Environment.NewLine &
                        "CUR-NET*!*#$#16#$#" & Environment.NewLine
                Case CallMode.ProcessUninvoicedShipment
                    ' ORD877 uses only two arguments, the file type and the customer, after a
                    ' fixed company line and calling program.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD877") &
                    "CMPNY*!*" & CoCode & Environment.NewLine &
                    "CALLING-PGM*!*SYS050" & Environment.NewLine &
                    "FILE-TYPE*!*#$#0#$#" & Environment.NewLine &
                    "PASS-CUST*!*#$#1#$#" & Environment.NewLine

                Case CallMode.VATReporting
                    ' TX0800 takes even its company and calling program from arguments, so 31
                    ' arguments (0 to 30) are needed and CoCode never appears in this body.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "TX0800") &
                        "CMPNY*!*#$#0#$#" & Environment.NewLine &
                        "CALLING-PGM*!*#$#1#$#" & Environment.NewLine &
                        "CALLED-BY*!*#$#2#$#" & Environment.NewLine &
                        "MODE*!*#$#3#$#" & Environment.NewLine &
                        "PASS-CATG*!*#$#4#$#" & Environment.NewLine &
                        "PASS-TYPE*!*#$#5#$#" & Environment.NewLine &
                        "PASS-DATA-SRC*!*#$#6#$#" & Environment.NewLine &
                        "PASS-GL-ACCT*!*#$#7#$#" & Environment.NewLine &
                        "PASS-OE-IVC*!*#$#8#$#" & Environment.NewLine &
                        "PASS-SO*!*#$#9#$#" & Environment.NewLine &
                        "PASS-SO-SEQ*!*#$#10#$#" & Environment.NewLine &
                        "PASS-VENDOR*!*#$#11#$#" & Environment.NewLine &
                        "PASS-INVC-NO*!*#$#12#$#" & Environment.NewLine &
                        "PASS-AR-AP-CODE*!*#$#13#$#" & Environment.NewLine &
                        "PASS-BATCH*!*#$#14#$#" & Environment.NewLine &
                        "PASS-IVC-DTE*!*#$#15#$#" & Environment.NewLine &
                        "PASS-BOX*!*#$#16#$#" & Environment.NewLine &
                        "PASS-REF*!*#$#17#$#" & Environment.NewLine &
                        "PASS-DESC*!*#$#18#$#" & Environment.NewLine &
                        "PASS-AMT*!*#$#19#$#" & Environment.NewLine &
                        "PASS-RUN-FLG*!*#$#20#$#" & Environment.NewLine &
                        "PASS-VAT-RETURN-RPT*!*#$#21#$#" & Environment.NewLine &
                        "PASS-VAT-DETAIL-RPT*!*#$#22#$#" & Environment.NewLine &
                        "PASS-EC-SALES-RPT*!*#$#23#$#" & Environment.NewLine &
                        "PASS-BEG-DTE*!*#$#24#$#" & Environment.NewLine &
                        "PASS-END-DTE*!*#$#25#$#" & Environment.NewLine &
                        "PASS-CNTRY-CD*!*#$#26#$#" & Environment.NewLine &
                        "PASS-TAX-GRP*!*#$#27#$#" & Environment.NewLine &
                        "PASS-INCL-UNREC-FLG*!*#$#28#$#" & Environment.NewLine &
                        "PASS-RPT-ID*!*#$#29#$#" & Environment.NewLine &
                        "PASS-IS-TRANS*!*#$#30#$#" & Environment.NewLine

                Case CallMode.RunImportBankReconcilliationData
                    ' AR0026B body lines are the company, argument 0, the instance User, then
                    ' argument 1. Only two arguments are needed, because the user comes from the
                    ' instance.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "AR0026B") &
                                             CoCode & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             User & Environment.NewLine &
                                             "#$#1#$#"

                Case CallMode.CopyOrder
                    ' ORD064GM writes argument 0 after a leading space, then the fixed lines
                    ' "*!*006*!*", "N" and "A". The leading space is part of the line.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD064GM") &
                                             CoCode & Environment.NewLine &
                                             " #$#0#$#" & Environment.NewLine &
                                             "*!*006*!*" & Environment.NewLine &
                                             "N" & Environment.NewLine &
                                             "A"

                Case CallMode.CutSalesBack
                    ' AR0170GI needs one argument, written on the line after the company code,
                    ' with no trailing break.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "AR0170GI") &
                                             CoCode & Environment.NewLine &
                                             "#$#0#$#"

                Case CallMode.PurchaseOrderLabels
                    ' PUR021GI places a fixed "*!*ZDR*!*" line between the company and argument 0.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "PUR021GI") &
                                             CoCode & Environment.NewLine &
                                             "*!*ZDR*!*" & Environment.NewLine &
                                             "#$#0#$#"
                    'Acknowledge Delivery
                Case CallMode.GeneratePrintAcknowledgment
                    ' PURA64GI: two line breaks are joined after the SYS050 line, so an empty line
                    ' precedes "IC". Four arguments follow, one per line.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "PURA64GI") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             Environment.NewLine & "IC" & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "#$#1#$#" & Environment.NewLine &
                                             "#$#2#$#" & Environment.NewLine &
                                             "#$#3#$#"

                Case CallMode.ThreeWayMatch
                    ' PUR064GH uses arguments 0 to 2 for mode, PO number and vendor, while
                    ' FROM-INV500GI-FLAG is fixed at N and SINGLE-FLAG at Y.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "PUR064GH") &
                                             CoCode & Environment.NewLine &
                                             "MODE*!*#$#0#$#" & Environment.NewLine &
                                             "PO-NUM*!*#$#1#$#" & Environment.NewLine &
                                             "FROM-INV500GI-FLAG*!*N" & Environment.NewLine &
                                             "VENDOR-NUM*!*#$#2#$#" & Environment.NewLine &
                                             "SINGLE-FLAG*!*Y"

                Case CallMode.PrintBol
                    ' ORD200 needs three arguments after the company and the fixed SYS050 line.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD200") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "#$#1#$#" & Environment.NewLine &
                                             "#$#2#$#"

                Case CallMode.PrintInvoice
                    ' ORD201 body ending in "OE". VoidEInvoice sends the same layout ending in
                    ' "VE", so that last line is all that separates the two requests. Both use two
                    ' arguments between fixed "*!*ZDR*!*" lines.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD201") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "O" & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "*!*ZDR*!*" & Environment.NewLine &
                                             "#$#1#$#" & Environment.NewLine &
                                             "*!*ZDR*!*" & Environment.NewLine &
                                             "OE"

                Case CallMode.VoidEInvoice
                    ' Identical to PrintInvoice apart from the final "VE" line.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD201") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "O" & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "*!*ZDR*!*" & Environment.NewLine &
                                             "#$#1#$#" & Environment.NewLine &
                                             "*!*ZDR*!*" & Environment.NewLine &
                                             "VE"


                Case CallMode.HandleRevisedVat
                    ' ORD803: the double line break after "O" leaves an empty line before argument
                    ' 0.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD803") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "O" & Environment.NewLine & Environment.NewLine _
                                              & "#$#0#$#" & Environment.NewLine


                Case CallMode.MoveOrders

                    ' ORD602 reads three arguments, each on its own line after SYS050, and the
                    ' body ends with a break.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD602") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "#$#1#$#" & Environment.NewLine &
                                             "#$#2#$#" & Environment.NewLine

                Case CallMode.GeneratePrintInvoices2
                    ' QL3060 is also used by PrintOrderReport and PrintInvoices. The three
                    ' requests differ only in their fixed lines ("AR026"/"I", an empty line then
                    ' "R", or an empty line then "P") and in using one or two arguments.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "QL3060") &
                                             CoCode & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "AR026" & Environment.NewLine &
                                             "I"

                Case CallMode.PrintLabels
                    ' ORD880 with two arguments. The ProcessShipment modes in the SYS100 branch
                    ' also name ORD880 but send it a jobstream instead.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD880") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "#$#1#$#" & Environment.NewLine

                Case CallMode.PrintOrderReport
                    ' QL3060 with an empty line before the fixed "R" and argument 1 on the last
                    ' line.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "QL3060") &
                                             CoCode & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             Environment.NewLine & "R" & Environment.NewLine &
                                             "#$#1#$#"

                Case CallMode.PrintInvoices

                    ' QL3060 with one argument and a fixed "P"; this body ends with a line break.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "QL3060") &
                                             CoCode & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             Environment.NewLine &
                                             "P" & Environment.NewLine

                Case CallMode.PrintPackingList

                    ' SHP150 in SYS050 style. Argument 0 fills both ORDER-START[1] and
                    ' ORDER-END[1], giving a one-order range, and argument 1 is the bin. The other
                    ' selection flags are fixed at Y.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "SHP150") &
                                             CoCode & Environment.NewLine &
                                             "MODE*!*SL" & Environment.NewLine &
                                             "PRINT-PACK-LIST*!*Y" & Environment.NewLine &
                                             "ALL-PROM-DATE-FLAG*!*Y" & Environment.NewLine &
                                             "ALL-CUST-FLAG*!*Y" & Environment.NewLine &
                                             "ALL-CARRIERS-FLAG*!*Y" & Environment.NewLine &
                                             "ORDER-START[1]*!*#$#0#$#" & Environment.NewLine &
                                             "ORDER-END[1]*!*#$#0#$#" & Environment.NewLine &
                                             "BIN[1]*!*#$#1#$#"

                Case CallMode.RunMOChangesReport
                    ' ORD503GI: four arguments map in order to customer, part, part location and
                    ' the hide-cost flag.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD503GI") &
                                             CoCode & Environment.NewLine &
                                             "CUST*!*#$#0#$#" & Environment.NewLine &
                                             "PART*!*#$#1#$#" & Environment.NewLine &
                                             "PART-LOCN*!*#$#2#$#" & Environment.NewLine &
                                             "HIDE-COST*!*#$#3#$#"

                Case CallMode.CalculateFreight
                    ' ORD0FRT takes twelve bare argument lines (0 to 11) without keys, so only
                    ' their order carries meaning.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD0FRT") &
                                             CoCode & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "#$#1#$#" & Environment.NewLine &
                                             "#$#2#$#" & Environment.NewLine &
                                             "#$#3#$#" & Environment.NewLine &
                                             "#$#4#$#" & Environment.NewLine &
                                             "#$#5#$#" & Environment.NewLine &
                                             "#$#6#$#" & Environment.NewLine &
                                             "#$#7#$#" & Environment.NewLine &
                                             "#$#8#$#" & Environment.NewLine &
                                             "#$#9#$#" & Environment.NewLine &
                                             "#$#10#$#" & Environment.NewLine &
                                             "#$#11#$#"

                Case CallMode.SetUpUserFields
                    ' ORDUSRT needs twelve arguments (0 to 11): the button, five labels, mode and
                    ' four defaults.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORDUSRT") &
                                             CoCode & Environment.NewLine &
                                             "HDR-LINE-BTN*!*#$#0#$#" & Environment.NewLine &
                                             "USERT-FLD1-LBL*!*#$#1#$#" & Environment.NewLine &
                                             "USERT-FLD2-LBL*!*#$#2#$#" & Environment.NewLine &
                                             "USERT-FLD3-LBL*!*#$#3#$#" & Environment.NewLine &
                                             "USERT-FLD4-LBL*!*#$#4#$#" & Environment.NewLine &
                                             "USERT-FLD5-LBL*!*#$#5#$#" & Environment.NewLine &
                                             "MODE*!*#$#6#$#" & Environment.NewLine &
                                             "DEF-USER-FIELD*!*#$#7#$#" & Environment.NewLine &
                                             "DEF-CUST*!*#$#8#$#" & Environment.NewLine &
                                             "DEF-SHIPTO*!*#$#9#$#" & Environment.NewLine &
                                             "DEF-PART*!*#$#10#$#" & Environment.NewLine &
                                             "DEF-LOC*!*#$#11#$#"


                Case CallMode.PrintQuote
                    ' QL1000 takes a single argument, written after a leading space.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "QL1000") &
                                             CoCode & Environment.NewLine &
                                             " #$#0#$#"

                Case CallMode.PrintQuotes

                    ' QTE200 appears twice. This form passes two arguments directly, and the fax
                    ' form below inserts a fixed "N" line between them.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "QTE200") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "#$#1#$#"
                Case CallMode.PrintQuotesForFax

                    ' Same program as PrintQuotes, with the literal "N" between arguments 0 and 1.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "QTE200") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "N" & Environment.NewLine &
                                             "#$#1#$#"

                Case CallMode.PrintRMAAcknowledgment
                    ' QL2002 fixes PASS-RMA-SW at N and takes invoice, order and order sequence
                    ' from arguments 0 to 2.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "QL2002") &
                                             "CMPNY*!*" & CoCode & Environment.NewLine &
                                             "CALLING-PGM*!*SYS050" & Environment.NewLine &
                                             "PASS-RMA-SW*!*N" & Environment.NewLine &
                                             "PASS-INVOICE*!*#$#0#$#" & Environment.NewLine &
                                             "PASS-ORDER*!*#$#1#$#" & Environment.NewLine &
                                             "PASS-ORDER-SEQ*!*#$#2#$#"

                Case CallMode.PrintSalesConfirmation
                    ' QTE504 needs five arguments after SYS050.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "QTE504") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "#$#1#$#" & Environment.NewLine &
                                             "#$#2#$#" & Environment.NewLine &
                                             "#$#3#$#" & Environment.NewLine &
                                             "#$#4#$#"

                Case CallMode.ProcessReceiptsAndAdjustmentsByTransaction
                    ' INVMAIN in SYS050 style: argument 0, a fixed "*!*005*!*" line, then
                    ' arguments 1 and 2. AddNewPart reaches INVMAIN through the SYS100 branch
                    ' instead.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "INVMAIN") &
                                             CoCode & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "*!*005*!*" & Environment.NewLine &
                                             "#$#1#$#" & Environment.NewLine &
                                             "#$#2#$#"

                Case CallMode.ProcessReceiptsByPart
                    ' INV500GI with PRGM fixed at INV500C; it needs a part and a location.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "INV500GI") &
                                             CoCode & Environment.NewLine &
                                             "PRGM*!*INV500C" & Environment.NewLine &
                                             "PART*!*#$#0#$#" & Environment.NewLine &
                                             "LOCN*!*#$#1#$#"

                Case CallMode.ProcessReceiptsByPartDoDraftReceipt
                    ' Same as ProcessReceiptsByPart plus a "|~|SYS050-SWITCHES::...|~|" line whose
                    ' switch value is argument 2.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "INV500GI") &
                                             CoCode & Environment.NewLine &
                                             "PRGM*!*INV500C" & Environment.NewLine &
                                             "PART*!*#$#0#$#" & Environment.NewLine &
                                             "LOCN*!*#$#1#$#" & Environment.NewLine _
                                             & "|~|SYS050-SWITCHES::#$#2#$#|~|"


                Case CallMode.PrintFemaBomReport

                    ' INV455 takes CMPNY from CoCode and part, location, description and revision
                    ' flag from four arguments.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "INV455") &
                                                         "CMPNY*!*" & CoCode & Environment.NewLine &
                                                         "PART*!*#$#0#$#" & Environment.NewLine &
                                                         "LOCN*!*#$#1#$#" & Environment.NewLine &
                                                         "DESC*!*#$#2#$#" & Environment.NewLine &
                                                         "USES-REV*!*#$#3#$#"

                Case CallMode.ProcessLotLabels

                    ' LOT155GI: fixed CALLING-PGM EXTDLINK, EXTD-CALLING-PGM SYS050 and MODE CSV
                    ' surround seven arguments (0 to 6), including the CSV file name.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "LOT155GI") &
                                             CoCode & Environment.NewLine &
                                             "CALLING-PGM*!*EXTDLINK" & Environment.NewLine &
                                             "PART*!*#$#0#$#" & Environment.NewLine &
                                             "LOCN*!*#$#1#$#" & Environment.NewLine &
                                             "QTY-ISSUE*!*#$#2#$#" & Environment.NewLine &
                                             "SEQ*!*#$#3#$#" & Environment.NewLine &
                                             "ORDER*!*#$#4#$#" & Environment.NewLine &
                                             "EXTD-CALLING-PGM*!*SYS050" & Environment.NewLine &
                                             "MODE*!*CSV" & Environment.NewLine &
                                             "FILE-NAME*!*#$#5#$#" & Environment.NewLine &
                                             "Line*!*#$#6#$#"

                Case CallMode.OnHandsByStatus

                    ' INV756 takes four month and year arguments, with SCREENLESS-FLAG fixed at Y.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "INV756") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "BEG-MONTH*!*#$#0#$#" & Environment.NewLine &
                                             "BEG-YEAR*!*#$#1#$#" & Environment.NewLine &
                                             "END-MONTH*!*#$#2#$#" & Environment.NewLine &
                                             "END-YEAR*!*#$#3#$#" & Environment.NewLine &
                                             "SCREENLESS-FLAG*!*Y"

                Case CallMode.ProcessLotMaster

                    ' LOT054GI sends FILE-NAME as a single space, followed by three arguments.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "LOT054GI") &
                                             CoCode & Environment.NewLine &
                                             "FILE-NAME*!* " & Environment.NewLine &
                                             "PART*!*#$#0#$#" & Environment.NewLine &
                                             "BIN*!*#$#1#$#" & Environment.NewLine &
                                             "SINGLE-UPDATE-MODE*!*#$#2#$#" & Environment.NewLine

                Case CallMode.CreateCSVExportofBOM
                    ' BM0048 with MODE fixed at SC and one argument for the CSV file name.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "BM0048") &
                                             CoCode & Environment.NewLine &
                                             "MODE*!*SC" & Environment.NewLine &
                                             "CSV-FILE-NAME*!*#$#0#$#" & Environment.NewLine

                Case CallMode.RunWIPHeirarchy
                    ' WOQUERY: argument 0 after a leading space, then arguments 1 to 3.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "WOQUERY") &
                                             CoCode & Environment.NewLine &
                                             " #$#0#$#" & Environment.NewLine &
                                             "#$#1#$#" & Environment.NewLine &
                                             "#$#2#$#" & Environment.NewLine &
                                             "#$#3#$#"

                Case CallMode.WIPErrorReport
                    ' WIR100 with a single FILE-NAME argument and no trailing break.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "WIR100") &
                                             CoCode & Environment.NewLine &
                                             "FILE-NAME*!*#$#0#$#"

                Case CallMode.WIPErrorReportAndParams
                    ' WIR100 again, with a fixed "|~|SYS050-SWITCHES::T|~|" line added after the
                    ' file name.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "WIR100") &
                                             CoCode & Environment.NewLine &
                                             "FILE-NAME*!*#$#0#$#" & Environment.NewLine &
                                             "|~|SYS050-SWITCHES::T|~|"

                Case CallMode.WorkOrderSchedulingPrint
                    ' JB0075GI with fixed CALLING-PGM OLL311 and LINK-FORMAT EXTDLINK, plus seven
                    ' arguments (0 to 6).
                    ParamBody = Replace(startParams, "#$#PROG#$#", "JB0075GI") &
                                             CoCode & Environment.NewLine &
                                             "CALLING-PGM*!*OLL311" & Environment.NewLine &
                                             "LINK-FORMAT*!*EXTDLINK" & Environment.NewLine &
                                             "WO*!*#$#0#$#" & Environment.NewLine &
                                             "SUFF*!*#$#1#$#" & Environment.NewLine &
                                             "SEQ*!*#$#2#$#" & Environment.NewLine &
                                             "DATE*!*#$#3#$#" & Environment.NewLine &
                                             "TIME*!*#$#4#$#" & Environment.NewLine &
                                             "TRAN-DATE*!*#$#5#$#" & Environment.NewLine &
                                             "PREV-ISSUE-MADE*!*#$#6#$#"

                Case CallMode.SQLWorkfileLoad
                    ' SQLGSLOD: mode, default date and reread flag from three arguments.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "SQLGSLOD") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "MODE*!*#$#0#$#" & Environment.NewLine &
                                             "DEFAULT-DATE*!*#$#1#$#" & Environment.NewLine &
                                             "REREAD-LEAD-FLAG*!*#$#2#$#"

                Case CallMode.WOLead
                    ' JB0011CL takes six arguments: dates, work order, suffix, sequence and
                    ' schedule.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "JB0011CL") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "START-DATE*!*#$#0#$#" & Environment.NewLine &
                                             "DUE-DATE*!*#$#1#$#" & Environment.NewLine _
                                             & "WO*!*#$#2#$#" & Environment.NewLine _
                                             & "SUFFIX*!*#$#3#$#" & Environment.NewLine _
                                             & "SEQ*!*#$#4#$#" & Environment.NewLine _
                                             & "SCHEDULE*!*#$#5#$#"

                Case CallMode.ActivateHookSearch
                    ' HOOK02 in MODE SA, with NEW-SEQ NEW and SEQ 999999 fixed and five arguments
                    ' (0 to 4). The two forms below add SEQ-WIDGET 1, or SEQ-WIDGET and
                    ' SEQ-RT-VERSION from arguments 5 and 6.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "HOOK02") &
                                             "CMPNY*!*" & CoCode & Environment.NewLine &
                                             "CALLING-PGM*!*SYS050" & Environment.NewLine &
                                             "MODE*!*SA" & Environment.NewLine &
                                             "HOOK*!*#$#0#$#" & Environment.NewLine &
                                             "HOOK-ACTIVE*!*#$#1#$#" & Environment.NewLine &
                                             "HOOK-DESC*!*#$#2#$#" & Environment.NewLine &
                                             "SEQ-SCRIPT*!*#$#3#$#" & Environment.NewLine &
                                             "SEQ-SYNC*!*#$#4#$#" & Environment.NewLine &
                                             "NEW-SEQ*!*NEW" & Environment.NewLine &
                                             "SEQ*!*999999"

                Case CallMode.ActivateHookSearchWidget
                    ' Same as ActivateHookSearch plus a fixed SEQ-WIDGET of 1.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "HOOK02") &
                                             "CMPNY*!*" & CoCode & Environment.NewLine &
                                             "CALLING-PGM*!*SYS050" & Environment.NewLine &
                                             "MODE*!*SA" & Environment.NewLine &
                                             "HOOK*!*#$#0#$#" & Environment.NewLine &
                                             "HOOK-ACTIVE*!*#$#1#$#" & Environment.NewLine &
                                             "HOOK-DESC*!*#$#2#$#" & Environment.NewLine &
                                             "SEQ-SCRIPT*!*#$#3#$#" & Environment.NewLine &
                                             "SEQ-SYNC*!*#$#4#$#" & Environment.NewLine &
                                             "NEW-SEQ*!*NEW" & Environment.NewLine &
                                             "SEQ*!*999999" & Environment.NewLine &
                                             "SEQ-WIDGET*!*1" & Environment.NewLine

                Case CallMode.ActivateHookSearchWidgetRTVersion
                    ' Same as ActivateHookSearch plus SEQ-WIDGET and SEQ-RT-VERSION from arguments
                    ' 5 and 6, so seven arguments are used.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "HOOK02") &
                                             "CMPNY*!*" & CoCode & Environment.NewLine &
                                             "CALLING-PGM*!*SYS050" & Environment.NewLine &
                                             "MODE*!*SA" & Environment.NewLine &
                                             "HOOK*!*#$#0#$#" & Environment.NewLine &
                                             "HOOK-ACTIVE*!*#$#1#$#" & Environment.NewLine &
                                             "HOOK-DESC*!*#$#2#$#" & Environment.NewLine &
                                             "SEQ-SCRIPT*!*#$#3#$#" & Environment.NewLine &
                                             "SEQ-SYNC*!*#$#4#$#" & Environment.NewLine &
                                             "NEW-SEQ*!*NEW" & Environment.NewLine &
                                             "SEQ*!*999999" & Environment.NewLine &
                                             "SEQ-WIDGET*!*#$#5#$#" & Environment.NewLine &
                                             "SEQ-RT-VERSION*!*#$#6#$#" & Environment.NewLine

                Case CallMode.OptionInstall
                    ' OPTINST with a company line from CoCode, and the description and logo from
                    ' arguments 0 and 1.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "OPTINST") &
                                             CoCode & Environment.NewLine &
                                             "CMPNY-DESC*!*#$#0#$#" & Environment.NewLine &
                                             "CMPNY-LOGO*!*#$#1#$#"
                Case CallMode.OptionInstallVerFail
                    ' OPTINST without the company line. Argument 0 takes its place, and the
                    ' description and logo shift to arguments 1 and 2.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "OPTINST") &
                                             "#$#0#$#" & Environment.NewLine &
                                             "CMPNY-DESC*!*#$#1#$#" & Environment.NewLine &
                                             "CMPNY-LOGO*!*#$#2#$#"

                Case CallMode.LaborCalculations
                    ' PR0805 with PASS-ACTION fixed at G and one pay-group argument.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "PR0805") &
                                             CoCode & Environment.NewLine &
                                             "PASS-PAY-GROUP*!*#$#0#$#" & Environment.NewLine &
                                             "PASS-ACTION*!*G"
                Case CallMode.SearchBestRoutingMRP
                    ParamBody = Replace(startParams, "#$#PROG#$#", "BJ020LZ") &
                                             CoCode & Environment.NewLine &
                                             "SCHED*!*#$#0#$#" & Environment.NewLine &
                                             "SCHED-SUF*!*#$#1#$#" & Environment.NewLine &
                                             "PROGRAM*!*SYS050" & Environment.NewLine &
                                             "RPTID*!*#$#2#$#" & Environment.NewLine &
                                             "*!*/LE*!*"

                Case CallMode.OpsMonitor_SystemMessage
                    ' JB0053 writes the instance Terminal after the company, then SYS050 and four
                    ' arguments.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "JB0053") &
                                             CoCode & Environment.NewLine &
                                             Terminal & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "#$#0#$#" & Environment.NewLine &
                                             "#$#1#$#" & Environment.NewLine &
                                             "#$#2#$#" & Environment.NewLine &
                                             "#$#3#$#"

                Case CallMode.PrintScrapDebitMemos
                    ' ORD175 sends TYPE as a single space; six arguments (0 to 5) fill the dates,
                    ' switches and stamps.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD175") &
                                             CoCode & Environment.NewLine &
                                             "BEGIN-DATE*!*#$#0#$#" & Environment.NewLine &
                                             "END-DATE*!*#$#1#$#" & Environment.NewLine &
                                             "SWITCH*!*#$#2#$#" & Environment.NewLine &
                                             "ALL*!*#$#3#$#" & Environment.NewLine &
                                             "TYPE*!* " & Environment.NewLine &
                                             "DATE-STAMP*!*#$#4#$#" & Environment.NewLine &
                                             "TIME-STAMP*!*#$#5#$#" & Environment.NewLine

                Case CallMode.OrderAcknowledgment
                    ' ORD0ACKN: argument 3 is a bare line with no key after the acknowledgment
                    ' title.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD0ACKN") &
                                             "CMPNY*!*" & CoCode & Environment.NewLine &
                                             "ORDER-NUM*!*#$#0#$#" & Environment.NewLine &
                                             "MODE*!*#$#1#$#" & Environment.NewLine &
                                             "ACK-TITLE*!*#$#2#$#" & Environment.NewLine &
                                             "#$#3#$#"

                Case CallMode.EnterPackingListData
                    ' SHP300 needs one argument after SYS050.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "SHP300") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "#$#0#$#"

                Case CallMode.EnterPostInvoiceData
                    ' SHP205: TRMNL-NO is the instance Terminal passed through Format with "000".
                    ' Ten arguments (0 to 9) follow.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "SHP205") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "TRMNL-NO*!*" & Format(Terminal, "000") & Environment.NewLine &
                                             "PASS-INVOICE-NO*!*#$#0#$#" & Environment.NewLine &
                                             "PASS-ORDER*!*#$#1#$#" & Environment.NewLine &
                                             "PASS-SEQ*!*#$#2#$#" & Environment.NewLine &
                                             "PASS-SUPPRESS-DATE*!*#$#3#$#" & Environment.NewLine &
                                             "PASS-SUPPRESS-CNDN*!*#$#4#$#" & Environment.NewLine &
                                             "PASS-LABELS-ONLY*!*#$#5#$#" & Environment.NewLine &
                                             "PASS-NO-SCREENS*!*#$#6#$#" & Environment.NewLine &
                                             "PASS-PCK-NO*!*#$#7#$#" & Environment.NewLine &
                                             "PASS-QKPRT-NAME*!*#$#8#$#" & Environment.NewLine &
                                             "PASS-SHIP-DATE*!*#$#9#$#" & Environment.NewLine

                Case CallMode.PrintInvoiceRegister
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD054") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "ORDER*!*#$#0#$#" & Environment.NewLine _
                                            & "*!*/C*!*"

                Case CallMode.PrintCreditMemoRegister
                    ' ORD054 in register form: order range, flags and date range from arguments 0
                    ' to 5.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD054") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "ORDER*!*#$#0#$#" & Environment.NewLine &
                                             "LAST-ORDER*!*#$#1#$#" & Environment.NewLine &
                                             "ALL-ORDERS-FLAG*!*#$#2#$#" & Environment.NewLine &
                                             "START-DATE*!*#$#3#$#" & Environment.NewLine &
                                             "END-DATE*!*#$#4#$#" & Environment.NewLine &
                                             "ALL-DATES-FLAG*!*#$#5#$#" & Environment.NewLine

                Case CallMode.PrintDebitMemoRegister
                    ' ORD055 with the same six-argument layout as the credit memo register.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "ORD055") &
                                             CoCode & Environment.NewLine &
                                             "SYS050" & Environment.NewLine &
                                             "ORDER*!*#$#0#$#" & Environment.NewLine &
                                             "LAST-ORDER*!*#$#1#$#" & Environment.NewLine &
                                             "ALL-ORDERS-FLAG*!*#$#2#$#" & Environment.NewLine &
                                             "START-DATE*!*#$#3#$#" & Environment.NewLine &
                                             "END-DATE*!*#$#4#$#" & Environment.NewLine &
                                             "ALL-DATES-FLAG*!*#$#5#$#" & Environment.NewLine

                Case CallMode.OpenPurchaseOrderReport
                    ' PUR1LZ has no company line after the header. It takes five arguments and
                    ' ends with a fixed "|~|SYS050-SWITCHES::I|~|" line.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "PUR1LZ") &
                                             "PO-NUM*!*#$#0#$#" & Environment.NewLine &
                                             "SWITCH*!*#$#1#$#" & Environment.NewLine &
                                             "SCRNLESS-HISTORY-FLAG*!*#$#2#$#" & Environment.NewLine &
                                             "PRINT-OPEN-QTY-FLAG*!*#$#3#$#" & Environment.NewLine &
                                             "USE-VENDOR-CUR-FLAG*!*#$#4#$#" & Environment.NewLine _
                                             & "|~|SYS050-SWITCHES::I|~|"

                Case CallMode.PlanningLoader
                    ' QTL010: the header is followed only by argument 0.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "QTL010") &
                                             "#$#0#$#"


                Case CallMode.UpdatePayrollData
                    ' JB032BGI with a fixed JB032BGR line and nine arguments (0 to 8).
                    ParamBody = Replace(startParams, "#$#PROG#$#", "JB032BGI") &
                                             CoCode & Environment.NewLine &
                                             "JB032BGR" & Environment.NewLine &
                                             "START-DATE*!*#$#0#$#" & Environment.NewLine &
                                             "END-DATE*!*#$#1#$#" & Environment.NewLine &
                                             "PROCESS-BY*!*#$#2#$#" & Environment.NewLine &
                                             "STARTING*!*#$#3#$#" & Environment.NewLine &
                                             "ENDING*!*#$#4#$#" & Environment.NewLine &
                                             "PRINT*!*#$#5#$#" & Environment.NewLine &
                                             "PAGE-FLAG*!*#$#6#$#" & Environment.NewLine &
                                             "EXCL-ABSENCES*!*#$#7#$#" & Environment.NewLine &
                                             "EMPL-BY*!*#$#8#$#" & Environment.NewLine

                Case CallMode.AutoMFPBudgetTransfer
                    ' XJB120G takes the company from CoCode and one cutoff-date argument.
                    ParamBody = Replace(startParams, "#$#PROG#$#", "XJB120G") &
                                             "CMPNY*!*" & CoCode & Environment.NewLine &
                                             "CUTOFF-DATE*!*#$#0#$#"

                ' SYS100 family. IsSys100 is set first, and only the inner Case Else resets it, so
                ' every other inner case keeps it True. A ParamBody is a file starting
                ' ::PROGRAMID:: that is written to InputFilePath and read by the child through
                ' GSSPARMFILE. A JobstreamBody is appended to the launch file after PROGRAM001
                ' instead.
                Case Else

                    IsSys100 = True

                    Select Case Mode

                        Case CallMode.FixBMATL
                            ' FIXBMATL takes the company from argument 0, with CALLING-PGM fixed
                            ' at REBLDALL.
                            tempProgram = "FIXBMATL"
                            ParamBody = "::PROGRAMID::FIXBMATL" & Environment.NewLine &
                                            "CMPNY::#$#0#$#" & Environment.NewLine &
                                            "CALLING-PGM::REBLDALL"

                        Case CallMode.BMERFull
                            ' BM0050 in MODE NS with eleven arguments (0 to 10).
                            tempProgram = "BM0050"
                            ParamBody = "::PROGRAMID::BM0050" & Environment.NewLine &
                        "MODE::NS" & Environment.NewLine &
                        "PROCESS::#$#0#$#" & Environment.NewLine &
                        "BEG-BOM-PARENT::#$#1#$#" & Environment.NewLine &
                        "BEG-BOM-REV::#$#2#$#" & Environment.NewLine &
                        "END-BOM-PARENT::#$#3#$#" & Environment.NewLine &
                        "END-BOM-REV::#$#4#$#" & Environment.NewLine &
                        "ALL-BOMS-FLAG::#$#5#$#" & Environment.NewLine &
                        "UPDATE-COST::#$#6#$#" & Environment.NewLine &
                        "REFRESH-RAW-FLAG::#$#7#$#" & Environment.NewLine &
                        "REFRESH-PARENT-FLAG::#$#8#$#" & Environment.NewLine &
                        "REFRESH-UM-FLAG::#$#9#$#" & Environment.NewLine &
                        "REFRESH-SRC-CODE-FLAG::#$#10#$#" & Environment.NewLine

                        Case CallMode.BMERPrint
                            tempProgram = "BM0034P"
                            ' BM0034P uses a jobstream body. No input file is written, and a
                            ' synchronous run returns the launch file's text.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "RUNID::#$#0#$#" & Environment.NewLine &
                                            "LOCATION::#$#1#$#" & Environment.NewLine &
                                            "QTY::#$#2#$#" & Environment.NewLine &
                                            "PARENT-PT-RNG-FILE::#$#3#$#" & Environment.NewLine &
                                            "PRINT-ALL-PARTS::#$#4#$#" & Environment.NewLine

                        Case CallMode.RouterExport
                            tempProgram = "RE0071CW"
                            ' RE0071CW with CALL-TYPE 1, and input and output file names from
                            ' arguments 0 and 1.
                            ParamBody = "::PROGRAMID::RE0071CW" & Environment.NewLine &
                                            "CALL-TYPE::1" & Environment.NewLine &
                                            "IN-FILE::#$#0#$#" & Environment.NewLine &
                                            "OUT-FILE::#$#1#$#" & Environment.NewLine
                        Case CallMode.RouterImport
                            tempProgram = "RE0019"
                            ' RE0019 jobstream with nineteen arguments (0 to 18).
                            JobstreamBody = "MODE::#$#0#$#" & Environment.NewLine &
                                             "BEG-ROUTER::#$#1#$#" & Environment.NewLine &
                                             "END-ROUTER::#$#2#$#" & Environment.NewLine &
                                             "ALL-ROUTERS-FLAG::#$#3#$#" & Environment.NewLine &
                                             "SETUP-WC-FLAG::#$#4#$#" & Environment.NewLine &
                                             "RUNTIME-WC-FLAG::#$#5#$#" & Environment.NewLine &
                                             "DESC-WC-FLAG::#$#6#$#" & Environment.NewLine &
                                             "DESC-INV-MAT-FLAG::#$#7#$#" & Environment.NewLine &
                                             "DESC-INV-RTR-FLAG::#$#8#$#" & Environment.NewLine &
                                             "PL-INV-RTR-FLAG::#$#9#$#" & Environment.NewLine &
                                             "REPRICE-LABOR-FLAG::#$#10#$#" & Environment.NewLine &
                                             "REPRICE-MAT-FLAG::#$#11#$#" & Environment.NewLine &
                                             "UPD-ALT-COST-RTR-FLAG::#$#12#$#" & Environment.NewLine &
                                             "ALT-COST-REPRICE-QTY::#$#13#$#" & Environment.NewLine &
                                             "ZERO-UNIT-COST-FLAG::#$#14#$#" & Environment.NewLine &
                                             "LEAD-TIME-MAT-FLAG::#$#15#$#" & Environment.NewLine &
                                             "LEAD-TIME-OUT-FLAG::#$#16#$#" & Environment.NewLine &
                                             "RATE-INV-ZERO-FLAG::#$#17#$#" & Environment.NewLine &
                                             "RATE-WC-ZERO-FLAG::#$#18#$#" & Environment.NewLine

                        Case CallMode.ScrapTickets
                            tempProgram = "JB0082"
                            ' JB0082 uses 25 arguments. Argument 24 fills an ::OUTPUTFILE:: line
                            ' inside the body, and the block after the inner Select still appends
                            ' a second ::OUTPUTFILE:: line with ReturnFilePath.
                            ParamBody = "::PROGRAMID::JB0082" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "JOB::#$#1#$#" & Environment.NewLine &
                                            "SUFFIX::#$#2#$#" & Environment.NewLine &
                                            "SEQ::#$#3#$#" & Environment.NewLine _
                                            & "TOT-SCRAP::#$#4#$#" & Environment.NewLine _
                                            & "SCRAP-REF::#$#5#$#" & Environment.NewLine _
                                            & "SCRDT-DATE::#$#6#$#" & Environment.NewLine _
                                            & "SCRDT-TIME::#$#7#$#" & Environment.NewLine _
                                            & "SCRDT-SEQ::#$#8#$#" & Environment.NewLine _
                                            & "SCRDT-DTL-JOB::#$#9#$#" & Environment.NewLine & _
                                            "SCRDT-DTL-SUFFIX::#$#10#$#" & Environment.NewLine & _
                                            "SCRDT-DTL-SEQ::#$#11#$#" & Environment.NewLine & _
                                            "SCRDT-DTL-DATE::#$#12#$#" & Environment.NewLine & _
                                            "SCRDT-DTL-KEY-SEQ::#$#13#$#" & Environment.NewLine & _
                                            "SCRDT-STAT::#$#14#$#" & Environment.NewLine & _
                                            "SCRDT-QUALITY::#$#15#$#" & Environment.NewLine & _
                                            "SCRDT-REASON-CODE::#$#16#$#" & Environment.NewLine & _
                                            "SCRDT-QTY::#$#17#$#" & Environment.NewLine & _
                                            "SCRDT-SCRAP-REF::#$#18#$#" & Environment.NewLine & _
                                            "STATUS-ON-SAVE::#$#19#$#" & Environment.NewLine & _
                                            "DEST-DTL-KEY::#$#20#$#" & Environment.NewLine & _
                                            "DEST-SCRAP-REF::#$#21#$#" & Environment.NewLine & _
                                            "GET-QUALITY-FLAG::#$#22#$#" & Environment.NewLine &
                                            "UPDATE-QUALITY-FLAG::#$#23#$#" & Environment.NewLine &
                                            "::OUTPUTFILE::#$#24#$#" & Environment.NewLine

                        Case CallMode.latestScrapTickets
                            tempProgram = "JB0027"
                            ' JB0027 jobstream: company and quality number from arguments 0 and 1.
                            JobstreamBody = "CMPNY::#$#0#$#" & Environment.NewLine &
                                                            "QUAL-NUMBER::#$#1#$#" & Environment.NewLine

                        Case CallMode.OpenWorkorder

                            tempProgram = "JB0028"
                            ' JB0028 uses seven arguments. Its TRMNL comes from argument 6 rather
                            ' than the Terminal property.
                            ParamBody = "::PROGRAMID::JB0028" & Environment.NewLine _
                                            & "CMPNY::#$#0#$#" & Environment.NewLine _
                                            & "TYPE::#$#1#$#" & Environment.NewLine _
                                            & "BEG-WO::#$#2#$#" & Environment.NewLine _
                                            & "BEG-SUFF::#$#3#$#" & Environment.NewLine _
                                            & "END-WO::#$#4#$#" & Environment.NewLine _
                                            & "END-SUFF::#$#5#$#" & Environment.NewLine _
                                            & "TRMNL::#$#6#$#" & Environment.NewLine

                        Case CallMode.Timecard

                            tempProgram = "JB0090"
                            ' JB0090 splits each date into year, month and day arguments, eight
                            ' arguments in all.
                            ParamBody = "::PROGRAMID::JB0090" & Environment.NewLine _
                                            & "MODE::#$#0#$#" & Environment.NewLine _
                                            & "BEGINNING-DATE-YEAR::#$#1#$#" & Environment.NewLine _
                                            & "BEGINNING-DATE-MONTH::#$#2#$#" & Environment.NewLine _
                                            & "BEGINNING-DATE-DAY::#$#3#$#" & Environment.NewLine _
                                            & "ENDING-DATE-YEAR::#$#4#$#" & Environment.NewLine _
                                            & "ENDING-DATE-MONTH::#$#5#$#" & Environment.NewLine _
                                            & "ENDING-DATE-DAY::#$#6#$#" & Environment.NewLine _
                                            & "EMPLOYEE::#$#7#$#" & Environment.NewLine

                        Case CallMode.ShopFloorData
                            tempProgram = "JB0056GI"
                            ' JB0056GI takes the company from CoCode, and job, suffix and sequence
                            ' from arguments.
                            ParamBody = "::PROGRAMID::JB0056GI" & Environment.NewLine _
                                            & "CMPNY::" & CoCode & Environment.NewLine _
                                            & "JOB::#$#0#$#" & Environment.NewLine _
                                            & "SUFFIX::#$#1#$#" & Environment.NewLine _
                                            & "SEQ::#$#2#$#" & Environment.NewLine

                        Case CallMode.LaunchOperatorTimeEntry

                            tempProgram = "JB0083"
                            ' JB0083 with date and employee arguments. OperatorActivityTimeEntry
                            ' sends the same body plus SWITCH::S.
                            ParamBody = "::PROGRAMID::JB0083" & Environment.NewLine _
                                            & "CMPNY::" & CoCode & Environment.NewLine _
                                            & "CALLING-PGM::SYS050" & Environment.NewLine _
                                            & "DATE::#$#0#$#" & Environment.NewLine _
                                            & "EMPL::#$#1#$#" & Environment.NewLine


                        Case CallMode.JobCosting
                            tempProgram = "JB0010GI"
                            ' JB0010GI jobstream with CALLING-PGM INV500GI. MORelease sends the
                            ' same lines but wraps ORDER-LINE in literal double quotes.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::INV500GI" & Environment.NewLine &
                                            "ORDER-NO::#$#0#$#" & Environment.NewLine &
                                            "ORDER-LINE::#$#1#$#" & Environment.NewLine &
                                            "SWITCH::#$#2#$#"


                        Case CallMode.OperatorActivityTimeEntry

                            tempProgram = "JB0083"
                            ' Same as LaunchOperatorTimeEntry with a final SWITCH::S; the body has
                            ' no trailing break.
                            ParamBody = "::PROGRAMID::JB0083" & Environment.NewLine _
                                            & "CMPNY::" & CoCode & Environment.NewLine _
                                            & "CALLING-PGM::SYS050" & Environment.NewLine _
                                            & "DATE::#$#0#$#" & Environment.NewLine _
                                            & "EMPL::#$#1#$#" & Environment.NewLine _
                                            & "SWITCH::S"


                        Case CallMode.MORelease
                            tempProgram = "JB0010GI"
                            ' The doubled quotes produce ORDER-LINE::"<argument 1>" with the
                            ' quotes kept in the text.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine _
                                                & "CALLING-PGM::INV500GI" & Environment.NewLine _
                                                & "ORDER-NO::#$#0#$#" & Environment.NewLine _
                                                & "ORDER-LINE::""#$#1#$#""" & Environment.NewLine _
                                                & "SWITCH::#$#2#$#"

                        Case CallMode.PurchaseOrderToSalesOrder
                            tempProgram = "JB0079"
                            ' JB0079 jobstream with one transaction id argument.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                             "CALLING-PGM::SYS050" & Environment.NewLine &
                                             "TRANS-ID::#$#0#$#" & Environment.NewLine

                        Case CallMode.MRPSchedule
                            tempProgram = "BMJ501"
                            ' BMJ501 with four arguments, and PASS-RESCHEDULE Y and PASS2-BOM T
                            ' fixed.
                            JobstreamBody = "PASS-WORKORDER::#$#0#$#" & Environment.NewLine &
                                                "PASS-QUANTITY::#$#1#$#" & Environment.NewLine &
                                                "PASS2-DUE-DATE::#$#2#$#" & Environment.NewLine &
                                                "PASS2-PARTNO::#$#3#$#" & Environment.NewLine &
                                                "PASS-RESCHEDULE::Y" & Environment.NewLine &
                                                "PASS2-BOM::T" & Environment.NewLine

                        Case CallMode.TransferWorkorderToWorkorder
                            tempProgram = "JB0066"
                            ' JB0066 in MODE SC with ten arguments (0 to 9).
                            JobstreamBody = "MODE::SC" & Environment.NewLine &
                                                 "FROM-WORKORDER::#$#0#$#" & Environment.NewLine &
                                                 "FROM-WORKORDER-SUFFIX::#$#1#$#" & Environment.NewLine &
                                                 "TO-WORKORDER::#$#2#$#" & Environment.NewLine &
                                                 "TO-WORKORDER-SUFFIX::#$#3#$#" & Environment.NewLine &
                                                 "TO-WORKORDER-SEQ::#$#4#$#" & Environment.NewLine &
                                                 "TRANSFER-DATE::#$#5#$#" & Environment.NewLine &
                                                 "CLOSED-FLAG::#$#6#$#" & Environment.NewLine &
                                                 "QUANTITY::#$#7#$#" & Environment.NewLine &
                                                 "COST::#$#8#$#" & Environment.NewLine &
                                                 "PRICE::#$#9#$#" & Environment.NewLine

                        Case CallMode.CloseGLBatch

                            tempProgram = "GL0806"
                            ' GL0806 in MODE G, taking the company from argument 0 and the batch
                            ' type from argument 1.
                            JobstreamBody = "CMPNY::#$#0#$#" & Environment.NewLine &
                            "CALLING-PGM::SYS050" & Environment.NewLine &
                            "MODE::G" & Environment.NewLine &
                            "PASS-BATCH-TYPE::#$#1#$#" & Environment.NewLine

                        Case CallMode.PostGLBatch
                            tempProgram = "GL0806"
                            ' GL0806 in MODE V, taking company, post date, batch number and two
                            ' flags from five arguments.
                            JobstreamBody = "CMPNY::#$#0#$#" & Environment.NewLine &
                            "CALLING-PGM::SYS050" & Environment.NewLine &
                            "MODE::V" & Environment.NewLine &
                            "POST-DATE::#$#1#$#" & Environment.NewLine &
                            "PASS-BATCH-NUMBER::#$#2#$#" & Environment.NewLine &
                            "PASS-SKIP-VALIDATIONS::#$#3#$#" & Environment.NewLine &
                            "PASS-VALIDATE-APTRNS::#$#4#$#" & Environment.NewLine

                        Case CallMode.PostCashDisbursements

                            tempProgram = "AP043IVC"
                            ' AP043IVC takes the company and terminal from the instance, with four
                            ' arguments for file, user, batch and post date.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                             "TRMNL::" & Terminal & Environment.NewLine &
                                             "CALLING-PGM::SYS050" & Environment.NewLine &
                                             "INVC-FILE::#$#0#$#" & Environment.NewLine &
                                             "USER-ID::#$#1#$#" & Environment.NewLine &
                                             "BATCH::#$#2#$#" & Environment.NewLine &
                                             "POST-DATE::#$#3#$#" & Environment.NewLine

                        Case CallMode.LotMaintenance
                            tempProgram = "LOT001"
                            ' LOT001 takes one file-name argument.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                              "ITMST-FILENAME::#$#0#$#" & Environment.NewLine

                        Case CallMode.EditSalesperson

                            tempProgram = "AR002CN"
                            ' AR002CN param file with four arguments.
                            ParamBody = "::PROGRAMID::AR002CN" & Environment.NewLine _
                                            & "CUST::#$#0#$#" & Environment.NewLine _
                                            & "NAME::#$#1#$#" & Environment.NewLine _
                                            & "MODE::#$#2#$#" & Environment.NewLine _
                                            & "TYPE::#$#3#$#" & Environment.NewLine
                        Case CallMode.GenerateBlanketOrders

                            tempProgram = "ORD231"
                            ' ORD231 param file with six arguments.
                            ParamBody = "::PROGRAMID::ORD231" & Environment.NewLine _
                                            & "MODE::#$#0#$#" & Environment.NewLine _
                                            & "EFF-DATE::#$#1#$#" & Environment.NewLine _
                                            & "PRT-REPORT-FLAG::#$#2#$#" & Environment.NewLine _
                                            & "NUM-DATES::#$#3#$#" & Environment.NewLine _
                                            & "GEN-ORDERS-FLAG::#$#4#$#" & Environment.NewLine _
                                            & "ALL-CUST-FLAG::#$#5#$#" & Environment.NewLine

                        Case CallMode.PrintStatements
                            tempProgram = "AR0140GI"

                            ' AR0140GI jobstream with eleven arguments (0 to 10).
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                           "START::#$#0#$#" & Environment.NewLine &
                                           "END::#$#1#$#" & Environment.NewLine &
                                           "DATE::#$#2#$#" & Environment.NewLine &
                                           "ATTN::#$#3#$#" & Environment.NewLine &
                                           "COUNTRY::#$#4#$#" & Environment.NewLine &
                                           "TOTAL::#$#5#$#" & Environment.NewLine &
                                           "HDG-DATE::#$#6#$#" & Environment.NewLine &
                                           "BEG-BRANCH::#$#7#$#" & Environment.NewLine &
                                           "END-BRANCH::#$#8#$#" & Environment.NewLine &
                                           "BRANCH-FLAG::#$#9#$#" & Environment.NewLine &
                                           "PRINT-ZERO::#$#10#$#"

                        Case CallMode.FinalShipConfirmNewPack
                            tempProgram = "SHP150"
                            ' SHP150 param file built in four steps: identity lines from the
                            ' instance, fixed selection flags, promise-date and print arguments,
                            ' then delivery arguments. It uses twelve arguments (0 to 11).
                            ParamBody = "::PROGRAMID::SHP150" & Environment.NewLine &
                                         "CMPNY::" & CoCode & Environment.NewLine &
                                         "TRMNL::" & Terminal & Environment.NewLine &
                                         "CALLING-PGM::SYS050" & Environment.NewLine &
                                         "USER-ID::" & User & Environment.NewLine
                            ParamBody = ParamBody & "MODE::SL" & Environment.NewLine &
                                            "ALL-CUST-FLAG::Y" & Environment.NewLine &
                                            "ALL-ORDERS-FLAG::Y" & Environment.NewLine &
                                            "ALL-BINS-FLAG::Y" & Environment.NewLine &
                                            "ALL-CARRIERS-FLAG::#$#0#$#" & Environment.NewLine &
                                            "CARRIER::#$#1#$#" & Environment.NewLine
                            ParamBody = ParamBody &
                                            "ALL-PROM-DATE-FLAG::#$#2#$#" & Environment.NewLine &
                                            "PROM-DATE-START::#$#3#$#" & Environment.NewLine &
                                            "PROM-DATE-END::#$#4#$#" & Environment.NewLine &
                                            "PRINT-PACK-LIST::#$#5#$#" & Environment.NewLine &
                                            "PRINT-BOL-FLAG::#$#6#$#" & Environment.NewLine
                            ParamBody = ParamBody &
                                            "PRINT-BOL-LBL-FLAG::#$#7#$#" & Environment.NewLine &
                                            "PRINT-SHIP-LBL-FLAG::#$#8#$#" & Environment.NewLine &
                                            "NO-DLVR-BEFORE::#$#9#$#" & Environment.NewLine &
                                            "MUST-DLVR-BY::#$#10#$#" & Environment.NewLine &
                                            "USE-CUST-BT-FOR-FRT::#$#11#$#" & Environment.NewLine

                        Case CallMode.FinalShipConfirmNewPack_V740
                            tempProgram = "SHP150"
                            ' Same layout as FinalShipConfirmNewPack, adding SRVC-TYPE and
                            ' MUST-SHP-CMPLT from arguments 12 and 13, so fourteen arguments are
                            ' used.
                            ParamBody = "::PROGRAMID::SHP150" & Environment.NewLine &
                                         "CMPNY::" & CoCode & Environment.NewLine &
                                         "TRMNL::" & Terminal & Environment.NewLine &
                                         "CALLING-PGM::SYS050" & Environment.NewLine &
                                         "USER-ID::" & User & Environment.NewLine
                            ParamBody = ParamBody & "MODE::SL" & Environment.NewLine &
                                            "ALL-CUST-FLAG::Y" & Environment.NewLine &
                                            "ALL-ORDERS-FLAG::Y" & Environment.NewLine &
                                            "ALL-BINS-FLAG::Y" & Environment.NewLine &
                                            "ALL-CARRIERS-FLAG::#$#0#$#" & Environment.NewLine &
                                            "CARRIER::#$#1#$#" & Environment.NewLine
                            ParamBody = ParamBody &
                                            "ALL-PROM-DATE-FLAG::#$#2#$#" & Environment.NewLine &
                                            "PROM-DATE-START::#$#3#$#" & Environment.NewLine &
                                            "PROM-DATE-END::#$#4#$#" & Environment.NewLine &
                                            "PRINT-PACK-LIST::#$#5#$#" & Environment.NewLine &
                                            "PRINT-BOL-FLAG::#$#6#$#" & Environment.NewLine
                            ParamBody = ParamBody &
                                            "PRINT-BOL-LBL-FLAG::#$#7#$#" & Environment.NewLine &
                                            "PRINT-SHIP-LBL-FLAG::#$#8#$#" & Environment.NewLine &
                                            "NO-DLVR-BEFORE::#$#9#$#" & Environment.NewLine &
                                            "MUST-DLVR-BY::#$#10#$#" & Environment.NewLine &
                                            "USE-CUST-BT-FOR-FRT::#$#11#$#" & Environment.NewLine
                            ParamBody = ParamBody &
                                          "SRVC-TYPE::#$#12#$#" & Environment.NewLine &
                                          "MUST-SHP-CMPLT::#$#13#$#" & Environment.NewLine

                        Case CallMode.PrintPurchaseOrderBlanks

                            tempProgram = "PUR100GI"
                            ' PUR100GI takes one PO argument.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                             "PO::#$#0#$#" & Environment.NewLine

                        Case CallMode.PrintAuthorizationTicket

                            tempProgram = "PUR011GI"
                            ' PUR011GI in MODE N with one requisition number.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                             "MODE::N" & Environment.NewLine &
                                             "REQ-NUMBER::#$#0#$#" & Environment.NewLine

                        Case CallMode.PrintEmployeeInformationChange

                            tempProgram = "PR0002GI"
                            ' PR0002GI takes mode and employee number from two arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                             "CALLING-PGM::SYS050" & Environment.NewLine &
                                             "MODE::#$#0#$#" & Environment.NewLine &
                                             "EMP-NUM::#$#1#$#" & Environment.NewLine


                        Case CallMode.GenerateActivityDRReport

                            tempProgram = "PR0064P"
                            ' PR0064P with eight arguments (0 to 7).
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                             "RUNID::#$#0#$#" & Environment.NewLine &
                                             "BEG-DATE::#$#1#$#" & Environment.NewLine &
                                             "END-DATE::#$#2#$#" & Environment.NewLine &
                                             "EC-RANGE-FILENAME::#$#3#$#" & Environment.NewLine &
                                             "ALL-EC-SELECTED::#$#4#$#" & Environment.NewLine &
                                             "DD-RANGE-FILENAME::#$#5#$#" & Environment.NewLine &
                                             "ALL-DD-CD-SELECTED::#$#6#$#" & Environment.NewLine &
                                             "DD-401K-SELECTED::#$#7#$#" & Environment.NewLine

                        Case CallMode.AddNewPart
                            tempProgram = "INVMAIN"
                            ' INVMAIN reached through a jobstream with six arguments, company
                            ' included. The missing final break is covered because AppendLine adds
                            ' one in the launch file.
                            JobstreamBody = "CMPNY::#$#0#$#" & Environment.NewLine &
                                             "MODE::#$#1#$#" & Environment.NewLine &
                                             "SWITCH-2::#$#2#$#" & Environment.NewLine &
                                             "SWITCH-3::#$#3#$#" & Environment.NewLine &
                                             "PART::#$#4#$#" & Environment.NewLine &
                                             "PART-LOCN::#$#5#$#"

                        Case CallMode.PartIssue_EditPart
                            tempProgram = "INV220GI"
                            ' INV220GI param file. Company, terminal, calling program and user all
                            ' come from arguments 0 to 3, not from the instance.
                            ParamBody = "::PROGRAMID::INV220GI" & Environment.NewLine &
                                                "CMPNY::#$#0#$#" & Environment.NewLine &
                                                "TRMNL::#$#1#$#" & Environment.NewLine &
                                                "CALLING-PGM::#$#2#$#" & Environment.NewLine &
                                                "USER-ID::#$#3#$#" & Environment.NewLine &
                                                "MODE::#$#4#$#" & Environment.NewLine &
                                                "SO::#$#5#$#" & Environment.NewLine &
                                                "SO-LINE::#$#6#$#"

                        Case CallMode.DetailRevision_RevisionNo
                            tempProgram = "ENG002"
                            ' ENG002 with company, prefix and number from arguments 0 to 2.
                            ParamBody = "::PROGRAMID::ENG002" & Environment.NewLine &
                                                "CMPNY::#$#0#$#" & Environment.NewLine &
                                                "PREFIX::#$#1#$#" & Environment.NewLine &
                                                "NUMBER::#$#2#$#" & Environment.NewLine

                        Case CallMode.DetailRevision_RevisionNoPart
                            tempProgram = "ENG003"
                            ' ENG003: the ENG002 layout plus PART from argument 3.
                            ParamBody = "::PROGRAMID::ENG003" & Environment.NewLine &
                                                "CMPNY::#$#0#$#" & Environment.NewLine &
                                                "PREFIX::#$#1#$#" & Environment.NewLine &
                                                "NUMBER::#$#2#$#" & Environment.NewLine &
                                                "PART::#$#3#$#" & Environment.NewLine

                        Case CallMode.PrintQualityOrder
                            tempProgram = "QL6004"
                            ' QL6004 with company and order key from arguments 0 and 1.
                            ParamBody = "::PROGRAMID::QL6004" & Environment.NewLine &
                                                    "CMPNY::#$#0#$#" & Environment.NewLine &
                                                    "CNC::#$#1#$#" & Environment.NewLine


                        Case CallMode.PrintVisualAidPackage
                            tempProgram = "QL6014"
                            ' QL6014 with company and package key from arguments 0 and 1.
                            ParamBody = "::PROGRAMID::QL6014" & Environment.NewLine &
                                                    "CMPNY::#$#0#$#" & Environment.NewLine &
                                                    "VAP::#$#1#$#" & Environment.NewLine


                        Case CallMode.QuoteToOrder
                            tempProgram = "QTE003GI"
                            ' QTE003GI takes quote number, screenless flag and close mode from
                            ' arguments 0 to 2.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                            "QUOTE-NUM::#$#0#$#" & Environment.NewLine &
                            "SCREENLESS::#$#1#$#" & Environment.NewLine &
                            "WON-LOSS-CLOSE-MODE::#$#2#$#"

                        Case CallMode.OrderEntry
                            tempProgram = "ORD011"
                            ' ORD011 in MODE OP. PART reads argument 5 and no line reads argument
                            ' 4, so six arguments must be passed for the check to pass.
                            ParamBody = "::PROGRAMID::ORD011" & Environment.NewLine &
                                            "CMPNY::#$#0#$#" & Environment.NewLine &
                                            "TRMNL::#$#1#$#" & Environment.NewLine &
                                            "CALLING-PGM::#$#2#$#" & Environment.NewLine &
                                            "USER-ID::#$#3#$#" & Environment.NewLine &
                                            "MODE::OP" & Environment.NewLine &
                                            "PART::#$#5#$#"

                        Case CallMode.OrderEntryWithParts
                            tempProgram = "ORD011"
                            ' Same as OrderEntry, but PART reads argument 4, so five arguments are
                            ' enough.
                            ParamBody = "::PROGRAMID::ORD011" & Environment.NewLine &
                                            "CMPNY::#$#0#$#" & Environment.NewLine &
                                            "TRMNL::#$#1#$#" & Environment.NewLine &
                                            "CALLING-PGM::#$#2#$#" & Environment.NewLine &
                                            "USER-ID::#$#3#$#" & Environment.NewLine &
                                            "MODE::OP" & Environment.NewLine &
                                            "PART::#$#4#$#"

                        Case CallMode.OrderEntryRev
                            tempProgram = "ORD098"
                            ' ORD098 with PASS-MODE 1 and the order number from argument 0.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                               "PASS-MODE::1" & Environment.NewLine &
                                               "ORDER-NO::#$#0#$#" & Environment.NewLine

                        Case CallMode.ReorderRelease
                            tempProgram = "JB0098"
                            ' JB0098 takes mode, schedule and suffix from three arguments.
                            ParamBody = "::PROGRAMID::JB0098" & Environment.NewLine &
                                                "MODE::#$#0#$#" & Environment.NewLine &
                                                "SCHED::#$#1#$#" & Environment.NewLine &
                                                "SUFFIX::#$#2#$#" & Environment.NewLine

                        Case CallMode.RouterAttach
                            tempProgram = "JBUTL001"
                            ' JBUTL001 in MODE A with four arguments. RouterDetach uses MODE D
                            ' with two.
                            JobstreamBody = "MODE::A" & Environment.NewLine &
                                               "CMPNY::" & CoCode & Environment.NewLine &
                                               "WO-NUM::#$#0#$#" & Environment.NewLine &
                                               "WO-SUFFIX::#$#1#$#" & Environment.NewLine &
                                               "ROUTER-NUM::#$#2#$#" & Environment.NewLine &
                                               "SCHEDULE-FLAG::#$#3#$#" & Environment.NewLine

                        Case CallMode.RouterDetach
                            tempProgram = "JBUTL001"

                            ' JBUTL001 in MODE D with the work order and suffix only.
                            JobstreamBody = "MODE::D" & Environment.NewLine &
                            "CMPNY::" & CoCode & Environment.NewLine &
                            "WO-NUM::#$#0#$#" & Environment.NewLine &
                            "WO-SUFFIX::#$#1#$#" & Environment.NewLine

                        Case CallMode.UploadSchedule
                            tempProgram = "UPLSCHED"
                            ' UPL001 bodies name UPL001 as PROGRAMID, while tempProgram, here
                            ' UPLSCHED, goes into PROGRAM001, so the two names differ. Each such
                            ' body takes MODE and OPTION-SELECTED from arguments 0 and 1.
                            ParamBody = "::PROGRAMID::UPL001" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "OPTION-SELECTED::#$#1#$#" & Environment.NewLine

                        Case CallMode.UploadPlanningDescriptions
                            tempProgram = "UPLPLDSC"
                            ' UPL001 body with PROGRAM001 UPLPLDSC.
                            ParamBody = "::PROGRAMID::UPL001" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "OPTION-SELECTED::#$#1#$#" & Environment.NewLine

                        Case CallMode.UploadQuotes
                            tempProgram = "UPLQUOTE"
                            ' UPL001 body with PROGRAM001 UPLQUOTE.
                            ParamBody = "::PROGRAMID::UPL001" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "OPTION-SELECTED::#$#1#$#" & Environment.NewLine

                        Case CallMode.UploadSalesOrders
                            tempProgram = "UPLSALES"
                            ' UPL001 body with PROGRAM001 UPLSALES. UploadSimpleSalesOrders sends
                            ' the same program a jobstream instead.
                            ParamBody = "::PROGRAMID::UPL001" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "OPTION-SELECTED::#$#1#$#" & Environment.NewLine

                        Case CallMode.UploadOrderDetailCustomer

                            tempProgram = "ORDUPCM3"
                            ' ORDUPCM3 takes company, user and file from three arguments, and its
                            ' PROGRAMID matches its program name.
                            ParamBody = "::PROGRAMID::ORDUPCM3" & Environment.NewLine &
                                            "CMPNY::#$#0#$#" & Environment.NewLine &
                                            "USER::#$#1#$#" & Environment.NewLine &
                                            "FILE::#$#2#$#" & Environment.NewLine

                        Case CallMode.UploadEmployee
                            tempProgram = "UPLEMPL"
                            ' UPL001 body with PROGRAM001 UPLEMPL.
                            ParamBody = "::PROGRAMID::UPL001" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "OPTION-SELECTED::#$#1#$#" & Environment.NewLine

                        Case CallMode.UploadItems
                            tempProgram = "UPLITEM"
                            ' UPL001 body with PROGRAM001 UPLITEM.
                            ParamBody = "::PROGRAMID::UPL001" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "OPTION-SELECTED::#$#1#$#" & Environment.NewLine

                        Case CallMode.UploadJobStructure
                            tempProgram = "UPLJOBST"
                            ' UPL001 body with PROGRAM001 UPLJOBST.
                            ParamBody = "::PROGRAMID::UPL001" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "OPTION-SELECTED::#$#1#$#" & Environment.NewLine

                        Case CallMode.UploadBOMText
                            tempProgram = "UPLBOMTX"
                            ' UPL001 body with PROGRAM001 UPLBOMTX.
                            ParamBody = "::PROGRAMID::UPL001" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "OPTION-SELECTED::#$#1#$#" & Environment.NewLine

                        Case CallMode.UploadBOM
                            tempProgram = "UPLBOMH"
                            ' UPL001 body with PROGRAM001 UPLBOMH.
                            ParamBody = "::PROGRAMID::UPL001" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "OPTION-SELECTED::#$#1#$#" & Environment.NewLine

                        Case CallMode.UploadPriceHistory
                            tempProgram = "UPLPRHIS"
                            ' UPL001 body with PROGRAM001 UPLPRHIS.
                            ParamBody = "::PROGRAMID::UPL001" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "OPTION-SELECTED::#$#1#$#" & Environment.NewLine

                        Case CallMode.UploadCutList
                            ' The program name carries argument 2, filled by the Program
                            ' replacement in CallSys100. Argument "A" gives PROGRAM001::UPLCUTL/A,
                            ' while the body itself uses only arguments 0 and 1.
                            tempProgram = "UPLCUTL/#$#2#$#"
                            ParamBody = "::PROGRAMID::UPL001" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "OPTION-SELECTED::#$#1#$#" & Environment.NewLine

                        Case CallMode.UploadCustomers
                            tempProgram = "UPLCUST"
                            ' UPLCUST jobstream with APP-DEL "*" and ERROR-MSG-HANDLING R fixed,
                            ' and the mode from argument 0.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "APP-DEL::*" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "ERROR-MSG-HANDLING::R" & Environment.NewLine

                        Case CallMode.UploadProspects
                            tempProgram = "UPLPROSP"
                            ' UPLPROSP with the same fixed lines as UploadCustomers.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "APP-DEL::*" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "ERROR-MSG-HANDLING::R" & Environment.NewLine

                        Case CallMode.UploadTimecard
                            ' The program name includes "/U", and APP-DEL comes from argument 0
                            ' instead of being fixed.
                            tempProgram = "UPLTIMA3/U"
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "APP-DEL::#$#0#$#" & Environment.NewLine

                        Case CallMode.UploadPurchaseOrders
                            tempProgram = "PUR102"
                            ' PUR102 takes just a file name and has no company line.
                            JobstreamBody = "FILE-NAME::#$#0#$#" & Environment.NewLine

                        Case CallMode.UploadMultiLevelBOM
                            tempProgram = "UPLJBMUL"
                            ' UPL001 body with PROGRAM001 UPLJBMUL.
                            ParamBody = "::PROGRAMID::UPL001" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "OPTION-SELECTED::#$#1#$#" & Environment.NewLine

                        Case CallMode.UploadETOBOM
                            tempProgram = "UPLBOMC"
                            ' UPLBOMC jobstream with the same fixed lines as UploadCustomers.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "APP-DEL::*" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "ERROR-MSG-HANDLING::R" & Environment.NewLine

                        Case CallMode.UploadSimpleSalesOrders
                            tempProgram = "UPLSALES"
                            ' UPLSALES as a jobstream with the UploadCustomers layout, unlike the
                            ' UPL001 form of UploadSalesOrders.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "APP-DEL::*" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "ERROR-MSG-HANDLING::R" & Environment.NewLine
                        Case CallMode.RouterUpload
                            tempProgram = "UPLRTRH"
                            ' UPLRTRH jobstream with mode and file name from arguments 0 and 1.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "APP-DEL::*" & Environment.NewLine &
                                            "MODE::#$#0#$#" & Environment.NewLine &
                                            "PASSED-FILE-NAME::#$#1#$#" & Environment.NewLine
                        Case CallMode.UploadGLDetail
                            tempProgram = "XGL006"
                            ' XGL006 in MODE UP with five arguments (0 to 4).
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "MODE::UP" & Environment.NewLine &
                                            "INPUT-FILENAME::#$#0#$#" & Environment.NewLine &
                                            "BATCH::#$#1#$#" & Environment.NewLine &
                                            "POST-DATE::#$#2#$#" & Environment.NewLine &
                                            "ACCOUNT::#$#3#$#" & Environment.NewLine &
                                            "TRANSACTION-TYPE::#$#4#$#" & Environment.NewLine

                        Case CallMode.IssueOrReturnMaterialByWO
                            tempProgram = "ORD501GI"
                            ' ORD501GI param file in MODE OP with four arguments.
                            ParamBody = "::PROGRAMID::ORD501GI" & Environment.NewLine &
                                            "MODE::OP" & Environment.NewLine &
                                            "CUSTOMER::#$#0#$#" & Environment.NewLine &
                                            "PART::#$#1#$#" & Environment.NewLine &
                                            "PART-LOCN::#$#2#$#" & Environment.NewLine &
                                            "HIDE-COST-FLAG::#$#3#$#" & Environment.NewLine

                        Case CallMode.ContractReview
                            tempProgram = "ORD805"
                            ' ORD805 jobstream with fourteen arguments (0 to 13).
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                                "FILE-TYPE::#$#0#$#" & Environment.NewLine &
                                                "PASS-IS-TRANS::#$#1#$#" & Environment.NewLine &
                                                "PASS-ORDER::#$#2#$#" & Environment.NewLine &
                                                "PASS-LINE::#$#3#$#" & Environment.NewLine &
                                                "PASS-SEQ::#$#4#$#" & Environment.NewLine &
                                                "PASS-INVOICE-ONLY::#$#5#$#" & Environment.NewLine &
                                                "PASS-PO::#$#6#$#" & Environment.NewLine &
                                                "PASS-USER::#$#7#$#" & Environment.NewLine &
                                                "PASS-ACTION::#$#8#$#" & Environment.NewLine &
                                                "PASS-SHIPPED::#$#9#$#" & Environment.NewLine &
                                                "PASS-PARENT::#$#10#$#" & Environment.NewLine &
                                                "PASS-IGNORE-BKNGS::#$#11#$#" & Environment.NewLine &
                                                "PASS-NO-MSGS::#$#12#$#" & Environment.NewLine &
                                                "PASS-OEFLU::#$#13#$#"

                        Case CallMode.AddOrderDetailLine
                            tempProgram = "ORDADLN"
                            ' ORDADLN takes key, transaction and full path from arguments 0 to 2.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                                "ORDER-QUOTE-KEY::#$#0#$#" & Environment.NewLine &
                                                "TRANSACTION::#$#1#$#" & Environment.NewLine &
                                                "FULL-PATH::#$#2#$#"

                        Case CallMode.ReceiptsByPart

                            tempProgram = "ORD143"
                            ' ORD143 has a single line, with the company from argument 0.
                            JobstreamBody = "CMPNY::#$#0#$#" & Environment.NewLine

                        Case CallMode.CreateVehicleLoads
                            tempProgram = "ORD740"
                            ' ORD740 in MODE S with FILE-TYPE 1 fixed and six arguments (0 to 5).
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "MODE::S" & Environment.NewLine &
                                            "PASS-SURVEY-ID::#$#0#$#" & Environment.NewLine &
                                            "PASS-ORDER::#$#1#$#" & Environment.NewLine &
                                            "PASS-LINE::#$#2#$#" & Environment.NewLine &
                                            "FILE-TYPE::1" & Environment.NewLine &
                                            "RTR-VAL-FLG::#$#3#$#" & Environment.NewLine &
                                            "LENGTH::#$#4#$#" & Environment.NewLine &
                                            "WIDTH::#$#5#$#" & Environment.NewLine


                        Case CallMode.ReceiveSingleLine
                            tempProgram = "ORD742"
                            ' ORD742 with six arguments, ending with a line-file name.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "ORDER::#$#0#$#" & Environment.NewLine &
                                            "ORGN-LOCN::#$#1#$#" & Environment.NewLine &
                                            "NEW-LOCN::#$#2#$#" & Environment.NewLine &
                                            "DUE-DATE::#$#3#$#" & Environment.NewLine &
                                            "SCAC::#$#4#$#" & Environment.NewLine &
                                            "LINE-FILE::#$#5#$#" & Environment.NewLine


                        Case CallMode.TransferSingleLine
                            tempProgram = "ORD743"
                            ' ORD743 with four arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "ORDER::#$#0#$#" & Environment.NewLine &
                                            "NEW-LOCN::#$#1#$#" & Environment.NewLine &
                                            "MOVE-FLAG::#$#2#$#" & Environment.NewLine &
                                            "LINE-FILE::#$#3#$#" & Environment.NewLine

                        Case CallMode.PartDescriptionAndComments

                            tempProgram = "XOR746"
                            ' XOR746 in MODE 0 with five arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "MODE::0" & Environment.NewLine &
                                            "PART::#$#0#$#" & Environment.NewLine &
                                            "LOCN::#$#1#$#" & Environment.NewLine &
                                            "CUST-PART::#$#2#$#" & Environment.NewLine &
                                            "ORDER::#$#3#$#" & Environment.NewLine &
                                            "LINE::#$#4#$#" & Environment.NewLine

                        Case CallMode.EnterCustomerPartData

                            tempProgram = "ORD748"
                            ' ORD748 takes part and location from two arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "PART::#$#0#$#" & Environment.NewLine &
                                            "LOCN::#$#1#$#" & Environment.NewLine

                        Case CallMode.EditCarrierAccountingData

                            tempProgram = "ORD888"
                            ' ORD888 in MODE A with five arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "MODE::A" & Environment.NewLine &
                                            "PASS-CARRIER::#$#0#$#" & Environment.NewLine &
                                            "PASS-CUST::#$#1#$#" & Environment.NewLine &
                                            "PASS-SHIPTO::#$#2#$#" & Environment.NewLine &
                                            "PASS-SRVC-TYPE::#$#3#$#" & Environment.NewLine &
                                            "PASS-SOFTWARE::#$#4#$#" & Environment.NewLine

                        Case CallMode.PrintOrder

                            tempProgram = "ORD107"
                            ' ORD107 takes one order argument.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "PASS-ORDER::#$#0#$#" & Environment.NewLine

                        Case CallMode.ApplyCreditMemosandCustomerPayments

                            tempProgram = "ORD193GI"
                            ' ORD193GI takes order and customer from two arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "ORDER::#$#0#$#" & Environment.NewLine &
                                            "CUST::#$#1#$#" & Environment.NewLine


                        Case CallMode.CommercialLotNumberLookup

                            tempProgram = "INV060"
                            ' INV060 family. TYPE comes from argument 0 here and in the Receive
                            ' form, which adds ACTION from argument 11. The Enter and Ext forms
                            ' fix TYPE at E and X, so their remaining fields start at argument 0.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "TYPE::#$#0#$#" & Environment.NewLine &
                                            "PART-17::#$#1#$#" & Environment.NewLine &
                                            "PART-REV::#$#2#$#" & Environment.NewLine &
                                            "LOCN::#$#3#$#" & Environment.NewLine &
                                            "ORD-QTY::#$#4#$#" & Environment.NewLine &
                                            "SALES-ORDER::#$#5#$#" & Environment.NewLine &
                                            "SO-LINE::#$#6#$#" & Environment.NewLine _
                                            & "LOT::#$#7#$#" & Environment.NewLine _
                                            & "BIN::#$#8#$#" & Environment.NewLine _
                                            & "HEAT::#$#9#$#" & Environment.NewLine _
                                            & "SERIAL::#$#10#$#" & Environment.NewLine

                        Case CallMode.CommercialLotNumberLookupReceive

                            tempProgram = "INV060"
                            ' Same eleven fields as CommercialLotNumberLookup plus ACTION from
                            ' argument 11, twelve arguments in all.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "TYPE::#$#0#$#" & Environment.NewLine &
                                            "PART-17::#$#1#$#" & Environment.NewLine &
                                            "PART-REV::#$#2#$#" & Environment.NewLine &
                                            "LOCN::#$#3#$#" & Environment.NewLine &
                                            "ORD-QTY::#$#4#$#" & Environment.NewLine &
                                            "SALES-ORDER::#$#5#$#" & Environment.NewLine &
                                            "SO-LINE::#$#6#$#" & Environment.NewLine _
                                            & "LOT::#$#7#$#" & Environment.NewLine _
                                            & "BIN::#$#8#$#" & Environment.NewLine _
                                            & "HEAT::#$#9#$#" & Environment.NewLine _
                                            & "SERIAL::#$#10#$#" & Environment.NewLine _
                                            & "ACTION::#$#11#$#" & Environment.NewLine

                        Case CallMode.CommercialLotNumberLookupEnter

                            tempProgram = "INV060"
                            ' TYPE fixed at E and nine arguments (0 to 8), with ORD-QTY and USER
                            ' placed after the lot fields.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "TYPE::E" & Environment.NewLine &
                                            "PART-17::#$#0#$#" & Environment.NewLine &
                                            "PART-REV::#$#1#$#" & Environment.NewLine &
                                            "LOCN::#$#2#$#" & Environment.NewLine _
                                            & "LOT::#$#3#$#" & Environment.NewLine _
                                            & "BIN::#$#4#$#" & Environment.NewLine _
                                            & "HEAT::#$#5#$#" & Environment.NewLine _
                                            & "SERIAL::#$#6#$#" & Environment.NewLine &
                                            "ORD-QTY::#$#7#$#" & Environment.NewLine &
                                            "USER::#$#8#$#" & Environment.NewLine

                        Case CallMode.CommercialLotNumberLookupExt

                            tempProgram = "INV060"
                            ' TYPE fixed at X and eleven arguments, adding job, suffix and
                            ' sequence at 8 to 10.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "TYPE::X" & Environment.NewLine &
                                            "PART-17::#$#0#$#" & Environment.NewLine &
                                            "PART-REV::#$#1#$#" & Environment.NewLine &
                                            "LOCN::#$#2#$#" & Environment.NewLine _
                                            & "LOT::#$#3#$#" & Environment.NewLine _
                                            & "BIN::#$#4#$#" & Environment.NewLine _
                                            & "HEAT::#$#5#$#" & Environment.NewLine _
                                            & "SERIAL::#$#6#$#" & Environment.NewLine _
                                            & "ORD-QTY::#$#7#$#" & Environment.NewLine &
                                             "JOB::#$#8#$#" & Environment.NewLine &
                                             "WO-SUFF::#$#9#$#" & Environment.NewLine &
                                             "WO-SEQ::#$#10#$#" & Environment.NewLine

                        Case CallMode.ProcessTransactionsbyPeriod

                            tempProgram = "INV304P"
                            ' INV304P with four arguments.
                            JobstreamBody = "RUNID::#$#0#$#" & Environment.NewLine &
                                            "CUTOFF-DATE::#$#1#$#" & Environment.NewLine _
                                            & "ALL-PARTS-SELECTED::#$#2#$#" & Environment.NewLine _
                                            & "PART-RANGE-FILENAME::#$#3#$#" & Environment.NewLine

                        Case CallMode.ProcessTransactionsbyPeriodPL

                            tempProgram = "INV304P"
                            ' INV304P with four arguments plus the PL selection from arguments 4
                            ' and 5.
                            JobstreamBody = "RUNID::#$#0#$#" & Environment.NewLine &
                                            "CUTOFF-DATE::#$#1#$#" & Environment.NewLine _
                                            & "ALL-PARTS-SELECTED::#$#2#$#" & Environment.NewLine _
                                            & "PART-RANGE-FILENAME::#$#3#$#" & Environment.NewLine _
                                            & "ALL-PL-SELECTED::#$#4#$#" & Environment.NewLine &
                                            "PL-RANGE-FILENAME::#$#5#$#" & Environment.NewLine

                        Case CallMode.InventoryOnHandAndValueReport
                            tempProgram = "INV921"
                            ' INV921 takes no arguments, with ALL-PARTS-FLAG fixed at Y.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "ALL-PARTS-FLAG::Y" & Environment.NewLine

                        Case CallMode.ProcessTransactionsforPostEndOfMonth
                            tempProgram = "inv308p"
                            ' The program name is passed in lower case exactly as written. Six
                            ' arguments follow.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                           "RUNID::#$#0#$#" & Environment.NewLine &
                                           "ALL-DATES-SELECTED::#$#1#$#" & Environment.NewLine &
                                           "START-DATE::#$#2#$#" & Environment.NewLine &
                                           "END-DATE::#$#3#$#" & Environment.NewLine &
                                           "ALL-TC-SELECTED::#$#4#$#" & Environment.NewLine &
                                           "TRANS-CODES-FILENAME::#$#5#$#" & Environment.NewLine

                        Case CallMode.CreateEInvoicesTx0800
                            tempProgram = "RPTOEHDR"
                            ' RPTOEHDR param file with four arguments.
                            ParamBody = "::PROGRAMID::RPTOEHDR" & Environment.NewLine &
                                            "RPT-ID::#$#0#$#" & Environment.NewLine &
                                            "HDG-FLG::#$#1#$#" & Environment.NewLine &
                                            "OPT01-FLG::#$#2#$#" & Environment.NewLine &
                                            "OPT02-FLG::#$#3#$#" & Environment.NewLine

                        Case CallMode.CreateInvoiceLineDetailsTx0800
                            tempProgram = "RPTOELNE"
                            ' RPTOELNE param file with five arguments.
                            ParamBody = "::PROGRAMID::RPTOELNE" & Environment.NewLine &
                                                "RPT-ID::#$#0#$#" & Environment.NewLine &
                                                "HDG-FLG::#$#1#$#" & Environment.NewLine &
                                                "OPT01-FLG::#$#2#$#" & Environment.NewLine &
                                                "OPT02-FLG::#$#3#$#" & Environment.NewLine &
                                                "OPT03-FLG::#$#4#$#" & Environment.NewLine


                        Case CallMode.AccountRevenueSummaryReport
                            tempProgram = "PSA040P"
                            ' PSA040P takes run id and date range from three arguments.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                           "RUNID::#$#0#$#" & Environment.NewLine &
                                           "BEG-DATE::#$#1#$#" & Environment.NewLine &
                                           "END-DATE::#$#2#$#" & Environment.NewLine

                        Case CallMode.DailyRevenueSummaryReport

                            tempProgram = "psa050p"
                            ' psa050p takes even CALLING-PGM from argument 0, with eight arguments
                            ' in all.
                            JobstreamBody = "CALLING-PGM::#$#0#$#" & Environment.NewLine &
                                           "RUNID::#$#1#$#" & Environment.NewLine &
                                           "START-DATE::#$#2#$#" & Environment.NewLine &
                                           "END-DATE::#$#3#$#" & Environment.NewLine &
                                           "ALL-DATES-SELECTED::#$#4#$#" & Environment.NewLine &
                                           "ALL-CUSTS-SELECTED::#$#5#$#" & Environment.NewLine &
                                           "CUST-RANGE-FILENAME::#$#6#$#" & Environment.NewLine _
                                           & "INCL-PROGRESS-BILL::#$#7#$#" & Environment.NewLine

                        Case CallMode.DailyRevenueSummaryReportV740
                            tempProgram = "psa050p"
                            ' Same as DailyRevenueSummaryReport plus sales-rep selection from
                            ' arguments 8 and 9.
                            JobstreamBody = "CALLING-PGM::#$#0#$#" & Environment.NewLine &
                                           "RUNID::#$#1#$#" & Environment.NewLine &
                                           "START-DATE::#$#2#$#" & Environment.NewLine &
                                           "END-DATE::#$#3#$#" & Environment.NewLine &
                                           "ALL-DATES-SELECTED::#$#4#$#" & Environment.NewLine &
                                           "ALL-CUSTS-SELECTED::#$#5#$#" & Environment.NewLine &
                                           "CUST-RANGE-FILENAME::#$#6#$#" & Environment.NewLine _
                                           & "INCL-PROGRESS-BILL::#$#7#$#" & Environment.NewLine _
                                         & "ALL-SLSREPS-SELECTED::#$#8#$#" & Environment.NewLine _
                                         & "SLSREPS-RANGE-FILENAME::#$#9#$#" & Environment.NewLine

                        Case CallMode.OrderHistoryProductionBilledReport
                            tempProgram = "PSA001P"
                            ' PSA001P with six arguments.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "RUNID::#$#0#$#" & Environment.NewLine &
                                            "ALL-DATES-SELECTED::#$#1#$#" & Environment.NewLine &
                                            "START-DATE::#$#2#$#" & Environment.NewLine &
                                            "END-DATE::#$#3#$#" & Environment.NewLine &
                                            "ALL-PARTS-SELECTED::#$#4#$#" & Environment.NewLine _
                                            & "PART-RANGE-FILENAME::#$#5#$#" & Environment.NewLine

                        Case CallMode.OrderHistoryShippedReport
                            tempProgram = "PSA000P"
                            ' PSA000P with seventeen arguments (0 to 16). OrderDetailBilledReport
                            ' adds IGNORE-PARENT-COST as argument 17.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "RUNID::#$#0#$#" & Environment.NewLine _
                                            & "BI-REPORT-ID::#$#1#$#" & Environment.NewLine &
                                            "ALL-DATES-SELECTED::#$#2#$#" & Environment.NewLine _
                                            & "START-DATE::#$#3#$#" & Environment.NewLine &
                                            "END-DATE::#$#4#$#" & Environment.NewLine _
                                            & "ALL-PARTS-SELECTED::#$#5#$#" & Environment.NewLine _
                                            & "PART-RANGE-FILENAME::#$#6#$#" & Environment.NewLine _
                                            & "ALL-PL-SELECTED::#$#7#$#" & Environment.NewLine _
                                            & "PL-RANGE-FILENAME::#$#8#$#" & Environment.NewLine _
                                            & "ALL-CUST-SELECTED::#$#9#$#" & Environment.NewLine _
                                            & "CUST-RANGE-FILENAME::#$#10#$#" & Environment.NewLine _
                                            & "ALL-SLSREP-SELECTED::#$#11#$#" & Environment.NewLine _
                                            & "SLSREP-RANGE-FILENAME::#$#12#$#" & Environment.NewLine _
                                            & "ALL-BRANCHES-SELECTED::#$#13#$#" & Environment.NewLine _
                                            & "BRANCH-RANGE-FILENAME::#$#14#$#" & Environment.NewLine _
                                            & "ALL-ORDERS-SELECTED::#$#15#$#" & Environment.NewLine _
                                            & "ORDER-RANGE-FILENAME::#$#16#$#" & Environment.NewLine

                        Case CallMode.OrderDetailBilledReport
                            tempProgram = "PSA000P"
                            ' PSA000P with the OrderHistoryShippedReport layout plus argument 17,
                            ' eighteen arguments in all.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "RUNID::#$#0#$#" & Environment.NewLine _
                                            & "BI-REPORT-ID::#$#1#$#" & Environment.NewLine &
                                            "ALL-DATES-SELECTED::#$#2#$#" & Environment.NewLine _
                                            & "START-DATE::#$#3#$#" & Environment.NewLine &
                                            "END-DATE::#$#4#$#" & Environment.NewLine _
                                            & "ALL-PARTS-SELECTED::#$#5#$#" & Environment.NewLine _
                                            & "PART-RANGE-FILENAME::#$#6#$#" & Environment.NewLine _
                                            & "ALL-PL-SELECTED::#$#7#$#" & Environment.NewLine _
                                            & "PL-RANGE-FILENAME::#$#8#$#" & Environment.NewLine _
                                            & "ALL-CUST-SELECTED::#$#9#$#" & Environment.NewLine _
                                            & "CUST-RANGE-FILENAME::#$#10#$#" & Environment.NewLine _
                                            & "ALL-SLSREP-SELECTED::#$#11#$#" & Environment.NewLine _
                                            & "SLSREP-RANGE-FILENAME::#$#12#$#" & Environment.NewLine _
                                            & "ALL-BRANCHES-SELECTED::#$#13#$#" & Environment.NewLine _
                                            & "BRANCH-RANGE-FILENAME::#$#14#$#" & Environment.NewLine _
                                            & "ALL-ORDERS-SELECTED::#$#15#$#" & Environment.NewLine _
                                              & "ORDER-RANGE-FILENAME::#$#16#$#" & Environment.NewLine _
                                              & "IGNORE-PARENT-COST::#$#17#$#" & Environment.NewLine

                        Case CallMode.ProgressBillingSummaryReport
                            tempProgram = "PSA002P"
                            ' PSA002P with nine arguments.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "RUNID::#$#0#$#" & Environment.NewLine &
                                            "ALL-DATES-SELECTED::#$#1#$#" & Environment.NewLine _
                                            & "START-DATE::#$#2#$#" & Environment.NewLine _
                                            & "END-DATE::#$#3#$#" & Environment.NewLine _
                                            & "ALL-PL-SELECTED::#$#4#$#" & Environment.NewLine _
                                            & "PL-RANGE-FILENAME::#$#5#$#" & Environment.NewLine _
                                            & "INCL-PROGRESS-SELECTED::#$#6#$#" & Environment.NewLine _
                                            & "INCL-FREIGHT-SELECTED::#$#7#$#" & Environment.NewLine _
                                            & "USE-EXCL-ACCT-SELECTED::#$#8#$#" & Environment.NewLine

                        Case CallMode.OnHandsbyStatus2
                            tempProgram = "INV502P"
                            ' INV502P with eight arguments.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "RUNID::#$#0#$#" & Environment.NewLine &
                                            "ALL-PARTS-SELECTED::#$#1#$#" & Environment.NewLine &
                                            "PART-RANGE-FILENAME::#$#2#$#" & Environment.NewLine &
                                            "ALL-SORT-SELECTED::#$#3#$#" & Environment.NewLine &
                                            "SORT-RANGE-FILENAME::#$#4#$#" & Environment.NewLine _
                                            & "ALL-PL-SELECTED::#$#5#$#" & Environment.NewLine _
                                            & "PL-RANGE-FILENAME::#$#6#$#" & Environment.NewLine &
                                            "NEG-NET::#$#7#$#" & Environment.NewLine

                        Case CallMode.ProductionandShippedSalesReportByMarket
                            tempProgram = "PSA015P"
                            ' PSA015P with eleven arguments.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "RUNID::#$#0#$#" & Environment.NewLine _
                                            & "BI-REPORT-ID::#$#1#$#" & Environment.NewLine &
                                            "ALL-CUST-SELECTED::#$#2#$#" & Environment.NewLine &
                                            "CUST-RANGE-FILENAME::#$#3#$#" & Environment.NewLine &
                                            "ALL-DATES-SELECTED::#$#4#$#" & Environment.NewLine _
                                            & "START-DATE::#$#5#$#" & Environment.NewLine _
                                            & "END-DATE::#$#6#$#" & Environment.NewLine &
                                            "ALL-STATES-SELECTED::#$#7#$#" & Environment.NewLine &
                                            "STATE-RANGE-FILENAME::#$#8#$#" & Environment.NewLine &
                                            "STATE-TYPE::#$#9#$#" & Environment.NewLine &
                                            "PROGRESS-BILL-FLAG::#$#10#$#" & Environment.NewLine

                        Case CallMode.SalesCommissionBillReleaseReport
                            tempProgram = "PSA013P"
                            ' PSA013P with seven arguments.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "RUNID::#$#0#$#" & Environment.NewLine &
                                            "ALL-DATES-SELECTED::#$#1#$#" & Environment.NewLine _
                                            & "START-DATE::#$#2#$#" & Environment.NewLine _
                                            & "END-DATE::#$#3#$#" & Environment.NewLine &
                                            "ALL-STATES-SELECTED::#$#4#$#" & Environment.NewLine &
                                            "STATE-RANGE-FILENAME::#$#5#$#" & Environment.NewLine &
                                            "VAT-NOT-SALES::#$#6#$#" & Environment.NewLine

                        Case CallMode.SalesReportBookings
                            tempProgram = "XPSA13P"
                            ' XPSA13P takes run id and date range from three arguments.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "RUNID::#$#0#$#" & Environment.NewLine &
                                            "START-DATE::#$#1#$#" & Environment.NewLine &
                                            "END-DATE::#$#2#$#" & Environment.NewLine

                        Case CallMode.ProductionShippedSalesReportVsBudget
                            tempProgram = "PSA085P"
                            ' PSA085P with six arguments.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "RUNID::#$#0#$#" & Environment.NewLine &
                                            "ALL-CUST-SELECTED::#$#1#$#" & Environment.NewLine &
                                            "CUST-RANGE-FILENAME::#$#2#$#" & Environment.NewLine &
                                            "ALL-DATES-SELECTED::#$#3#$#" & Environment.NewLine &
                                            "START-DATE::#$#4#$#" & Environment.NewLine &
                                            "END-DATE::#$#5#$#" & Environment.NewLine

                        Case CallMode.BalanceSalesData
                            tempProgram = "APPINIT"
                            ' APPINIT takes nine flag arguments (0 to 8).
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "PROSP-FLG::#$#0#$#" & Environment.NewLine &
                                            "CUST-FLG::#$#1#$#" & Environment.NewLine &
                                            "SHIPTO-FLG::#$#2#$#" & Environment.NewLine &
                                            "PART-FLG::#$#3#$#" & Environment.NewLine &
                                            "QUOTE-FLG::#$#4#$#" & Environment.NewLine &
                                            "ORDER-FLG::#$#5#$#" & Environment.NewLine &
                                            "SHPMT-FLG::#$#6#$#" & Environment.NewLine &
                                            "IVCHIST-FLG::#$#7#$#" & Environment.NewLine &
                                            "JOB-FLG::#$#8#$#" & Environment.NewLine

                        Case CallMode.AccountsReceivableHistoryPurge
                            tempProgram = "ARHSTPP"
                            ' ARHSTPP with six arguments.
                            JobstreamBody = "CALLING-PGM::SYS050" & Environment.NewLine &
                                           "RUNID::#$#0#$#" & Environment.NewLine &
                                           "START-DATE::#$#1#$#" & Environment.NewLine &
                                           "END-DATE::#$#2#$#" & Environment.NewLine &
                                           "ALL-DATES-SELECTED::#$#3#$#" & Environment.NewLine &
                                           "ALL-CUSTS-SELECTED::#$#4#$#" & Environment.NewLine _
                                           & "CUST-RANGE-FILENAME::#$#5#$#" & Environment.NewLine

                        Case CallMode.UpdateOpportunity
                            tempProgram = "OPTCHG"
                            ' OPTCHG takes id, sequence and value from three arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                            "CALLING-PGM::SYS050" & Environment.NewLine &
                                            "OPHDR-ID::#$#0#$#" & Environment.NewLine &
                                            "OPHDR-SEQ::#$#1#$#" & Environment.NewLine &
                                            "OPHDR-VALUE::#$#2#$#" & Environment.NewLine

                        Case CallMode.CultureCodesUpgrade
                            tempProgram = "1SHOTGI"
                            ' SYNC-FLAG mirrors IsSync: Y when the call waits for the process, N
                            ' when it runs in the background. PGM comes from argument 0.
                            If IsSync Then
                                JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                              "PGM::#$#0#$#" & Environment.NewLine &
                              "SINGLE-PGM::Y" & Environment.NewLine &
                              "SYNC-FLAG::Y"
                            Else
                                JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                               "PGM::#$#0#$#" & Environment.NewLine &
                               "SINGLE-PGM::Y" & Environment.NewLine &
                               "SYNC-FLAG::N"
                            End If

                        Case CallMode.JobQueueMaintenance
                            tempProgram = "1SHOTGI"
                            If IsSync Then
                                ' Same as CultureCodesUpgrade, but the company is also an
                                ' argument, so PGM moves to argument 1.
                                JobstreamBody = "CMPNY::#$#0#$#" & Environment.NewLine &
                              "PGM::#$#1#$#" & Environment.NewLine &
                              "SINGLE-PGM::Y" & Environment.NewLine &
                              "SYNC-FLAG::Y"
                            Else
                                JobstreamBody = "CMPNY::#$#0#$#" & Environment.NewLine &
                               "PGM::#$#1#$#" & Environment.NewLine &
                               "SINGLE-PGM::Y" & Environment.NewLine &
                               "SYNC-FLAG::N"
                            End If


                        Case CallMode.CalculateStandardPricing
                            tempProgram = "AR0020GI"
                            ' AR0020GI takes mode, customer type and customer from three
                            ' arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                          "MODE::#$#0#$#" & Environment.NewLine &
                                          "CUST-TYPE::#$#1#$#" & Environment.NewLine &
                                          "CUST::#$#2#$#" & Environment.NewLine


                        Case CallMode.CalculateStandardPricing140
                            tempProgram = "AR0020GI"
                            ' Same body and program as CalculateStandardPricing.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                          "MODE::#$#0#$#" & Environment.NewLine &
                                          "CUST-TYPE::#$#1#$#" & Environment.NewLine &
                                          "CUST::#$#2#$#" & Environment.NewLine


                        Case CallMode.OrderMRPRelease
                            tempProgram = "ORD195GI"
                            ' ORD195GI takes one customer argument.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                          "CUST::#$#0#$#" & Environment.NewLine


                        Case CallMode.ProcessShipment
                            tempProgram = "ORD880"
                            ' ORD880 jobstream with four arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                             "CALLING-PGM::SYS050" & Environment.NewLine &
                                             "FILE-TYPE::#$#0#$#" & Environment.NewLine &
                                             "PASS-ORDER::#$#1#$#" & Environment.NewLine &
                                             "PASS-LINE::#$#2#$#" & Environment.NewLine &
                                             "LINE-FLG::#$#3#$#" & Environment.NewLine

                        Case CallMode.ProcessShipmentandGenerateWorkOrder
                            tempProgram = "ORD880"
                            ' ORD880 jobstream with the ProcessShipment lines plus GEN-WO-FLG from
                            ' argument 4.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                             "CALLING-PGM::SYS050" & Environment.NewLine &
                                             "FILE-TYPE::#$#0#$#" & Environment.NewLine &
                                             "PASS-ORDER::#$#1#$#" & Environment.NewLine &
                                             "PASS-LINE::#$#2#$#" & Environment.NewLine &
                                             "LINE-FLG::#$#3#$#" & Environment.NewLine &
                                             "GEN-WO-FLG::#$#4#$#" & Environment.NewLine

                        Case CallMode.CopyRouting
                            tempProgram = "RE0010GI"
                            ' RE0010GI takes mode and router from two arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                          "MODE::#$#0#$#" & Environment.NewLine &
                                          "ROUTER::#$#1#$#" & Environment.NewLine

                        Case CallMode.RouterUpdate

                            tempProgram = "1SHOTGI"
                            ' 1SHOTGI with PGM fixed at UPLRTRH and SYNC-FLAG fixed at Y whatever
                            ' IsSync is. This body takes no arguments, like the
                            ' WrkOrdOpenTransaction cases below.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                              "PGM::UPLRTRH" & Environment.NewLine &
                                              "SINGLE-PGM::Y" & Environment.NewLine &
                                              "SYNC-FLAG::Y"

                        Case CallMode.WrkOrdOpenTransactionEdit
                            tempProgram = "1SHOTGI"
                            ' 1SHOTGI running JB0989/S, with no arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                              "PGM::JB0989/S" & Environment.NewLine &
                                              "SINGLE-PGM::Y" & Environment.NewLine &
                                              "SYNC-FLAG::Y"

                        Case CallMode.WrkOrdOpenTransactionEncumberComponentsOnly

                            tempProgram = "1SHOTGI"
                            ' 1SHOTGI running JB0989/S/V, with no arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                              "PGM::JB0989/S/V" & Environment.NewLine &
                                              "SINGLE-PGM::Y" & Environment.NewLine &
                                              "SYNC-FLAG::Y"

                        Case CallMode.WrkOrdOpenTransactionRunLabor
                            tempProgram = "1SHOTGI"
                            ' 1SHOTGI running JB0989/R, with no arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                              "PGM::JB0989/R" & Environment.NewLine &
                                              "SINGLE-PGM::Y" & Environment.NewLine &
                                              "SYNC-FLAG::Y"

                        Case CallMode.WrkOrdOpenTransactionRunMaterials

                            tempProgram = "1SHOTGI"
                            ' 1SHOTGI running JB0989/Q, with no arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                              "PGM::JB0989/Q" & Environment.NewLine &
                                              "SINGLE-PGM::Y" & Environment.NewLine &
                                              "SYNC-FLAG::Y"

                        Case CallMode.OpenStandardTask
                            tempProgram = "TSCH01"
                            ' TSCH01 takes company, terminal and user from the instance, then
                            ' thirteen arguments (0 to 12).
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                                        "TRMNL::" & Terminal & Environment.NewLine &
                                                        "USER-ID::" & User & Environment.NewLine &
                                                        "CALLING-PGM::SYS050" & Environment.NewLine _
                                            & "MODE::#$#0#$#" & Environment.NewLine _
                                            & "TASK-ID::#$#1#$#" & Environment.NewLine _
                                            & "ITEM-TO-RUN::#$#2#$#" & Environment.NewLine _
                                            & "FREQUENCY::#$#3#$#" & Environment.NewLine _
                                            & "TASK-TYPE::#$#4#$#" & Environment.NewLine _
                                            & "TASK-DESCRIPTION::#$#5#$#" & Environment.NewLine _
                                            & "TASK-ACTIVE::#$#6#$#" & Environment.NewLine _
                                            & "START-YEAR::#$#7#$#" & Environment.NewLine _
                                            & "START-MONTH::#$#8#$#" & Environment.NewLine _
                                            & "START-DAY::#$#9#$#" & Environment.NewLine _
                                            & "START-HOUR::#$#10#$#" & Environment.NewLine _
                                            & "START-MINUTE::#$#11#$#" & Environment.NewLine _
                                            & "START-SECOND::#$#12#$#"

                        Case CallMode.PrintSchedule
                            tempProgram = "JB0095N"
                            ' JB0095N with eight arguments.
                            JobstreamBody = "CMPNY::" & CoCode & Environment.NewLine &
                                              "CALLING-PGM::SYS050" & Environment.NewLine _
                                              & "FROM-DATE::#$#0#$#" & Environment.NewLine _
                                              & "TO-DATE::#$#1#$#" & Environment.NewLine _
                                              & "FROM-SCHED::#$#2#$#" & Environment.NewLine _
                                              & "FROM-SUF::#$#3#$#" & Environment.NewLine _
                                              & "TO-SCHED::#$#4#$#" & Environment.NewLine _
                                              & "TO-SUF::#$#5#$#" & Environment.NewLine _
                                              & "ALL-MATL::#$#6#$#" & Environment.NewLine _
                                              & "EXTD-BAR-CD-FLEX-SCHD::#$#7#$#" & Environment.NewLine

                        ' A Mode of 6005 that reaches this point leaves the inner Select with no
                        ' program and no bodies while IsSys100 stays True. The function then
                        ' returns True, and CallSys100 starts SYS100 with an empty PROGRAM001
                        ' line.
                        Case 6005
                            Exit Select
                        Case Else
                            ' Unknown mode; resetting the flag makes the check below return False.
                            IsSys100 = False


                    End Select

                    'Put a new line on the end of a ParamBody if it doesn't exist
                    If ParamBody <> "" Then
                        ' Makes sure the ::OUTPUTFILE:: line starts on its own line. FIXBMATL's
                        ' body ends "...CALLING-PGM::REBLDALL" without a break, so a break is
                        ' added before "::OUTPUTFILE::<return path>". Jobstream-only modes skip
                        ' this, since ParamBody is empty.
                        If Right(ParamBody, 2) <> Environment.NewLine Then
                            ParamBody = ParamBody & Environment.NewLine
                        End If
                        'Adding output file to the end of the param data
                        ParamBody = ParamBody & "::OUTPUTFILE::" & ReturnFilePath & Environment.NewLine
                    End If

                    ' Returning here leaves Program, ParamFile and JobstreamProgParams as
                    ' ClearPopulatedFields set them.
                    If Not IsSys100 Then
                        Return False
                    End If
            End Select


            'SET VARIABLES

            Program = tempProgram
            ' Fields are assigned only after a match in either group. SYS050-style modes leave
            ' Program empty, since only the Case Else branch sets tempProgram.
            ParamFile = ParamBody
            JobstreamProgParams = JobstreamBody

            Return True

        End Function

#End Region

#Region "RunSysAppFiles"

        ''' <summary>
        ''' Builds and runs the SYS100 launch file. It asks the menu side over IPM for a launch file
        ''' at a fresh path, reads it back, and overrides its company, user and terminal lines. It
        ''' then appends PROGRAM001 and the jobstream lines, rewrites the file, and starts SYS100
        ''' with the quoted path. Returns that path for a synchronous run, otherwise "".
        ''' </summary>
        Public Function RunCOBOLProgramSYS100(jobstreamID As Integer) As String
            Try
                Dim launchFile As String
                ' Path pattern <debug dir>\Jobstream_<Terminal><User>_<yyyyMMdd>_<HHmmss>0.launch.
                ' Terminal "007" with user "U1" gives "Jobstream_007U1_..._...0.launch", so two
                ' calls from one terminal and user in the same second share a name.
                launchFile = String.Format("{0}\Jobstream_{1}{2}_{3}_{4}0.launch",
                        File_IO.M_FileIO.GetDebugDir(), Terminal, Trim(User),
                        Format(Now, "yyyyMMdd"), Format(Now, "HHmmss"))

                ' The path travels in the message, and the file is read straight back afterwards.
                ' The code therefore relies on the receiving side having written the file by the
                ' time SendIPMText returns.
                IPM.M_IPM.FIPMH.SendIPMText(MenuIPM, "", 20460, "Callwrappers.exe", launchFile)

                'Get File and Replace Substituion variables
                Dim launchText As String = File_IO.M_FileIO.File2String(launchFile)
                ' Strips all trailing whitespace and line breaks, so the appended PROGRAM001 line
                ' follows the last launch line directly.
                launchText = System.Text.RegularExpressions.Regex.Replace(launchText, "(\s|\r|\n)*\z", "")

                'switch out Params from App.Variables

                launchText = Regex.Replace(launchText, "^\s*COMPANYCODE::.*$",
                                                          "COMPANYCODE::" & CoCode, RegexOptions.IgnoreCase Or RegexOptions.Multiline)

                ' Multiline makes ^ and $ apply per line, and IgnoreCase matches any casing. Each
                ' matching line, leading spaces included, is replaced whole, so "  user::OLD"
                ' becomes "USER::U1". As in the COMPANYCODE step above, the instance values win
                ' over what the launch file held. Because ".*" also takes a carriage return, a
                ' replaced line ends in a bare line feed.
                launchText = Regex.Replace(launchText, "^\s*USER::.*$",
                                                          "USER::" & User, RegexOptions.IgnoreCase Or RegexOptions.Multiline)

                ' The terminal line is replaced the same way; the launch file name was already
                ' formed from this Terminal.
                launchText = Regex.Replace(launchText, "^\s*TERMINAL::.*$",
                                                          "TERMINAL::" & Terminal, RegexOptions.IgnoreCase Or RegexOptions.Multiline)

                ' AppendLine adds a break after each part. The file ends with the jobstream lines
                ' and one break, or with an empty line when the mode has no jobstream body.
                Dim sb As New StringBuilder()
                sb.AppendLine(launchText)
                sb.AppendLine("PROGRAM001::" & Program)
                sb.AppendLine(JobstreamProgParams)

                ' Logged at level 300 rather than the default 200. The logged text is the launch
                ' text before PROGRAM001 and the jobstream lines are added.
                DLCallwrapper(String.Format("Launch File : {1}{0}{2}", vbNewLine, launchFile, launchText), 300)

                ' Overwrites the launch file in place with the completed text, before launching
                ' with the same path.
                File_IO.M_FileIO.String2File(launchFile, sb.ToString)

                Dim DebugVal As Integer
                ' The debug value is taken from the launch text's DEBUG entry, not from the Debug
                ' property. SYS100 runs therefore follow the launch file's setting, while SYS050
                ' runs follow uApp.Debug.
                DebugVal = M_AppData.GetPENumeric(launchText, "DEBUG")
                ' The path is wrapped in quotes so spaces in the debug directory do not split it
                ' into several arguments.
                LaunchSYSApp(DebugVal, String.Format("""{0}""", launchFile))


                ' Only synchronous runs return the path. CallSys100 then uses it as the result
                ' file when there is no parameter file.
                If IsSync Then
                    Return launchFile
                End If
            Catch ex As Exception
                ' If control comes back from the logging helper, the method returns "" just as an
                ' asynchronous run does.
                RaiseExceptionCallwrapper(ex)
            End Try

            Return ""

        End Function

        Public Sub RunCOBOLProgramSYS050()
            ' SYS050 path: the input file is passed as "FILE:<path>", with debug value 1 when
            ' Debug is True and 0 otherwise.
            LaunchSYSApp(CInt(If(Debug, 1, 0)), String.Format("FILE:{0}", InputFilePath))
        End Sub

        ''' <summary>
        ''' Composes the wruncbl command line and starts it. debugValue 1, 2 and 3 select "-DLEX",
        ''' "-LEX" and "-D", each followed by a trace file path. 0, -1 or any other value adds no
        ''' debug switch. Both entry programs share this method; IsSys100 chooses the entry
        ''' argument.
        ''' </summary>
        Private Sub LaunchSYSApp(debugValue As Integer, parameters As String)
            If Program IsNot Nothing Then
                Replace(Program, "/", "-")
            End If

            Dim exe As String = ""
            Dim DebugString As String = ""

            Select Case debugValue
                Case "1"
                    DebugString = "-DLEX"
                Case "2"
                    DebugString = "-LEX"
                Case "3"
                    DebugString = "-D"
            End Select
            ' When tracing, any previous sys050.trc in the debug directory is deleted first and
            ' its path is added after the flag. SYS100 runs use the same trace file name.
            If Not String.IsNullOrWhiteSpace(DebugString) Then
                File_IO.M_FileIO.DeleteFile(File_IO.M_FileIO.GetDebugDir & "\sys050.trc")
                DebugString = DebugString & String.Format(" {0}\sys050.trc", File_IO.M_FileIO.GetDebugDir)
            End If

            ' Example: no debug, ETCDir "D:\etc", Terminal "007", a SYS050 run and
            ' "FILE:D:\dbg\a.in" give "-C D:\etc\cblconfi.007 SYS050  FILE:D:\dbg\a.in". Trim
            ' removes the leading space left by an empty DebugString.
            exe = String.Format("{0} -C {1}\cblconfi.{2} {3}  {4}", DebugString, ETCDir, Terminal, If(IsSys100, "SYS100", "SYS050"), parameters).Trim
            ' IsSync chooses between blocking until wruncbl exits and starting it on a pool
            ' thread. In the second case this method, and so CallSys100, carries on while the
            ' program may still be starting.
            If IsSync Then
                LaunchApp(GlobalPath & "\wrun\wruncbl.exe", exe)
            Else
                LaunchAppAsync(GlobalPath & "\wrun\wruncbl.exe", exe)
            End If

        End Sub


        ''' <summary>
        ''' Starts the given program with its arguments in a normal window. When isSync is True it
        ''' blocks until the process exits. Close then releases the Process object without stopping
        ''' the program, so an asynchronous launch keeps running.
        ''' </summary>
        Private Sub LaunchApp(program As String, arguments As String, Optional isSync As Boolean = True)

            DLCallwrapper(String.Format("Launching App: app={0} args={1}", M_VBHelper.IfDBNull(program, ""), M_VBHelper.IfDBNull(arguments)))

            Dim proc As New System.Diagnostics.Process
            proc.StartInfo.FileName = program
            proc.StartInfo.Arguments = arguments
            proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            ' Start runs before the wait choice, so a launch failure surfaces from here whichever
            ' mode was requested.
            proc.Start()
            If isSync Then
                proc.WaitForExit()
            End If
            proc.Close()
        End Sub

        ''' <summary>
        ''' Debug-log helper: prefixes the text with "CALLWRAPPER" and the Tag, and passes the
        ''' caller's member name, file and position. The caller-info attributes fill those in at
        ''' each call site. debugLevel defaults to 200 and is cast to DebugLevelType.
        ''' </summary>
        Private Sub DLCallwrapper(description As String, Optional debugLevel As Integer = 200,
                                  <System.Runtime.CompilerServices.CallerMemberName()>
                             Optional ByVal memberName As String = "",
                             <System.Runtime.CompilerServices.CallerFilePath()>
                             Optional ByVal sourcefilePath As String = "",
                             <System.Runtime.CompilerServices.CallerLineNumber()>
                              Optional ByVal sourceLineNumber As Integer = -1)
            Logging.M_LoggingHelper.DL(String.Format("CALLWRAPPER{0}: {1}", Tag, description), CType(debugLevel, GssLibrary.ProjectTools.Logging.DebugLevelType), "", memberName, sourcefilePath, sourceLineNumber)
        End Sub

        ''' <summary>
        ''' Exception-log counterpart with a fixed level of -100 and the same
        ''' "CALLWRAPPER&lt;Tag&gt;: " prefix.
        ''' </summary>
        Private Sub DLExceptionCallwrapper(ex As Exception, Optional description As String = "",
                                               <System.Runtime.CompilerServices.CallerMemberName()>
                             Optional ByVal memberName As String = "",
                             <System.Runtime.CompilerServices.CallerFilePath()>
                             Optional ByVal sourcefilePath As String = "",
                             <System.Runtime.CompilerServices.CallerLineNumber()>
                              Optional ByVal sourceLineNumber As Integer = -1)
            Logging.M_LoggingHelper.DLException(ex, String.Format("CALLWRAPPER{0}: {1}", Tag, description), CType(-100, GssLibrary.ProjectTools.Logging.DebugLevelType), memberName, sourcefilePath, sourceLineNumber)
        End Sub

        ''' <summary>
        ''' Hands the exception to the logging helper's RaiseException with level -100 and the Tag
        ''' prefix. CallSys100 and RunCOBOLProgramSYS100 both end their Catch blocks here, and what
        ''' follows depends on that helper.
        ''' </summary>
        Private Sub RaiseExceptionCallwrapper(ex As Exception, Optional description As String = "",
                                               <System.Runtime.CompilerServices.CallerMemberName()>
                             Optional ByVal memberName As String = "",
                             <System.Runtime.CompilerServices.CallerFilePath()>
                             Optional ByVal sourcefilePath As String = "",
                             <System.Runtime.CompilerServices.CallerLineNumber()>
                              Optional ByVal sourceLineNumber As Integer = -1)
            Logging.M_LoggingHelper.RaiseException(ex, String.Format("CALLWRAPPER{0}: {1}", Tag, description), CType(-100, GssLibrary.ProjectTools.Logging.DebugLevelType), Nothing, memberName, sourcefilePath, sourceLineNumber)
        End Sub


        ''' <summary>
        ''' Async Sub, so the caller gets control back at the Await and cannot wait for the launch.
        ''' LaunchApp runs on a thread-pool thread with isSync False, so it starts the process and
        ''' returns without waiting for it to finish.
        ''' </summary>
        Private Async Sub LaunchAppAsync(program As String, commandLine As String)
            Await Task.Run(Sub() LaunchApp(program, commandLine, False))
        End Sub

#End Region

    End Class

End Namespace
