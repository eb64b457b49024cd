' Supplies the program's user-facing strings as read-only properties. Each returns translated text
' once the shared GssTranslationProvider is ready, and its built-in default before then. The first
' read of a property registers a TranslationDefinition under the property's name through
' GetTranslationBase, and later reads come from the lookup. When the provider raises
' TranslationsInitialized, LoadTranslations re-translates each registered definition. The
' BindingList turns each change into this class's PropertyChanged, and TranslationsLoaded fires
' last. Strings that have never been read are neither re-translated nor found by GetTranslation.
Imports GssLibrary
Imports System.ComponentModel
Imports GssLibrary.Translation

Public Class ProjectTranslationManager
    Implements INotifyPropertyChanged


    ''' <summary>
    ''' Backing field for the lazily created shared instance. The first read of Translations builds
    ''' it, which subscribes it to the provider.
    ''' </summary>
    Private Shared _translations As ProjectTranslationManager
    Public Shared ReadOnly Property Translations As ProjectTranslationManager
        Get
            If _translations Is Nothing Then
                _translations = New ProjectTranslationManager
            End If
            Return _translations
        End Get
    End Property

#Region "Events"
    ''' <summary>
    ''' Raised after LoadTranslations has re-applied every registered definition, so handlers can
    ''' refresh text in bulk.
    ''' </summary>
    Public Event TranslationsLoaded(ByVal e As EventArgs)
    ''' <summary>
    ''' Carries a translation property's name when its definition is added or re-translated, so
    ''' bound controls can refresh that one caption.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#End Region

#Region "Global Translation Properties"

    ''' <summary>
    ''' Properties in this region pass 0 as the translation ID. They return their bracketed defaults
    ''' until the provider is initialized.
    ''' </summary>
    Public ReadOnly Property ItemsNotFound As String
        Get
            Return GetTranslationBase(NameOf(ItemsNotFound), 0, "[Items] Not Found")
        End Get
    End Property
    Public ReadOnly Property ItemsLoadFailed As String
        Get
            Return GetTranslationBase(NameOf(ItemsLoadFailed), 0, "[Items] Load Failed")
        End Get
    End Property
    Public ReadOnly Property ItemsDoNotExist As String
        Get
            ' The {0} placeholder stays in the returned text for the caller to fill, for example
            ' with String.Format.
            Return GetTranslationBase(NameOf(ItemsDoNotExist), 0, "[Items]: {0} do not exist.")
        End Get
    End Property
    Public ReadOnly Property ItemsDidNotLoad As String
        Get
            Return GetTranslationBase(NameOf(ItemsDidNotLoad), 0, "[Items]: {0} did not load.")
        End Get
    End Property
    Public ReadOnly Property LoadingCollection As String
        Get
            Return GetTranslationBase(NameOf(LoadingCollection), 0, "Loading [Collection Description]")
        End Get
    End Property

    ''' <summary>
    ''' [Item] appears twice as a marker in the default text and is not a format placeholder.
    ''' </summary>
    Public ReadOnly Property BeginningItemMustBeBeforeEndingItem As String
        Get
            Return GetTranslationBase(NameOf(BeginningItemMustBeBeforeEndingItem), 0, "Beginning [Item] must be before Ending [Item].")
        End Get
    End Property
    Public ReadOnly Property ViewCaption1 As String
        Get
            Return GetTranslationBase(NameOf(ViewCaption1), 0, "[View Caption 1]")
        End Get
    End Property
    Public ReadOnly Property ViewCaption2 As String
        Get
            Return GetTranslationBase(NameOf(ViewCaption2), 0, "[View Caption 2]")
        End Get
    End Property
#End Region

