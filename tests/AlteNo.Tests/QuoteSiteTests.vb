''' <summary>
''' The library as the program calls it, against the quote stand-in that the test run starts.
''' </summary>
Public Class QuoteSiteTests

    <Fact>
    Public Sub BasisReportReadsEveryFigureOfTheQuotePage()
        ' The code "7203.T" names the one page whose every figure is checked below.
        Dim objReport As New FinanceFrameworkNet.BasisReport With {.FinanceCode = "7203.T"}

        objReport.ReportGet()

        Assert.True(objReport.ResultStatus)
        Assert.Equal("トヨタ自動車", objReport.FinanceName)
        Assert.Equal("東証1部", objReport.ShijyouMei)
        ' Assert.Equal compares these Object arrays element by element, so each property must hold
        ' a boxed Decimal; the D suffixes make the expected values Decimal, and an Integer or
        ' Double there would not compare equal.
        Assert.Equal(New Object() {4730D, -30D, -0.63D, 4760D, 5400000D, 16309028D}, {objReport.TorihikiNe, objReport.ZenHiNe, objReport.ZenHiR, objReport.ZenOwari, objReport.Dekidaka, objReport.JikaSougaku})
        ' UriKehai and KaiKehai are expected to hold the text "---" while their neighbours hold
        ' Decimals, so these two properties carry text when the page shows no figure.
        Assert.Equal(New Object() {4710D, 4770D, 4680D, "---", "---", 3447997492D, 2.96D}, {objReport.HajimeNe, objReport.TakaNe, objReport.YasuNe, objReport.UriKehai, objReport.KaiKehai, objReport.Hakkzumi, objReport.HaitouR})
        Assert.Equal(New Object() {140D, 8.72D, 542.15D, 1.25D, 3772.64D, 35.1D, 14.5D, 5.3D, 541.74D}, {objReport.OneKabuHaito, objReport.KabukaSyuekiR, objReport.OneKabuRieki, objReport.JyunSisanBaiR, objReport.OneKabuKabunusi, objReport.KabunusiSihonHiR, objReport.KabunusiShihonRiekiR, objReport.SouSisanRiekiR, objReport.TyouseiOneKabueki})
        ' Kessan is compared as text, so its exact form matters, including the zero-padded day and
        ' unpadded month.
        Assert.Equal("2008/3/01", objReport.Kessan)
        Assert.Equal(100D, objReport.TangenKabu)
    End Sub

    ' The (連) figure comes first, then (単), then the plain label; each is read as a number.
    <Theory>
    <InlineData("7203.T", "140")>
    <InlineData("6758.T", "25")>
    <InlineData("9984.T", "2.5")>
    Public Sub BasisReportReadsConsolidatedSingleOrPlainFigures(ByVal strCode As String, ByVal strDividend As String)
        Dim objReport As New FinanceFrameworkNet.BasisReport With {.FinanceCode = strCode}
        objReport.ReportGet()
        ' Each row's expected dividend is turned into a Decimal and boxed through Assert.Equal(Of
        ' Object), so OneKabuHaito must be a Decimal and not a Double for the test to pass.
        Assert.Equal(Of Object)(CDec(strDividend), objReport.OneKabuHaito)
    End Sub

    <Fact>
    Public Sub BasisReportFailsForAnUnknownCodeAndOnTimeout()
        Dim objReport As New FinanceFrameworkNet.BasisReport With {.FinanceCode = "0000.T"}

        ' An unknown code must leave ResultStatus False without ReportGet throwing.
        objReport.ReportGet()
        Assert.False(objReport.ResultStatus)

        ' No server answers, so the page never completes within the second.
        objReport.FinanceCode = "7203.T"
        objReport.TimeOut = 1
        ' ReportGet is passed as a delegate, so DefaultWebProxy points at port 9 only while that
        ' one call runs.
        CallThroughProxy(New Net.WebProxy("http://127.0.0.1:9/"), AddressOf objReport.ReportGet)
        Assert.False(objReport.ResultStatus)
    End Sub

    <Fact>
    Public Sub FinanceSearchFindsByNameOrCode()
        Dim objSearch As New FinanceFrameworkNet.FinanceSearch With {.SearchString = "ソ"}

        objSearch.ResultGet()
        Assert.True(objSearch.ResultStatus)
        Assert.Equal(2, objSearch.Hit)
        ' The default indexer yields the codes and FinanceName the names, with both sharing the
        ' same index order.
        Assert.Equal({"6758.T", "9984.T"}, {objSearch(0), objSearch(1)})
        Assert.Equal({"ソニー", "ソフトバンク"}, {objSearch.FinanceName(0), objSearch.FinanceName(1)})

        objSearch.SearchString = "7203"
        ' The same object is reused, so this second ResultGet must replace the earlier two hits
        ' and leave Hit at 1.
        objSearch.ResultGet()
        Assert.Equal(1, objSearch.Hit)
        Assert.Equal("トヨタ自動車", objSearch.FinanceName(0))
    End Sub

    <Fact>
    Public Sub FinanceSearchWithoutMatchFails()
        Dim objSearch As New FinanceFrameworkNet.FinanceSearch With {.SearchString = "該当なし"}
        objSearch.ResultGet()
        Assert.False(objSearch.ResultStatus)
        Assert.Equal(0, objSearch.Hit)
    End Sub

    <Fact>
    Public Sub TimeListReadsDailyRowsAcrossPages()
        ' The rows run newest first, so index 0 is ToDate and index 96 is FromDate, giving 97 rows
        ' in all.
        Dim objList As New FinanceFrameworkNet.TimeList With {.FinanceCode = "7203.T", .FromDate = #5/1/2008#, .ToDate = #9/12/2008#, .Unit = "d"}

        objList.ReportGet()

        Assert.True(objList.ResultStatus)
        Assert.Equal(97, objList.ListCount)
        Assert.Equal({#9/12/2008#, #7/4/2008#, #5/1/2008#}, {objList.ListDate(0), objList.ListDate(50), objList.ListDate(96)})
        Assert.Equal({4300D, 4320D, 4260D, 4270D, 8800000D, 4270D}, {objList.HajimeNe(50), objList.TakaNe(50), objList.YasuNe(50), objList.OwariNe(50), objList.Dekidaka(50), objList.TyoseiOwariNe(50)})

        ' The second page never completes within the second, so the download fails.
        objList.TimeOut = 1
        ' The wrapped proxy is the current default, so the first page still reaches the same
        ' server and only later pages fail; ResultStatus must turn False even after the earlier
        ' successful run.
        CallThroughProxy(New FirstPageProxy(Net.WebRequest.DefaultWebProxy), AddressOf objList.ReportGet)
        Assert.False(objList.ResultStatus)
    End Sub

    <Fact>
    Public Sub TimeListReadsWeeklyAndMonthlyRows()
        Dim objList As New FinanceFrameworkNet.TimeList With {.FinanceCode = "7203.T", .FromDate = #8/1/2008#, .ToDate = #8/31/2008#, .Unit = "w"}

        objList.ReportGet()
        ' ListDate is cut with Take(ListCount), so it may hold more slots than rows. Weekly rows
        ' fall on Mondays, except the oldest, which is clipped to FromDate.
        Assert.Equal({#8/25/2008#, #8/18/2008#, #8/11/2008#, #8/4/2008#, #8/1/2008#}, objList.ListDate.Take(objList.ListCount))
        Assert.Equal({4570D, 4610D, 4310D, 4450D, 35400000D}, {objList.HajimeNe(3), objList.TakaNe(3), objList.YasuNe(3), objList.OwariNe(3), objList.Dekidaka(3)})

        objList.FromDate = #5/1/2008#
        objList.ToDate = #9/12/2008#
        objList.Unit = "m"
        objList.ReportGet()
        ' Monthly rows are dated the first of each month, newest first.
        Assert.Equal({#9/1/2008#, #8/1/2008#, #7/1/2008#, #6/1/2008#, #5/1/2008#}, objList.ListDate.Take(objList.ListCount))
        Assert.Equal({4460D, 4810D, 4310D, 4780D, 149500000D}, {objList.HajimeNe(1), objList.TakaNe(1), objList.YasuNe(1), objList.OwariNe(1), objList.Dekidaka(1)})
    End Sub

    ' Makes the call through another proxy, then puts the test run's proxy back.
    Private Sub CallThroughProxy(ByVal objProxy As Net.IWebProxy, ByVal objCall As Action)
        ' The proxy is saved before the swap so that it can be put back.
        Dim objSaved As Net.IWebProxy = Net.WebRequest.DefaultWebProxy

        Net.WebRequest.DefaultWebProxy = objProxy
        Try
            objCall()
        Finally
            ' Finally restores the proxy even if the call throws, so later tests still use the
            ' test run's proxy.
            Net.WebRequest.DefaultWebProxy = objSaved
        End Try
    End Sub

End Class

''' <summary>
''' Sends the first page of a price history to the quote stand-in and later pages to a port where no
''' server answers.
''' </summary>
Friend Class FirstPageProxy
    Implements Net.IWebProxy

    ''' <summary>
    ''' This is the wrapped proxy that carries first-page requests.
    ''' </summary>
    Private ReadOnly mobjProxy As Net.IWebProxy

    Public Sub New(ByVal objProxy As Net.IWebProxy)
        mobjProxy = objProxy
    End Sub

    Public Property Credentials As Net.ICredentials Implements Net.IWebProxy.Credentials

    Public Function GetProxy(ByVal destination As Uri) As Uri Implements Net.IWebProxy.GetProxy
        Return If(destination.Query.Contains("&y=0&"), mobjProxy.GetProxy(destination), New Uri("http://127.0.0.1:9/"))
    End Function

    Public Function IsBypassed(ByVal host As Uri) As Boolean Implements Net.IWebProxy.IsBypassed
        ' Returning False means no host skips the proxy, so every request's route comes from
        ' GetProxy.
        Return False
    End Function
End Class
