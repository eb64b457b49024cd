' Stand-in for GssLibrary.Shared (the maker's shared helpers): Utils.M_Tools, Skin.M_Skin, EventArgs.
Imports System.ComponentModel

Namespace GssLibrary.Shared.Utils

    Public Module M_Tools
        ''' <summary>True when the control is being edited in a designer (never in a running program).</summary>
        Public Function IsInDesigner(Optional control As Object = Nothing) As Boolean
            If LicenseManager.UsageMode = LicenseUsageMode.Designtime Then Return True
            Dim c = TryCast(control, Component)
            Return c IsNot Nothing AndAlso c.Site IsNot Nothing AndAlso c.Site.DesignMode
        End Function

        ''' <summary>Runs the action on the UI thread: through the captured context, else on an open form (when
        ''' waitSeconds > 0: a visible one, waited for up to waitSeconds), else here.</summary>
        Friend Sub RunOnUi(action As Action, context As System.Threading.SynchronizationContext, Optional waitSeconds As Integer = 0)
            If context IsNot Nothing Then
                context.Post(Sub(s) action(), Nothing)
                Exit Sub
            End If
            Dim deadline = Now.AddSeconds(waitSeconds)
            Do
                Try
                    Dim target = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f IsNot Nothing AndAlso f.IsHandleCreated AndAlso Not f.IsDisposed AndAlso (waitSeconds = 0 OrElse f.Visible))
                    If target IsNot Nothing Then
                        target.BeginInvoke(action)
                        Exit Sub
                    End If
                Catch
                End Try
                If Now >= deadline Then Exit Do
                System.Threading.Thread.Sleep(50)
            Loop
            action()
        End Sub
    End Module

End Namespace

Namespace GssLibrary.Shared.Skin

    Public Module M_Skin
        Public Enum ThemeColors
            White
            Black
            Accent
            Gray
            LightGray
            DarkGray
            Background
            Foreground
            Warning
            [Error]
            Success
            SteelGray
        End Enum

        ''' <summary>The colour for the current theme (uApp.ThemeIsDark) and accent.</summary>
        Public Function GetThemeColor(color As ThemeColors) As Color
            Dim dark = ProjectTools.AppData.M_AppData.uApp.ThemeIsDark
            Select Case color
                Case ThemeColors.White, ThemeColors.Background
                    Return If(dark, Drawing.Color.FromArgb(37, 37, 38), Drawing.Color.White)
                Case ThemeColors.Black, ThemeColors.Foreground
                    Return If(dark, Drawing.Color.FromArgb(241, 241, 241), Drawing.Color.Black)
                Case ThemeColors.Accent
                    Return AccentColor()
                Case ThemeColors.Gray
                    Return Drawing.Color.Gray
                Case ThemeColors.LightGray
                    Return If(dark, Drawing.Color.FromArgb(62, 62, 64), Drawing.Color.LightGray)
                Case ThemeColors.DarkGray
                    Return If(dark, Drawing.Color.Silver, Drawing.Color.DimGray)
                Case ThemeColors.Warning
                    Return Drawing.Color.Orange
                Case ThemeColors.Error
                    Return Drawing.Color.Firebrick
                Case ThemeColors.Success
                    Return Drawing.Color.SeaGreen
                Case ThemeColors.SteelGray
                    Return Drawing.Color.FromArgb(70, 82, 94)
            End Select
            Return Drawing.Color.Empty
        End Function

        Public Function AccentColor() As Color
            Select Case ProjectTools.AppData.M_AppData.uApp.AccentColor
                Case ProjectTools.AppData.AccentColors.Green : Return Drawing.Color.FromArgb(16, 124, 16)
                Case ProjectTools.AppData.AccentColors.Orange : Return Drawing.Color.FromArgb(202, 80, 16)
                Case ProjectTools.AppData.AccentColors.Purple : Return Drawing.Color.FromArgb(92, 45, 145)
                Case ProjectTools.AppData.AccentColors.Red : Return Drawing.Color.FromArgb(196, 43, 28)
                Case ProjectTools.AppData.AccentColors.Teal : Return Drawing.Color.FromArgb(0, 120, 120)
            End Select
            Return Drawing.Color.FromArgb(0, 120, 212)
        End Function
    End Module

End Namespace

Namespace GssLibrary.Shared.EventArgs

    Public Class StringEventArgs
        Inherits System.EventArgs
        Public Sub New()
        End Sub
        Public Sub New(value As String)
            Me.Value = value
        End Sub
        Public Property Value As String
        Public Overrides Function ToString() As String
            Return Value
        End Function
    End Class

End Namespace