#Region "Translations"

    ''' <summary>
    ''' NameOf supplies each property's own name as its lookup key. Renaming a property therefore
    ''' changes its key and the name GetTranslation must be asked for.
    ''' </summary>
    Public ReadOnly Property ProgramIssue As String
        Get
            Return GetTranslationBase(NameOf(ProgramIssue), 476901, "Program Issue")
        End Get
    End Property

    ''' <summary>
    ''' The ellipsis is part of the text and is kept, unlike the trailing period that GridError
    ''' trims.
    ''' </summary>
    Public ReadOnly Property CopyingFilesToTemp As String
        Get
            Return GetTranslationBase(NameOf(CopyingFilesToTemp), 138002, "Copying files to temp...")
        End Get
    End Property

    Public ReadOnly Property PleaseWait As String
        Get
            Return GetTranslationBase(NameOf(PleaseWait), 438300, "Please Wait")
        End Get
    End Property
    Public ReadOnly Property LayoutModifiedPrompt As String
        Get
            Return GetTranslationBase(NameOf(LayoutModifiedPrompt), 476804, "This program's layout has been modified. Would you like to save the changes?")
        End Get
    End Property
    Public ReadOnly Property SaveLayout As String
        Get
            Return GetTranslationBase(NameOf(SaveLayout), 121005, "Save Layout?")
        End Get
    End Property
    Public ReadOnly Property Sheet As String
        Get
            Return GetTranslationBase(NameOf(Sheet), 572800, "Sheet")
        End Get
    End Property

    Public ReadOnly Property FunctionErrorEncountered As String
        Get
            Return GetTranslationBase(NameOf(FunctionErrorEncountered), 226105, "Function Error Encountered")
        End Get
    End Property

    Public ReadOnly Property LinkNotImplemented As String
        Get
            Return GetTranslationBase(NameOf(LinkNotImplemented), 432609, "Link not yet implemented")
        End Get
    End Property
    Public ReadOnly Property StartingProgram As String
        Get
            Return GetTranslationBase(NameOf(StartingProgram), 476802, "Starting Program")
        End Get
    End Property

    Public ReadOnly Property Launching_ProgramName_For_ValueName_Value As String
        Get
            ' Returns text with placeholders {0}, {1} and {2}. A translation must keep all three
            ' indices for String.Format to fill them in order.
            Return GetTranslationBase(NameOf(Launching_ProgramName_For_ValueName_Value), 60406, "Launching {0} for {1} {2}")
        End Get
    End Property

    Public ReadOnly Property ProgramError As String
        Get
            Return GetTranslationBase(NameOf(ProgramError), 477102, "Program Error")
        End Get
    End Property

    Public ReadOnly Property ProgramName_FailedToLanch As String
        Get
            Return GetTranslationBase(NameOf(ProgramName_FailedToLanch), 105008, "{0} failed to launch.")
        End Get
    End Property

    Public ReadOnly Property ScriptName_WasNotFoundScriptRunningTerminated As String
        Get
            Return GetTranslationBase(NameOf(ScriptName_WasNotFoundScriptRunningTerminated), 105006, "{0} was not found. Script running terminated.")
        End Get
    End Property

    Public ReadOnly Property HookNumber_CouldNotBeFiredHookFiringTerminated As String
        Get
            Return GetTranslationBase(NameOf(HookNumber_CouldNotBeFiredHookFiringTerminated), 995706, "Hook {0} could not be fired. Hook firing terminated")
        End Get
    End Property

    Public ReadOnly Property ErrorLoadingOption As String
        Get
            Return GetTranslationBase(NameOf(ErrorLoadingOption), 226104, "Error Loading Option")
        End Get
    End Property

    Public ReadOnly Property SelectionCriteria As String
        Get
            Return GetTranslationBase(NameOf(SelectionCriteria), 562900, "Selection Criteria")
        End Get
    End Property

    Public ReadOnly Property PopulateGrid As String
        Get
            Return GetTranslationBase(NameOf(PopulateGrid), 652203, "Populate Grid")
        End Get
    End Property

    Public ReadOnly Property OverwriteViewSettingsFor_ViewName As String
        Get
            ' {0} takes the view name. The quotes around it belong to the default text.
            Return GetTranslationBase(NameOf(OverwriteViewSettingsFor_ViewName), 275707, "Overwrite view settings for '{0}'?")
        End Get
    End Property


    Public ReadOnly Property UpdateView As String
        Get
            Return GetTranslationBase(NameOf(UpdateView), 683801, "Update View")
        End Get
    End Property

    Public ReadOnly Property DeleteError As String
        Get
            Return GetTranslationBase(NameOf(DeleteError), 158301, "Delete Error")
        End Get
    End Property


    Public ReadOnly Property GridSettingsCouldNotBeDeletedThereIsNoActiveGrid As String
        Get
            Return GetTranslationBase(NameOf(GridSettingsCouldNotBeDeletedThereIsNoActiveGrid), 158302, "Grid settings could not be deleted. There is no active grid.")
        End Get
    End Property

    Public ReadOnly Property AreYouSureYouWantToDelete_ItemName As String
        Get
            Return GetTranslationBase(NameOf(AreYouSureYouWantToDelete_ItemName), 158305, "Are you sure you want to delete '{0}'?")
        End Get
    End Property

    Public ReadOnly Property DeleteCustomView As String
        Get
            Return GetTranslationBase(NameOf(DeleteCustomView), 684403, "Delete Custom View")
        End Get
    End Property

    Public ReadOnly Property SaveError As String
        Get
            Return GetTranslationBase(NameOf(SaveError), 547003, "Save Error")
        End Get
    End Property

    Public ReadOnly Property GridSettingsCouldNotBeSavedThereIsNoActiveGrid As String
        Get
            Return GetTranslationBase(NameOf(GridSettingsCouldNotBeSavedThereIsNoActiveGrid), 547004, "Grid settings could not be saved. There is no active grid.")
        End Get
    End Property

    Public ReadOnly Property ViewOptions As String
        Get
            Return GetTranslationBase(NameOf(ViewOptions), 390509, "View Options")
        End Get
    End Property

    Public ReadOnly Property FailedToLoad_ItemNameOrType As String
        Get
            Return GetTranslationBase(NameOf(FailedToLoad_ItemNameOrType), 310305, "Failed to load {0}")
        End Get
    End Property

    Public ReadOnly Property GridError As String
        Get
            ' TrimEnd removes trailing periods from whichever text comes back, translated or
            ' default. "Grid Error." becomes "Grid Error", and "Error..." would become "Error".
            Return GetTranslationBase(NameOf(GridError), 720604, "Grid Error.").TrimEnd("."c)
        End Get
    End Property

    Public ReadOnly Property BlankViewName As String
        Get
            Return GetTranslationBase(NameOf(BlankViewName), 69808, "Blank View Name")
        End Get
    End Property

    Public ReadOnly Property ViewNameCannotBeBlank As String
        Get
            Return GetTranslationBase(NameOf(ViewNameCannotBeBlank), 69809, "View name cannot be blank.")
        End Get
    End Property

    Public ReadOnly Property InvalidRangeOptions As String
        Get
            Return GetTranslationBase(NameOf(InvalidRangeOptions), 302008, "Invalid Range Options")
        End Get
    End Property

    Public ReadOnly Property CannotSaveViewWithInvalidRangeOptions As String
        Get
            Return GetTranslationBase(NameOf(CannotSaveViewWithInvalidRangeOptions), 302009, "Cannot save view with invalid range options")
        End Get
    End Property

    Public ReadOnly Property Settings As String
        Get
            Return GetTranslationBase(NameOf(Settings), 571303, "Settings")
        End Get
    End Property

    Public ReadOnly Property ApplicationName As String
        Get
            Return GetTranslationBase(NameOf(ApplicationName), 46301, "Automated Work Order Generation")
        End Get
    End Property

    Public ReadOnly Property UseMenuTheme As String
        Get
            Return GetTranslationBase(NameOf(UseMenuTheme), 353501, "Use Menu Theme")
        End Get
    End Property

    Public ReadOnly Property UseLightTheme As String
        Get
            Return GetTranslationBase(NameOf(UseLightTheme), 328803, "Use Light Theme")
        End Get
    End Property

    Public ReadOnly Property UseDarkTheme As String
        Get
            Return GetTranslationBase(NameOf(UseDarkTheme), 328804, "Use Dark Theme")
        End Get
    End Property

    Public ReadOnly Property Opened As String
        Get
            Return GetTranslationBase(NameOf(Opened), 388300, "Opened")
        End Get
    End Property

    Public ReadOnly Property Collapsed As String
        Get
            Return GetTranslationBase(NameOf(Collapsed), 78804, "Collapsed")
        End Get
    End Property

    Public ReadOnly Property AttachToControl As String
        Get
            Return GetTranslationBase(NameOf(AttachToControl), 131508, "Attach to Control")
        End Get
    End Property

    Public ReadOnly Property DockableWindow As String
        Get
            Return GetTranslationBase(NameOf(DockableWindow), 695505, "Dockable Window")
        End Get
    End Property

    Public ReadOnly Property ExternalWindow As String
        Get
            Return GetTranslationBase(NameOf(ExternalWindow), 695506, "External Window")
        End Get
    End Property

    Public ReadOnly Property Off As String
        Get
            Return GetTranslationBase(NameOf(Off), 382400, "Off")
        End Get
    End Property

    ''' <summary>
    ''' The brackets let the keyword On serve as a property name. NameOf([On]) still yields "On" as
    ''' the key.
    ''' </summary>
    Public ReadOnly Property [On] As String
        Get
            Return GetTranslationBase(NameOf([On]), 383500, "On")
        End Get
    End Property

    Public ReadOnly Property KeepOpenLookup As String
        Get
            Return GetTranslationBase(NameOf(KeepOpenLookup), 335204, "Keep Open Lookup")
        End Get
    End Property

    Public ReadOnly Property AvailableHooks As String
        Get
            Return GetTranslationBase(NameOf(AvailableHooks), 995705, "Available Hooks")
        End Get
    End Property

    Public ReadOnly Property Export As String
        Get
            Return GetTranslationBase(NameOf(Export), 233700, "Export")
        End Get
    End Property

    Public ReadOnly Property ExportComplete As String
        Get
            Return GetTranslationBase(NameOf(ExportComplete), 233802, "Export Complete")
        End Get
    End Property

    Public ReadOnly Property GridsWereExportedSuccessfullyClickHereToOpenTheFile As String
        Get
            Return GetTranslationBase(NameOf(GridsWereExportedSuccessfullyClickHereToOpenTheFile), 241702, "The grids were exported successfully. Click here to open the file.")
        End Get
    End Property

    Public ReadOnly Property CannotBeBlank As String
        Get
            Return GetTranslationBase(NameOf(CannotBeBlank), 109408, "Cannot be blank")
        End Get
    End Property

    Public ReadOnly Property CopiedProcessHasExitedUnexpectedly As String
        Get
            Return GetTranslationBase(NameOf(CopiedProcessHasExitedUnexpectedly), 131902, "Copied Process has Exited Unexpectedly")
        End Get
    End Property

    Public ReadOnly Property WaitingForRestart As String
        Get
            Return GetTranslationBase(NameOf(WaitingForRestart), 747201, "Waiting for restart...")
        End Get
    End Property

    Public ReadOnly Property ThereIsAlreadyACustomViewWithName_Wc0_DoYouWantToSaveAnyway As String
        Get
            ' {0} takes the name of the custom view that already exists.
            Return GetTranslationBase(NameOf(ThereIsAlreadyACustomViewWithName_Wc0_DoYouWantToSaveAnyway), 194809, "There is already a custom view with name '{0}'. Do you want to save anyway?")
        End Get
    End Property

    Public ReadOnly Property ViewAlreadyExists As String
        Get
            Return GetTranslationBase(NameOf(ViewAlreadyExists), 275709, "View Already Exists")
        End Get
    End Property

