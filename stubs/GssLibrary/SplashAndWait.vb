' Stand-in for GssLibrary.Controls.Forms.SplashAndWait (the maker's wait dialog): a small real wait window with a
' caption and a status line, shown on the calling thread (the caller pumps messages).
Namespace GssLibrary.Controls.Forms.SplashAndWait

    Public Class GssWaitForm
        Inherits System.Windows.Forms.Form

        Private ReadOnly _caption As New Label With {.Dock = DockStyle.Top, .Height = 34, .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font(SystemFonts.DefaultFont.FontFamily, 10, FontStyle.Bold), .Padding = New Padding(10, 0, 10, 0)}
        Private ReadOnly _status As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.TopLeft, .Padding = New Padding(10, 2, 10, 0)}

        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedSingle
            ControlBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
            TopMost = True
            Size = New Size(340, 100)
            Text = ""
            Controls.Add(_status)
            Controls.Add(_caption)
        End Sub

        Public Property Caption As String
            Get
                Return _caption.Text
            End Get
            Set(value As String)
                _caption.Text = value
            End Set
        End Property

        Public Property Description As String
            Get
                Return _status.Text
            End Get
            Set(value As String)
                _status.Text = value
            End Set
        End Property
    End Class

    ''' <summary>Shows, updates and closes the wait window.</summary>
    Public Class WaitDialogManager
        Private _form As GssWaitForm

        Public ReadOnly Property IsWaitDialogShown As Boolean
            Get
                Return _form IsNot Nothing AndAlso Not _form.IsDisposed
            End Get
        End Property

        ''' <summary>Opens the window with the status text and caption.</summary>
        Public Sub InvokeWaitDialog(description As String, Optional caption As String = "")
            Try
                If Not IsWaitDialogShown Then _form = New GssWaitForm()
                _form.Description = description
                _form.Caption = caption
                _form.Text = caption
                If Not _form.Visible Then _form.Show()
                _form.Refresh()
                Application.DoEvents()
            Catch ex As Exception
                ProjectTools.Logging.M_GssLog.LibDL("Wait window could not be shown", ProjectTools.Logging.DebugLevelType.Debug, ex)
            End Try
        End Sub

        ''' <summary>Changes caption and status of the open window (opens it when closed).</summary>
        Public Sub ChangeWaitStatus(caption As String, Optional description As String = Nothing)
            InvokeWaitDialog(If(description, If(IsWaitDialogShown, _form.Description, "")), caption)
        End Sub

        Public Sub CloseWaitDialog()
            Try
                If IsWaitDialogShown Then
                    _form.Close()
                    _form.Dispose()
                End If
            Catch
            End Try
            _form = Nothing
        End Sub
    End Class

    Public Module M_WaitDialogManager
        Private _manager As WaitDialogManager

        Public ReadOnly Property SplashScreenManager As WaitDialogManager
            Get
                If _manager Is Nothing Then _manager = New WaitDialogManager()
                Return _manager
            End Get
        End Property
    End Module

End Namespace
