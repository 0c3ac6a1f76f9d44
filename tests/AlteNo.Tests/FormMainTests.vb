''' <summary>
''' Tests FormMain end to end against efvdata.dat, which SettingsFileTest restores after each test,
''' and the quote pages. ShowMain returns only once the timer runs, which happens after the first
''' fetch. Menu clicks open modal dialogs that WhileModal answers. The tests then read the ListView
''' and the file that Close writes back. Some tests set the shared gFormLinkSetting directly or
''' through FormSetting.
''' </summary>
Public Class FormMainTests
    Inherits SettingsFileTest

    <Fact>
    Public Sub LoadShowsTheFileAndCloseWritesItBack()
        Dim objMain As FormMain = ShowMain()
        Dim objXml As New Xml.XmlDocument

        ' Items follow the comma-separated FinancdCodeItem value in the settings file, in file
        ' order.
        Assert.Equal({"7203.T", "6758.T"}, objMain.ListView.Items.Cast(Of ListViewItem).Select(Function(x) x.Text))
        Assert.Equal({"コード", "市場", "銘柄", "取引値", "前日比", "前日終値", "出来高", "始値", "高値", "安値"}, objMain.ListView.Columns.Cast(Of ColumnHeader).Select(Function(x) x.Text))
        Assert.Equal({60, 50, 120, 70}, objMain.ListView.Columns.Cast(Of ColumnHeader).Take(4).Select(Function(x) x.Width))
        Assert.Equal("トヨタ自動車", objMain.ListView.Items(0).SubItems(2).Text)
        ' The price is the close of the newest day, formatted with a thousands separator.
        Assert.Equal("4,730", objMain.ListView.Items(0).SubItems(3).Text)

        ' Column 1 is the market column, and its width is saved under the element ShijyouMei.
        objMain.ListView.Columns(1).Width = 99
        ' Set on the global without opening FormSetting. Close still saves it as ListKessan "1",
        ' so Close writes the global rather than reading the columns.
        gFormLinkSetting.booKessan = True
        objMain.Close()

        objXml.Load(mstrDataFile)
        Assert.Equal("99", objXml.DocumentElement("ShijyouMei").InnerText)
        Assert.Equal("1", objXml.DocumentElement("ListKessan").InnerText)
        Assert.Equal("7203.T,6758.T", objXml.DocumentElement("FinancdCodeItem").InnerText)
    End Sub

    <Fact>
    Public Sub StartWithAnUnknownCodeShowsTheMessage()
        Dim objMain As FormMain = Nothing
        Dim strMessage As String = Nothing

        ' The code is changed in the file before start, so the failure happens during the first
        ' fetch. ShowMain therefore runs inside WhileModal, which answers the MsgBox raised there.
        IO.File.WriteAllText(mstrDataFile, IO.File.ReadAllText(mstrDataFile).Replace("7203.T,6758.T", "0000.T,6758.T"))
        WhileModal(Sub() objMain = ShowMain(), Function(objForm)
                                                   strMessage = CloseMessage(objForm)
                                                   Return strMessage IsNot Nothing
                                               End Function)

        Assert.Equal("コード0000.T" & vbCrLf & "情報取得に失敗しました", strMessage)
        ' The failed row keeps only its code subitem. The other row has one subitem for each of
        ' the 10 columns.
        Assert.Equal({1, 10}, objMain.ListView.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems.Count))
        objMain.Close()
    End Sub

    <Fact>
    Public Sub AddStocksOffersMatchesNotYetListedAndAddsTheTicked()
        Dim objMain As FormMain = ShowMain()
        Dim strOffered() As String = Nothing

        ' The search form is answered in a single pass: search, read the offered names, tick the
        ' first and press OK.
        WhileModal(AddressOf objMain.MenuFinanceInsert.PerformClick, Function(objForm)
                                                                          Dim objSearch As FormSearch = TryCast(objForm, FormSearch)
                                                                          If objSearch Is Nothing Then Return False
                                                                          objSearch.TextBoxSearch.Text = "ソ"
                                                                          objSearch.ButtonSearch.PerformClick()
                                                                          strOffered = objSearch.CheckedListBox.Items.Cast(Of String).ToArray()
                                                                          objSearch.CheckedListBox.SetItemChecked(0, True)
                                                                          objSearch.ButtonOk.PerformClick()
                                                                          Return True
                                                                      End Function)

        ' Only one match is offered, although the search text could match a listed stock too,
        ' because codes already in the list are left out.
        Assert.Equal({"ソフトバンク"}, strOffered)
        Assert.Equal({"7203.T", "6758.T", "9984.T"}, objMain.ListView.Items.Cast(Of ListViewItem).Select(Function(x) x.Text))
        ' The added stock is fetched at once and does not wait for the timer.
        Assert.Equal("2,010", objMain.ListView.Items(2).SubItems(3).Text)
        objMain.Close()
    End Sub

    <Fact>
    Public Sub SettingsRebuildTheListAndSetTheRefreshInterval()
        Dim objMain As FormMain = ShowMain()

        ' 300000 is gintFncTimeInterval(0), the 5-minute step.
        Assert.Equal(300000, objMain.Timer.Interval)
        WhileModal(AddressOf objMain.MenuSettingSetting.PerformClick, Function(objForm)
                                                                           Dim objSetting As FormSetting = TryCast(objForm, FormSetting)
                                                                           If objSetting Is Nothing Then Return False
                                                                           ' Unticking the market column removes it, and ticked
                                                                           ' items are added after the fixed price columns in
                                                                           ' the order shown below.
                                                                           objSetting.CheckBoxShijyouMei.Checked = False
                                                                           objSetting.CheckBoxOneKabuHaito.Checked = True
                                                                           objSetting.CheckBoxKessan.Checked = True
                                                                           ' Index 8 maps to 3600000, 60 minutes, through
                                                                           ' gintFncTimeInterval.
                                                                           objSetting.ComboBoxTime.SelectedIndex = 8
                                                                           objSetting.ButtonOk.PerformClick()
                                                                           Return True
                                                                       End Function)

        Assert.Equal({"コード", "銘柄", "取引値", "前日比", "前日終値", "出来高", "始値", "高値", "安値", "１株配当", "決算年月"}, objMain.ListView.Columns.Cast(Of ColumnHeader).Select(Function(x) x.Text))
        ' 前日比 -30 is the newest close of 4730 minus the previous close of 4760.
        Assert.Equal({"7203.T", "トヨタ自動車", "4,730", "-30", "4,760", "5,400,000", "4,710", "4,770", "4,680", "140", "2008年03月"}, objMain.ListView.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(x) x.Text))
        Assert.Equal(3600000, objMain.Timer.Interval)
        objMain.Close()
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedStockAfterYes()
        Dim objMain As FormMain = ShowMain()
        Dim strMessage As String = Nothing

        objMain.ListView.Items(0).Selected = True
        ' Delete first asks for confirmation, and answering Yes removes the selected item.
        WhileModal(AddressOf objMain.MenuFinanceDelete.PerformClick, Function(objForm)
                                                                          strMessage = CloseMessage(objForm, DialogResult.Yes)
                                                                          Return strMessage IsNot Nothing
                                                                      End Function)

        Assert.Equal("選択した銘柄を削除してよろしいですか？", strMessage)
        Assert.Equal({"6758.T"}, objMain.ListView.Items.Cast(Of ListViewItem).Select(Function(x) x.Text))
        objMain.Close()
        ' Close writes the remaining code back to the file.
        Assert.Contains("<FinancdCodeItem>6758.T</FinancdCodeItem>", IO.File.ReadAllText(mstrDataFile))
    End Sub

    <Fact>
    Public Sub AnsweringNoOrCancellingTheBackupLeavesTheTimerRunning()
        Dim objMain As FormMain = ShowMain()

        objMain.ListView.Items(0).Selected = True
        ' Answering No leaves both items and keeps the timer enabled.
        WhileModal(AddressOf objMain.MenuFinanceDelete.PerformClick, Function(objForm) CloseMessage(objForm, DialogResult.No) IsNot Nothing)
        Assert.Equal({"7203.T", "6758.T"}, objMain.ListView.Items.Cast(Of ListViewItem).Select(Function(x) x.Text))
        Assert.True(objMain.Timer.Enabled)

        WhileModal(AddressOf objMain.MenuSettingBackup.PerformClick, Function(objForm)
                                                                          ' Any modal form that appears, here the save dialog,
                                                                          ' is cancelled. The timer must still be enabled
                                                                          ' afterwards.
                                                                          objForm.DialogResult = DialogResult.Cancel
                                                                          Return True
                                                                      End Function)
        Assert.True(objMain.Timer.Enabled)
        objMain.Close()
    End Sub

    <Fact>
    Public Sub BackupCopiesTheSettingsAndRestoreLoadsThem()
        Dim objMain As FormMain = ShowMain()
        Dim strBackup As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Dim strMessage As String = Nothing
        Dim strSettings As String

        WhileModal(AddressOf objMain.MenuSettingBackup.PerformClick, Function(objForm)
                                                                          strMessage = CloseMessage(objForm)
                                                                          ' Two modal forms appear in turn, the save dialog
                                                                          ' and then the completion MsgBox. The answer tries
                                                                          ' the MsgBox first and otherwise types the path into
                                                                          ' the dialog.
                                                                          Return strMessage IsNot Nothing OrElse AnswerFileDialog(objMain.SaveFileDialog, objForm, strBackup)
                                                                      End Function)
        Assert.Equal("バックアップ完了", strMessage)
        ' The backup holds the same text as the settings file.
        Assert.Equal(IO.File.ReadAllText(mstrDataFile), IO.File.ReadAllText(strBackup))

        ' A file that is not XML is refused and leaves the settings file as it was.
        strSettings = IO.File.ReadAllText(strBackup)
        ' strSettings keeps the good copy, which the next step edits.
        IO.File.WriteAllText(strBackup, "not settings")
        WhileModal(AddressOf objMain.MenuSettingRecovery.PerformClick, Function(objForm)
                                                                            strMessage = CloseMessage(objForm)
                                                                            Return strMessage IsNot Nothing OrElse AnswerFileDialog(objMain.OpenFileDialog, objForm, strBackup)
                                                                        End Function)
        Assert.Equal("復元できませんでした", strMessage)
        ' The refused file left the settings file untouched.
        Assert.Equal(strSettings, IO.File.ReadAllText(mstrDataFile))

        ' A backup listing a different first code is restored, and the list is reloaded from it in
        ' the file's order.
        IO.File.WriteAllText(strBackup, strSettings.Replace("7203.T,6758.T", "9984.T,6758.T"))
        WhileModal(AddressOf objMain.MenuSettingRecovery.PerformClick, Function(objForm) AnswerFileDialog(objMain.OpenFileDialog, objForm, strBackup))
        IO.File.Delete(strBackup)
        Assert.Equal({"9984.T", "6758.T"}, objMain.ListView.Items.Cast(Of ListViewItem).Select(Function(x) x.Text))
        objMain.Close()
    End Sub

    <Fact>
    Public Sub VersionShowsProgramAndLibraryVersions()
        Dim objVersion As New FormVersion
        objVersion.Show()
        ' Both labels are checked for the name followed by the version.
        Assert.Equal("AlteNo 1.0.0", objVersion.LabelVersion.Text)
        Assert.Equal("Telroro Finance Framework 1.0.0", objVersion.LabelDLLVersion.Text)
        objVersion.Close()
    End Sub

    <Fact>
    Public Sub LinksAreBuiltForTheCode()
        Dim objService As New FinanceFrameworkNet.BasicService

        ' The indexer builds the quote link from the whole code and the page letter.
        Assert.Equal("http://quote.yahoo.co.jp/q?s=7203.T&d=c", objService("7203.T", "c"))
        Assert.Equal("http://biz.yahoo.co.jp/news?s=7203.T", objService.LinkNewsURL("7203.T"))
        ' The company and board links use only the part of the code before ".".
        Assert.Equal("http://profile.yahoo.co.jp/biz/fundamental/7203.html", objService.LinkCompanyURL("7203.T"))
        Assert.Equal("http://messages.yahoo.co.jp/?action=q&board=7203", objService.LinkBulletinBoardURL("7203.T"))
        Assert.Equal("http://achart.yahoo.co.jp/chart.html?s=7203.T", objService.LinkJavaChartURL("7203.T"))
        ' A code without a "." is used whole.
        Assert.Equal("http://profile.yahoo.co.jp/biz/fundamental/7203.html", objService.LinkCompanyURL("7203"))
        Assert.Equal("http://messages.yahoo.co.jp/?action=q&board=7203", objService.LinkBulletinBoardURL("7203"))
    End Sub

End Class