#End Region

#Region "Class"
    ''' <summary>
    ''' Holds every registered definition in registration order. WithEvents routes its ListChanged
    ''' to TranslationListChanged. Because TranslationDefinition implements INotifyPropertyChanged,
    ''' the list also reports a definition's property changes as ItemChanged.
    ''' </summary>
    Private WithEvents _definitions As New BindingList(Of TranslationDefinition)
    ''' <summary>
    ''' Keyed by property name for fast lookups. It holds the same definition objects as
    ''' _definitions, and AddTranslation fills the two together.
    ''' </summary>
    Private _definitionLookup As New Dictionary(Of String, TranslationDefinition)

#End Region

#Region "Constructor"
    ''' <summary>
    ''' The handler is never removed, so the provider keeps this instance subscribed for its
    ''' lifetime.
    ''' </summary>
    Public Sub New()
        'Tie In To the Translation Provider 
        AddHandler GssTranslationProvider.TranslationsInitialized, AddressOf LoadTranslations
    End Sub

#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' A name already present is ignored, so the first ID and default text registered for a
    ''' name stay. Adding to _definitions after the lookup raises ItemAdded, which fires
    ''' PropertyChanged for the new name once a listener can already read it.
    ''' </summary>
    Private Sub AddTranslation(ByVal propertyName As String, ByVal translationID As Integer, ByVal defaultText As String)
        If Not _definitionLookup.ContainsKey(propertyName) Then
            ' Building the definition already applies a translation if the provider is ready, so
            ' the entry is final before it is listed.
            Dim definition As New TranslationDefinition(propertyName, translationID, defaultText)
            _definitionLookup.Add(propertyName, definition)
            _definitions.Add(definition)
        End If
    End Sub

    ''' <summary>
    ''' The language-code argument is unused. Each definition asks the provider for its text again.
    ''' With the provider initialized, this raises one PropertyChanged per name before
    ''' TranslationsLoaded.
    ''' </summary>
    Private Sub LoadTranslations(e As GssTranslationProvider.LanguageCodeEventArgs)

        For Each definition In _definitions
            definition.ApplyTranslation()
        Next
        ' Fires even when no definitions are registered yet.
        RaiseEvent TranslationsLoaded(New EventArgs)

    End Sub



    ''' <summary>
    ''' Forwards both additions and item changes as PropertyChanged, using NewIndex to find the
    ''' definition whose name to report. For example, re-translating the third registered string
    ''' reports that string's property name.
    ''' </summary>
    Private Sub TranslationListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles _definitions.ListChanged
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(_definitions(e.NewIndex).PropertyName))
    End Sub
