' Stand-in for the VB6 compatibility library: only the member NewFHINT calls, handed on to the
' Visual Basic run-time's Format.
Namespace VB6
    Public Module Support
        Public Function Format(ByVal Expression As Object) As String
            Return Strings.Format(Expression)
        End Function
    End Module
End Namespace
