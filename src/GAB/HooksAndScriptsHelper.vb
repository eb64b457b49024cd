Imports AutoWOGeneration.UI.Defs.M_Defs
Imports AutoWOGeneration.UI.Logging.M_LoggingHelper
Imports DevExpress.XtraBars.Alerter
Imports GssLibrary.Controls.Alerts.M_Alerts
Imports GssLibrary.Controls.GAB.GAB
Imports GssLibrary.Icons
Imports GssLibrary.Shared.Skin.M_Skin
Imports GssLibrary.ProjectTools.AppData

Namespace GAB

    ''' <summary>
    ''' Holds shared hook state for the whole application. Initialize must run before TempIgnoreGrid
    ''' or FireHook, because IgnoreList is Nothing until InitializeIgnoreList builds it.
    ''' </summary>
    Public Class HooksAndScriptsHelper

        ''' <summary>
        ''' Replaced with a new list on every fire, so a reference kept from an earlier fire never
        ''' sees later parameters.
        ''' </summary>
        Public Shared ReadOnly Property PassedVariables As List(Of Parameter)
        Public Shared ReadOnly Property IgnoreList As List(Of Object)

        ''' <summary>
        ''' These stay False unless CheckCustomScriptHooks finds an active sequence with a script
        ''' name on the matching hook.
        ''' </summary>
        Public Shared ReadOnly Property Script1ShouldBeEnabled As Boolean
        Public Shared ReadOnly Property Script2ShouldBeEnabled As Boolean
        Public Shared ReadOnly Property Script3ShouldBeEnabled As Boolean

        Public Shared Property Script1NewName As String
        Public Shared Property Script2NewName As String
        Public Shared Property Script3NewName As String

        Structure GabScriptSwitches
            Public Shared ExampleSwitch As String = ""
        End Structure

        Structure GabScriptName
            Public Shared ExampleGABScript As String = "GRID_50321_TEST.g2u"
        End Structure

        ''' <summary>
        ''' InitializeIgnoreList casts Form1._CurrentContent.Lines to U_Lines, so this must run
        ''' after that content exists.
        ''' </summary>
        Public Shared Sub Initialize()
            DL("HooksAndScriptsHelper.Initialize- Initializing Hooks.", 400)

            'fill all hooks from the hook numbers class
            FillAllRelevantHooks()

            'build the list of objects to not reset
            InitializeIgnoreList()

            'check the script hooks to see if they have anything in them
            CheckCustomScriptHooks()
        End Sub

        Private Shared Sub FillAllRelevantHooks()
            DL("HooksAndScriptsHelper.FillAllRelevantHooks- Filling Hooks.", 400)

            Dim vHookList As New List(Of Integer)

            'get each hook from the predefined hook numbers class
            For Each hookInfo As HookInfo In HookNumbers.GetHooks()
                ' Skips placeholder hooks such as DefaultHook (-1), so only positive hook numbers
                ' reach FillHooks.
                If hookInfo.HookNumber > 0 Then
                    vHookList.Add(hookInfo.HookNumber)
                End If
            Next

            'set the notifier
            Hook.NotificationManager = NotificationManager

            'fill the backend's list of hooks (the hooks right above)
            FillHooks(vHookList)
        End Sub

        ''' <summary>
        ''' Returns Nothing when InvokeHook throws, so callers must handle a Nothing result.
        ''' </summary>
        Friend Shared Function FireHook(hookToFire As HookInfo) As HookFileHeader
            DL($"HooksAndScriptsHelper.FireHook- Firing hook {hookToFire.HookNumber} ({hookToFire.Title}).", 200)

            'before a hook is fired, clear the key passed in variables (like lot, field, row, etc.)
            ResetPassedKeyProps()

            'if it's the entry hook, we should reset script name variables (since we'll be potentially passing them in)
            If hookToFire Is HookNumbers.EntryHook Then
                ' This replaces the list created just above. The entry hook gets three empty
                ' script-name parameters, and every other hook gets an empty list.
                ResetPassedScriptNameVariables()
            End If

            Try
                'return the result with the hooks button name variables (if they're empty, the hook isn't firing)
                Return InvokeHook(hookToFire.HookNumber,
                                  New HookFileHeader(Nothing, Form1, "", CType(-1, GssLibrary.Controls.GAB.GAB.RuntimeType), Nothing, -1,
                                                     PassedVariables, False, False, Nothing, False, -1),
                                  Nothing, Nothing, IgnoreList, Nothing)
            Catch ex As Exception
                ' The hook goes through the HookInfo overload, so hook 53250 shows "The 53250 could
                ' not be fired. Hook firing terminated."
                DLException(ex)

                'display a non critical error message so the user knows why the script hook was not called
                DisplayNonCriticalError(Nothing, hookToFire)
            End Try

            Return Nothing
        End Function

        Private Shared Sub InitializeIgnoreList()
            'we don't want the Mode level grids to reload when scripts fire (since order no longer matters)
            _IgnoreList = New List(Of Object)

            _IgnoreList.Add(Form1.mnuGabScripts)
            ' CType throws InvalidCastException if Lines is not a U_Lines.
            _IgnoreList.Add(CType(Form1._CurrentContent.Lines, U_Lines).navFrameGrids)
            _IgnoreList.Add(CType(Form1._CurrentContent.Lines, U_Lines).prgLoading)
        End Sub

        ''' <summary>
        ''' Skips duplicates. An added grid stays ignored until InitializeIgnoreList builds a new
        ''' list.
        ''' </summary>
        Friend Shared Sub TempIgnoreGrid(grid As Object)
            If Not IgnoreList.Contains(grid) Then
                _IgnoreList.Add(grid)
            End If
        End Sub

        ''' <summary>
        ''' An inactive hook, or one with no sequences, leaves its flag unchanged. That flag is
        ''' False unless an earlier call set it.
        ''' </summary>
        Private Shared Sub CheckCustomScriptHooks()
            'when the application loads, we should determine which of the script name buttons should be enabled
            For Each asm As Hook In Hooks

                'if the hook checked actually has scripts to fire
                If asm.Active AndAlso asm.Sequences.Count > 0 Then
                    'if the script hook has at least one active sequence with an actual script in it
                    Select Case asm.ID
                        ' Matches on the integer hook numbers 53250 to 53252 from HookNumbers.
                        Case HookNumbers.Script1Hook.HookNumber
                            _Script1ShouldBeEnabled = CheckHookSequences(asm)
                        Case HookNumbers.Script2Hook.HookNumber
                            _Script2ShouldBeEnabled = CheckHookSequences(asm)
                        Case HookNumbers.Script3Hook.HookNumber
                            _Script3ShouldBeEnabled = CheckHookSequences(asm)
                    End Select
                End If
            Next
        End Sub

        Private Shared Function CheckHookSequences(hookToCheck As Hook) As Boolean
            For Each sequence As HookSequence In hookToCheck.Sequences
                'if we find an active sequence with an actual script in it, return true
                If sequence.Active AndAlso sequence.ScriptName <> "" Then
                    Return True
                End If
            Next

            'otherwise, it should be disabled
            Return False
        End Function

        ''' <summary>
        ''' This assigns a new list instead of clearing the old one, so a list already handed to a
        ''' HookFileHeader is left as it was.
        ''' </summary>
        Public Shared Sub ResetPassedKeyProps()
            DL("HooksAndScriptsHelper.ResetPassedKeyProps- Resetting Key Passed Properties.", 300)

            'set the variable array to rebuild
            _PassedVariables = New List(Of Parameter)
        End Sub

        ''' <summary>
        ''' The parameter names match the Script1NewName to Script3NewName properties, with empty
        ''' values.
        ''' </summary>
        Public Shared Sub ResetPassedScriptNameVariables()
            DL("HooksAndScriptsHelper.ResetPassedScriptNameVariables- Resetting Script Button Names.", 400)

            'set the variable array to rebuild
            _PassedVariables = New List(Of Parameter)

            'we need to reset the script names that will be carried over by the entry hook
            PassedVariables.Add(New Parameter("Script1NewName", "", "", ParameterDataType.AlpNum, 0))
            PassedVariables.Add(New Parameter("Script2NewName", "", "", ParameterDataType.AlpNum, 0))
            PassedVariables.Add(New Parameter("Script3NewName", "", "", ParameterDataType.AlpNum, 0))
        End Sub

        Public Shared Sub DisplayNonCriticalError(info As GssLibrary.Controls.Alerts.GssAlertInfo, specifiedScript As String)
            Dim msgText As String = $"{specifiedScript} was not found. Script running terminated."

            'if we don't have an info template passed in (meaning they want it to just pop by itself)...
            If info Is Nothing Then
                Dim _Info As New GssLibrary.Controls.Alerts.GssAlertInfo("Function Error Ecountered", msgText,
                                                                     New GssLibrary.Controls.Alerts.SvgImageArguments("icon_warning_black"))

                NotificationManager.ShowNotification(_Info)
            Else
                'gba menu popup toast properties
                info.Pinned = True

                'set the icon, title and description
                info.SvgImage = GssIcon.GetSvgImage("icon_warning_black")
                info.AllowGlyphSkinning = True
                info.Caption = "Function Error Encountered"
                info.Text = msgText

                'hide the progress element
                If info.ProgressArgs IsNot Nothing Then
                    ' Only alerts that carry progress arguments have a progress element to hide.
                    info.ProgressArgs.Visible = TriState.False
                End If

                'disable pinning again
                info.Pinned = False
            End If
        End Sub

        ''' <summary>
        ''' Unlike the String overload, this leaves Pinned alone. Hook 53201 gives "The 53201 could
        ''' not be fired. Hook firing terminated."
        ''' </summary>
        Public Shared Sub DisplayNonCriticalError(info As GssLibrary.Controls.Alerts.GssAlertInfo, specifiedHook As HookInfo)
            Dim msgText As String = $"The {specifiedHook.HookNumber} could not be fired. Hook firing terminated."
            Dim parameter As New Dictionary(Of ThemeColors, Color)
            parameter.Add(ThemeColors.SteelGray, Color.White)

            'if we don't have an info template passed in (meaning they want it to just pop by itself)...
            If info Is Nothing Then
                Dim _Info As New GssLibrary.Controls.Alerts.GssAlertInfo("Function Error Ecountered", msgText,
                                                                     New GssLibrary.Controls.Alerts.SvgImageArguments("icon_warning_black"))

                NotificationManager.ShowNotification(_Info)
            Else
                'set the icon, title and description
                info.SvgImage = GssIcon.GetSvgImage("icon_warning_black")
                info.AllowGlyphSkinning = True
                info.Caption = "Function Error Encountered"
                info.Text = msgText

                'hide the progress element
                If info.ProgressArgs IsNot Nothing Then
                    info.ProgressArgs.Visible = TriState.False
                End If
            End If
        End Sub

    End Class

End Namespace