#End Region

#Region "Routines"
    ''' <summary>
    ''' Looks up a string by property name without registering it. A name not yet read through its
    ''' property, or a misspelled one, returns String.Empty. For example,
    ''' GetTranslation("SaveError") returns "" until SaveError has been read once.
    ''' </summary>
    Public Function GetTranslation(ByVal translationName As String) As String
        If _definitionLookup.ContainsKey(translationName) Then
            Return _definitionLookup(translationName).Text
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' On a miss it registers the name and calls itself again. The second call always finds the
    ''' key, so recursion stops after one level and returns the new definition's Text. Later calls
    ''' keep the first ID and default even if different ones are passed.
    ''' </summary>
    Private Function GetTranslationBase(ByVal propertyName As String, ByVal translationID As Integer, ByVal defaultText As String) As String
        If _definitionLookup.ContainsKey(propertyName) Then
            Return _definitionLookup(propertyName).Text
        Else
            AddTranslation(propertyName, translationID, defaultText)
            Return GetTranslationBase(propertyName, translationID, defaultText)
        End If
    End Function
#End Region

#Region "Translation Definition"
    ''' <summary>
    ''' Holds one string's ID, default text and translated text. It raises PropertyChanged whenever
    ''' the provider supplies new text.
    ''' </summary>
    Public Class TranslationDefinition
        Implements INotifyPropertyChanged

