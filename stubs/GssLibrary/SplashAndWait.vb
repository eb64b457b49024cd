' Stand-in for GssLibrary.Controls.Forms.SplashAndWait (the maker's wait dialog): a small real wait window with a
' caption and a status line (the DevExpress stand-in's progress panel), shown on the calling thread (the caller pumps messages).
Namespace GssLibrary.Controls.Forms.SplashAndWait

    ''' <summary>Shows, updates and closes the wait window (a small window holding the progress panel).</summary>
    Public Class WaitDialogManager
        Private _form As Form
        Private _panel As DevExpress.XtraWaitForm.ProgressPanel

        Public ReadOnly Property IsWaitDialogShown As Boolean
            Get
                Return _form IsNot Nothing AndAlso Not _form.IsDisposed
            End Get
        End Property

        ''' <summary>Opens the window with the status text and caption.</summary>
        Public Sub InvokeWaitDialog(description As String, Optional caption As String = "")
            Try
                If Not IsWaitDialogShown Then
                    _panel = New DevExpress.XtraWaitForm.ProgressPanel With {.Dock = DockStyle.Fill}
                    _form = New Form With {.FormBorderStyle = FormBorderStyle.FixedSingle, .ControlBox = False, .ShowInTaskbar = False,
                                           .StartPosition = FormStartPosition.CenterScreen, .TopMost = True, .Size = New Size(340, 100)}
                    _form.Controls.Add(_panel)
                End If
                _panel.Description = description
                _panel.Caption = caption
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
            InvokeWaitDialog(If(description, If(IsWaitDialogShown, _panel.Description, "")), caption)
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
