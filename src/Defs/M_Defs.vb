' Defines the application constants, the log and mode enums, and the catalog of hooks the program
' can fire. Each hook is a shared HookInfo field exposed through a shared read-only property of
' HookNumbers. GetHooks finds hooks by reflecting over those properties, so a new hook field
' without a matching property is never returned. Hook numbers above zero are real hooks, while the
' default entry uses -1 as a placeholder.
Namespace Defs
Public Module M_Defs

    Public Const APPLICATION_NAME As String = "Automated Work Order Generation"
    Public Const APPLICATION_NAME_TRANSLATION_ID As Integer = 46301

    Enum LogID
        VbNet = 5000
    End Enum

    Enum GsseoMode
        ExampleMode = 185
    End Enum

    Public Const OVERRIDE_IN_IDE As TriState = TriState.UseDefault

    Public ExitCode As Integer = 0 'THIS MUST BE NEGATIVE TO INDICATE THAT THE SOFTWARE SHOULD NOT BE UNLOADED FROM THE GSSE

    ''' <summary>
    ''' A new array is built on each read, so a caller that changes its copy does not affect later
    ''' reads.
    ''' </summary>
    Public ReadOnly Property ITEM_KEY_ENVIRONMENT_VARIABLES() As String()
        Get
            'the names of the environment variables associated with the index key of the generic labor posting/labor code grid (with shift removed)
            Return New String() {"PARTNUMBER", "PARTNUMBERREVISION", "LOCATIONCODE"}
        End Get
    End Property

    ''' <summary>
    ''' Yields 185, widened from the GsseoMode enum to Integer.
    ''' </summary>
    Public ReadOnly Property MODE_NUMBER_ENVIRONMENT_VARIABLES() As Integer
        Get
            Return GsseoMode.ExampleMode
        End Get
    End Property

    '-------------------------------------------------------- HOOKS ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

    Public Class HookNumbers
        ''' <summary>
        ''' This is the only hook created with ShowInSettings False. It also has the only
        ''' non-positive number, so callers that keep only numbers above zero drop it.
        ''' </summary>
        Private Shared _DefaultHook As New HookInfo(-1, "Default", "Used as a placeholder.", False)
        Private Shared _EntryHook As New HookInfo(53200, "Entry", "Runs right after the program starts.")
        Private Shared _PopulateHook As New HookInfo(53201, "Populate", "Runs just before the grid data is loaded.")
        Private Shared _ExitHook As New HookInfo(53202, "Exit", "Runs right before the program ends.")
        Private Shared _PostProcessHook As New HookInfo(53212, "Post Process", "Runs after data processing completes.")

        ''' <summary>
        ''' Passing showInSettings:=True here matches the constructor default, so these hooks carry
        ''' no description.
        ''' </summary>
        Private Shared _Script1Hook As New HookInfo(53250, "Script 1", showInSettings:=True)
        Private Shared _Script2Hook As New HookInfo(53251, "Script 2", showInSettings:=True)
        Private Shared _Script3Hook As New HookInfo(53252, "Script 3", showInSettings:=True)

        ''' <summary>
        ''' Collects every public property typed HookInfo, including DefaultHook, so callers must
        ''' filter out the -1 placeholder themselves. The list follows reflection order, not the
        ''' declaration order or hook numbers.
        ''' </summary>
        Public Shared Function GetHooks() As IEnumerable(Of HookInfo)
            Dim vHooks As New List(Of HookInfo)

            Dim properties As Reflection.PropertyInfo() = GetType(HookNumbers).GetProperties()

            For Each prop As Reflection.PropertyInfo In properties
                If prop.PropertyType Is GetType(HookInfo) Then
                    ' GetValue takes Nothing because every hook property is Shared and needs no
                    ' instance.
                    Dim vHook As HookInfo = CType(prop.GetValue(Nothing), HookInfo)
                    vHooks.Add(vHook)
                End If
            Next

            Return vHooks
        End Function

        Shared ReadOnly Property DefaultHook As HookInfo
            Get
                Return _DefaultHook
            End Get
        End Property

        Shared ReadOnly Property EntryHook As HookInfo
            Get
                Return _EntryHook
            End Get
        End Property

        Shared ReadOnly Property PopulateHook As HookInfo
            Get
                Return _PopulateHook
            End Get
        End Property

        Shared ReadOnly Property ExitHook As HookInfo
            Get
                Return _ExitHook
            End Get
        End Property

        Shared ReadOnly Property PostProcessHook As HookInfo
            Get
                Return _PostProcessHook
            End Get
        End Property

        Shared ReadOnly Property Script1Hook As HookInfo
            Get
                Return _Script1Hook
            End Get
        End Property

        Shared ReadOnly Property Script2Hook As HookInfo
            Get
                Return _Script2Hook
            End Get
        End Property

        Shared ReadOnly Property Script3Hook As HookInfo
            Get
                Return _Script3Hook
            End Get
        End Property
    End Class

    Public Class HookInfo

        Public ReadOnly Property HookNumber As Integer
        Public ReadOnly Property Title As String
        Public ReadOnly Property Description As String
        Public ReadOnly Property ShowInSettings As Boolean

        ''' <summary>
        ''' Description defaults to Nothing and showInSettings to True. A hook built from only a
        ''' number and a title therefore shows in settings with no description.
        ''' </summary>
        Public Sub New(hookNo As Integer, title As String, Optional description As String = Nothing, Optional showInSettings As Boolean = True)
            Me.HookNumber = hookNo
            Me.Title = title
            Me.Description = description
            Me.ShowInSettings = showInSettings
        End Sub

    End Class

    '-------------------------------------------------------- /HOOKS ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

End Module
End Namespace
