' Stand-in for GssLibrary.ProjectTools.M_Main (the maker's library start-up): keeps the program's log and app data.
Namespace GssLibrary.ProjectTools

    Public NotInheritable Class M_Main
        Private Sub New()
        End Sub

        Public Shared Property Log As Logging.IGssLogging

        Private Shared _programName As String
        ''' <summary>The program's name, the key of its rows in the common tables: the name given to Initialize, else the
        ''' name of the log's LogAssembly (the program's assembly, also under a test host), else the entry assembly.</summary>
        Public Shared Property ProgramName As String
            Get
                If String.IsNullOrEmpty(_programName) Then
                    Try
                        Dim a = TryCast(CallByName(Log, "LogAssembly", CallType.Get), Reflection.Assembly)
                        If a IsNot Nothing Then Return a.GetName.Name
                    Catch
                    End Try
                    Dim e = Reflection.Assembly.GetEntryAssembly
                    Return If(e Is Nothing, "GssLibrary", e.GetName.Name)
                End If
                Return _programName
            End Get
            Set(value As String)
                _programName = value
            End Set
        End Property
        Public Shared Property AppData As AppData.IAppData

        Public Shared ReadOnly Property IsAppDataInitialized As Boolean
            Get
                Return AppData IsNot Nothing
            End Get
        End Property

        Public Shared ReadOnly Property IsInitialized As Boolean
            Get
                Return Log IsNot Nothing
            End Get
        End Property

        ''' <summary>Hands the program's log and application data to the library; starts the IPM listener.</summary>
        Public Shared Sub Initialize(log As Logging.IGssLogging, appData As AppData.IAppData,
                                     Optional programName As String = Nothing, Optional programTitle As String = Nothing,
                                     Optional useVisualStyles As TriState = TriState.UseDefault)
            M_Main.Log = log
            If Not String.IsNullOrEmpty(programName) Then M_Main.ProgramName = programName
            Logging.M_GssLog.LibraryLog = log
            If appData IsNot Nothing Then
                M_Main.AppData = appData
                If TypeOf appData Is AppData.AppDataBase Then ProjectTools.AppData.M_AppData.uApp = DirectCast(appData, AppData.AppDataBase)
            End If
            Dim ipm = ProjectTools.IPM.M_IPM.FIPMH
            Logging.M_GssLog.LibDL($"GssLibrary initialized; IPM handle {ipm.GetHandle}", Logging.DebugLevelType.Info)
        End Sub
    End Class

End Namespace
