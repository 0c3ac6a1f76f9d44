Public Class FormMainTests
    Inherits SettingsFileTest

    <Fact>
    Public Sub LoadShowsTheFileAndCloseWritesItBack()
        Dim objMain As FormMain = ShowMain()
        Dim objXml As New Xml.XmlDocument

        Assert.Equal({"7203.T", "6758.T", "9984.T"}, objMain.ListView.Items.Cast(Of ListViewItem).Select(Function(x) x.Text))
        Assert.Equal({"コード", "市場", "銘柄", "取引値", "前日比", "前日終値", "出来高", "始値", "高値", "安値"}, objMain.ListView.Columns.Cast(Of ColumnHeader).Select(Function(x) x.Text))
        Assert.Equal({60, 50, 120, 70}, objMain.ListView.Columns.Cast(Of ColumnHeader).Take(4).Select(Function(x) x.Width))
        Assert.Equal("トヨタ自動車", objMain.ListView.Items(0).SubItems(2).Text)
        Assert.Equal("4,730", objMain.ListView.Items(0).SubItems(3).Text)

        objMain.ListView.Columns(1).Width = 99
        gFormLinkSetting.booKessan = True
        objMain.Close()

        objXml.Load(mstrDataFile)
        Assert.Equal("99", objXml.DocumentElement("ShijyouMei").InnerText)
        Assert.Equal("1", objXml.DocumentElement("ListKessan").InnerText)
        Assert.Equal("7203.T,6758.T,9984.T", objXml.DocumentElement("FinancdCodeItem").InnerText)
    End Sub

    <Fact>
    Public Sub VersionShowsProgramAndLibraryVersions()
        Dim objVersion As New FormVersion
        objVersion.Show()
        Assert.Equal("AlteNo 1.0.0", objVersion.LabelVersion.Text)
        Assert.Equal("Telroro Finance Framework 1.0.0", objVersion.LabelDLLVersion.Text)
        objVersion.Close()
    End Sub

    <Fact>
    Public Sub LinksAreBuiltForTheCode()
        Dim objService As New FinanceFrameworkNet.BasicService

        Assert.Equal("http://quote.yahoo.co.jp/q?s=7203.T&d=c", objService("7203.T", "c"))
        Assert.Equal("http://biz.yahoo.co.jp/news?s=7203.T", objService.LinkNewsURL("7203.T"))
        Assert.Equal("http://profile.yahoo.co.jp/biz/fundamental/7203.html", objService.LinkCompanyURL("7203.T"))
        Assert.Equal("http://messages.yahoo.co.jp/?action=q&board=7203", objService.LinkBulletinBoardURL("7203.T"))
        Assert.Equal("http://achart.yahoo.co.jp/chart.html?s=7203.T", objService.LinkJavaChartURL("7203.T"))
        ' A code without a "." has no company page.
        Assert.Throws(Of ArgumentException)(Function() objService.LinkCompanyURL("7203"))
    End Sub

End Class
