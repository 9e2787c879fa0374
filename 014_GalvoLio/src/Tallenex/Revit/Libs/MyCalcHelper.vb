Namespace Tallenex.Revit.Libs
    ''' <summary>
    ''' Operators as functions, so that a calculation reads as one expression.
    ''' </summary>
    Friend Class MyCalcHelper

        ''' <summary>
        ''' Unlike the If operator, both values are evaluated before the call, and the result is
        ''' typed Object, so the caller casts it.
        ''' </summary>
        Public Shared Function _if(ByVal condition As Boolean, ByVal valueTrue As Object, ByVal valueFalse As Object) As Object
            If condition Then Return valueTrue
            Return valueFalse
        End Function

        Public Shared Function _or(ByVal a As Boolean, ByVal b As Boolean) As Boolean
            ' Both arguments are already evaluated when the call is made, so OrElse and AndAlso
            ' skip nothing here.
            Return a OrElse b
        End Function

        Public Shared Function _and(ByVal a As Boolean, ByVal b As Boolean) As Boolean
            Return a AndAlso b
        End Function

        Public Shared Function _not(ByVal a As Boolean) As Boolean
            Return Not a
        End Function

    End Class
End Namespace
