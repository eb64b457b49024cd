' Stand-in for GssLibrary.ProjectTools.IPM (the maker's inter-process messages, a hidden window on Windows):
' here a handle is a 127.0.0.1 TCP port on which the receiving process listens. SendIPMText connects to the
' port, sends the message id, sender, application name and texts, and waits for the receiver's acknowledgement.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Namespace GssLibrary.ProjectTools.IPM

    ''' <summary>One received message.</summary>
    Public Class IpmInformation
        Public Property IPM As Integer
        Public Property ApplicationName As String
    End Class

    Public Class IpmReceivedEventArgs
        Inherits EventArgs
        Public Sub New(info As IpmInformation)
            IpmInformation = info
        End Sub
        Public ReadOnly Property IpmInformation As IpmInformation
    End Class

    Public Delegate Sub IpmReceivedEventHandler(sender As Object, e As IpmReceivedEventArgs)

    ''' <summary>The IPM end point of this process.</summary>
    Public Class F_IPM
        Implements IDisposable

        Private Const Magic As String = "GSSIPM1"
        Private _listener As TcpListener
        Private _thread As Thread
        Private _port As Integer
        Private ReadOnly _context As SynchronizationContext

        Public Event IpmReceived As IpmReceivedEventHandler

        Public Sub New()
            _context = TryCast(SynchronizationContext.Current, WindowsFormsSynchronizationContext)
            _listener = New TcpListener(IPAddress.Loopback, 0)
            _listener.Start()
            _port = CType(_listener.LocalEndpoint, IPEndPoint).Port
            _thread = New Thread(AddressOf ListenLoop) With {.IsBackground = True, .Name = "GssIPM"}
            _thread.Start()
        End Sub

        ''' <summary>This process's handle: the loopback port it listens on.</summary>
        Public Function GetHandle() As Integer
            Return _port
        End Function

        ''' <summary>The menu's handle from the application data (MENUIPM), "" when there is no menu.</summary>
        Public Shared Function GetMenuIPMhWnd() As String
            Dim m = If(AppData.M_AppData.uApp.MenuIPM, "").Trim
            Dim n As Integer
            If Integer.TryParse(m, n) AndAlso n > 0 Then Return n.ToString
            Return ""
        End Function

        Private Shared Function ResolvePort(hWnd As Object) As Integer
            Dim s = If(hWnd Is Nothing OrElse TypeOf hWnd Is DBNull, "", hWnd.ToString.Trim)
            Dim n As Long
            If Not Long.TryParse(s, n) Then Return 0
            If n = -1 Then
                Dim m = GetMenuIPMhWnd()
                If m = "" Then Return 0
                n = CLng(m)
            End If
            If n <= 0 OrElse n > 65535 Then Return 0
            Return CInt(n)
        End Function

        Public Function SendIPMText(hWnd As Object, wParam As Object, ipm As Integer, appName As String, text As String, Optional timeoutMs As Integer = 5000) As Boolean
            Return SendIPMText(hWnd, wParam, ipm, appName, New Object() {text}, timeoutMs)
        End Function

        ''' <summary>Delivers the message to the process listening on the handle's port; False when nobody takes it.</summary>
        Public Function SendIPMText(hWnd As Object, wParam As Object, ipm As Integer, appName As String, texts As Object(), Optional timeoutMs As Integer = 5000) As Boolean
            Dim port = ResolvePort(hWnd)
            If port = 0 Then
                Logging.M_GssLog.LibDL($"IPM {ipm} not sent: no receiver for handle '{hWnd}'", Logging.DebugLevelType.Debug)
                Return False
            End If
            If timeoutMs <= 0 Then timeoutMs = 5000
            Try
                Using client As New TcpClient()
                    Dim ar = client.BeginConnect(IPAddress.Loopback, port, Nothing, Nothing)
                    If Not ar.AsyncWaitHandle.WaitOne(Math.Min(timeoutMs, 3000)) Then Return False
                    client.EndConnect(ar)
                    client.ReceiveTimeout = timeoutMs
                    client.SendTimeout = timeoutMs
                    Using ns = client.GetStream, w As New BinaryWriter(ns), r As New BinaryReader(ns)
                        w.Write(Magic)
                        w.Write(ipm)
                        w.Write(If(wParam Is Nothing, "", wParam.ToString))
                        w.Write(If(appName, ""))
                        Dim list = If(texts, New Object() {})
                        w.Write(list.Length)
                        For Each t In list
                            w.Write(If(t Is Nothing OrElse TypeOf t Is DBNull, "", t.ToString))
                        Next
                        w.Flush()
                        Dim ack = r.ReadByte()
                        Logging.M_GssLog.LibDL($"IPM {ipm} sent to {port} ({appName})", Logging.DebugLevelType.Debug)
                        Return ack = 1
                    End Using
                End Using
            Catch ex As Exception
                Logging.M_GssLog.LibDL($"IPM {ipm} to {port} failed", Logging.DebugLevelType.Debug, ex)
                Return False
            End Try
        End Function

        Private Sub ListenLoop()
            While True
                Dim client As TcpClient = Nothing
                Try
                    client = _listener.AcceptTcpClient()
                Catch
                    Exit While
                End Try
                Try
                    client.ReceiveTimeout = 10000
                    Using ns = client.GetStream, r As New BinaryReader(ns), w As New BinaryWriter(ns)
                        If r.ReadString() <> Magic Then Continue While
                        Dim info As New IpmInformation With {.IPM = r.ReadInt32()}
                        r.ReadString() ' wParam
                        info.ApplicationName = r.ReadString()
                        For i = 1 To r.ReadInt32() ' the texts (the program reads none)
                            r.ReadString()
                        Next
                        w.Write(CByte(1))
                        w.Flush()
                        Deliver(info)
                    End Using
                Catch ex As Exception
                    Logging.M_GssLog.LibDL("IPM receive failed", Logging.DebugLevelType.Debug, ex)
                Finally
                    client.Close()
                End Try
            End While
        End Sub

        ''' <summary>Raises IpmReceived on the UI thread when there is one (a captured context or an open form), else here.</summary>
        Private Sub Deliver(info As IpmInformation)
            Dim e As New IpmReceivedEventArgs(info)
            Dim raise As Action = Sub()
                                      Try
                                          RaiseEvent IpmReceived(Me, e)
                                      Catch ex As Exception
                                          Logging.M_GssLog.LibDL("IPM handler failed", Logging.DebugLevelType.Exception, ex)
                                      End Try
                                  End Sub
            [Shared].Utils.M_Tools.RunOnUi(raise, _context)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                _listener.Stop()
            Catch
            End Try
        End Sub
    End Class

    Public Module M_IPM
        Private _fipmh As F_IPM
        Private ReadOnly _lock As New Object

        ''' <summary>This process's IPM end point, started on first use.</summary>
        Public ReadOnly Property FIPMH As F_IPM
            Get
                SyncLock _lock
                    If _fipmh Is Nothing Then _fipmh = New F_IPM()
                    Return _fipmh
                End SyncLock
            End Get
        End Property
    End Module

End Namespace
