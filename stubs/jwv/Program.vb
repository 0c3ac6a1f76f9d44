' Stand-in for jwv.exe, the maker's online version check that AlteNo starts from FormMain_Shown as
' "jwv.exe APP_ID MODE". No update service stands behind it: it takes the two arguments and exits.
Module Program
    Function Main(ByVal args() As String) As Integer
        If args.Length <> 2 Then
            System.Console.Error.WriteLine("usage: jwv.exe APP_ID MODE")
            Return 1
        End If
        Return 0
    End Function
End Module
