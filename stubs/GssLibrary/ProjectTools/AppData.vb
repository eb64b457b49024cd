' Stand-in for GssLibrary.ProjectTools.AppData (the maker's application data): values come from the environment
' variables named in DESIGN.md ("Settings the code names"); folders are created when missing.
Imports System.IO

Namespace GssLibrary.ProjectTools.AppData

    Public Interface IAppData
        Event ApplicationDataLoaded As EventHandler
        Property Debug As Boolean
        Property DefaultCoCode As String
        Property User As String
        Property UserID As Integer
        Property Terminal As String
        Property FileDir As String
        Property GlobalDir As String
        Property TempDir As String
        Property ETCDir As String
        Property PluginsDir As String
        Property PelvitiaDir As String
        Property MenuIPM As String
        Property LC1 As String
        Property LC2 As String
        Property PID As Integer
    End Interface

    Public Enum AccentColors
        Blue = 0
        Green = 1
        Orange = 2
        Purple = 3
        Red = 4
        Teal = 5
    End Enum

    ''' <summary>Application data read from the environment.</summary>
    Public Class AppDataBase
        Implements IAppData

        Public Event ApplicationDataLoaded As EventHandler Implements IAppData.ApplicationDataLoaded

        Public Sub New()
            Me.New(True, True)
        End Sub

        ''' <param name="loadNow">read the environment now</param>
        ''' <param name="setAsDefault">make this the shared M_AppData.uApp</param>
        Public Sub New(loadNow As Boolean, setAsDefault As Boolean)
            If loadNow Then Load()
            If setAsDefault Then M_AppData.uApp = Me
        End Sub

        Private Shared Function Env(name As String, Optional def As String = "") As String
            Dim v = Environment.GetEnvironmentVariable(name)
            If String.IsNullOrEmpty(v) Then Return def
            Return v
        End Function

        Private Shared Function Trimmed(p As String) As String
            Return System.Text.RegularExpressions.Regex.Replace(If(p, "").Trim, "[\\/]+$", "")
        End Function

        Private Shared Function EnsureDir(p As String) As String
            Try
                Dim n = File_IO.M_FileIO.NormalizePath(p)
                If n <> "" AndAlso Not Directory.Exists(n) Then Directory.CreateDirectory(n)
            Catch
            End Try
            Return p
        End Function

        ''' <summary>(Re)reads every value from the environment and raises ApplicationDataLoaded.</summary>
        Public Sub Load()
            Dim home = Env("HOME", Path.GetTempPath)
            GlobalDir = EnsureDir(Trimmed(Env("GLOBALDIR", Path.Combine(Path.GetTempPath, "gss"))))
            EnsureDir(GlobalDir & "\Debug")
            Dim gtemp = Env("GSSTEMP", "")
            TempDir = EnsureDir(Trimmed(If(gtemp <> "", gtemp, GlobalDir & "\Temp")))
            ETCDir = EnsureDir(GlobalDir & "\ETC")
            PelvitiaDir = GlobalDir & "\BIN\Client"
            PluginsDir = GlobalDir & "\BIN\Client\Plugins"
            FileDir = GlobalDir & "\Files"
            DefaultCoCode = Env("GS_CMPNY", "01")
            User = Env("GS_USER", Env("USER", "USER"))
            Dim uid As Integer = 0
            Integer.TryParse(Env("GS_USERID", "1"), uid)
            UserID = uid
            Terminal = Env("GS_TRMNL", "0")
            Dim dbg = Env("GSDEBUG", "0").Trim.ToUpperInvariant
            Debug = (dbg = "1" OrElse dbg = "Y" OrElse dbg = "YES" OrElse dbg = "TRUE" OrElse (IsNumeric(dbg) AndAlso Val(dbg) > 0))
            LanguageCode1 = Env("LC1", "1").Trim
            LanguageCode2 = Env("LC2", LanguageCode1).Trim
            LC1 = LanguageNumber(LanguageCode1)
            LC2 = LanguageNumber(LanguageCode2)
            ' No menu program runs here: plain defaults.
            MenuIPM = "0"
            ThemeIsDarkOrig = False
            ThemeIsDark = ThemeIsDarkOrig
            AccentColor = AccentColors.Blue
            IsRemote = False
            _isInternal = Nothing
            PID = Process.GetCurrentProcess.Id
            RaiseEvent ApplicationDataLoaded(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Number of a language code: digits stay, EN 1, FR 2, ES 3, DE 4, anything else 1.</summary>
        Public Shared Function LanguageNumber(code As String) As String
            Dim c = If(code, "").Trim.ToUpperInvariant
            Dim n As Integer
            If Integer.TryParse(c, n) Then Return n.ToString
            Select Case c
                Case "FR" : Return "2"
                Case "ES" : Return "3"
                Case "DE" : Return "4"
            End Select
            Return "1"
        End Function

        ''' <summary>The language codes as given in LC1 / LC2 (e.g. "EN" or "1").</summary>
        Public Property LanguageCode1 As String
        Public Property LanguageCode2 As String

        Public Property Debug As Boolean Implements IAppData.Debug
        Public Property DefaultCoCode As String Implements IAppData.DefaultCoCode
        Public Property User As String Implements IAppData.User
        Public Property UserID As Integer Implements IAppData.UserID
        Public Property Terminal As String Implements IAppData.Terminal
        Public Property FileDir As String Implements IAppData.FileDir
        Public Property GlobalDir As String Implements IAppData.GlobalDir
        Public Property TempDir As String Implements IAppData.TempDir
        Public Property ETCDir As String Implements IAppData.ETCDir
        Public Property PluginsDir As String Implements IAppData.PluginsDir
        Public Property PelvitiaDir As String Implements IAppData.PelvitiaDir
        Public Property MenuIPM As String Implements IAppData.MenuIPM
        Public Property LC1 As String Implements IAppData.LC1
        Public Property LC2 As String Implements IAppData.LC2
        Public Property PID As Integer Implements IAppData.PID
        Public Property ThemeIsDark As Boolean
        Public Property ThemeIsDarkOrig As Boolean
        Public Property AccentColor As AccentColors
        Public Property IsRemote As Boolean
        Private _isInternal As Boolean?
        ''' <summary>Internal (maker's) user: users.is_internal of UserID in the database (read once).</summary>
        Public Property IsInternal As Boolean
            Get
                If _isInternal Is Nothing Then
                    Try
                        Dim v = M_GssDb.Scalar("SELECT is_internal FROM public.users WHERE user_id = @u", "@u", UserID)
                        _isInternal = (v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso CBool(v))
                    Catch ex As Exception
                        Logging.M_GssLog.LibDL("users.is_internal could not be read", Logging.DebugLevelType.Debug, ex)
                        _isInternal = False
                    End Try
                End If
                Return _isInternal.Value
            End Get
            Set(value As Boolean)
                _isInternal = value
            End Set
        End Property
    End Class

    Public Module M_AppData
        Private _uApp As AppDataBase

        ''' <summary>The process-wide application data; built from the environment on first use.</summary>
        Public Property uApp As AppDataBase
            Get
                If _uApp Is Nothing Then _uApp = New AppDataBase(True, False)
                Return _uApp
            End Get
            Set(value As AppDataBase)
                _uApp = value
            End Set
        End Property

        Public ReadOnly Property IsInitialized As Boolean
            Get
                Return _uApp IsNot Nothing
            End Get
        End Property

        ''' <summary>The numeric value of a "NAME::value" line of a launch/parameter text (0 when absent or not a number).</summary>
        Public Function GetPENumeric(text As String, fieldName As String) As Integer
            Dim m = System.Text.RegularExpressions.Regex.Match(If(text, ""), "^\s*" & System.Text.RegularExpressions.Regex.Escape(fieldName) & "::(.*?)\s*$",
                                                                System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Multiline)
            Dim v = If(m.Success, m.Groups(1).Value, "").Trim
            Dim n As Integer
            If Integer.TryParse(v, n) Then Return n
            Return 0
        End Function
    End Module

End Namespace
