' Stand-in for GssLibrary.Translation (the maker's translation provider): texts by id and language code are read
' from the company database (public.translations, language = LC1, then LC2), else the default text is used.
' Initialize loads them asynchronously and then raises TranslationsInitialized / TranslationsLoaded on the UI
' thread; ApplyTranslations sets the translated texts on the controls registered with a provider.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Threading

Namespace GssLibrary.Translation

    ''' <summary>One translated property of a control: which property, which text id and its default text.</summary>
    <Serializable>
    Public Class GssTranslationObject
        Public Property PropertyName As String = "Text"
        Public Property TranslationID As Integer
        Public Property DefaultText As String

        Public Sub New()
        End Sub

        Public Sub New(propertyName As String, translationID As Integer, Optional defaultText As String = Nothing)
            Me.PropertyName = propertyName
            Me.TranslationID = translationID
            Me.DefaultText = defaultText
        End Sub
    End Class

    Public Class GssTranslationProvider
        Inherits Component

#Region "Shared translation store"
        Public Class LanguageCodeEventArgs
            Inherits EventArgs
            Public Sub New(lc1 As Integer, lc2 As Integer)
                LanguageCode1 = lc1
                LanguageCode2 = lc2
            End Sub
            Public ReadOnly Property LanguageCode1 As Integer
            Public ReadOnly Property LanguageCode2 As Integer
        End Class

        Public Delegate Sub TranslationsInitializedEventHandler(e As LanguageCodeEventArgs)

        ''' <summary>Raised (on the UI thread when there is one) once the texts are loaded.</summary>
        Public Shared Event TranslationsInitialized As TranslationsInitializedEventHandler
        Public Shared Event TranslationsLoaded As EventHandler

        Private Shared _texts As New Dictionary(Of Integer, String)
        Private Shared ReadOnly _lock As New Object
        Private Shared _isInitialized As Boolean

        Public Shared ReadOnly Property IsInitialized As Boolean
            Get
                Return _isInitialized
            End Get
        End Property

        Public Shared Property MenuIPM As Integer
        Public Shared Property Terminal As Integer
        Public Shared Property LanguageCode1 As Integer
        Public Shared Property LanguageCode2 As Integer

        ''' <summary>Loads the texts of the language codes in the background; when done raises the events.</summary>
        Public Shared Function Initialize(menuIPM As Integer, terminal As Integer, lc1 As Integer, lc2 As Integer) As Task
            GssTranslationProvider.MenuIPM = menuIPM
            GssTranslationProvider.Terminal = terminal
            LanguageCode1 = lc1
            LanguageCode2 = lc2
            Dim context = TryCast(SynchronizationContext.Current, WindowsFormsSynchronizationContext)
            Dim loadTask = Task.Run(Sub() LoadTexts(lc1, lc2))
            ' The events are raised separately (they may wait for the first window), so awaiting the load never blocks on them.
            loadTask.ContinueWith(Sub(t) RaiseLoaded(context), TaskScheduler.Default)
            Return loadTask
        End Function

        Private Shared Sub LoadTexts(lc1 As Integer, lc2 As Integer)
            Dim texts As New Dictionary(Of Integer, String)
            Try
                ' The second language fills what the first lacks.
                Dim app = ProjectTools.AppData.M_AppData.uApp
                Dim code1 = If(ProjectTools.AppData.AppDataBase.LanguageNumber(app.LanguageCode1) = lc1.ToString, app.LanguageCode1, lc1.ToString)
                Dim code2 = If(ProjectTools.AppData.AppDataBase.LanguageNumber(app.LanguageCode2) = lc2.ToString, app.LanguageCode2, lc2.ToString)
                Dim dt = ProjectTools.M_GssDb.Table("SELECT translation_id, language_code, translated_text FROM public.translations " &
                                                    "WHERE upper(language_code) IN (upper(@lc1), upper(@c1), upper(@lc2), upper(@c2)) " &
                                                    "ORDER BY CASE WHEN upper(language_code) IN (upper(@lc1), upper(@c1)) THEN 0 ELSE 1 END",
                                                    "@lc1", lc1.ToString, "@c1", If(code1, ""), "@lc2", lc2.ToString, "@c2", If(code2, ""))
                For Each r As DataRow In dt.Rows
                    Dim id = CInt(r("translation_id"))
                    If Not texts.ContainsKey(id) Then texts(id) = CStr(r("translated_text"))
                Next
                ProjectTools.Logging.M_GssLog.LibDL($"Translations loaded: {texts.Count} texts for language {lc1}/{lc2}", ProjectTools.Logging.DebugLevelType.Translate)
            Catch ex As Exception
                ProjectTools.Logging.M_GssLog.LibDL("Translations could not be read; default texts are used", ProjectTools.Logging.DebugLevelType.Exception, ex)
            End Try
            SyncLock _lock
                _texts = texts
                _isInitialized = True
            End SyncLock
        End Sub

        Private Shared Sub RaiseLoaded(context As SynchronizationContext)
            Dim raise As Action = Sub()
                                      Try
                                          RaiseEvent TranslationsInitialized(New LanguageCodeEventArgs(LanguageCode1, LanguageCode2))
                                          RaiseEvent TranslationsLoaded(Nothing, EventArgs.Empty)
                                      Catch ex As Exception
                                          ProjectTools.Logging.M_GssLog.LibDL("Translation handlers failed", ProjectTools.Logging.DebugLevelType.Exception, ex)
                                      End Try
                                  End Sub
            ' No UI context at the call: wait (up to a minute) for a shown form and raise on its thread.
            [Shared].Utils.M_Tools.RunOnUi(raise, context, 60)
        End Sub

        ''' <summary>The translated text of the id, else the default text.</summary>
        Public Shared Function GetTranslation(translationID As Integer, Optional defaultText As String = "") As String
            Dim t As String = Nothing
            SyncLock _lock
                If _texts.TryGetValue(translationID, t) AndAlso Not String.IsNullOrEmpty(t) Then Return t
            End SyncLock
            Return defaultText
        End Function

