' Defines DevExpress validation rules that check a from/through range typed into paired text
' editors, and pass at once whenever their ToggleSwitch is on. Each rule ignores the value handed
' to Validate and reads the editors it holds. The form must therefore assign every Friend property
' before validation runs, or Validate hits a null reference. The location and string rules compare
' text case-insensitively and set ErrorText for each failure. The part rule joins part, revision
' and location into one string per end and compares those ordinally.
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors
Imports GssLibrary.ProjectTools.GssDataHelpers

Namespace Validation
    Public Class LocationValidationRule : Inherits ValidationRule
        Friend Property AllKeysToggle As ToggleSwitch
        Friend Property BeginningKey As TextEdit
        Friend Property EndingKey As TextEdit
        Friend Property KeyName As String

        Public Overrides Function Validate(control As Control, value As Object) As Boolean
            ' With the toggle on the range covers all keys, so no editor text is checked.
            If AllKeysToggle.IsOn Then Return True

            ' A start greater than the end fails. Equal or empty texts pass, and case is ignored,
            ' so "a" to "A" is valid while "B" to "a" fails.
            If String.Compare(BeginningKey.Text, EndingKey.Text, True) > 0 Then
                Me.ErrorText = $"Invalid {KeyName} range."
                Return False
            Else
                Return True
            End If
        End Function

    End Class

    Public Class StringValidationRule : Inherits ValidationRule
        Friend Property AllKeysToggle As ToggleSwitch
        Friend Property BeginningKey As TextEdit
        Friend Property EndingKey As TextEdit
        Friend Property KeyName As String

        Public Overrides Function Validate(control As Control, value As Object) As Boolean
            If AllKeysToggle.IsOn Then Return True

            ' Unlike LocationValidationRule, both ends must be filled, and whitespace-only input
            ' fails before any range comparison.
            If String.IsNullOrWhiteSpace(BeginningKey.Text.Trim) Then
                Me.ErrorText = $"Invalid from {KeyName}. Cannot validate range."
                Return False
            End If

            If String.IsNullOrWhiteSpace(EndingKey.Text.Trim) Then
                Me.ErrorText = $"Invalid through {KeyName}. Cannot validate range."
                Return False
            End If

            ' The untrimmed text is compared, so surrounding spaces still take part in the
            ' ordering.
            If String.Compare(BeginningKey.Text, EndingKey.Text, True) > 0 Then
                Me.ErrorText = $"Invalid {KeyName} range."
                Return False
            Else
                Return True
            End If
        End Function
    End Class

    Public Class PartValidationRule : Inherits ValidationRule
        Friend Property AllPartsToggle As ToggleSwitch
        Friend Property BeginningPartTextBox As TextEdit
        Friend Property BeginningRevTextBox As TextEdit
        Friend Property BeginningLocTextBox As TextEdit
        Friend Property EndingPartTextBox As TextEdit
        Friend Property EndingRevTextBox As TextEdit
        Friend Property EndingLocTextBox As TextEdit

        Public Sub New()
            ' A failed part range shows as a warning with this fixed message, which Validate never
            ' changes.
            MyBase.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Warning
            MyBase.ErrorText = "Invalid part range."
        End Sub

        Public Overrides Function Validate(control As Control, value As Object) As Boolean
            Dim helper As New PartsHelper
            Dim isValid As Boolean
            ' Each end becomes one combined string, so part, revision and location are ordered
            ' together as a single key.
            Dim BeginningPart As String = PartsHelper.GetFullySpacedPartRevLoc(BeginningPartTextBox.Text, BeginningRevTextBox.Text, BeginningLocTextBox.Text)
            Dim EndingPart As String = PartsHelper.GetFullySpacedPartRevLoc(EndingPartTextBox.Text, EndingRevTextBox.Text, EndingLocTextBox.Text)
            If AllPartsToggle.IsOn Then
                isValid = True
            ElseIf String.Compare(BeginningPart, EndingPart, StringComparison.Ordinal) > 0 Then
                isValid = False
            Else
                isValid = True
            End If
            Return isValid

        End Function
    End Class
End Namespace
