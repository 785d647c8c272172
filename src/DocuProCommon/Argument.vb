Namespace Global.DocuProCommon.Core

    ''' <summary>
    ''' Holds shared guard methods that throw when an argument is out of range.
    ''' </summary>
    Public Class Argument

        Public Shared Sub IsNumericStringNotNullAndGreaterThanZero(value As String, paramName As String)
            ' OrElse stops before CDbl on non-numeric text, so "abc", "0" and "-1.5" throw, while
            ' "2" passes.
            If Not IsNumeric(value) OrElse CDbl(value) <= 0 Then Throw New ArgumentOutOfRangeException(paramName)
        End Sub

    End Class

End Namespace
