Imports System.Reflection
Imports AutoWOGeneration.UI
Imports AutoWOGeneration.UI.Core.Sys100
Imports DevExpress.XtraBars.Navigation
Imports GssLibrary.ProjectTools.Logging
Imports GssLibrary.Translation

''' <summary>J15 hotkeys, J16 toolbar and docks, J18 close, J19 translations, J21 Sys100, J22 logging.</summary>
Public Class ShellTests

    ''' <summary>A key pressed on the main window, through the form's key handling (KeyPreview, KeyDown).</summary>
    Private Shared Sub Press(form As Form1, key As Keys)
        ' OnKeyDown is protected on Control, so reflection calls it directly and the form's key
        ' handling runs as for a real key press.
        OnUi(Sub() GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {New KeyEventArgs(key)}))
    End Sub

    ''' <summary>Closes the next window that shows (not an alert); the function then tells its type name and whether it was modal.</summary>
    Private Shared Function CloseNextWindow() As Func(Of String)
        ' Captured by both the tick handler and the returned function, so it stays Nothing until a
        ' new window has been seen.
        Dim seen As String = Nothing
        OnUi(Sub()
                 ' Forms already visible are recorded, so only a window that opens after this call
                 ' counts.
                 Dim known = Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                 ' A WinForms timer ticks on the UI thread, and it keeps ticking while a modal
                 ' dialog runs its own message loop.
                 Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
                 AddHandler timer.Tick, Sub()
                                            ' Alert windows are skipped because notifications can
                                            ' open at any moment.
                                            Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) Not known.Contains(x) AndAlso x.Visible AndAlso Not TypeOf x Is DevExpress.XtraBars.Alerter.AlertForm)
                                            If f Is Nothing Then Return
                                            ' The timer is stopped first so the handler acts on
                                            ' one window only.
                                            timer.Stop()
                                            seen = f.GetType().Name & If(f.Modal, " modal", "")
                                            ' A modal form is ended by setting DialogResult, which
                                            ' returns from ShowDialog; a modeless one is closed.
                                            If f.Modal Then f.DialogResult = DialogResult.Cancel Else f.Close()
                                        End Sub
                 timer.Start()
             End Sub)
        ' Callers arm the watcher, trigger the window, then call the returned function to read
        ' what was seen.
        Return Function() seen
    End Function

    Private Shared Function Uapp() As GssLibrary.ProjectTools.AppData.AppDataBase
        Return GssLibrary.ProjectTools.AppData.M_AppData.uApp
    End Function

    Private Shared Sub Execute(sql As String, ParamArray args() As Object)
        Dim db As New GSSEO.DataAccess.DB()
        db.ExecuteNonQuery(sql, args)
    End Sub

    Private Shared Function HelpFile() As String
        ' Writes a known help text into the help folder, overwriting any earlier file, so help has
        ' content to open and check.
        Dim folder = GssLibrary.Controls.Bar.GssHelpButton.GetHelpFolder()
        Directory.CreateDirectory(folder)
        Dim f = Path.Combine(folder, "Automated Work Order Generation.txt")
        File.WriteAllText(f, "How to generate work orders.")
        Return f
    End Function

    <Fact>
    Public Sub Hotkeys_RunTheirActions()
        Dim form = MainForm
        Dim header = form.CurrentContent.Header
        ' F11 toggles both sidebars, a second F11 puts them back.
        Dim dockState = Function() OnUi(Function() form.U_LeftDock1.OptionsMinimizing.State)
        Dim before = dockState()
        Press(form, Keys.F11)
        Assert.NotEqual(before, dockState())
        Press(form, Keys.F11)
        Assert.Equal(before, dockState())
        ' F6 to F9 focus the views, header, lines and functions; F4 the next header group.
        Press(form, Keys.F7)
        Assert.True(OnUi(Function() header.ContainsFocus), "F7")
        Press(form, Keys.F8)
        Assert.True(OnUi(Function() form.CurrentContent.Lines.ContainsFocus), "F8")
        Press(form, Keys.F6)
        Assert.True(OnUi(Function() form.U_LeftDock1.ContainsFocus), "F6")
        Press(form, Keys.F9)
        Assert.True(OnUi(Function() form.U_RightDock1.ContainsFocus), "F9")
        Press(form, Keys.F4)
        Assert.True(OnUi(Function() header.ContainsFocus), "F4")
        ' F1 shows the help, F3 the part lookup, F12 the settings dialog.
        HelpFile()
        Press(form, Keys.F1)
        Dim help = OnUi(Function() form.cmdBarHelp.LastHelpWindow)
        Assert.True(help IsNot Nothing AndAlso OnUi(Function() help.Visible), "F1")
        OnUi(Sub() help.Close())
        ' The watcher is armed before F3, since the lookup window may open only after the key
        ' press returns.
        Dim lookup = CloseNextWindow()
        Press(form, Keys.F3)
        Assert.True(WaitFor(Function() lookup() IsNot Nothing, 10), "F3")
        Assert.Equal("LookupWindow", lookup())
        ' F12's dialog is modal, so Press returns only after the timer closes it and settings()
        ' already holds the result without waiting.
        Dim settings = CloseNextWindow()
        Press(form, Keys.F12)
        Assert.EndsWith("modal", settings())
        ' F5 refreshes the lines.
        OnUi(Sub()
                 ' Clearing the grid and reapplying the default criteria make F5 regenerate the
                 ' lines from the known sample.
                 form.ClearResultsGrid()
                 GenerateTests.SetDefaultCriteria(header)
             End Sub)
        Press(form, Keys.F5)
        ' The refresh button being enabled again and a repository being present mark the end of
        ' the refresh.
        Assert.True(WaitFor(Function() form.cmdBarRefresh.Enabled AndAlso form.GetAutoWORepo() IsNot Nothing), "F5")
        Assert.Equal(7, OnUi(Function() form.CurrentContent.Lines.dgvAutoWO.RowCount))
    End Sub

    <Fact>
    Public Sub ToolbarAndDocks_CollapseRunScriptsAndOpenHelp()
        Dim form = MainForm
        ' Returns the left dock's state first and the right dock's second.
        Dim states = Function() OnUi(Function() {form.U_LeftDock1.OptionsMinimizing.State, form.U_RightDock1.OptionsMinimizing.State})
        ' The right dock splitter collapses and expands the right dock.
        Dim toggle = Sub() OnUi(Sub() form.dockSplitRight.Toggle())
        toggle()
        Dim afterOne = states()(1)
        toggle()
        ' Two toggles must leave the right dock in a different state than one toggle did.
        Assert.NotEqual(afterOne, states()(1))
        ' The toolbar button collapses or expands both docks together.
        Dim click = Sub() OnUi(Sub() form.cmdCollapseExpand.PerformClick())
        click()
        Dim s1 = states()
        click()
        Dim s2 = states()
        ' After each click both docks share one state, and the two clicks give opposite states.
        Assert.Equal(s1(0), s1(1))
        Assert.Equal(s2(0), s2(1))
        Assert.NotEqual(s1(0), s2(0))
        ' One more click leaves both docks expanded for later tests.
        If s2(0) = AccordionControlState.Minimized Then click()

        ' The GAB Scripts menu item and the right-dock link run hook 53250 (sample script1.sh appends a line).
        Dim log = Path.Combine(GssLibrary.Controls.GAB.GAB.GetGabFolder(), "GAB_SCRIPT1.log")
        ' Counts the log lines that mention hook 53250, or 0 when the log does not exist yet.
        Dim runs = Function() If(File.Exists(log), File.ReadAllLines(log).Count(Function(l) l.Contains("hook 53250")), 0)
        Dim n = runs()
        OnUi(Sub() form.cmdBarScript1.PerformClick())
        Assert.Equal(n + 1, runs())
        OnUi(Sub() form.U_RightDock1.accItemScript1.PerformClick())
        Assert.Equal(n + 2, runs())

        ' Help opens the program's help file.
        HelpFile()
        OnUi(Sub() form.cmdBarHelp.PerformClick())
        Dim help = OnUi(Function() form.cmdBarHelp.LastHelpWindow)
        ' The help window's first control must show the text HelpFile wrote.
        Assert.Contains("How to generate work orders.", OnUi(Function() help.Controls(0).Text))
        OnUi(Sub() help.Close())
    End Sub

    <Fact>
    Public Sub Close_ClearsPendingValidationErrors_AndAnOverridingExitHookKeepsTheWindowOpen()
        Dim form = MainForm
        Dim header = form.CurrentContent.Header
        Dim program = GssLibrary.ProjectTools.M_Main.ProgramName
        Dim script = Path.Combine(GssLibrary.Controls.GAB.GAB.GetGabFolder(), "exit_override.sh")
        ' The script prints OVERRIDE=1, the output this test relies on to keep the window open.
        File.WriteAllText(script, "echo OVERRIDE=1" & vbLf)
        ' Hook and sequence rows are added for this program and removed in Finally.
        Execute("INSERT INTO public.gab_hooks (hook_id, program, description, is_active) VALUES (53202, @p, 'Exit', true)", "@p", program)
        Execute("INSERT INTO public.gab_hook_sequences (hook_id, program, sequence_number, script_name, description, is_active) VALUES (53202, @p, 1, 'exit_override.sh', 'Keep open', true)", "@p", program)
        Try
            ' Reinitializing loads the newly inserted hook rows.
            OnUi(Sub() GAB.HooksAndScriptsHelper.Initialize())
            OnUi(Sub() form.Close())
            Pump()
            Assert.True(OnUi(Function() form.Visible AndAlso Not form.IsDisposed), "the exit hook did not keep the window open")

            ' A location range from 02 through 01 leaves a validation error; closing clears it and proceeds.
            Dim invalid = Function() OnUi(Function() GssLibrary.Controls.UiHelpers.Validation.GssValidationProvider.GetInvalidControlsOnAllProviders().Count)
            OnUi(Sub()
                     ' A range from 02 through 01 runs backwards, so validation reports at least
                     ' one invalid control.
                     header.txtBegLocation.Text = "02"
                     header.txtEndLocation.Text = "01"
                     header.LocationValidationProvider.Validate()
                 End Sub)
            Assert.True(invalid() > 0)
            ' A fresh args object is passed to OnFormClosing by reflection so the test can read
            ' Cancel afterwards.
            Dim closing As New FormClosingEventArgs(CloseReason.UserClosing, False)
            OnUi(Sub() GetType(Form).GetMethod("OnFormClosing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {closing}))
            Pump()
            Assert.Equal(0, invalid())
            Assert.False(closing.Cancel, "the close did not proceed")
        Finally
            Execute("DELETE FROM public.gab_hook_sequences WHERE hook_id = 53202 AND program = @p", "@p", program)
            Execute("DELETE FROM public.gab_hooks WHERE hook_id = 53202 AND program = @p", "@p", program)
            OnUi(Sub()
                     ' Reinitializing after the deletes drops the exit hook for other tests, and
                     ' the location fields are emptied.
                     GAB.HooksAndScriptsHelper.Initialize()
                     header.txtBegLocation.Text = ""
                     header.txtEndLocation.Text = ""
                 End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub Translations_WhenTheyLoadTheTitleUsesTheTranslatedProgramName()
        Dim form = MainForm
        ' Reruns translation setup with the provider's current settings, so newly inserted rows
        ' are read.
        Dim reload = Sub() OnUi(Sub() GssTranslationProvider.Initialize(GssTranslationProvider.MenuIPM, GssTranslationProvider.Terminal, GssTranslationProvider.LanguageCode1, GssTranslationProvider.LanguageCode2))
        Dim lc = GssTranslationProvider.LanguageCode1.ToString()
        Execute("INSERT INTO public.translations (translation_id, language_code, translated_text) VALUES (46301, @l, 'Planned Orders')", "@l", lc)
        Try
            reload()
            ' The failure message shows the actual title.
            Assert.True(WaitFor(Function() form.Text = "Planned Orders (01)", 10), OnUi(Function() form.Text))
            Assert.Equal("Planned Orders", OnUi(Function() form.cmdBarHelp.ProgramName))
            ' A listener that re-reads a caption when it changes can read one read for the first time.
            Dim seen As New List(Of String)
            ' The handler reads the changed property's current value by name through CallByName.
            Dim reread As ComponentModel.PropertyChangedEventHandler = Sub(s, e) seen.Add(CStr(CallByName(s, e.PropertyName, CallType.Get)))
            AddHandler ProjectTranslationManager.Translations.PropertyChanged, reread
            Try
                ' Exactly one change is raised, for ItemsNotFound, and the value read then equals
                ' its current value.
                Assert.Equal({OnUi(Function() ProjectTranslationManager.Translations.ItemsNotFound)}, seen)
            Finally
                RemoveHandler ProjectTranslationManager.Translations.PropertyChanged, reread
            End Try
        Finally
            Execute("DELETE FROM public.translations WHERE translation_id = 46301 AND language_code = @l", "@l", lc)
            reload()
            ' The title is awaited back at the untranslated name so later tests start from it.
            WaitFor(Function() form.Text = "Automated Work Order Generation (01)", 10)
        End Try
    End Sub

    ''' <summary>The text of the program's log (the test process logs like the program).</summary>
    Private Shared Function LogText() As String
        Return File.ReadAllText(Logging.objLog.CurrentFilePath)
    End Function

    <Fact>
    Public Sub Sys100_RunsTheRuntimeAndReturnsWhatItWrote()
        Dim form = MainForm
        ' SYS050 mode: the input file names program AR0170GI; the runtime writes the return file.
        Dim ret = Sys100.CallSys100(Uapp(), CStr(CInt(CallMode.CutSalesBack)), "ORD-77", True, False)
        ' Splitting on both CR and LF and dropping empty entries makes the check independent of
        ' line endings.
        Assert.Equal({"PROGRAM*!*AR0170GI", "COMPANY*!*01", "USER*!*planner", "01", "ORD-77"}, ret.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
    End Sub

    <Fact>
    Public Sub Sys100_Sys100ModesUseTheParameterFileOrTheJobstream()
        Dim form = MainForm
        ' Parameter-file mode: the input file (GSSPARMFILE) is answered in its ::OUTPUTFILE::.
        Dim ret = Sys100.CallSys100(Uapp(), CStr(CInt(CallMode.FixBMATL)), "01", True, False)
        Assert.Contains("PROGRAM::FIXBMATL", ret)
        Assert.Contains("CMPNY::01", ret)
        ' Jobstream mode: the launch file with PROGRAM001 and the job lines comes back.
        ret = Sys100.CallSys100(Uapp(), CStr(CInt(CallMode.BMERPrint)), "R1!*!01!*!5!*!F.TXT!*!Y", True, False)
        Assert.Contains("PROGRAM001::BM0034P", ret)
        Assert.Contains("LOCATION::01", ret)
        ' Not waited for: nothing to read back yet.
        Assert.Equal("", Sys100.CallSys100(Uapp(), CStr(CInt(CallMode.BMERPrint)), "R2!*!01!*!5!*!F.TXT!*!Y", False, False))
    End Sub

    <Fact>
    Public Sub Sys100_UnknownModesAndMissingParametersAreLoggedAndReturnNothing()
        Dim form = MainForm
        ' Set only for this loop and reset in Finally.
        Logging.M_LoggingHelper.isRaiseExceptionSync = True
        Try
            ' Each case pairs a mode and its parameters with the text expected in the log.
            For Each c In {({"99", "A"}, "Call mode (99) not found."),
                           ({CStr(CInt(CallMode.MaterialReturn)), "A!*!B"}, "Not enough parameters passed.")}
                ' Armed before the call, because the call shows a modal box and returns only after
                ' the timer closes it.
                Dim box = CloseNextWindow()
                Dim ret = OnUi(Function() Sys100.CallSys100(Uapp(), c.Item1(0), c.Item1(1), True, False))
                Assert.Equal("", ret)
                Assert.EndsWith("modal", box())
                Assert.Contains(c.Item2, LogText())
            Next
        Finally
            Logging.M_LoggingHelper.isRaiseExceptionSync = False
        End Try
    End Sub

    <Fact>
    Public Sub Logging_WritesHeadersAndTheLinesUpToTheDebugLevel_AndExceptions()
        Dim form = MainForm
        Dim log As Logging.Log = Nothing
        ' SetupLog assigns the log, which starts as Nothing, and StopLogging in Finally ends it.
        Logging.M_LoggingHelper.SetupLog(log, "ShellTestsLog", True, 200, primaryAssembly:=GetType(Form1).Assembly, appData:=Uapp())
        Try
            Logging.M_LoggingHelper.DL(log, "kept at 100", DebugLevelType.Normal)
            ' A Flow line is not written while the log runs below the Flow level.
            Logging.M_LoggingHelper.DL(log, "dropped at 300", DebugLevelType.Flow)
            Logging.M_LoggingHelper.DLException(log, New InvalidOperationException("outer", New IOException("inner")), "save failed")
            ' The level read back from the debug level file lets the 300 line through.
            Dim levelFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".do")
            Logging.M_LoggingHelper.ChangeDebugLevel(log, DebugLevelType.Flow, levelFile)
            Assert.Equal(300, Logging.M_LoggingHelper.GetDebugLevel(0, levelFile))
            Logging.M_LoggingHelper.DL(log, "kept at 300", DebugLevelType.Flow)
            ' The directory is passed padded with spaces and is expected back trimmed.
            Logging.M_LoggingHelper.UpdateLogPELDERIXProperties(log, filesDir:=" " & Path.GetTempPath() & " ")
            Assert.Equal(Path.GetTempPath(), log.NetworkDirectory)

            Dim text = File.ReadAllText(log.CurrentFilePath)
            Assert.Contains("Start GS User", text)
            Assert.Contains("kept at 100", text)
            Assert.DoesNotContain("dropped at 300", text)
            Assert.Contains("kept at 300", text)
            Assert.Contains("InvalidOperationException: outer", text)
            Assert.Contains("IOException: inner", text)
            File.Delete(levelFile)
        Finally
            log.StopLogging(True)
        End Try
    End Sub
End Class