#Region "Variables and Properties"
        Private _TranslationID As Integer
        ''' <summary>
        ''' Set at construction and passed to the provider by every ApplyTranslation.
        ''' </summary>
        Public ReadOnly Property TranslationID As Integer
            Get
                Return _TranslationID
            End Get
        End Property

        Public ReadOnly Property Text As String
            Get
                ' Before the provider initializes, SaveError's definition returns "Save Error".
                ' After ApplyTranslation it returns whatever the provider gave for 547003 with
                ' that default.
                If TextIsTranslated Then
                    Return TextTranslated
                Else
                    Return TextDefault
                End If
            End Get
        End Property

        Private _TextDefault As String
        ''' <summary>
        ''' Kept after translation so ApplyTranslation can send it to the provider again on each
        ''' call.
        ''' </summary>
        Public ReadOnly Property TextDefault As String
            Get
                Return _TextDefault
            End Get
        End Property

        Private _TextTranslated As String
        Public ReadOnly Property TextTranslated As String
            Get
                Return _TextTranslated
            End Get
        End Property

        ''' <summary>
        ''' Becomes true on the first ApplyTranslation with the provider initialized and is never
        ''' reset. Later calls only replace TextTranslated.
        ''' </summary>
        Private _TextIsTranslated As Boolean = False
        Public ReadOnly Property TextIsTranslated As Boolean
            Get
                Return _TextIsTranslated
            End Get
        End Property

        Private _PropertyName As String
        ''' <summary>
        ''' Matches the manager's lookup key and is the name reported in PropertyChanged.
        ''' </summary>
        Public ReadOnly Property PropertyName As String
            Get
                Return _PropertyName
            End Get
        End Property

        ''' <summary>
        ''' Raised by ApplyTranslation. The owning BindingList turns it into an ItemChanged
        ''' notification.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
#End Region

        Public Sub New(ByVal propertyName As String, ByVal translationID As Integer, ByVal defaultText As String)
            _TranslationID = translationID
            _PropertyName = propertyName
            _TextDefault = defaultText
            ' Applying here means a string first read after the provider is ready is translated at
            ' once, without waiting for the next TranslationsInitialized.
            ApplyTranslation()
        End Sub

        Friend Sub ApplyTranslation()
            ' While the provider is not initialized, nothing changes and no event fires, so Text
            ' stays on the default.
            If GssTranslationProvider.IsInitialized Then
                _TextTranslated = GssTranslationProvider.GetTranslation(TranslationID, TextDefault)
                _TextIsTranslated = True
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(PropertyName))
            End If
        End Sub

    End Class
#End Region
End Class