#End Region

#Region "Provider of one form or control"
        Private ReadOnly _registered As New Dictionary(Of Object, List(Of GssTranslationObject))
        Private ReadOnly _order As New List(Of Object)

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>The translated properties registered for the control (the designer adds to this list).</summary>
        Public Function GetTranslations(target As Object) As List(Of GssTranslationObject)
            If target Is Nothing Then Return New List(Of GssTranslationObject)
            Dim list As List(Of GssTranslationObject) = Nothing
            If Not _registered.TryGetValue(target, list) Then
                list = New List(Of GssTranslationObject)
                _registered(target) = list
                _order.Add(target)
            End If
            Return list
        End Function

        ''' <summary>Sets the translated text on every registered control property (entries that are Nothing are skipped).</summary>
        Public Sub ApplyTranslations(Optional recursive As Boolean = False)
            For Each target In _order.ToList
                For Each t In _registered(target).ToList
                    If t Is Nothing Then Continue For
                    ApplyOne(target, t)
                Next
            Next
        End Sub

        Private Shared Sub ApplyOne(target As Object, t As GssTranslationObject)
            Try
                Dim name = If(String.IsNullOrEmpty(t.PropertyName), "Text", t.PropertyName)
                Dim p = target.GetType.GetProperty(name, BindingFlags.Public Or BindingFlags.Instance)
                If p Is Nothing OrElse Not p.CanWrite OrElse p.PropertyType IsNot GetType(String) Then Exit Sub
                Dim def = t.DefaultText
                If def Is Nothing Then def = CStr(p.GetValue(target, Nothing))
                p.SetValue(target, GetTranslation(t.TranslationID, def), Nothing)
            Catch ex As Exception
                ProjectTools.Logging.M_GssLog.LibDL("Translation could not be applied", ProjectTools.Logging.DebugLevelType.Debug, ex)
            End Try
        End Sub
#End Region

    End Class

End Namespace
