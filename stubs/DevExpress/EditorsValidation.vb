' Stand-in for DevExpress.XtraEditors.DXErrorProvider: error types, validation rules, a validation provider
' that runs the rules and marks failing controls with a Windows Forms ErrorProvider, and the shared
' GetErrorIcon event.
Imports System.ComponentModel

Namespace DevExpress.XtraEditors.DXErrorProvider

    Public Enum ErrorType
        None = 0
        [Default] = 1
        Information = 2
        Warning = 3
        Critical = 4
        User1 = 5
        User2 = 6
        User3 = 7
        User4 = 8
        User5 = 9
        User6 = 10
        User7 = 11
        User8 = 12
        User9 = 13
    End Enum

    Public Enum ValidationMode
        [Default] = 0
        Auto = 1
        Manual = 2
    End Enum

    Public Enum ConditionOperator
        None = 0
        Equals = 1
        NotEquals = 2
        Between = 3
        Less = 5
        Greater = 6
        EndsWith = 10
        Contains = 11
        [Like] = 13
        IsBlank = 15
        IsNotBlank = 16
    End Enum

    Public Class GetErrorIconEventArgs
        Inherits EventArgs
        Public Sub New(errorType As ErrorType)
            Me.ErrorType = errorType
        End Sub
        Public ReadOnly Property ErrorType As ErrorType
        Public Property ErrorSvgIcon As DevExpress.Utils.Svg.SvgImage
    End Class

    Public Delegate Sub GetErrorIconEventHandler(e As GetErrorIconEventArgs)

    ''' <summary>A rule that tells whether a control's value is valid; ErrorText / ErrorType describe a failure.</summary>
    Public MustInherit Class ValidationRuleBase
        Public Property ErrorText As String = ""
        Public Property ErrorType As ErrorType = ErrorType.Default
        Public MustOverride Function Validate(control As Control, value As Object) As Boolean
    End Class

    Public Class ValidationRule
        Inherits ValidationRuleBase
        Public Property ConditionOperator As ConditionOperator
        Public Property Value1 As Object
        Public Property Value2 As Object

        Public Overrides Function Validate(control As Control, value As Object) As Boolean
            Select Case ConditionOperator
                Case ConditionOperator.IsNotBlank
                    Return value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso value.ToString().Trim() <> ""
                Case ConditionOperator.IsBlank
                    Return value Is Nothing OrElse IsDBNull(value) OrElse value.ToString().Trim() = ""
                Case ConditionOperator.Equals
                    Return Object.Equals(value, Value1) OrElse (value IsNot Nothing AndAlso Value1 IsNot Nothing AndAlso value.ToString() = Value1.ToString())
                Case ConditionOperator.NotEquals
                    Return Not (Object.Equals(value, Value1) OrElse (value IsNot Nothing AndAlso Value1 IsNot Nothing AndAlso value.ToString() = Value1.ToString()))
                ' Between, Less, Greater, EndsWith, Contains and Like pass every value in this
                ' stub, and Value2 is never read. DevExpress's rule checks these operators against
                ' Value1 and Value2.
                Case Else
                    Return True
            End Select
        End Function
    End Class

    Public Class ValidationFailedEventArgs
        Inherits EventArgs
        Public Sub New(control As Control, rule As ValidationRuleBase)
            Me.InvalidControl = control
            Me.ValidationRule = rule
            Me.ErrorText = If(rule Is Nothing, "", rule.ErrorText)
        End Sub
        Public ReadOnly Property InvalidControl As Control
        Public ReadOnly Property ValidationRule As ValidationRuleBase
        Public Property ErrorText As String
    End Class

    Public Class ValidationSucceededEventArgs
        Inherits EventArgs
        Public Sub New(control As Control)
            Me.ValidControl = control
        End Sub
        Public ReadOnly Property ValidControl As Control
    End Class

    Public Delegate Sub ValidationFailedEventHandler(sender As Object, e As ValidationFailedEventArgs)
    Public Delegate Sub ValidationSucceededEventHandler(sender As Object, e As ValidationSucceededEventArgs)

    ''' <summary>Shows error marks next to controls (a Windows Forms ErrorProvider underneath).</summary>
    Public Class DXErrorProvider
        Inherits Component

        ''' <summary>Raised (for every provider in the process) when an error mark needs its icon.</summary>
        Public Shared Event GetErrorIcon As GetErrorIconEventHandler

        Private ReadOnly _provider As New ErrorProvider() With {.BlinkStyle = ErrorBlinkStyle.NeverBlink}
        Private ReadOnly _errors As New Dictionary(Of Control, KeyValuePair(Of String, ErrorType))

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
        Public Sub New(parentControl As ContainerControl)
            ContainerControl = parentControl
        End Sub

        Public Property ContainerControl As ContainerControl
        ''' <summary>
        ''' DataSource and ContainerControl are only stored in this stub and are never read.
        ''' DevExpress's DXErrorProvider reads error information from the bound data source.
        ''' </summary>
        Public Property DataSource As Object

        Friend Shared Function RequestIcon(t As ErrorType) As GetErrorIconEventArgs
            Dim e As New GetErrorIconEventArgs(t)
            RaiseEvent GetErrorIcon(e)
            Return e
        End Function

        Public Sub SetError(control As Control, errorText As String, errorType As ErrorType)
            If control Is Nothing Then Return
            If String.IsNullOrEmpty(errorText) OrElse errorType = ErrorType.None Then
                _errors.Remove(control)
                _provider.SetError(control, "")
                Return
            End If
            _errors(control) = New KeyValuePair(Of String, ErrorType)(errorText, errorType)
            ' The icon that GetErrorIcon handlers supply is discarded in this stub. The Windows
            ' Forms ErrorProvider shows its one default icon for every ErrorType, whereas
            ' DevExpress shows an icon that matches the error type.
            RequestIcon(errorType)
            _provider.SetError(control, errorText)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _provider.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Runs the validation rule set for each control (Validate) and marks the failing ones.</summary>
    Public Class DXValidationProvider
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _rules As New Dictionary(Of Control, ValidationRuleBase)
        Private ReadOnly _order As New List(Of Control)
        Private ReadOnly _marks As New DXErrorProvider()
        Private ReadOnly _invalid As New List(Of Control)

        Public Event ValidationFailed As ValidationFailedEventHandler
        Public Event ValidationSucceeded As ValidationSucceededEventHandler

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property ValidationMode As ValidationMode = ValidationMode.Default
        Public Property ValidateHiddenControls As Boolean = True
        Public Property Owner As ContainerControl

        Public Sub SetValidationRule(control As Control, rule As ValidationRuleBase)
            If control Is Nothing Then Return
            If rule Is Nothing Then
                _rules.Remove(control)
                _order.Remove(control)
                RemoveControlError(control)
                Return
            End If
            If Not _rules.ContainsKey(control) Then _order.Add(control)
            _rules(control) = rule
            If ValidationMode = ValidationMode.Auto Then
                AddHandler control.Validating, Sub(s, e) Validate(DirectCast(s, Control))
            End If
        End Sub

        Public Function GetValidationRule(control As Control) As ValidationRuleBase
            Dim r As ValidationRuleBase = Nothing
            Return If(_rules.TryGetValue(control, r), r, Nothing)
        End Function

        ''' <summary>Validates every control with a rule; True when all pass.</summary>
        Public Function Validate() As Boolean
            Dim ok = True
            For Each c In _order.ToList()
                If Not ValidateHiddenControls AndAlso Not c.Visible Then Continue For
                If Not Validate(c) Then ok = False
            Next
            Return ok
        End Function

        Public Function Validate(control As Control) As Boolean
            Dim rule = GetValidationRule(control)
            If rule Is Nothing Then Return True
            Dim value As Object
            Dim be = TryCast(control, BaseEdit)
            value = If(be IsNot Nothing, be.EditValue, CObj(control.Text))
            Dim ok As Boolean
            Try
                ok = rule.Validate(control, value)
            Catch
                ok = False
            End Try
            If ok Then
                RemoveControlError(control)
                RaiseEvent ValidationSucceeded(Me, New ValidationSucceededEventArgs(control))
            Else
                If Not _invalid.Contains(control) Then _invalid.Add(control)
                _marks.SetError(control, If(String.IsNullOrEmpty(rule.ErrorText), "Invalid value.", rule.ErrorText), If(rule.ErrorType = ErrorType.None, ErrorType.Default, rule.ErrorType))
                RaiseEvent ValidationFailed(Me, New ValidationFailedEventArgs(control, rule))
            End If
            Return ok
        End Function

        Public Function GetInvalidControls() As IList(Of Control)
            Return _invalid.ToList()
        End Function

        Public Sub RemoveControlError(control As Control)
            _invalid.Remove(control)
            _marks.SetError(control, "", ErrorType.None)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _marks.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
