Module ModuleFinanceViewer

    Public objFFBasicService As FinanceFrameworkNet.BasicService

    ''' <summary>
    ''' No trailing separator is returned, so add one before a file name.
    ''' </summary>
    Public Function gstrAppPath() As String
        '目的 - アプリケーションパスを戻るします
        '入力 - 無し
        '戻り - [Sring]アプリケーションパス

    gstrAppPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

    End Function

    ''' <summary>
    ''' Index 0 to 5 gives 5-minute steps in milliseconds, e.g. 2 gives 900000 (15 minutes), and 6 to
    ''' 8 give 40, 50 and 60 minutes, as ComboBoxTime lists them; any other index returns 0.
    ''' </summary>
    Public Function gintFncTimeInterval(ByVal intTimeIndex As Integer) As Integer
        Select Case intTimeIndex
            Case 0
                gintFncTimeInterval = 300000 ' 5 * 60 * 1000(300sec)
            Case 1
                gintFncTimeInterval = 600000 ' 10 * 60 * 1000(600sec)
            Case 2
                gintFncTimeInterval = 900000 ' 15 * 60 * 1000(900sec)
            Case 3
                gintFncTimeInterval = 1200000 ' 20 * 60 * 1000(1200sec))
            Case 4
                gintFncTimeInterval = 1500000 ' 25 * 60 * 1000(1500sec))
            Case 5
                gintFncTimeInterval = 1800000 '30 * 60 * 1000(1800sec))
            Case 6
                gintFncTimeInterval = 2400000 '40 * 60 * 1000(2400sec))
            Case 7
                gintFncTimeInterval = 3000000 '50 * 60 * 1000(3000sec))
            Case 8
                gintFncTimeInterval = 3600000 '60 * 60 * 1000(3600sec))
        End Select
    End Function

End Module
