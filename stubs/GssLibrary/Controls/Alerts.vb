' Stand-in for GssLibrary.Controls.Alerts (the maker's notifications): alert descriptions and an alert manager
' that shows each alert as a small non-modal toast window on the form for its duration and logs it;
' clicking the toast calls the alert's OnClickHandler.
Imports System.ComponentModel

Namespace GssLibrary.Controls.Alerts

    ''' <summary>The icon of an alert, by icon name (GssIcon names such as "icon_warning_black").</summary>
    Public Class SvgImageArguments
        Public Sub New()
        End Sub

        Public Sub New(iconName As String)
            Me.IconName = iconName
        End Sub

        Public Property IconName As String
        Public Property Size As Size = New Size(32, 32)
        ''' <summary>When set (above 0), the alert built with these arguments uses this duration.</summary>
        Public Property PopupDurationInMS As Integer

        Public Function GetSvgImage() As DevExpress.Utils.Svg.SvgImage
            If String.IsNullOrEmpty(IconName) Then Return Nothing
            Return GssLibrary.Icons.GssIcon.GetSvgImage(IconName)
        End Function
    End Class

    ''' <summary>The progress element of an alert.</summary>
    Public Class GssAlertProgressArgs
        Public Property Visible As TriState = TriState.UseDefault
    End Class

    ''' <summary>One alert: caption, text, image, duration, click handler and tag.</summary>
    Public Class GssAlertInfo
        Public Const DefaultDurationInMS As Integer = 5000

        Public Sub New()
        End Sub

        Public Sub New(caption As String, text As String)
            Me.Caption = caption
            Me.Text = text
        End Sub

        Public Sub New(caption As String, text As String, imageArgs As SvgImageArguments)
            Me.New(caption, text)
            If imageArgs IsNot Nothing Then
                SvgImage = imageArgs.GetSvgImage()
                If imageArgs.PopupDurationInMS > 0 Then PopupDurationInMS = imageArgs.PopupDurationInMS
                IsWarning = imageArgs.IconName IsNot Nothing AndAlso imageArgs.IconName.Contains("warning")
            End If
        End Sub

        ''' <summary>showWarningIcon: the alert carries the warning icon.</summary>
        Public Sub New(caption As String, text As String, showWarningIcon As Boolean)
            Me.New(caption, text)
            IsWarning = showWarningIcon
            If showWarningIcon Then SvgImage = New SvgImageArguments("icon_warning_black").GetSvgImage()
        End Sub

        Public Property Caption As String = ""
        Public Property Text As String = ""
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property AllowGlyphSkinning As Boolean
        Public Property IsWarning As Boolean
        Public Property PopupDurationInMS As Integer = DefaultDurationInMS
        ''' <summary>A pinned alert stays until clicked or closed.</summary>
        Public Property Pinned As Boolean
        Public Property Tag As Object
        Public Property OnClickHandler As Action(Of GssAlertInfo)
        Public Property ProgressArgs As GssAlertProgressArgs

        Public Overrides Function ToString() As String
            Return $"{Caption}: {Text}"
        End Function
    End Class

    Public Class GssAlertInfoEventArgs
        Inherits EventArgs

        Public Sub New(alertInfo As GssAlertInfo)
            Me.AlertInfo = alertInfo
        End Sub

        Public ReadOnly Property AlertInfo As GssAlertInfo
    End Class

    ''' <summary>Shows alerts as toast windows stacked at the lower right of the form.</summary>
    Public Class AlertManager
        Inherits Component

        Private ReadOnly _open As New List(Of AlertToast)

        Public Sub New(form As Form, Optional components As IContainer = Nothing)
            Me.Form = form
            If components IsNot Nothing Then components.Add(Me)
        End Sub

        Public ReadOnly Property Form As Form

        ''' <summary>Every alert shown so far (newest last).</summary>
        Public ReadOnly Property History As New List(Of GssAlertInfo)

        Public Sub ShowNotification(info As GssAlertInfo)
            If info Is Nothing Then Return
            If Form IsNot Nothing AndAlso Not Form.IsDisposed AndAlso Form.IsHandleCreated AndAlso Form.InvokeRequired Then
                Form.BeginInvoke(New Action(Of GssAlertInfo)(AddressOf ShowNotification), info)
                Return
            End If
            History.Add(info)
            GssLibrary.ProjectTools.Logging.M_GssLog.LibDL($"Alert: {info.Caption} - {info.Text}", ProjectTools.Logging.DebugLevelType.Info)
            Try
                Dim toast As New AlertToast(Me, info)
                _open.Add(toast)
                PlaceToasts(toast)
                If Form IsNot Nothing AndAlso Not Form.IsDisposed AndAlso Form.Visible Then
                    toast.Show(Form)
                Else
                    toast.Show()
                End If
            Catch ex As Exception
                GssLibrary.ProjectTools.Logging.M_GssLog.LibDL("AlertManager.ShowNotification: could not show the alert window", ProjectTools.Logging.DebugLevelType.Info, ex)
            End Try
        End Sub

        ''' <summary>Closes every open alert window.</summary>
        Public Sub CloseAll()
            For Each t In _open.ToList()
                t.Close()
            Next
        End Sub

        Friend Sub Clicked(toast As AlertToast)
            Dim info = toast.Info
            toast.Close()
            If info.OnClickHandler IsNot Nothing Then
                Try
                    info.OnClickHandler.Invoke(info)
                Catch ex As Exception
                    GssLibrary.ProjectTools.Logging.M_GssLog.LibDL("Alert click handler failed", ProjectTools.Logging.DebugLevelType.Info, ex)
                End Try
            End If
        End Sub

        Friend Sub Closed(toast As AlertToast)
            _open.Remove(toast)
            PlaceToasts(Nothing)
        End Sub

        Private Sub PlaceToasts(newToast As AlertToast)
            Dim area As Rectangle
            If Form IsNot Nothing AndAlso Not Form.IsDisposed AndAlso Form.Visible Then
                area = Form.RectangleToScreen(Form.ClientRectangle)
            Else
                area = Screen.PrimaryScreen.WorkingArea
            End If
            Dim bottom = area.Bottom - 10
            For i = _open.Count - 1 To 0 Step -1
                Dim t = _open(i)
                t.Location = New Point(area.Right - t.Width - 10, bottom - t.Height)
                bottom -= t.Height + 6
            Next
        End Sub
    End Class

    ''' <summary>The toast window of one alert.</summary>
    Friend Class AlertToast
        Inherits Form

        Private ReadOnly _manager As AlertManager
        Private ReadOnly _timer As Timer
        Friend ReadOnly Info As GssAlertInfo

        Friend Sub New(manager As AlertManager, info As GssAlertInfo)
            _manager = manager
            Me.Info = info
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.Manual
            ShowInTaskbar = False
            BackColor = Color.FromArgb(45, 45, 48)
            ForeColor = Color.White
            Size = New Size(320, 86)
            Padding = New Padding(8)
            Text = info.Caption
            Name = "AlertToast"

            Dim mark As New Panel With {.Dock = DockStyle.Left, .Width = 6,
                                        .BackColor = If(info.IsWarning, Color.Orange, Color.SteelBlue)}
            Dim lblText As New Label With {.Name = "lblText", .Dock = DockStyle.Fill, .Text = info.Text, .ForeColor = Color.White,
                                           .Padding = New Padding(10, 2, 4, 2)}
            Dim lblCaption As New Label With {.Name = "lblCaption", .Dock = DockStyle.Top, .Height = 22, .Text = info.Caption, .ForeColor = Color.White,
                                              .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold), .Padding = New Padding(10, 4, 4, 0)}
            Controls.Add(lblText)
            Controls.Add(lblCaption)
            Controls.Add(mark)
            For Each c As Control In Controls
                AddHandler c.Click, AddressOf ClickHandler
                c.Cursor = Cursors.Hand
            Next
            Cursor = Cursors.Hand

            _timer = New Timer With {.Interval = Math.Max(500, If(info.PopupDurationInMS > 0, info.PopupDurationInMS, GssAlertInfo.DefaultDurationInMS))}
            AddHandler _timer.Tick, AddressOf TimerTickHandler
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnShown(e As EventArgs)
            MyBase.OnShown(e)
            _timer.Start()
        End Sub

        Private Sub TimerTickHandler(sender As Object, e As EventArgs)
            If Info.Pinned Then Return
            _timer.Stop()
            Close()
        End Sub

        Private Sub ClickHandler(sender As Object, e As EventArgs)
            _manager.Clicked(Me)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            _manager.Clicked(Me)
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            _timer.Stop()
            _timer.Dispose()
            _manager.Closed(Me)
            MyBase.OnFormClosed(e)
        End Sub
    End Class

    ''' <summary>The program-wide alert manager.</summary>
    Public Module M_Alerts
        Public Property NotificationManager As AlertManager
    End Module

End Namespace
