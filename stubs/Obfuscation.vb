' Stand-in for the runtime of the obfuscator that hides the program's strings: outside code that can't be had.
' It decodes nothing: t(n) gives the placeholder "s" & n, bfKjZoYdW never stops a method, and the start hook does nothing.
Namespace GAhP8e16QuUVOJu1HG
    Friend Class t9v7k0nG0dQXpq9L0C
        Friend Shared Function t(ByVal n As Integer) As String
            Return "s" & n
        End Function

        Friend Shared Function bfKjZoYdW(ByVal n As Integer) As Boolean
            Return False
        End Function
    End Class
End Namespace

Namespace iZON6SgRAPLUM0VqCj
    Friend Class FqXKTnqVYUfM5EqwbE
        Friend Shared Sub SLV0fFIsptsZtjvFft17()
        End Sub
    End Class
End Namespace
