' Stand-in for the Enterprise Library Validation Application Block, which no registry here serves:
' results, and Validation.Validate running the self-validation rules that an entity declares.
Imports System.Reflection

Namespace Global.Microsoft.Practices.EnterpriseLibrary.Validation

    ''' <summary>
    ''' The validator that produced a result, when there is one.
    ''' </summary>
    Public MustInherit Class Validator
    End Class

    Public Class ValidationResult
        Public ReadOnly Message As String
        Public ReadOnly Target As Object
        Public ReadOnly Key As String
        Public ReadOnly Tag As String
        Public ReadOnly Validator As Validator

        Public Sub New(ByVal message As String, ByVal target As Object, ByVal key As String, ByVal tag As String, ByVal validator As Validator)
            Me.Message = message
            Me.Target = target
            Me.Key = key
            Me.Tag = tag
            Me.Validator = validator
        End Sub
    End Class

    Public Class ValidationResults
        Implements IEnumerable(Of ValidationResult)

        Private ReadOnly _results As New List(Of ValidationResult)

        Public Sub AddResult(ByVal result As ValidationResult)
            _results.Add(result)
        End Sub

        Public Sub AddAllResults(ByVal results As IEnumerable(Of ValidationResult))
            _results.AddRange(results)
        End Sub

        Public ReadOnly Property IsValid() As Boolean
            Get
                Return _results.Count = 0
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of ValidationResult) Implements IEnumerable(Of ValidationResult).GetEnumerator
            Return _results.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public NotInheritable Class Validation
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Runs every <SelfValidation> method of a class marked <HasSelfValidation>.
        ''' </summary>
        Public Shared Function Validate(Of T)(ByVal target As T) As ValidationResults
            ' Unlike the library's Validation.Validate, which also applies validator attributes
            ' and configured rules under rulesets, this stub only calls the public methods that
            ' GetMethods finds marked for self-validation, passing results as their only argument.
            Dim results As New ValidationResults
            If target.GetType().IsDefined(GetType(Validators.HasSelfValidationAttribute), True) Then
                For Each method As MethodInfo In target.GetType().GetMethods()
                    If method.IsDefined(GetType(Validators.SelfValidationAttribute), True) Then
                        method.Invoke(target, New Object() {results})
                    End If
                Next
            End If
            Return results
        End Function
    End Class

End Namespace

Namespace Global.Microsoft.Practices.EnterpriseLibrary.Validation.Validators

    <AttributeUsage(AttributeTargets.Class)> _
    Public Class HasSelfValidationAttribute
        Inherits Attribute
    End Class

    <AttributeUsage(AttributeTargets.Method)> _
    Public Class SelfValidationAttribute
        Inherits Attribute
    End Class

End Namespace
