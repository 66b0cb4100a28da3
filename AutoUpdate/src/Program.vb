''' <summary>
''' Starts the update form, passing the command-line arguments only when there are some.
''' </summary>
Public Module Program
    Public Sub Main(ByVal args() As String)
        If args.Length = 0 Then
            Application.Run(New FrmUpdate())
        Else
            Application.Run(New FrmUpdate(args))
        End If
    End Sub
End Module
