' Starts a Windows Forms program that, outside the IDE, first copies itself to a debug Bin folder,
' launches that copy and exits once the copy reports in. Main hooks the assembly resolver and the
' unhandled-exception handler, then calls Initialize. Initialize sets up logging, IPM messages,
' translations, theme and menu attachment, and returns -1 when a copy was launched. The handshake
' uses shared state: RestartApplication polls ChildProcessInitialized, which only
' IpmReceivedHandler sets. The copy is started with an LMODE argument, so IsRunningFromTemp stops
' it from restarting again.
Imports System.IO
Imports System.Reflection
Imports GssLibrary.ProjectTools
Imports GssLibrary.ProjectTools.Logging
Imports GssLibrary.Controls.Forms.SplashAndWait
''' <summary>
''' Class used for running the program
''' </summary>
Public Class M_Main

#Region "Properties"
    ''' <summary>
    ''' Set by IpmReceivedHandler and polled by RestartApplication, which waits on it before closing
    ''' the wait dialog.
    ''' </summary>
    Friend Shared Property ChildProcessInitialized As Boolean
#End Region

#Region "Methods"

    ''' <summary>
    ''' Extra files copied next to the executable before restarting. Each name is tried as given,
    ''' then relative to the program folder.
    ''' </summary>
    Private Shared lRequiredFiles As List(Of String) = (New String() {"AutoWOGenerationData.dll"}).ToList

    ''' <summary>
    ''' Windows Forms requires a single-threaded apartment on the UI thread.
    ''' </summary>
    <STAThread()>
    Public Shared Sub Main()

        ' Both handlers are attached before Initialize, so assemblies loaded during start-up can
        ' be resolved from the folders below.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionEventRaised
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveEventHandler

        ' Only -1 ends the process here. Any other value from Defs.ExitCode lets the form run.
        If Initialize() = -1 Then
            End
        End If

        RunApplication()

    End Sub

    Public Shared Sub RunApplication()
        DevExpress.UserSkins.BonusSkins.Register()
        DevExpress.Skins.SkinManager.Default.RegisterAssembly(GetType(DevExpress.UserSkins.GssVectorSkinLight).Assembly)
        Try
            ' Any exception from parts initialization or from the form's message loop is caught
            ' and only logged, and then Main returns.
            GssDataHelpers.PartsHelper.Initialize(DataModel.ItemWrappers.LoadLock)
            Application.Run(My.Forms.Form1)
        Catch ex As Exception
            Logging.M_LoggingHelper.DL(ex.Message, DebugLevelType.Exception)
        End Try
    End Sub

    ''' <summary>
    ''' Used to avoid any threading issues on load.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="args"></param>
    ''' <returns></returns>
    Public Shared Function ResolveEventHandler(ByVal sender As Object, ByVal args As ResolveEventArgs) As System.Reflection.Assembly

        ' Static, so the cache of resolved assemblies, keyed by the full requested name, lives
        ' across all calls. The lock serializes concurrent resolve requests, so the ContainsKey
        ' check and the Add cannot race.
        Static lLoadedAssemblyTable As New Dictionary(Of String, System.Reflection.Assembly)

        SyncLock lLoadedAssemblyTable
            ' A request for the entry assembly itself is not resolved here.
            If args.Name = Assembly.GetEntryAssembly.FullName Then Return Nothing

            If lLoadedAssemblyTable.ContainsKey(args.Name) Then
                Return (lLoadedAssemblyTable(args.Name))
            End If

            '-- Strip off .dll filename extension
            Dim DllName As String = (GssLibrary.ProjectTools.VBHelper.Split(args.Name, ","))(0).Trim

            'Skip resources
            If DllName.ToLower.EndsWith(".resources") Then
                Return Nothing
            End If

            Select Case DllName.ToUpper
                Case "ANTLR3.RUNTIME", "REMOTION.LINQ", "IESI.COLLECTIONS",
                     "REMOTION.LINQ.EAGERFETCHING", "NHIBERNATE", "NLOG",
                     "GSSNLOG", "GSSNH", "GSSBT", "GSSEO", "GSSEO.BROWSER"
                    ' These names are looked for only in PelvitiaDir. LoadFile throws if the file is
                    ' not there.
                    lLoadedAssemblyTable.Add(args.Name, System.Reflection.Assembly.LoadFile(IO.Path.Combine(AppData.uApp.PelvitiaDir, String.Format("{0}.dll", DllName))))
                    Return lLoadedAssemblyTable(args.Name)
                Case "GSSEO.CALLWRAPPERS"
                    lLoadedAssemblyTable.Add(args.Name, System.Reflection.Assembly.LoadFile(IO.Path.Combine(AppData.uApp.PluginsDir, "GSSEO.Callwrappers.dll")))
                    Return lLoadedAssemblyTable(args.Name)
                Case "PERVASIVE.DATA.SQLCLIENT"
                    If Not AssemblyIsInGac(args.Name) Then
                        Dim vmatch As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(args.Name, "Version=(?<version_str>.*),\sCulture", Text.RegularExpressions.RegexOptions.IgnoreCase)
                        Dim vVersionInfo As Version = Nothing
                        If ([Version].TryParse(vmatch.Groups("version_str").Value, vVersionInfo)) Then
                            If vVersionInfo.Major = 4 Then
                                Dim vAssembly As Assembly = Nothing
                                Select Case vVersionInfo.Minor
                                    Case 2
                                        vAssembly = [Assembly].Load("Pervasive.Data.SqlClient, Version=4.0.0.0, Culture=neutral, PublicKeyToken=c84cd5c63851e072, processorArchitecture=MSIL")
                                    Case 3
                                        vAssembly = [Assembly].Load("Pervasive.Data.SqlClient, Version=4.2.0.0, Culture=neutral, PublicKeyToken=c84cd5c63851e072, processorArchitecture=MSIL")
                                End Select

                                If Not vAssembly Is Nothing Then
                                    Return vAssembly
                                End If
                            End If
                        End If
                    End If
                ' For example, "Foo" is tried as <program folder>\Foo.dll, then in PelvitiaDir,
                ' PluginsDir and GlobalDir\BIN\Client. If no file exists in any of them, the loop
                ' ends and Nothing is returned.
                Case Else
                    ' Search order is the program folder, PelvitiaDir, PluginsDir, then
                    ' GlobalDir\BIN\Client. The first file that exists wins.
                    Dim tFilePath As String = File_IO.GetFilePath(GssLibrary.ProjectTools.VBHelper.GetProgramInfo.Location)

                    Dim tTestPaths As New List(Of String)

                    tTestPaths.Add(IO.Path.Combine(tFilePath, String.Format("{0}.dll", DllName)))
                    tTestPaths.Add(IO.Path.Combine(AppData.uApp.PelvitiaDir, String.Format("{0}.dll", DllName)))
                    tTestPaths.Add(IO.Path.Combine(AppData.uApp.PluginsDir, String.Format("{0}.dll", DllName)))
                    tTestPaths.Add(IO.Path.Combine(AppData.uApp.GlobalDir, "BIN", "Client", String.Format("{0}.dll", DllName)))

                    For Each tTestPath As String In tTestPaths
                        If File_IO.FileExists(tTestPath) Then
                            ' Path.Combine with a single argument returns that path unchanged.
                            Dim tFile As String = IO.Path.Combine(tTestPath)
                            lLoadedAssemblyTable.Add(args.Name, System.Reflection.Assembly.LoadFile(tFile))
                            Return lLoadedAssemblyTable(args.Name)
                        End If
                    Next
            End Select
        End SyncLock
        '-- Didnot find it in any path
        Return Nothing
    End Function

    ''' <summary>
    ''' The load is reflection-only and is used just to read GlobalAssemblyCache. A load failure,
    ''' such as the assembly not being found, counts as not in the GAC.
    ''' </summary>
    Private Shared Function AssemblyIsInGac(name As String) As Boolean
        Try
            Return Assembly.ReflectionOnlyLoad(name).GlobalAssemblyCache
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Called before form initialization to handle required program initialization methods
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function Initialize() As Integer
        DevExpress.UserSkins.BonusSkins.Register()
        DevExpress.Skins.SkinManager.Default.RegisterAssembly(GetType(DevExpress.UserSkins.GssVectorSkinLight).Assembly)

        ' The IDE gets fixed database environment variables before AppDataBase is created, so the
        ' values are available when it is constructed.
        If GssLibrary.ProjectTools.VBHelper.InIDE Then
            Environment.SetEnvironmentVariable("CDBSERVER", "dbserver.example")
            Environment.SetEnvironmentVariable("COMMONDB", "COMMON158")
        End If

        Dim uApp As New AppData.AppDataBase(True, True)

        'Setup Logs
        SetupLogging(uApp)

        Logging.DL("M_Main.Initialize- Initializing ProjectTools in GssLibrary", DebugLevelType.Info)
        GssLibrary.ProjectTools.M_Main.Initialize(Logging.objLog, uApp, , , TriState.UseDefault)

        Logging.DL("M_Main.Initialize- Initializing IPMs", DebugLevelType.Info)
        'Setup IPMs
        AddHandler IPM.FIPMH.IpmReceived, AddressOf IpmReceivedHandler

        ' Setup Translations
        InitializeTranslations()

        'Move the program to temp and restart it
        If Not GssLibrary.ProjectTools.VBHelper.InIDE AndAlso MoveToTempAndRestart(RequiredFiles:=lRequiredFiles) Then
            M_WaitDialogManager.SplashScreenManager.CloseWaitDialog()
            Return -1
        End If

        ' Visual styles are enabled only in the process that goes on to show the form.
        Application.EnableVisualStyles()
        Application.DoEvents()

        'Setup theme information
        SetThemeInformation()

        ' The optional parameters are left at their defaults, so the theme-change message 20340 is
        ' not sent from this call.
        AttachToGSSMenu(IPM.FIPMH)

        'Auto-set Environment info for debugging in Studio
        If GssLibrary.ProjectTools.VBHelper.InIDE Then
            Environment.SetEnvironmentVariable("GS_CMPNY", uApp.DefaultCoCode)
            Environment.SetEnvironmentVariable("GSDEBUG", "1")
        End If

        ' The handler is attached globally, so it applies to every DXErrorProvider in the process.
        AddHandler DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider.GetErrorIcon, AddressOf GetErrorIconHandler

        Return Defs.ExitCode
    End Function

    ''' <summary>
    ''' Change icons for errors as per Dev specs
    ''' </summary>
    <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>
    Private Shared Sub GetErrorIconHandler(e As DevExpress.XtraEditors.DXErrorProvider.GetErrorIconEventArgs)
        'When the ErrorProvider needs to display an Error Indicator
        With e
            ' Default and Warning share the warning icon, and all nine User types share the accent
            ' dot. Any other error type leaves ErrorSvgIcon unchanged.
            Select Case .ErrorType
                Case DevExpress.XtraEditors.DXErrorProvider.ErrorType.Default
                    .ErrorSvgIcon = GssLibrary.Icons.GssIcon.GetSvgImage("icon_warning_color")
                Case DevExpress.XtraEditors.DXErrorProvider.ErrorType.Information
                    .ErrorSvgIcon = GssLibrary.Icons.GssIcon.GetSvgImage("icon_info_color")
                Case DevExpress.XtraEditors.DXErrorProvider.ErrorType.Warning
                    .ErrorSvgIcon = GssLibrary.Icons.GssIcon.GetSvgImage("icon_warning_color")
                Case DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                    .ErrorSvgIcon = GssLibrary.Icons.GssIcon.GetSvgImage("icon_error_color")
                Case DevExpress.XtraEditors.DXErrorProvider.ErrorType.User1,
                     DevExpress.XtraEditors.DXErrorProvider.ErrorType.User2,
                     DevExpress.XtraEditors.DXErrorProvider.ErrorType.User3,
                     DevExpress.XtraEditors.DXErrorProvider.ErrorType.User4,
                     DevExpress.XtraEditors.DXErrorProvider.ErrorType.User5,
                     DevExpress.XtraEditors.DXErrorProvider.ErrorType.User6,
                     DevExpress.XtraEditors.DXErrorProvider.ErrorType.User7,
                     DevExpress.XtraEditors.DXErrorProvider.ErrorType.User8,
                     DevExpress.XtraEditors.DXErrorProvider.ErrorType.User9
                    .ErrorSvgIcon = GssLibrary.Icons.GssIcon.GetSvgImage("icon_dot_accent_color")
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Used to handle IPM messaging
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Shared Sub IpmReceivedHandler(ByVal sender As Object, ByVal e As IPM.IpmReceivedEventArgs)

        ' Only IPM 5000 is handled, and only when it names this application. Any other message is
        ' ignored.
        Select Case e.IpmInformation.IPM
            Case 5000 'GSS_WINDOWS_APP_NOTIFY
                If e.IpmInformation.ApplicationName = "Automated Work Order Generation" Then
                    ChildProcessInitialized = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Set the application's Theme Mode based on previous config settings
    ''' </summary>
    ''' <remarks>
    ''' 0 - Default
    ''' 1 - Light
    ''' 2 - Dark
    ''' </remarks>
    Private Shared Sub SetThemeInformation()
        ' Any stored value other than 1 or 2, including 0, falls back to ThemeIsDarkOrig.
        Select Case My.Settings.ThemeMode
            Case 1
                AppData.uApp.ThemeIsDark = False
            Case 2
                AppData.uApp.ThemeIsDark = True
            Case Else
                AppData.uApp.ThemeIsDark = AppData.uApp.ThemeIsDarkOrig
        End Select
    End Sub

    Public Shared Sub UnhandledExceptionEventRaised(sender As Object, e As System.UnhandledExceptionEventArgs)
        ' Only terminating exceptions are reported. The message box is shown before the exception
        ' is logged.
        If e.IsTerminating Then
            Dim exception = e.ExceptionObject
            MsgBox("Error: " + exception.ToString())
            Logging.M_LoggingHelper.DLException(e.ExceptionObject)
        End If
    End Sub

    Public Shared Sub SetupLogging(uApp As AppData.IAppData)
        Dim tLogName As String = $"{GssLibrary.ProjectTools.VBHelper.GetProgramInfo.Name}[Now]"

        ' A null uApp passes Nothing for the debug setting, through the null-conditional operator.
        Dim tBaseDebugLevel As Integer = Logging.M_LoggingHelper.GetDebugLevelFromAppData(uApp?.Debug)

        Dim tDebugLevelFilepath As String = Logging.M_LoggingHelper.GetDebugLevelFilepath()
        ' The effective level is computed from the AppData level together with the level file
        ' found at tDebugLevelFilepath.
        Dim tDebugLevel As Integer = Logging.M_LoggingHelper.GetDebugLevel(tBaseDebugLevel, tDebugLevelFilepath)
        Logging.M_LoggingHelper.SetupLog(Logging.objLog, tLogName, True, tDebugLevel, appData:=uApp)
    End Sub

    ''' <summary>
    ''' Move files to temp and restart the application
    ''' </summary>
    ''' <param name="RequiredFiles">List of files to copy from GlobalDir\Debug\Bin to %TEMP%</param>
    ''' <returns>True if program is successfully restarted</returns>
    Protected Shared Function MoveToTempAndRestart(Optional ByVal RequiredFiles As List(Of String) = Nothing) As Boolean

        Try
            ' A process started with LMODE, or any run in the IDE, returns False, so Initialize
            ' goes on in place.
            If IsRunningFromTemp() Then
                Logging.DL("M_Main.MoveToTempAndRestart- Application running from temp.", DebugLevelType.Exception)
                Return False
            End If

            ' The wait dialog stays open until RestartApplication or Initialize closes it.
            M_WaitDialogManager.SplashScreenManager.InvokeWaitDialog("Copying files to temp...", $"Automated Work Order Generation")

            Logging.DL("M_Main.MoveToTempAndRestart- Restarting from temp.", DebugLevelType.Exception)

            'Check for a previous instance of the application
            For vI As Integer = 0 To 9
                If Not AppPrevInstance() Then
                    Exit For
                End If
                Threading.Thread.Sleep(100)
            Next

            Dim tLocation As String = GssLibrary.ProjectTools.VBHelper.GetProgramInfo.Location
            Dim tAppDir As String = File_IO.FDir(File_IO.GetFilePath(tLocation)) & "\"
            Dim tFileName As String = File_IO.GetFileName(tLocation)
            ' Every file lands in GetDebugDir\Bin, and the restart runs tNewPath, the copied
            ' executable.
            Dim tTempPath As String = $"{File_IO.GetDebugDir}\Bin"
            Dim tNewPath As String = IO.Path.Combine(tTempPath, tFileName)

            Logging.DL("M_Main.MoveToTempAndRestart- Copying files ...", DebugLevelType.Exception)
            Dim tFilesToCopy As New List(Of String)
            tFilesToCopy.Add(tLocation)
            tFilesToCopy.Add(tLocation & ".manifest")
            tFilesToCopy.Add(tLocation & ".config")
            If Not RequiredFiles Is Nothing Then
                For Each tFile In RequiredFiles
                    If File_IO.FileExists(tFile) Then
                        tFilesToCopy.Add(tFile)
                    ElseIf File_IO.FileExists(IO.Path.Combine(tAppDir, tFile)) Then
                        tFilesToCopy.Add(IO.Path.Combine(tAppDir, tFile))
                    End If
                Next
            End If
            For Each tFileToCopy In tFilesToCopy
                Dim tNewFilePath As String = tTempPath + "\" + File_IO.GetFileName(tFileToCopy)
                ' Missing files, such as an absent .manifest or .config, are skipped. A file that
                ' exists but cannot be copied throws, and the catch below logs it and returns
                ' False.
                If File_IO.FileExists(tFileToCopy) Then
                    If Not File_IO.CopyFileIfNewer(tFileToCopy, tNewFilePath) Then
                        Throw New FileNotFoundException("Unable to restart application locally.", tNewFilePath)
                    End If
                End If
            Next

            ' Returns True even if the copy exited early, because RestartApplication only shows a
            ' message in that case.
            RestartApplication(runPath:=tNewPath)
            Return True

        Catch ex As Exception
            Logging.RaiseException(ex, $"Error during menu restart", DebugLevelType.unHandledEx)
            If GssLibrary.ProjectTools.VBHelper.InIDE Then Stop
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Determine if we're running from the temp folder
    ''' </summary>
    ''' <returns></returns>
    Protected Shared Function IsRunningFromTemp() As Boolean

        Dim tCommand As String = Microsoft.VisualBasic.Command()
        ' For example, "LMODE:1 /x" matches. RestartApplication prepends exactly this argument, so
        ' the launched copy sees it and does not restart again.
        Dim myRegex As New Text.RegularExpressions.Regex("\bLMODE\:\d+\b")
        If GssLibrary.ProjectTools.VBHelper.InIDE OrElse myRegex.IsMatch(tCommand) Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Shared Function RestartApplication(Optional ByVal runPath As String = Nothing) As Integer

        ' In VB an empty string also equals Nothing, so an empty runPath falls back to GetAppFQN
        ' too.
        If runPath = Nothing Then
            runPath = File_IO.GetAppFQN
        End If
        Dim tCommand As String = Microsoft.VisualBasic.Command()
        tCommand = "LMODE:1 " & tCommand
        Logging.DL($"M_Main.MoveToTempAndRestart- Restarting from Temp: {runPath} {tCommand}", DebugLevelType.Exception)

        ' Set before Start, so the child process inherits both the original path and the IPM
        ' handle through its environment.
        Environment.SetEnvironmentVariable("INITIALPATH", GssLibrary.ProjectTools.VBHelper.GetProgramInfo.Location) 'Set this environment variable to the ORIGINAL pathname

        Environment.SetEnvironmentVariable("IPMNOTIFY", IPM.FIPMH.GetHandle.ToString) 'Set this environment variable to the ORIGINAL IPM handle

        Dim tPsi As New System.Diagnostics.ProcessStartInfo(runPath, tCommand)
        ' The process is started directly rather than through the shell, using the inherited
        ' environment variables above.
        tPsi.UseShellExecute = False

        Dim tP As New System.Diagnostics.Process
        tP.StartInfo = tPsi
        tP.Start()
        ' Waits until the new process's message loop is idle before polling for its notification.
        tP.WaitForInputIdle()

        'Wait for the process to send the READY IPM to inform us it's loading forms.

        ' Update the text on the splash screen...
        M_WaitDialogManager.SplashScreenManager.ChangeWaitStatus("Automated Work Order Generation", $"Loading...")

        ' DoEvents keeps this process's messages flowing, so an incoming IPM can reach
        ' IpmReceivedHandler and end the loop. There is no timeout; the loop also ends when the
        ' child exits.
        While Not ChildProcessInitialized
            Threading.Thread.Sleep(10)
            Application.DoEvents()
            If tP.HasExited Then
                MsgBox("Copied Process has Exited Unexpectedly", MsgBoxStyle.OkOnly, "Application Error")
                Return tP.Id
            End If
        End While

        M_WaitDialogManager.SplashScreenManager.CloseWaitDialog()

        Return tP.Id

    End Function

    Private Shared Function AppPrevInstance() As Boolean
        Try
            Dim processes() As System.Diagnostics.Process
            processes = System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)
            ' The result includes the current process. For example, one match gives UBound 0,
            ' which is False, while two matches give UBound 1, which is True. An exception also
            ' returns False.
            If UBound(processes) > 0 Then
                Return True
            End If
            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Check for an existing process with the same ID
    ''' </summary>
    ''' <param name="fIPM">The pelvitia.gss.ipmhandler handle</param>
    ''' <param name="AssemblyName">.dll/.exe name of the program</param>
    ''' <param name="ProgramTitle">Friendly name of the program</param>
    ''' <param name="GetThemeChangeIPMs">Whether new-style application should look for a theme change IPM (20340)</param>
    ''' <remarks></remarks>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Protected Shared Sub AttachToGSSMenu(fIPM As GssLibrary.ProjectTools.IPM.F_IPM,
                                         Optional ByVal AssemblyName As String = "",
                                         Optional ByVal ProgramTitle As String = "",
                                         Optional ByVal GetThemeChangeIPMs As Boolean = False)

        ' Without a menu window handle, nothing is registered.
        If GssLibrary.ProjectTools.IPM.F_IPM.GetMenuIPMhWnd = "" Then Exit Sub '-- No Menu

        If AssemblyName = "" Then AssemblyName = File_IO.GetFileName(GssLibrary.ProjectTools.VBHelper.GetProgramInfo.Location)
        If ProgramTitle = "" Then ProgramTitle = AssemblyName

        'Clear the appdata PID variable for the next IPM.  It will change upon child process creation.
        Dim tPid As Integer = Process.GetCurrentProcess.Id
        AppData.uApp.PID = tPid
        ' The payload sends the PID, assembly name, title, an empty field, and the first and
        ' second parts of the GSSSELID variable split on ":".
        fIPM.SendIPMText(-1, -1, 20300, AssemblyName, {
                         AppData.uApp.PID,
                         AssemblyName,
                         ProgramTitle,
                         "",
                         GssLibrary.ProjectTools.VBHelper.Split(Environ("GSSSELID"), ":")(0),
                         GssLibrary.ProjectTools.VBHelper.Split(Environ("GSSSELID"), ":")(1)},
                         5000)

        If GetThemeChangeIPMs Then
            fIPM.SendIPMText(-1, -1, 20340, AssemblyName, {
                             AppData.uApp.PID,
                             CInt(fIPM.GetHandle)},
                             5000)
        End If
    End Sub

    ''' <summary>
    ''' Async Sub: Initialize goes on at the first Await without waiting. Any failure, including a
    ''' CInt conversion below, is logged, and translations stay uninitialized.
    ''' </summary>
    Private Shared Async Sub InitializeTranslations()
        Try
            Logging.DL("Form1.InitializeTranslations- Initializing Translations", DebugLevelType.Translate)
            ' Each of the four AppData values goes through CInt, so a non-numeric value throws and
            ' ends in the catch below.
            Await GssLibrary.Translation.GssTranslationProvider.Initialize(CInt(AppData.uApp.MenuIPM), CInt(AppData.uApp.Terminal), CInt(AppData.uApp.LC1), CInt(AppData.uApp.LC2))
            Logging.DL("Form1.InitializeTranslations- Initializing Translations Complete.", DebugLevelType.Translate)
        Catch ex As Exception
            Logging.DL($"Form1.InitializeTranslations- Initializing Translations Failed: {ex}", DebugLevelType.Exception)
        End Try
    End Sub

#End Region


End Class
