' Stand-in for GssLibrary.ProjectTools.Logging (the maker's logging contracts): IGssLogging, DebugLevelType and
' LogLine, the line object the program's own Log (src/Logging/M_Logging.vb) fills and commits.
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace GssLibrary.ProjectTools.Logging

    ''' <summary>Debug levels: a line is written when its level is not above the log's level. Below 100 counts as an error line.</summary>
    Public Enum DebugLevelType As Integer
        unHandledEx = -200
        ltException = -100
        Exception = -100
        [Error] = -50
        Standard = 100
        Normal = 100
        Info = 150
        ltNormalFunction = 200
        UserEvent = 250
        Flow = 300
        Translate = 400
        Debug = 500
        DebugInfo = 550
        DebugExtended = 600
        Verbose = 700
        Extended = 800
        Huge = 900
    End Enum

    Public Interface IGssLogging
        Property DebugLevel As Integer
        Function DL(Optional ByVal description As String = Nothing,
                    Optional ByVal debugLevel As DebugLevelType = 200,
                    Optional ByVal exceptionString As String = Nothing,
                    <CallerMemberName> Optional ByVal memberName As String = "", <CallerFilePath> Optional ByVal sourcefilePath As String = "", <CallerLineNumber()> Optional ByVal sourceLineNumber As Integer = -1) As Boolean
        Function DLException(Optional ByVal exception As Exception = Nothing,
                             Optional ByVal description As String = Nothing,
                             Optional ByVal debugLevel As DebugLevelType = -100,
                             <CallerMemberName> Optional ByVal memberName As String = "", <CallerFilePath> Optional ByVal sourcefilePath As String = "", <CallerLineNumber()> Optional ByVal sourceLineNumber As Integer = -1) As Boolean
        Sub RaiseException(Optional ByVal exception As Exception = Nothing,
                           Optional ByVal description As String = Nothing,
                           Optional ByVal debugLevel As DebugLevelType = -100,
                           Optional ByVal isSync As Boolean? = Nothing,
                           <CallerMemberName> Optional ByVal memberName As String = "", <CallerFilePath> Optional ByVal sourcefilePath As String = "", <CallerLineNumber()> Optional ByVal sourceLineNumber As Integer = -1)
    End Interface

    ''' <summary>
    ''' One log line. Values are set by parameter name (or index); Commit marks it for printing and asks the
    ''' owning log to open its file and print (OpenLogFile / PrintLines of the owner, found by reflection).
    ''' Status: 0 none, 1 print, 2 committed.
    ''' </summary>
    Public Class LogLine
        Private ReadOnly _log As Object
        Private ReadOnly _values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Property LineNumber As Integer
        Public Property DebugLevel As Integer
        Public Property Status As Integer
        Public Property TimeStamp As Date = Now

        Public Sub New(log As Object)
            _log = log
        End Sub

        Private Function ParameterNames() As List(Of String)
            Dim names As New List(Of String)
            Try
                Dim pars = TryCast(CallByName(_log, "Parameters", CallType.Get), IEnumerable)
                If pars IsNot Nothing Then
                    For Each p In pars
                        names.Add(CStr(CallByName(p, "Name", CallType.Get)))
                    Next
                End If
            Catch
            End Try
            Return names
        End Function

        Private Function KeyOf(parameter As Object) As String
            If parameter Is Nothing Then Return ""
            If TypeOf parameter Is Integer OrElse TypeOf parameter Is Short OrElse TypeOf parameter Is Long Then
                Dim names = ParameterNames()
                Dim i = CInt(parameter)
                If i >= 0 AndAlso i < names.Count Then Return names(i)
            End If
            Return parameter.ToString.Trim
        End Function

        Default Public Property Item(parameter As Object) As Object
            Get
                Dim v As Object = Nothing
                _values.TryGetValue(KeyOf(parameter), v)
                Return v
            End Get
            Set(value As Object)
                _values(KeyOf(parameter)) = value
            End Set
        End Property

        Private Sub CallOwner(name As String)
            If _log Is Nothing Then Exit Sub
            Dim m = _log.GetType.GetMethod(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, Type.EmptyTypes, Nothing)
            If m IsNot Nothing Then m.Invoke(_log, Nothing)
        End Sub

        ''' <summary>Marks the line for printing at the level and lets the owning log write it.</summary>
        Public Sub Commit(debugLevel As Integer)
            Me.DebugLevel = debugLevel
            TimeStamp = Now
            Status = 1
            CallOwner("OpenLogFile")
            CallOwner("PrintLines")
        End Sub

        Private Shared Function Flat(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            Return v.ToString.Replace(vbCr, "\r").Replace(vbLf, "\n")
        End Function

        ''' <summary>"30\\\line\\\level\\\time\\\value1\\\value2..." in the order of the log's parameters.</summary>
        Public Overrides Function ToString() As String
            Dim parts As New List(Of String) From {"30", LineNumber.ToString, DebugLevel.ToString, TimeStamp.ToString("yyyy-MM-dd HH:mm:ss.fff")}
            Dim names = ParameterNames()
            If names.Count = 0 Then names = _values.Keys.ToList
            For Each n In names
                Dim v As Object = Nothing
                _values.TryGetValue(n, v)
                parts.Add(Flat(v))
            Next
            Return String.Join("\\\", parts)
        End Function
    End Class

    ''' <summary>Plain logger for code that has no program log: writes lines to GlobalDir\Debug\GssLibrary.log.</summary>
    Public Class GssLogging
        Implements IGssLogging

        Public Property DebugLevel As Integer Implements IGssLogging.DebugLevel

        Public Function DL(Optional ByVal description As String = Nothing, Optional ByVal debugLevel As DebugLevelType = 200, Optional ByVal exceptionString As String = Nothing, <CallerMemberName> Optional ByVal memberName As String = "", <CallerFilePath> Optional ByVal sourcefilePath As String = "", <CallerLineNumber()> Optional ByVal sourceLineNumber As Integer = -1) As Boolean Implements IGssLogging.DL
            If debugLevel > Me.DebugLevel Then Return False
            Return File_IO.M_FileIO.String2File(File_IO.M_FileIO.GetDebugDir & "\GssLibrary.log", $"{Now:yyyy-MM-dd HH:mm:ss} [{CInt(debugLevel)}] {memberName}: {description} {exceptionString}{vbCrLf}", True)
        End Function

        Public Function DLException(Optional ByVal exception As Exception = Nothing, Optional ByVal description As String = Nothing, Optional ByVal debugLevel As DebugLevelType = -100, <CallerMemberName> Optional ByVal memberName As String = "", <CallerFilePath> Optional ByVal sourcefilePath As String = "", <CallerLineNumber()> Optional ByVal sourceLineNumber As Integer = -1) As Boolean Implements IGssLogging.DLException
            Return DL(description, debugLevel, If(exception Is Nothing, "", exception.ToString), memberName, sourcefilePath, sourceLineNumber)
        End Function

        Public Sub RaiseException(Optional ByVal exception As Exception = Nothing, Optional ByVal description As String = Nothing, Optional ByVal debugLevel As DebugLevelType = -100, Optional ByVal isSync As Boolean? = Nothing, <CallerMemberName> Optional ByVal memberName As String = "", <CallerFilePath> Optional ByVal sourcefilePath As String = "", <CallerLineNumber()> Optional ByVal sourceLineNumber As Integer = -1) Implements IGssLogging.RaiseException
            DLException(exception, description, debugLevel, memberName, sourcefilePath, sourceLineNumber)
        End Sub
    End Class

    ''' <summary>The library's log (set by M_Main.Initialize); library code writes through it.</summary>
    Public Module M_GssLog
        Public Property LibraryLog As IGssLogging

        Friend Sub LibDL(text As String, Optional level As DebugLevelType = DebugLevelType.Debug, Optional ex As Exception = Nothing)
            Try
                If LibraryLog Is Nothing Then Exit Sub
                If ex Is Nothing Then
                    LibraryLog.DL(text, level, Nothing, "GssLibrary", "GssLibrary.vb", -1)
                Else
                    LibraryLog.DLException(ex, text, level, "GssLibrary", "GssLibrary.vb", -1)
                End If
            Catch
            End Try
        End Sub
    End Module

End Namespace
