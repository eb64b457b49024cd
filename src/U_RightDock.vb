' Provides a right-side accordion dock whose links run actions on the main form, fire hooks or
' invoke up to three configurable script hooks. The constructor builds a notes flyout panel in
' code and, outside the designer, subscribes to the translation-loaded event so translations are
' applied once per instance, whenever the provider is ready. After properties are set, callers use
' SetItems to hide option-dependent links and sync separators, and
' InitializeCustomScriptFunctionLinks to enable and rename the script links. Each element click
' passes through GabScript123Link_Click, which handles only the three script links.
Imports DevExpress.XtraBars.Navigation
Imports GssLibrary.Controls.Editors
Imports GssLibrary.ProjectTools.AppData
Imports GssLibrary.ProjectTools.Translation
Imports System.ComponentModel

<Category("GSS - Project Specific Controls"), ToolboxItem(True)>
Partial Public Class U_RightDock
    Inherits GssAccordionControl

#Region " Data Members "

    ''' <summary>
    ''' Company option source read by SetInitialLinkVisibility to decide which option-dependent
    ''' links stay visible.
    ''' </summary>
    Private GssCompanyOptions As Interfaces.DataModel.iGssCompanyOptions

#End Region

#Region " - Form Loading - "

    Public Sub New()
        InitializeComponent()
        GssCompanyOptions = New DataModel.CompanyOptionsRepo

        ' Create a flyout panel dynamically.
        pnlFlyNotes = New DevExpress.Utils.FlyoutPanel
        ' BeginInit and EndInit bracket the property assignments so the flyout applies them as one
        ' batch once it is added to Controls.
        DirectCast(pnlFlyNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        pnlFlyNotes.Location = New System.Drawing.Point(55, 748)
        pnlFlyNotes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        pnlFlyNotes.Name = "pnlFlyNotes"
        pnlFlyNotes.OptionsButtonPanel.ButtonPanelHeight = 37
        ' Owning the panel to this dock makes the flyout show relative to the accordion; the beak
        ' at the bottom points down toward it.
        pnlFlyNotes.OwnerControl = Me
        pnlFlyNotes.Size = New System.Drawing.Size(301, 292)
        pnlFlyNotes.TabIndex = 23
        pnlFlyNotes.OptionsBeakPanel.BeakLocation = DevExpress.Utils.BeakPanelBeakLocation.Bottom
        Me.Controls.Add(pnlFlyNotes)
        DirectCast(pnlFlyNotes, System.ComponentModel.ISupportInitialize).EndInit()

        ' Runs only at run time; in the designer no handlers are attached and no translation is
        ' attempted.
        If Not GssLibrary.Shared.Utils.M_Tools.IsInDesigner(Me) Then
            AddHandler ProjectTranslationManager.Translations.TranslationsLoaded, AddressOf ApplyTranslationsHandler
            ' Unsubscribing on Disposed keeps the translation event from calling back into a
            ' disposed dock.
            AddHandler Disposed, AddressOf RemoveTranslationsHandler
            ApplyTranslations()
        End If
    End Sub

    Private Sub ApplyTranslations()
        ' A VB Static local in an instance method is kept per instance, so each dock translates at
        ' most once, and only after the provider reports it is initialized.
        Static _performTranslationOnce As Boolean = True

        If GssLibrary.Translation.GssTranslationProvider.IsInitialized AndAlso _performTranslationOnce Then
            _performTranslationOnce = False
            GssTranslationProvider1.ApplyTranslations(True)
        End If
    End Sub

    ''' <summary>
    ''' Fired when translations finish loading, which covers a dock constructed before the provider
    ''' was ready.
    ''' </summary>
    Private Sub ApplyTranslationsHandler(e As EventArgs)
        ApplyTranslations()
    End Sub

    Private Sub RemoveTranslationsHandler(sender As Object, e As EventArgs)
        RemoveHandler ProjectTranslationManager.Translations.TranslationsLoaded, AddressOf ApplyTranslationsHandler
    End Sub

    ''' <summary>
    ''' SetInitialLinkVisibility must run before separator syncing, because separator visibility is
    ''' derived from the link visibility it sets.
    ''' </summary>
    Friend Sub SetItems()
        ' Call this after we've set properties and such.
        SetInitialLinkVisibility()
        SetAccordionSeparatorVisibility(Me)
    End Sub

    Private Sub SetInitialLinkVisibility()
        Static _performTranslationOnce As Boolean = True

        If _performTranslationOnce Then
            'Set the link visibility of needed controls using this syntax:
            '   SetLinkVisibility("layoutItemName", GssCompanyOptions.Desiredbooleanproperty)

            LOGGING.M_LoggingHelper.DL("U_RightDock.SetInitialLinkVisibility- Setting link visibility based on user security and options.", GssLibrary.ProjectTools.Logging.DebugLevelType.Debug)

            ' The once-flag is cleared only when the options read succeeds, so an exception leaves
            ' the next SetItems call to try again.
            Try
                If Not GssCompanyOptions.MultiPartOption Then accMultiPartWO.Visible = False
                _performTranslationOnce = False 'Do not ever perform again.
            Catch ex As Exception
                LOGGING.M_LoggingHelper.DLException(ex)
            End Try
        Else
            Return
        End If
    End Sub

    Friend Sub SetLinkVisibility(layoutItemName As String, isVisible As Boolean)
        Try
            Dim foundLink = GetLinkByName(Me, layoutItemName)
            If foundLink IsNot Nothing Then CType(foundLink, AccordionControlElement).Visible = isVisible
            ' Separators are recalculated even when no link matched the name.
            SetSeparatorVisibility()
        Catch ex As Exception
            LOGGING.M_LoggingHelper.DLException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Late-bound, depth-first search through Name and Elements, starting at the dock itself; the
    ''' first pre-order match wins, and Nothing means no element has that name.
    ''' </summary>
    Private Function GetLinkByName(parent As Object, linkName As String) As Object
        If parent.Name = linkName Then
            Return parent
        Else
            For Each element In parent.Elements
                Dim foundLink = GetLinkByName(element, linkName)
                If foundLink IsNot Nothing Then
                    Return foundLink
                End If
            Next

            'Nothing was found in my children.
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' A separator is shown only if at least one element between it and the next separator is
    ''' visible. Elements before the first separator belong to no separator. The last separator
    ''' covers every element after it.
    ''' </summary>
    Private Sub SetSeparatorVisibility()
        Dim separatorElemDict As New Dictionary(Of DevExpress.XtraBars.Navigation.AccordionControlSeparator, List(Of DevExpress.XtraBars.Navigation.AccordionControlElement))
        Dim currentSeparator As DevExpress.XtraBars.Navigation.AccordionControlSeparator = Nothing
        Dim currentElementList As New List(Of DevExpress.XtraBars.Navigation.AccordionControlElement)

        ' Elements gathered before the first separator go into a list that is discarded when that
        ' separator is reached.
        For Each elem As DevExpress.XtraBars.Navigation.AccordionControlElement In GetElements()
            If TypeOf elem Is DevExpress.XtraBars.Navigation.AccordionControlSeparator Then
                If currentSeparator IsNot Nothing Then
                    'Add to separator dictionary -
                    'Remember this is the old currentSeparator.
                    separatorElemDict.Add(currentSeparator, currentElementList)
                End If

                currentSeparator = DirectCast(elem, DevExpress.XtraBars.Navigation.AccordionControlSeparator)
                currentElementList = New List(Of DevExpress.XtraBars.Navigation.AccordionControlElement)
            ElseIf TypeOf elem Is DevExpress.XtraBars.Navigation.AccordionControlElement Then
                currentElementList.Add(elem)
            End If
        Next

        If currentSeparator IsNot Nothing Then
            separatorElemDict.Add(currentSeparator, currentElementList)
        End If

        ' Example: A, Sep1, B hidden, C hidden, Sep2, D visible gives Sep1 hidden and Sep2 shown;
        ' a separator with no elements after it is hidden.
        For Each separatorElemListKeyValue In separatorElemDict
            Dim separatorVisible As Boolean = False
            For Each elem In separatorElemListKeyValue.Value
                If elem.Visible Then
                    separatorVisible = True
                    Exit For
                End If
            Next

            separatorElemListKeyValue.Key.Visible = separatorVisible
        Next
    End Sub

#End Region

#Region " - Events - "

    Private Sub accScheduleSelected_Click(sender As Object, e As EventArgs) Handles accScheduleSelected.Click
        ' Controls are disabled while the schedule runs and the post-process hook fires, then
        ' re-enabled in that order.
        Form1.EnableDisableControlsWhenLoading(False)
        Form1.ScheduleSelectedClick()
        GAB.HooksAndScriptsHelper.FireHook(Defs.HookNumbers.PostProcessHook)
        Form1.EnableDisableControlsWhenLoading(True)
    End Sub

    Private Sub accMultiPartWO_Click(sender As Object, e As EventArgs) Handles accMultiPartWO.Click
        Form1.MultiPartWO()
    End Sub

    Private Sub accPrintAllWO_Click(sender As Object, e As EventArgs) Handles accPrintAllWO.Click
        Form1.PrintWorkOrders()
    End Sub

#End Region

#Region " - Methods - "

#Region " - Filtering - "

    Friend Sub FocusFirstLink()
        Focus()
        ' Expects at least one visible element; selecting it after Focus puts keyboard navigation
        ' on the first visible link.
        SelectedElement = GetVisibleElements.First
    End Sub

#End Region

#Region " - Scripting and Hooking - "

    Private Sub ElementMouseClickedHandler(sender As Object, e As ElementMouseClickEventArgs) Handles MyBase.ElementMouseClick
        ' The return value only decides logging; non-script elements fall through with no further
        ' handling here.
        If GabScript123Link_Click(CType(e.ElementArgs, DevExpress.XtraBars.Navigation.AccordionControlElementEventArgs).Element) Then
            LOGGING.M_LoggingHelper.DL($"U_RightDock.ElementClickedHandler- Element '{CType(e.ElementArgs, DevExpress.XtraBars.Navigation.AccordionControlElementEventArgs).Element.Text}' handled by GabScript123Link_Click.", GssLibrary.ProjectTools.Logging.DebugLevelType.Info)
            Return
        End If
    End Sub

    Private Function GabScript123Link_Click(ByVal linkClicked As DevExpress.XtraBars.Navigation.AccordionControlElement) As Boolean
        ' Each script link maps to its own hook; any other element returns False before any hook
        ' state is touched.
        Dim hookInfo = Defs.HookNumbers.DefaultHook

        If linkClicked Is accItemScript1 Then
            hookInfo = Defs.HookNumbers.Script1Hook
        ElseIf linkClicked Is accItemScript2 Then
            hookInfo = Defs.HookNumbers.Script2Hook
        ElseIf linkClicked Is accItemScript3 Then
            hookInfo = Defs.HookNumbers.Script3Hook
        Else
            Return False
        End If

        ' Passed key properties are reset before every invocation so values from an earlier hook
        ' do not carry over.
        GAB.HooksAndScriptsHelper.ResetPassedKeyProps()
        Try
            ' The hook's description takes the link's current text, which may be the renamed text
            ' from InitializeCustomScriptFunctionLinks. If no hook has that ID, the exception
            ' lands in the Catch.
            GssLibrary.Controls.GAB.GAB.Hooks.Find(Function(h As GssLibrary.Controls.GAB.GAB.Hook) h.ID = hookInfo.HookNumber).Description = linkClicked.Text
            GssLibrary.Controls.GAB.GAB.InvokeHook(hookInfo.HookNumber, New GssLibrary.Controls.GAB.GAB.HookFileHeader(Nothing, Form1, String.Empty, GssLibrary.Controls.GAB.GAB.RuntimeType.Default, Nothing, -1, GAB.HooksAndScriptsHelper.PassedVariables, False, False, Nothing, False, -1), Nothing, Nothing, GAB.HooksAndScriptsHelper.IgnoreList, Nothing)
        Catch ex As Exception
            LOGGING.M_LoggingHelper.DLException(ex)
            ' Failures are logged and reported as non-critical, and the method still returns True
            ' because the link was recognized.
            GAB.HooksAndScriptsHelper.DisplayNonCriticalError(Nothing, hookInfo)
        End Try

        Return True
    End Function

    Friend Sub InitializeCustomScriptFunctionLinks()
        LOGGING.M_LoggingHelper.DL($"U_RightDock.InitializeCustomScriptFunctionLinks- Entry", GssLibrary.ProjectTools.Logging.DebugLevelType.Debug)

        ' Enabled state comes straight from the helper's flags, so a disabled script link cannot
        ' be clicked into GabScript123Link_Click.
        accItemScript1.Enabled = GAB.HooksAndScriptsHelper.Script1ShouldBeEnabled
        accItemScript2.Enabled = GAB.HooksAndScriptsHelper.Script2ShouldBeEnabled
        accItemScript3.Enabled = GAB.HooksAndScriptsHelper.Script3ShouldBeEnabled

        ' An empty new name keeps the existing text. IIf evaluates both branches and returns
        ' Object, which is converted back to String for Text.
        accItemScript1.Text = IIf(GAB.HooksAndScriptsHelper.Script1NewName <> "", GAB.HooksAndScriptsHelper.Script1NewName, accItemScript1.Text)
        accItemScript2.Text = IIf(GAB.HooksAndScriptsHelper.Script2NewName <> "", GAB.HooksAndScriptsHelper.Script2NewName, accItemScript2.Text)
        accItemScript3.Text = IIf(GAB.HooksAndScriptsHelper.Script3NewName <> "", GAB.HooksAndScriptsHelper.Script3NewName, accItemScript3.Text)
    End Sub

#End Region

#End Region

End Class
