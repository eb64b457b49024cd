' Stand-in for GssLibrary.Controls.Bar (the maker's toolbar items): the bar manager, the search box, the layout
' button (save / reset the managed layouts, with alerts), the export, share and help buttons (help opens the
' program's help file from the help folder under GLOBALDIR, or says there is none).
Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports GssLibrary.Controls.Alerts
Imports GssLibrary.ProjectTools.ApplicationSettings

Namespace GssLibrary.Controls.Bar

    Public Class GssBarManager
        Inherits BarManager

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    ''' <summary>A search box on the bar (an edit item) with the search options the designer sets.</summary>
    Public Class GssSearchBox
        Inherits BarEditItem

        Public Property SearchAsYouType As Boolean
        Public Property SearchAsYouTypeDelay As Integer = 250
    End Class

    ''' <summary>"Manage Layout": saves the managed layouts and grids for the user, or resets them; tells the result through ShowAlert.</summary>
    Public Class GssLayoutButton
        Inherits BarButtonItem

        Public Enum LayoutButtonManagerTypes
            Layout = 0
            Grid = 1
            Form = 2
            Bar = 3
        End Enum

        Public Class LayoutButtonManagerArgs
            Public Sub New(manager As Object, managerType As LayoutButtonManagerTypes)
                Me.Manager = manager
            End Sub
            Public ReadOnly Property Manager As Object
        End Class

        Public Event ShowAlert(sender As Object, e As GssAlertInfoEventArgs)

        Private _menu As ContextMenuStrip

        Public Sub New()
            MyBase.New()
            Caption = "Manage Layout"
        End Sub

        Private ReadOnly ManagerArgs As New List(Of LayoutButtonManagerArgs)

        ''' <summary>The managers the button saves and resets (settingsManager is accepted).</summary>
        Public Sub Initialize(settingsManager As ApplicationSettingsManager, ParamArray managers() As LayoutButtonManagerArgs)
            ManagerArgs.Clear()
            If managers IsNot Nothing Then ManagerArgs.AddRange(managers.Where(Function(m) m IsNot Nothing))
        End Sub

        ''' <summary>Saves every managed layout and grid for the current user.</summary>
        Public Sub SaveLayouts()
            Dim args As New SaveSettingArgs()
            ForEachManager(Sub(m) m.SaveChanges(args), "The layout was saved.", "icon_save_black", "The layout could not be saved: ")
        End Sub

        ''' <summary>Puts every managed layout and grid back to its default.</summary>
        Public Sub ResetLayouts()
            ForEachManager(Sub(m) m.RestoreDefaults(), "The default layout was restored.", "icon_undo_all_black", "The layout could not be reset: ")
        End Sub

        ''' <summary>Runs work on every managed settings manager, then alerts doneText (or failText with the error).</summary>
        Private Sub ForEachManager(work As Action(Of SettingsManagerBase), doneText As String, icon As String, failText As String)
            Try
                For Each m In ManagerArgs
                    Dim mgr = TryCast(m.Manager, SettingsManagerBase)
                    If mgr IsNot Nothing Then work(mgr)
                Next
                RaiseAlert(New GssAlertInfo("Layout", doneText, New SvgImageArguments(icon)))
            Catch ex As Exception
                ProjectTools.Logging.M_GssLog.LibDL("GssLayoutButton: " & failText, ProjectTools.Logging.DebugLevelType.Info, ex)
                RaiseAlert(New GssAlertInfo("Layout", failText & ex.Message, True))
            End Try
        End Sub

        Protected Sub RaiseAlert(info As GssAlertInfo)
            RaiseEvent ShowAlert(Me, New GssAlertInfoEventArgs(info))
        End Sub

        Protected Overrides Sub OnClick(link As BarItemLink)
            MyBase.OnClick(link)
            If _menu Is Nothing Then
                _menu = New ContextMenuStrip()
                _menu.Items.Add("Save Layout", Nothing, Sub(s, e) SaveLayouts())
                _menu.Items.Add("Reset Layout", Nothing, Sub(s, e) ResetLayouts())
            End If
            _menu.Show(Cursor.Position)
        End Sub
    End Class

    ''' <summary>Export button: a plain bar button (the program handles the export).</summary>
    Public Class GssExportButton
        Inherits BarButtonItem

        Public Sub New()
            MyBase.New()
            Caption = "Export"
        End Sub
    End Class

    ''' <summary>Share button: a plain bar button with the share options the designer sets.</summary>
    Public Class GssShareButton
        Inherits BarButtonItem

        Public Sub New()
            MyBase.New()
            Caption = "Share"
        End Sub

        Public Property ShowChat As Boolean
        Public Property ShowEmail As Boolean
        Public Property ShowImage As Boolean
    End Class

    ''' <summary>Help button: opens the program's help file from GLOBALDIR\help, or says there is none.</summary>
    Public Class GssHelpButton
        Inherits BarButtonItem

        Public Sub New()
            MyBase.New()
            Caption = "Help"
        End Sub

        Public Property ProgramName As String = ""
        Public Property ProgramDescription As String = ""
        Public Property HelpID As String = ""
        Public Property AboutFormSize As Size
        Public Property BugVisible As Boolean
        Public Property BuildDate As Date
        Public Property CannyUrl As String = ""
        Public Property DescriptionInternationalID As Integer
        Public Property TitleInternationalID As Integer
        Public Property Version As Version

        ''' <summary>The help folder: GLOBALDIR\help.</summary>
        Public Shared Function GetHelpFolder() As String
            Dim root = GssLibrary.ProjectTools.AppData.M_AppData.uApp.GlobalDir
            If String.IsNullOrEmpty(root) Then root = Environment.GetEnvironmentVariable("GLOBALDIR")
            If String.IsNullOrEmpty(root) Then Return Nothing
            Return IO.Path.Combine(root.Replace("\", IO.Path.DirectorySeparatorChar), "help")
        End Function

        ''' <summary>The program's help file (HelpID or ProgramName with .htm, .html, .pdf, .chm or .txt), or Nothing.</summary>
        Private Function FindHelpFile() As String
            Dim folder = GetHelpFolder()
            If folder Is Nothing OrElse Not IO.Directory.Exists(folder) Then Return Nothing
            Dim files = IO.Directory.GetFiles(folder)
            For Each n In {HelpID, ProgramName}.Where(Function(x) Not String.IsNullOrEmpty(x))
                For Each ext In {".htm", ".html", ".pdf", ".chm", ".txt"}
                    Dim f = files.FirstOrDefault(Function(x) String.Equals(IO.Path.GetFileName(x), n & ext, StringComparison.OrdinalIgnoreCase))
                    If f IsNot Nothing Then Return f
                Next
            Next
            Return Nothing
        End Function

        ''' <summary>Opens the help file; when there is none, says so. Returns the file opened, or Nothing.</summary>
        Public Function LaunchHelp() As String
            Dim f = FindHelpFile()
            If f Is Nothing Then
                Dim msg = $"There is no help file for {If(String.IsNullOrEmpty(ProgramName), "this program", ProgramName)} in {If(GetHelpFolder(), "the help folder")}."
                ProjectTools.Logging.M_GssLog.LibDL("GssHelpButton.LaunchHelp: " & msg, ProjectTools.Logging.DebugLevelType.Info)
                If M_Alerts.NotificationManager IsNot Nothing Then
                    M_Alerts.NotificationManager.ShowNotification(New GssAlertInfo("Help", msg, True))
                Else
                    MessageBox.Show(msg, "Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Return Nothing
            End If
            ProjectTools.Logging.M_GssLog.LibDL("GssHelpButton.LaunchHelp: opening " & f, ProjectTools.Logging.DebugLevelType.Info)
            Try
                ' Windows opens the file with its viewer; elsewhere the help text is shown in a window.
                If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Throw New PlatformNotSupportedException("no shell viewer")
                Process.Start(New ProcessStartInfo(f) With {.UseShellExecute = True})
            Catch ex As Exception
                ' no viewer for the file type: show the text files in a window
                ProjectTools.Logging.M_GssLog.LibDL("GssHelpButton.LaunchHelp: no viewer for " & f, ProjectTools.Logging.DebugLevelType.Info, ex)
                ShowInWindow(f)
            End Try
            Return f
        End Function

        ' The window the last help text was shown in (where no viewer opens the file).
        Public ReadOnly Property LastHelpWindow As Form

        Private Sub ShowInWindow(file As String)
            Dim frm As New Form With {.Text = "Help - " & ProgramName, .Size = New Size(700, 500), .Name = "HelpWindow"}
            _LastHelpWindow = frm
            Dim txt = IO.File.ReadAllText(file)
            If txt.Contains("<") Then txt = System.Text.RegularExpressions.Regex.Replace(txt, "<[^>]*>", "")
            frm.Controls.Add(New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True,
                                               .ScrollBars = ScrollBars.Both, .Text = txt})
            frm.Show()
        End Sub

        Protected Overrides Sub OnClick(link As BarItemLink)
            MyBase.OnClick(link)
            LaunchHelp()
        End Sub
    End Class

End Namespace
