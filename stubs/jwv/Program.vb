' Stand-in for jwv.exe, the maker's online version check that AlteNo starts from FormMain_Shown as
' "jwv.exe APP_ID MODE". No update service stands behind it: it takes the two arguments and exits.
Module Program
    Sub Main(ByVal args() As String)
    End Sub
End Module
