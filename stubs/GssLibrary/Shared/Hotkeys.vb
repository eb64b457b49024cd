' Stand-in for GssLibrary.Shared.Hotkeys (the maker's hotkey manager): keys are registered on the form (KeyPreview,
' KeyDown) and call their handler with the parameters given at registration; ShutdownProgram removes them.
Imports System.ComponentModel

Namespace GssLibrary.Shared.Hotkeys

    Public Delegate Sub HotkeyHandler(params As Object())

    Public Class HotkeyManager

        Public Enum Modifiers
            None = 0
            Control = 1
            Shift = 2
            Alt = 4
        End Enum

        ''' <summary>One registered key with its description (translated when translations load).</summary>
        Public Class HotkeyDescriptor
            Implements INotifyPropertyChanged

            Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

            Public Property Key As Keys
            Public Property KeyModifiers As Modifiers()
            Public Property SuppressKeyPress As Boolean
            Public Property TranslationID As Integer
            Public Property DefaultDescription As String
            Public Property Handler As HotkeyHandler
            Public Property Params As Object()
            Public Property Enabled As Boolean = True

            Private _description As String
            Public Property Description As String
                Get
                    Return _description
                End Get
                Set(value As String)
                    If value = _description Then Exit Property
                    _description = value
                    RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(NameOf(Description)))
                    RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(NameOf(DisplayString)))
                End Set
            End Property

            Public ReadOnly Property KeyData As Keys
                Get
                    Dim k = Key
                    For Each m In If(KeyModifiers, New Modifiers() {})
                        Select Case m
                            Case Modifiers.Control : k = k Or Keys.Control
                            Case Modifiers.Shift : k = k Or Keys.Shift
                            Case Modifiers.Alt : k = k Or Keys.Alt
                        End Select
                    Next
                    Return k
                End Get
            End Property

            ''' <summary>"Ctrl+Shift+F5 - Refresh".</summary>
            Public ReadOnly Property KeyString As String
                Get
                    Dim parts As New List(Of String)
                    Dim mods = If(KeyModifiers, New Modifiers() {})
                    If mods.Contains(Modifiers.Control) Then parts.Add("Ctrl")
                    If mods.Contains(Modifiers.Shift) Then parts.Add("Shift")
                    If mods.Contains(Modifiers.Alt) Then parts.Add("Alt")
                    parts.Add(Key.ToString)
                    Return String.Join("+", parts)
                End Get
            End Property

            Public ReadOnly Property DisplayString As String
                Get
                    Return $"{KeyString} - {Description}"
                End Get
            End Property

            Public Sub Invoke()
                If Handler IsNot Nothing Then Handler.Invoke(If(Params, New Object() {}))
            End Sub

            Friend Sub Translate()
                Description = Translation.GssTranslationProvider.GetTranslation(TranslationID, DefaultDescription)
            End Sub

            Public Overrides Function ToString() As String
                Return DisplayString
            End Function
        End Class

        Private _form As Form
        Private ReadOnly _hotkeys As New List(Of HotkeyDescriptor)

        Public Sub New(form As Form)
            _form = form
            If _form IsNot Nothing Then
                _form.KeyPreview = True
                AddHandler _form.KeyDown, AddressOf FormKeyDown
            End If
            AddHandler Translation.GssTranslationProvider.TranslationsLoaded, AddressOf TranslationsLoaded
        End Sub

        ''' <summary>Registers a key: on KeyDown on the form the handler is called with params.</summary>
        Public Function RegisterHotkey(key As Keys, modifiers As Modifiers(), suppressKeyPress As Boolean, isGlobal As Boolean,
                                       description As String, translationID As Integer, handler As HotkeyHandler,
                                       ParamArray params As Object()) As HotkeyDescriptor
            Dim d As New HotkeyDescriptor With {.Key = key, .KeyModifiers = If(modifiers, New Modifiers() {}), .SuppressKeyPress = suppressKeyPress,
                                                .DefaultDescription = description, .TranslationID = translationID,
                                                .Handler = handler, .Params = params}
            d.Description = description
            If Translation.GssTranslationProvider.IsInitialized Then d.Translate()
            _hotkeys.RemoveAll(Function(h) h.KeyData = d.KeyData)
            _hotkeys.Add(d)
            Return d
        End Function

        Public Function GetHotkeys() As List(Of HotkeyDescriptor)
            Return _hotkeys.ToList
        End Function

        Private Sub FormKeyDown(sender As Object, e As KeyEventArgs)
            Dim h = _hotkeys.FirstOrDefault(Function(x) x.Enabled AndAlso x.KeyData = e.KeyData)
            If h Is Nothing Then Exit Sub
            e.Handled = True
            If h.SuppressKeyPress Then e.SuppressKeyPress = True
            Try
                h.Invoke()
            Catch ex As Exception
                ProjectTools.Logging.M_GssLog.LibDL("Hotkey handler failed: " & h.DisplayString, ProjectTools.Logging.DebugLevelType.Exception, ex)
            End Try
        End Sub

        Private Sub TranslationsLoaded(sender As Object, e As System.EventArgs)
            For Each h In _hotkeys
                h.Translate()
            Next
        End Sub

        ''' <summary>Removes the keys from the form.</summary>
        Public Function ShutdownProgram() As Task
            If _form IsNot Nothing Then
                RemoveHandler _form.KeyDown, AddressOf FormKeyDown
                _form = Nothing
            End If
            RemoveHandler Translation.GssTranslationProvider.TranslationsLoaded, AddressOf TranslationsLoaded
            _hotkeys.Clear()
            Return Task.FromResult(True)
        End Function
    End Class

End Namespace
