Public Class FormMain

    ''' <summary>
    ''' Codes in display order. Only indexes 0 to mlngFinanceCount - 1 are read, and index A is
    ''' taken to be the code of ListView row A.
    ''' </summary>
    Private mstrFinanceCode() As String
    ''' <summary>
    ''' Number of codes in use. Every loop over mstrFinanceCode is bounded by this value, not by the
    ''' array's length, so each change to the array must update it as well.
    ''' </summary>
    Private mlngFinanceCount As Long

    'メインメニュー 企業追加
    Private Sub MenuFinanceInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFinanceInsert.Click
        ' Passes the current list to FormSearch through gFormLinkSearch. If the dialog sets
        ' booStatus, the lngSelectCount codes it leaves in strFinanceCode are appended after the
        ' existing ones and the whole list is fetched again.
        Dim mobjFinanceInsert As New FormSearch
        Dim A As Long
        Dim B As Long
        Dim intFinancdCodeDataCountOld As Long

        'タイマー停止
        Timer.Enabled = False
        ' The dialog receives the current array and count before it opens, and it returns its
        ' picks in other fields of the same structure.
        gFormLinkSearch.strSelectedFinanceCode = mstrFinanceCode
        gFormLinkSearch.lngSelectedCount = mlngFinanceCount

        ' ShowDialog blocks until the dialog closes, so booStatus and the selection are already
        ' final when they are read below.
        mobjFinanceInsert.ShowDialog()
        If gFormLinkSearch.booStatus Then
            'リストビューにセットする。
            intFinancdCodeDataCountOld = mlngFinanceCount

            ' Example: 3 codes listed and 2 picked gives a count of 5. ReDim Preserve keeps
            ' entries 0 to 2, and the loop copies strFinanceCode(0) and (1) into slots 3 and 4.
            mlngFinanceCount = mlngFinanceCount + gFormLinkSearch.lngSelectCount
            ' Preserve keeps the codes already listed; without it, the resize would empty them.
            ReDim Preserve mstrFinanceCode(mlngFinanceCount - 1)

            B = 0
            For A = intFinancdCodeDataCountOld To mlngFinanceCount - 1
                mstrFinanceCode(A) = gFormLinkSearch.strFinanceCode(B)
                B = B + 1
            Next

            ' Rebuilds every row from scratch rather than adding only the new ones, and turns the
            ' Timer back on as it finishes.
            mSubListViewSet()

        End If
        'タイマースタート
        Timer.Enabled = True
    End Sub

    'ListView 設定
    Private Sub mSubListViewSet()

        ' With Resume Next, a statement that raises an error is skipped and the next one runs. A
        ' failing fetch or a bad subitem therefore does not end the loop, and the menu, list and
        ' Timer are still re-enabled at the end.
        On Error Resume Next

        Dim A As Integer
        ' One BasisReport is reused for every code: setting FinanceCode and calling ReportGet
        ' fills its properties for that code.
        Dim BasisReports As New FinanceFrameworkNet.BasisReport

        ToolStripProgressBar.Visible = True
        ' Value is set to A + 1 after each code, so the bar reaches Maximum as the last code
        ' finishes. Example: with 4 codes it steps 1, 2, 3, 4.
        ToolStripProgressBar.Maximum = mlngFinanceCount
        ToolStripStatusLabel.Text = "データ取得中..."

        Me.Cursor = Cursors.WaitCursor

        ' The menu, Timer and list stay disabled for the whole loop, because DoEvents inside it
        ' lets other messages run and could otherwise start a second refresh or an edit of the
        ' list mid-loop.
        MenuStrip.Enabled = False
        Timer.Enabled = False
        ListView.Enabled = False
        ' Rows are always rebuilt from an empty list, which is what keeps row A aligned with
        ' mstrFinanceCode(A).
        ListView.Items.Clear()

        For A = 0 To mlngFinanceCount - 1
            'プログレス表示
            Application.DoEvents()
            ' The DoEvents just above lets the progress bar and status text repaint between
            ' fetches, each of which blocks this thread.
            BasisReports.FinanceCode = mstrFinanceCode(A)
            BasisReports.ReportGet()

            ' The first column is whichever of code, market or name is enabled first, in that
            ' order, which matches the order the columns are created in mSubListViewColumnSetting.
            ' The row is added before ResultStatus is checked, so a failed fetch still takes its
            ' row and later rows keep their indexes.
            If gFormLinkSetting.booFinancdCode Then
                ListView.Items.Add(BasisReports.FinanceCode)
            ElseIf gFormLinkSetting.booShijyouMei Then
                ListView.Items.Add(BasisReports.ShijyouMei)
            ElseIf gFormLinkSetting.booFinanceName Then
                ListView.Items.Add(BasisReports.FinanceName)
            End If

            ' On failure the row keeps only its first column and a message box names the code.
            ' Because the Timer also calls this method, a code that keeps failing raises a box on
            ' every tick.
            If BasisReports.ResultStatus = True Then
                '' 市場名
                If gFormLinkSetting.booFinancdCode Then
                    ' Subitems must be added in exactly the order the columns were created, or
                    ' values land under the wrong headers. Example: with code and name on and
                    ' market off, the code is the item text and FinanceName is the only one of the
                    ' three added here.
                    If gFormLinkSetting.booShijyouMei Then
                        ListView.Items(A).SubItems.Add(BasisReports.ShijyouMei)
                    End If
                    If gFormLinkSetting.booFinanceName Then
                        ListView.Items(A).SubItems.Add(BasisReports.FinanceName)
                    End If
                ElseIf gFormLinkSetting.booShijyouMei Then
                    ' When the market is the first column, only the name can still follow. When
                    ' the name is first, none of the three is added as a subitem.
                    If gFormLinkSetting.booFinanceName Then
                        ListView.Items(A).SubItems.Add(BasisReports.FinanceName)
                    End If
                ElseIf gFormLinkSetting.booFinanceName Then
                End If
                '' 取引値
                If gFormLinkSetting.booTorihikiNe Then
                    ' The IsNumeric check keeps Format from being given text. "#,###" inserts
                    ' group separators: a numeric 1234567 shows as 1,234,567.
                    If IsNumeric(BasisReports.TorihikiNe) Then
                        ListView.Items(A).SubItems.Add(Format(BasisReports.TorihikiNe, "#,###"))
                    Else
                        ' The placeholder keeps one subitem per enabled column, so the values
                        ' after it stay under their headers.
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 前日比
                If gFormLinkSetting.booZenHi Then
                    ' Same pattern as the trade price: a numeric value is grouped with "#,###",
                    ' anything else shows "---".
                    If IsNumeric(BasisReports.ZenHiNe) Then
                        ListView.Items(A).SubItems.Add(Format(BasisReports.ZenHiNe, "#,###"))
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 前日終値
                If gFormLinkSetting.booZenOwari Then
                    ' Same numeric or "---" pattern for the previous close.
                    If IsNumeric(BasisReports.ZenOwari) Then
                        ListView.Items(A).SubItems.Add(Format(BasisReports.ZenOwari, "#,###"))
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 出来高
                If gFormLinkSetting.booDekidaka Then
                    ' Same numeric or "---" pattern for volume.
                    If IsNumeric(BasisReports.Dekidaka) Then
                        ListView.Items(A).SubItems.Add(Format(BasisReports.Dekidaka, "#,###"))
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 時価総額
                If gFormLinkSetting.booJikaSougaku Then
                    ' Same numeric or "---" pattern for market value.
                    If IsNumeric(BasisReports.JikaSougaku) Then
                        ListView.Items(A).SubItems.Add(Format(BasisReports.JikaSougaku, "#,###"))
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 始値
                If gFormLinkSetting.booHajimeNe Then
                    ' Same numeric or "---" pattern for the opening price. The high, low, ask, bid
                    ' and shares-issued blocks below repeat it.
                    If IsNumeric(BasisReports.HajimeNe) Then
                        ListView.Items(A).SubItems.Add(Format(BasisReports.HajimeNe, "#,###"))
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 高値
                If gFormLinkSetting.booTakaNe Then
                    If IsNumeric(BasisReports.TakaNe) Then
                        ListView.Items(A).SubItems.Add(Format(BasisReports.TakaNe, "#,###"))
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 安値
                If gFormLinkSetting.booYasuNe Then
                    If IsNumeric(BasisReports.YasuNe) Then
                        ListView.Items(A).SubItems.Add(Format(BasisReports.YasuNe, "#,###"))
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 売気配
                If gFormLinkSetting.booUriKehai Then
                    If IsNumeric(BasisReports.UriKehai) Then
                        ListView.Items(A).SubItems.Add(Format(BasisReports.UriKehai, "#,###"))
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 買気配
                If gFormLinkSetting.booKaiKehai Then
                    If IsNumeric(BasisReports.KaiKehai) Then
                        ListView.Items(A).SubItems.Add(Format(BasisReports.KaiKehai, "#,###"))
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 発行済株式数
                If gFormLinkSetting.booHakkzumi Then
                    If IsNumeric(BasisReports.Hakkzumi) Then
                        ListView.Items(A).SubItems.Add(Format(BasisReports.Hakkzumi, "#,###"))
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 配当利回り
                If gFormLinkSetting.booHaitouR Then
                    ' The yield is not checked with IsNumeric. Its text is shown as it is, with
                    ' "%" appended.
                    ListView.Items(A).SubItems.Add(BasisReports.HaitouR & "%")
                End If
                '' 1株配当
                If gFormLinkSetting.booOneKabuHaito Then
                    If IsNumeric(BasisReports.OneKabuHaito) Then
                        ListView.Items(A).SubItems.Add(Format(BasisReports.OneKabuHaito, "#,###"))
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 株価収益率
                If gFormLinkSetting.booKabukaSyuekiR Then
                    ' Shown as raw text with the 倍 suffix and no numeric check.
                    ListView.Items(A).SubItems.Add(BasisReports.KabukaSyuekiR & "倍")
                End If
                '' 1株利益
                If gFormLinkSetting.booOneKabuRieki Then
                    If IsNumeric(BasisReports.OneKabuRieki) Then
                        ' When numeric, this value is added without Format, unlike the price
                        ' columns above, so it shows without group separators.
                        ListView.Items(A).SubItems.Add(BasisReports.OneKabuRieki)
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 純資産倍率
                If gFormLinkSetting.booJyunSisanBaiR Then
                    ' Raw text with the 倍 suffix.
                    ListView.Items(A).SubItems.Add(BasisReports.JyunSisanBaiR & "倍")
                End If
                '' 1株株主資本
                If gFormLinkSetting.booOneKabuKabunusi Then
                    If IsNumeric(BasisReports.OneKabuKabunusi) Then
                        ' When numeric, added as it is, with no separators.
                        ListView.Items(A).SubItems.Add(BasisReports.OneKabuKabunusi)
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 株主資本比率
                If gFormLinkSetting.booKabunusiSihonHiR Then
                    ' The three ratio columns from here on are raw text with "%" appended.
                    ListView.Items(A).SubItems.Add(BasisReports.KabunusiSihonHiR & "%")
                End If
                '' 株主資本利益率
                If gFormLinkSetting.booKabunusiShihonRiekiR Then
                    ListView.Items(A).SubItems.Add(BasisReports.KabunusiShihonRiekiR & "%")
                End If
                '' 純資産利益率
                If gFormLinkSetting.booSouSisanRiekiR Then
                    ListView.Items(A).SubItems.Add(BasisReports.SouSisanRiekiR & "%")
                End If
                '' 調整1株益
                If gFormLinkSetting.booTyuseiOneKabueki Then
                    ' Added as it is, with no check and no suffix.
                    ListView.Items(A).SubItems.Add(BasisReports.TyouseiOneKabueki)
                End If
                '' 決算年月
                If gFormLinkSetting.booKessan Then
                    ' Only text that IsDate accepts is converted. Format then shows just the year
                    ' and month with the 年 and 月 markers, so the day is dropped.
                    If IsDate(BasisReports.Kessan) Then
                        ListView.Items(A).SubItems.Add(Format(CDate(BasisReports.Kessan), "yyyy年MM月"))
                    Else
                        ListView.Items(A).SubItems.Add("---")
                    End If
                End If
                '' 単元株数
                If gFormLinkSetting.booTangenKabu Then
                    ' Added as it is. This is the last column in the creation order.
                    ListView.Items(A).SubItems.Add(BasisReports.TangenKabu)
                End If
            Else
                'エラーメッセージ
                MsgBox("コード" & mstrFinanceCode(A) & vbCrLf & "情報取得に失敗しました")
            End If

            'ProgressBar
            ToolStripProgressBar.Value = A + 1

        Next

        'ProgressBar
        ToolStripProgressBar.Visible = False
        ' Puts the status bar, cursor and controls back the way they were before the loop.
        ToolStripStatusLabel.Text = ""

        Me.Cursor = Cursors.Default

        MenuStrip.Enabled = True
        ListView.Enabled = True

        ' The interval is taken from gintFncTimeInterval of the stored setting. Since the Timer is
        ' switched on here, every caller ends with the Timer running, including callers that had
        ' stopped it.
        Timer.Interval = gintFncTimeInterval(gFormLinkSetting.intTimer)
        Timer.Enabled = True

    End Sub

    'メインメニュー 時系列ダウンロード
    Private Sub MenuFinanceDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFinanceDownload.Click

        ' Opens FormDownload for the code at the first selected row. The code is passed in
        ' gFormLinkDownload, and booStatus is cleared first.
        Dim mobjDownload As New FormDownload

        'タイマー停止
        Timer.Enabled = False

        ' With no row selected, the Timer stopped above is restarted before leaving.
        If ListView.SelectedIndices.Count = 0 Then
            Timer.Enabled = True
            Exit Sub
        End If

        gFormLinkDownload.booStatus = False
        ' Indexing the array by the row index depends on rows and array being in the same order.
        gFormLinkDownload.strFinanceCode = mstrFinanceCode(ListView.SelectedIndices(0))
        mobjDownload.ShowDialog()

        'タイマースタート
        Timer.Enabled = True
    End Sub

    'メインメニュー 設定
    Private Sub MenuSettingSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSettingSetting.Click

        ' Any setting change rebuilds the columns and rows. The Timer is not stopped here,
        ' although mSubListViewSet resets it at the end.
        Dim mobjSetting As New FormSetting

        mobjSetting.ShowDialog()

        ' The order matters. Widths are read from the current columns before
        ' mSubListViewColumnSetting clears them, otherwise widths the user dragged would be lost.
        ' Columns must exist before rows are added, so that subitems line up.
        If gFormLinkSetting.booStatus Then
            '' ListViewのWidthを保存する。
            mSubListViewWidthLinkSet()
            '' リストビュー項目設定
            mSubListViewColumnSetting()
            '' リストビュー更新
            mSubListViewSet()
        End If

    End Sub

    'ListView 項目幅設定
    Private Sub mSubListViewWidthLinkSet()
        ' Copies each visible column's width into gFormLinkMain, matching on header text. A hidden
        ' column has no header, so its stored width is left as it was.
        Dim A As Integer
        Dim mstrName As String

        ' The header texts tested below must match those given in mSubListViewColumnSetting
        ' exactly, including the full-width １. A header that does not match has its width dropped
        ' without notice.
        For A = 0 To ListView.Columns.Count - 1
            mstrName = ListView.Columns(A).Text
            If mstrName = "コード" Then
                gFormLinkMain.intFinancdCode = ListView.Columns(A).Width
            ElseIf mstrName = "市場" Then
                gFormLinkMain.intShijyouMei = ListView.Columns(A).Width
            ElseIf mstrName = "銘柄" Then
                gFormLinkMain.intFinanceName = ListView.Columns(A).Width
            ElseIf mstrName = "取引値" Then
                gFormLinkMain.intTorihikiNe = ListView.Columns(A).Width
            ElseIf mstrName = "前日比" Then
                gFormLinkMain.intZenHi = ListView.Columns(A).Width
            ElseIf mstrName = "前日終値" Then
                gFormLinkMain.intZenOwari = ListView.Columns(A).Width
            ElseIf mstrName = "出来高" Then
                gFormLinkMain.intDekidaka = ListView.Columns(A).Width
            ElseIf mstrName = "時価総額" Then
                gFormLinkMain.intJikaSougaku = ListView.Columns(A).Width
            ElseIf mstrName = "始値" Then
                gFormLinkMain.intHajimeNe = ListView.Columns(A).Width
            ElseIf mstrName = "高値" Then
                gFormLinkMain.intTakaNe = ListView.Columns(A).Width
            ElseIf mstrName = "安値" Then
                gFormLinkMain.intYasuNe = ListView.Columns(A).Width
            ElseIf mstrName = "売気配" Then
                gFormLinkMain.intUriKehai = ListView.Columns(A).Width
            ElseIf mstrName = "買気配" Then
                gFormLinkMain.intKaiKehai = ListView.Columns(A).Width
            ElseIf mstrName = "発行済株式数" Then
                gFormLinkMain.intHakkzumi = ListView.Columns(A).Width
            ElseIf mstrName = "配当利回り" Then
                gFormLinkMain.intHaitouR = ListView.Columns(A).Width
            ElseIf mstrName = "１株配当" Then
                gFormLinkMain.intOneKabuHaito = ListView.Columns(A).Width
            ElseIf mstrName = "株価収益率" Then
                gFormLinkMain.intKabukaSyuekiR = ListView.Columns(A).Width
            ElseIf mstrName = "１株利益" Then
                gFormLinkMain.intOneKabuRieki = ListView.Columns(A).Width
            ElseIf mstrName = "純資産倍率" Then
                gFormLinkMain.intJyunSisanBaiR = ListView.Columns(A).Width
            ElseIf mstrName = "１株株主資本" Then
                gFormLinkMain.intOneKabuKabunusi = ListView.Columns(A).Width
            ElseIf mstrName = "株主資本比率" Then
                gFormLinkMain.intKabunusiSihonHiR = ListView.Columns(A).Width
            ElseIf mstrName = "株主資本利益率" Then
                gFormLinkMain.intKabunusiShihonRiekiR = ListView.Columns(A).Width
            ElseIf mstrName = "純資産利益率" Then
                gFormLinkMain.intSouSisanRiekiR = ListView.Columns(A).Width
            ElseIf mstrName = "調整１株益" Then
                gFormLinkMain.intTyuseiOneKabueki = ListView.Columns(A).Width
            ElseIf mstrName = "決算年月" Then
                gFormLinkMain.intKessan = ListView.Columns(A).Width
            ElseIf mstrName = "単元株数" Then
                gFormLinkMain.intTangenKabu = ListView.Columns(A).Width
            End If
        Next
    End Sub

    'メインメニュー バージョン情報
    Private Sub MenuHelpVersion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHelpVersion.Click
        ' Shows the version dialog modally. No shared state is read or written.
        Dim mobjVersion As New FormVersion
        mobjVersion.ShowDialog()
    End Sub

    'ListView 項目設定
    Private Sub mSubListViewColumnSetting()

        ' Rebuilds the columns from the visibility flags in gFormLinkSetting, using the widths in
        ' gFormLinkMain. The fixed order here is the order mSubListViewSet adds values in, so the
        ' two must be changed together.
        ListView.Columns.Clear()

        ' Text columns are left-aligned and numeric columns right-aligned. The settlement month
        ' further down is also left-aligned.
        If gFormLinkSetting.booFinancdCode Then
            ListView.Columns.Add("コード", gFormLinkMain.intFinancdCode, HorizontalAlignment.Left)
        End If
        If gFormLinkSetting.booShijyouMei Then
            ListView.Columns.Add("市場", gFormLinkMain.intShijyouMei, HorizontalAlignment.Left)
        End If
        If gFormLinkSetting.booFinanceName Then
            ListView.Columns.Add("銘柄", gFormLinkMain.intFinanceName, HorizontalAlignment.Left)
        End If
        If gFormLinkSetting.booTorihikiNe Then
            ListView.Columns.Add("取引値", gFormLinkMain.intTorihikiNe, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booZenHi Then
            ListView.Columns.Add("前日比", gFormLinkMain.intZenHi, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booZenOwari Then
            ListView.Columns.Add("前日終値", gFormLinkMain.intZenOwari, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booDekidaka Then
            ListView.Columns.Add("出来高", gFormLinkMain.intDekidaka, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booJikaSougaku Then
            ListView.Columns.Add("時価総額", gFormLinkMain.intJikaSougaku, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booHajimeNe Then
            ListView.Columns.Add("始値", gFormLinkMain.intHajimeNe, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booTakaNe Then
            ListView.Columns.Add("高値", gFormLinkMain.intTakaNe, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booYasuNe Then
            ListView.Columns.Add("安値", gFormLinkMain.intYasuNe, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booUriKehai Then
            ListView.Columns.Add("売気配", gFormLinkMain.intUriKehai, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booKaiKehai Then
            ListView.Columns.Add("買気配", gFormLinkMain.intKaiKehai, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booHakkzumi Then
            ListView.Columns.Add("発行済株式数", gFormLinkMain.intHakkzumi, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booHaitouR Then
            ListView.Columns.Add("配当利回り", gFormLinkMain.intHaitouR, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booOneKabuHaito Then
            ListView.Columns.Add("１株配当", gFormLinkMain.intOneKabuHaito, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booKabukaSyuekiR Then
            ListView.Columns.Add("株価収益率", gFormLinkMain.intKabukaSyuekiR, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booOneKabuRieki Then
            ListView.Columns.Add("１株利益", gFormLinkMain.intOneKabuRieki, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booJyunSisanBaiR Then
            ListView.Columns.Add("純資産倍率", gFormLinkMain.intJyunSisanBaiR, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booOneKabuKabunusi Then
            ListView.Columns.Add("１株株主資本", gFormLinkMain.intOneKabuKabunusi, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booKabunusiSihonHiR Then
            ListView.Columns.Add("株主資本比率", gFormLinkMain.intKabunusiSihonHiR, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booKabunusiShihonRiekiR Then
            ListView.Columns.Add("株主資本利益率", gFormLinkMain.intKabunusiShihonRiekiR, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booSouSisanRiekiR Then
            ListView.Columns.Add("純資産利益率", gFormLinkMain.intSouSisanRiekiR, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booTyuseiOneKabueki Then
            ListView.Columns.Add("調整１株益", gFormLinkMain.intTyuseiOneKabueki, HorizontalAlignment.Right)
        End If
        If gFormLinkSetting.booKessan Then
            ListView.Columns.Add("決算年月", gFormLinkMain.intKessan, HorizontalAlignment.Left)
        End If
        If gFormLinkSetting.booTangenKabu Then
            ListView.Columns.Add("単元株数", gFormLinkMain.intTangenKabu, HorizontalAlignment.Right)
        End If

    End Sub

    'フォーム終了
    Private Sub FormMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        '' リストビュー項目幅設定
        mSubListViewWidthLinkSet()
        '' データセーブ
        mSubDataSave()

    End Sub

    'フォーム読込
    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '' 株価複数取得 市場コード数　初期化
        mlngFinanceCount = 0
        '' ProgressBar
        ToolStripProgressBar.Visible = False
        ' mSubDataLoad must run before the columns are built, so the flags and widths come from
        ' the file. Rows are filled only later, in the Shown handler.
        ToolStripStatusLabel.Text = ""
        '' データロード
        mSubDataLoad()
        '' リストビュー項目設定
        mSubListViewColumnSetting()

    End Sub

    'データ Load
    Private Sub mSubDataLoad()
        ' Reads each child element of the root and picks the field to fill by element name. A name
        ' that is not listed is ignored, and a field with no element keeps its current value.
        Dim xmlSetting As New System.Xml.XmlDocument

        ' With no resolver, Load does not fetch external resources such as DTDs that the file
        ' refers to.
        xmlSetting.XmlResolver = Nothing
        ' The data file is looked for in the folder returned by gstrAppPath.
        xmlSetting.Load(gstrAppPath() & "\" & g_DataFile)

        Dim xmlRoot As Xml.XmlElement = xmlSetting.DocumentElement
        Dim xmlNode As Xml.XmlNode

        For Each xmlNode In xmlRoot.ChildNodes
            Select Case xmlNode.Name
                Case "FinancdCode"
                    ' Width values are stored as element text and converted to the field's type on
                    ' assignment.
                    gFormLinkMain.intFinancdCode = xmlNode.FirstChild.Value
                Case "TorihikiNe"
                    gFormLinkMain.intTorihikiNe = xmlNode.FirstChild.Value
                Case "ZenHi"
                    gFormLinkMain.intZenHi = xmlNode.FirstChild.Value
                Case "ZenOwari"
                    gFormLinkMain.intZenOwari = xmlNode.FirstChild.Value
                Case "Dekidaka"
                    gFormLinkMain.intDekidaka = xmlNode.FirstChild.Value
                Case "JikaSougaku"
                    gFormLinkMain.intJikaSougaku = xmlNode.FirstChild.Value
                Case "HajimeNe"
                    gFormLinkMain.intHajimeNe = xmlNode.FirstChild.Value
                Case "TakaNe"
                    gFormLinkMain.intTakaNe = xmlNode.FirstChild.Value
                Case "YasuNe"
                    gFormLinkMain.intYasuNe = xmlNode.FirstChild.Value
                Case "UriKehai"
                    gFormLinkMain.intUriKehai = xmlNode.FirstChild.Value
                Case "KaiKehai"
                    gFormLinkMain.intKaiKehai = xmlNode.FirstChild.Value
                Case "Hakkzumi"
                    gFormLinkMain.intHakkzumi = xmlNode.FirstChild.Value
                Case "HaitouR"
                    gFormLinkMain.intHaitouR = xmlNode.FirstChild.Value
                Case "OneKabuHaito"
                    gFormLinkMain.intOneKabuHaito = xmlNode.FirstChild.Value
                Case "KabukaSyuekiR"
                    gFormLinkMain.intKabukaSyuekiR = xmlNode.FirstChild.Value
                Case "OneKabuRieki"
                    gFormLinkMain.intOneKabuRieki = xmlNode.FirstChild.Value
                Case "JyunSisanBaiR"
                    gFormLinkMain.intJyunSisanBaiR = xmlNode.FirstChild.Value
                Case "OneKabuKabunusi"
                    gFormLinkMain.intOneKabuKabunusi = xmlNode.FirstChild.Value
                Case "KabunusiSihonHiR"
                    gFormLinkMain.intKabunusiSihonHiR = xmlNode.FirstChild.Value
                Case "KabunusiShihonRiekiR"
                    gFormLinkMain.intKabunusiShihonRiekiR = xmlNode.FirstChild.Value
                Case "SouSisanRiekiR"
                    gFormLinkMain.intSouSisanRiekiR = xmlNode.FirstChild.Value
                Case "TyuseiOneKabueki"
                    gFormLinkMain.intTyuseiOneKabueki = xmlNode.FirstChild.Value
                Case "Kessan"
                    gFormLinkMain.intKessan = xmlNode.FirstChild.Value
                Case "TangenKabu"
                    gFormLinkMain.intTangenKabu = xmlNode.FirstChild.Value
                Case "FinanceName"
                    gFormLinkMain.intFinanceName = xmlNode.FirstChild.Value
                Case "ShijyouMei"
                    gFormLinkMain.intShijyouMei = xmlNode.FirstChild.Value
                Case "ListFinancdCode"
                    ' The flags are stored as 1 for on. Comparing the text with 1 gives True for
                    ' "1" and False for "0", which matches what mSubDataSave writes.
                    gFormLinkSetting.booFinancdCode = (xmlNode.FirstChild.Value = 1)
                Case "ListTorihikiNe"
                    gFormLinkSetting.booTorihikiNe = (xmlNode.FirstChild.Value = 1)
                Case "ListZenHi"
                    gFormLinkSetting.booZenHi = (xmlNode.FirstChild.Value = 1)
                Case "ListZenOwari"
                    gFormLinkSetting.booZenOwari = (xmlNode.FirstChild.Value = 1)
                Case "ListDekidaka"
                    gFormLinkSetting.booDekidaka = (xmlNode.FirstChild.Value = 1)
                Case "ListJikaSougaku"
                    gFormLinkSetting.booJikaSougaku = (xmlNode.FirstChild.Value = 1)
                Case "ListHajimeNe"
                    gFormLinkSetting.booHajimeNe = (xmlNode.FirstChild.Value = 1)
                Case "ListTakaNe"
                    gFormLinkSetting.booTakaNe = (xmlNode.FirstChild.Value = 1)
                Case "ListYasuNe"
                    gFormLinkSetting.booYasuNe = (xmlNode.FirstChild.Value = 1)
                Case "ListUriKehai"
                    gFormLinkSetting.booUriKehai = (xmlNode.FirstChild.Value = 1)
                Case "ListKaiKehai"
                    gFormLinkSetting.booKaiKehai = (xmlNode.FirstChild.Value = 1)
                Case "ListHakkzumi"
                    gFormLinkSetting.booHakkzumi = (xmlNode.FirstChild.Value = 1)
                Case "ListHaitouR"
                    gFormLinkSetting.booHaitouR = (xmlNode.FirstChild.Value = 1)
                Case "ListOneKabuHaito"
                    gFormLinkSetting.booOneKabuHaito = (xmlNode.FirstChild.Value = 1)
                Case "ListKabukaSyuekiR"
                    gFormLinkSetting.booKabukaSyuekiR = (xmlNode.FirstChild.Value = 1)
                Case "ListOneKabuRieki"
                    gFormLinkSetting.booOneKabuRieki = (xmlNode.FirstChild.Value = 1)
                Case "ListJyunSisanBaiR"
                    gFormLinkSetting.booJyunSisanBaiR = (xmlNode.FirstChild.Value = 1)
                Case "ListOneKabuKabunusi"
                    gFormLinkSetting.booOneKabuKabunusi = (xmlNode.FirstChild.Value = 1)
                Case "ListKabunusiSihonHiR"
                    gFormLinkSetting.booKabunusiSihonHiR = (xmlNode.FirstChild.Value = 1)
                Case "ListKabunusiShihonRiekiR"
                    gFormLinkSetting.booKabunusiShihonRiekiR = (xmlNode.FirstChild.Value = 1)
                Case "ListSouSisanRiekiR"
                    gFormLinkSetting.booSouSisanRiekiR = (xmlNode.FirstChild.Value = 1)
                Case "ListTyuseiOneKabueki"
                    gFormLinkSetting.booTyuseiOneKabueki = (xmlNode.FirstChild.Value = 1)
                Case "ListKessan"
                    gFormLinkSetting.booKessan = (xmlNode.FirstChild.Value = 1)
                Case "ListTangenKabu"
                    gFormLinkSetting.booTangenKabu = (xmlNode.FirstChild.Value = 1)
                Case "ListFinanceName"
                    gFormLinkSetting.booFinanceName = (xmlNode.FirstChild.Value = 1)
                Case "ListShijyouMei"
                    gFormLinkSetting.booShijyouMei = (xmlNode.FirstChild.Value = 1)
                Case "CheckBox1"
                    gFormLinkDownload.booCheckBox1 = (xmlNode.FirstChild.Value = 1)
                Case "CheckBox2"
                    gFormLinkDownload.booCheckBox2 = (xmlNode.FirstChild.Value = 1)
                Case "CheckBox3"
                    gFormLinkDownload.booCheckBox3 = (xmlNode.FirstChild.Value = 1)
                Case "CheckBox4"
                    gFormLinkDownload.booCheckBox4 = (xmlNode.FirstChild.Value = 1)
                Case "CheckBox5"
                    gFormLinkDownload.booCheckBox5 = (xmlNode.FirstChild.Value = 1)
                Case "CheckBox6"
                    gFormLinkDownload.booCheckBox6 = (xmlNode.FirstChild.Value = 1)
                Case "CheckBoxHead"
                    gFormLinkDownload.booCheckBoxHead = (xmlNode.FirstChild.Value = 1)
                Case "Timer"
                    ' Raw timer setting. mSubListViewSet turns it into an interval with
                    ' gintFncTimeInterval.
                    gFormLinkSetting.intTimer = xmlNode.FirstChild.Value
                Case "FinancdCodeCount"
                    ' The count is read before the item list. The ReDim sets up an array that the
                    ' Split below replaces when the list has text.
                    mlngFinanceCount = CLng(xmlNode.FirstChild.Value)
                    ReDim mstrFinanceCode(mlngFinanceCount)
                Case "FinancdCodeItem"
                    ' The list is read only if a nonzero count was met earlier in the file, so
                    ' FinancdCodeCount must come before FinancdCodeItem. The number of codes in
                    ' the text must match the stored count, because loops are bounded by the
                    ' count.
                    If mlngFinanceCount <> 0 Then
                        ' An empty element has no text child, so the array from the ReDim is kept.
                        If xmlNode.HasChildNodes Then
                            ' Example: "7203,6758" splits into a two-element array, indexes 0 and
                            ' 1.
                            mstrFinanceCode = Split(xmlNode.FirstChild.Value, ",")
                        End If
                    End If
            End Select
        Next

    End Sub

    'データ Save
    Private Sub mSubDataSave()

        ' Loads the current file and overwrites matching element values in place before saving.
        ' Only elements already in the file are written; nothing is added.
        Dim A As Integer   'ループなどで使う汎用変数
        Dim mstrList As String
        Dim xmlSetting As New System.Xml.XmlDocument

        xmlSetting.XmlResolver = Nothing
        xmlSetting.Load(gstrAppPath() & "\" & g_DataFile)

        Dim xmlRoot As Xml.XmlElement = xmlSetting.DocumentElement
        Dim xmlNode As Xml.XmlNode

        For Each xmlNode In xmlRoot.ChildNodes
            Select Case xmlNode.Name
                Case "FinancdCode"
                    ' Numbers are converted to element text on assignment.
                    xmlNode.FirstChild.Value = gFormLinkMain.intFinancdCode
                Case "TorihikiNe"
                    xmlNode.FirstChild.Value = gFormLinkMain.intTorihikiNe
                Case "ZenHi"
                    xmlNode.FirstChild.Value = gFormLinkMain.intZenHi
                Case "ZenOwari"
                    xmlNode.FirstChild.Value = gFormLinkMain.intZenOwari
                Case "Dekidaka"
                    xmlNode.FirstChild.Value = gFormLinkMain.intDekidaka
                Case "JikaSougaku"
                    xmlNode.FirstChild.Value = gFormLinkMain.intJikaSougaku
                Case "HajimeNe"
                    xmlNode.FirstChild.Value = gFormLinkMain.intHajimeNe
                Case "TakaNe"
                    xmlNode.FirstChild.Value = gFormLinkMain.intTakaNe
                Case "YasuNe"
                    xmlNode.FirstChild.Value = gFormLinkMain.intYasuNe
                Case "UriKehai"
                    xmlNode.FirstChild.Value = gFormLinkMain.intUriKehai
                Case "KaiKehai"
                    xmlNode.FirstChild.Value = gFormLinkMain.intKaiKehai
                Case "Hakkzumi"
                    xmlNode.FirstChild.Value = gFormLinkMain.intHakkzumi
                Case "HaitouR"
                    xmlNode.FirstChild.Value = gFormLinkMain.intHaitouR
                Case "OneKabuHaito"
                    xmlNode.FirstChild.Value = gFormLinkMain.intOneKabuHaito
                Case "KabukaSyuekiR"
                    xmlNode.FirstChild.Value = gFormLinkMain.intKabukaSyuekiR
                Case "OneKabuRieki"
                    xmlNode.FirstChild.Value = gFormLinkMain.intOneKabuRieki
                Case "JyunSisanBaiR"
                    xmlNode.FirstChild.Value = gFormLinkMain.intJyunSisanBaiR
                Case "OneKabuKabunusi"
                    xmlNode.FirstChild.Value = gFormLinkMain.intOneKabuKabunusi
                Case "KabunusiSihonHiR"
                    xmlNode.FirstChild.Value = gFormLinkMain.intKabunusiSihonHiR
                Case "KabunusiShihonRiekiR"
                    xmlNode.FirstChild.Value = gFormLinkMain.intKabunusiShihonRiekiR
                Case "SouSisanRiekiR"
                    xmlNode.FirstChild.Value = gFormLinkMain.intSouSisanRiekiR
                Case "TyuseiOneKabueki"
                    xmlNode.FirstChild.Value = gFormLinkMain.intTyuseiOneKabueki
                Case "Kessan"
                    xmlNode.FirstChild.Value = gFormLinkMain.intKessan
                Case "TangenKabu"
                    xmlNode.FirstChild.Value = gFormLinkMain.intTangenKabu
                Case "FinanceName"
                    xmlNode.FirstChild.Value = gFormLinkMain.intFinanceName
                Case "ShijyouMei"
                    xmlNode.FirstChild.Value = gFormLinkMain.intShijyouMei
                Case "ListFinancdCode"
                    ' In Visual Basic, CInt(True) is -1 and CInt(False) is 0, so multiplying by -1
                    ' stores 1 for on and 0 for off, the form the load comparison expects.
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booFinancdCode) * -1)
                Case "ListTorihikiNe"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booTorihikiNe) * -1)
                Case "ListZenHi"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booZenHi) * -1)
                Case "ListZenOwari"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booZenOwari) * -1)
                Case "ListDekidaka"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booDekidaka) * -1)
                Case "ListJikaSougaku"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booJikaSougaku) * -1)
                Case "ListHajimeNe"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booHajimeNe) * -1)
                Case "ListTakaNe"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booTakaNe) * -1)
                Case "ListYasuNe"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booYasuNe) * -1)
                Case "ListUriKehai"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booUriKehai) * -1)
                Case "ListKaiKehai"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booKaiKehai) * -1)
                Case "ListHakkzumi"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booHakkzumi) * -1)
                Case "ListHaitouR"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booHaitouR) * -1)
                Case "ListOneKabuHaito"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booOneKabuHaito) * -1)
                Case "ListKabukaSyuekiR"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booKabukaSyuekiR) * -1)
                Case "ListOneKabuRieki"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booOneKabuRieki) * -1)
                Case "ListJyunSisanBaiR"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booJyunSisanBaiR) * -1)
                Case "ListOneKabuKabunusi"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booOneKabuKabunusi) * -1)
                Case "ListKabunusiSihonHiR"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booKabunusiSihonHiR) * -1)
                Case "ListKabunusiShihonRiekiR"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booKabunusiShihonRiekiR) * -1)
                Case "ListSouSisanRiekiR"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booSouSisanRiekiR) * -1)
                Case "ListTyuseiOneKabueki"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booTyuseiOneKabueki) * -1)
                Case "ListKessan"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booKessan) * -1)
                Case "ListTangenKabu"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booTangenKabu) * -1)
                Case "ListFinanceName"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booFinanceName) * -1)
                Case "ListShijyouMei"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkSetting.booShijyouMei) * -1)
                Case "CheckBox1"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkDownload.booCheckBox1) * -1)
                Case "CheckBox2"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkDownload.booCheckBox2) * -1)
                Case "CheckBox3"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkDownload.booCheckBox3) * -1)
                Case "CheckBox4"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkDownload.booCheckBox4) * -1)
                Case "CheckBox5"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkDownload.booCheckBox5) * -1)
                Case "CheckBox6"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkDownload.booCheckBox6) * -1)
                Case "CheckBoxHead"
                    xmlNode.FirstChild.Value = CStr(CInt(gFormLinkDownload.booCheckBoxHead) * -1)
                Case "Timer"
                    ' Written as the raw setting, not as the interval.
                    xmlNode.FirstChild.Value = gFormLinkSetting.intTimer
                Case "FinancdCodeCount"
                    ' Written as the count, which the load uses to decide whether to read the
                    ' list.
                    xmlNode.FirstChild.Value = mlngFinanceCount
                Case "FinancdCodeItem"
                    ' Joins the codes with commas and no trailing comma. Example: codes A, B and C
                    ' give "A,B,C".
                    mstrList = ""
                    For A = 0 To mlngFinanceCount - 1
                        If A <> 0 Then mstrList = mstrList & ","
                        mstrList = mstrList & mstrFinanceCode(A)
                    Next
                    ' With no codes, the old list text is left in the file. Because the count is
                    ' saved as 0, mSubDataLoad skips that text on the next load.
                    If mlngFinanceCount <> 0 Then
                        xmlNode.FirstChild.Value = mstrList
                    End If
            End Select
        Next
        ' Overwrites the data file that was loaded above.
        xmlSetting.Save(gstrAppPath() & "\" & g_DataFile)

    End Sub

    'ヘルプ オンラインヘルプ
    Private Sub MenuHelpOnline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHelpOnline.Click
        ' Opens g_OnlineHelpURL with whatever the system has registered for it.
        System.Diagnostics.Process.Start(g_OnlineHelpURL)
    End Sub

    'メインメニュー 銘柄削除
    Private Sub MenuFinanceDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFinanceDelete.Click

        ' Removes the code at the first selected row from the array and from the ListView, after
        ' the user confirms.
        Dim A As Integer
        Dim FinancdCodeDataCount As Integer
        Dim strFinanceCodeOld() As String

        'タイマー停止
        Timer.Enabled = False

        ' With nothing selected, the Timer is restarted before leaving, since it was stopped
        ' above.
        If ListView.SelectedIndices.Count = 0 Then
            Timer.Enabled = True
            Exit Sub
        End If

        ' DefaultButton2 makes No the default button, so pressing Enter cancels the delete.
        If MsgBox("選択した銘柄を削除してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
            Timer.Enabled = True
            Exit Sub
        End If

        ' Scratch array the same size as the current list. The survivors fill its first count - 1
        ' slots.
        ReDim strFinanceCodeOld(mlngFinanceCount - 1)
        FinancdCodeDataCount = 0

        'リストビューから選択項目を削除
        For A = 0 To mlngFinanceCount - 1
            ' Every code except the one at the first selected index is copied across in order.
            ' Example: codes A, B, C with row 1 selected gives A, C.
            If A <> ListView.SelectedIndices(0) Then
                strFinanceCodeOld(FinancdCodeDataCount) = mstrFinanceCode(A)
                FinancdCodeDataCount = FinancdCodeDataCount + 1
            End If

        Next

        ' The count drops by exactly one, matching the single code skipped above.
        mlngFinanceCount = mlngFinanceCount - 1

        ' When the last code is deleted, the count becomes 0 and the array is not rebuilt. Because
        ' every loop is bounded by the count, no entry is read.
        If mlngFinanceCount > 0 Then
            ReDim mstrFinanceCode(mlngFinanceCount - 1)

            For A = 0 To mlngFinanceCount - 1
                mstrFinanceCode(A) = strFinanceCodeOld(A)
            Next

        End If

        ' Only this row is removed, with no refetch. The rows below move up one index, just as
        ' their codes did in the array.
        ListView.Items.Remove(ListView.SelectedItems(0))

        'タイマースタート
        Timer.Enabled = True

    End Sub

    ''' <summary>
    ''' Runs once the form is first shown. It starts jwv.exe from the application folder, then
    ''' paints the form and does the first full fetch.
    ''' </summary>
    Private Sub FormMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        'オンラインバージョンチェックを行う
        Shell(gstrAppPath() & "\jwv.exe YOUR_APP_ID 0", AppWinStyle.NormalFocus)

        ' Shell does not wait for the program it starts. Refresh paints the form before the
        ' blocking fetch loop begins, so the window does not appear blank.
        Me.Refresh()
        ' This first fill also starts the Timer with the loaded interval.
        Call mSubListViewSet()
    End Sub

    'バックアップ
    Private Sub MenuSettingBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSettingBackup.Click

        'タイマー停止
        Timer.Enabled = False

        '上書き保存Data
        mSubDataSave()

        'ダイアログ表示
        SaveFileDialog.RestoreDirectory = False
        ' The user is asked before an existing file is replaced, which is why the Copy below may
        ' overwrite.
        SaveFileDialog.OverwritePrompt = True 'ファイルの上書き
        SaveFileDialog.Filter = "すべてのファイル(*.*)|*.*"
        SaveFileDialog.FilterIndex = 0
        If SaveFileDialog.ShowDialog() = DialogResult.OK Then
            'ファイル保存
            Try
                ' mSubDataSave ran first, so the copy includes the current widths, flags and
                ' codes.
                System.IO.File.Copy(gstrAppPath() & "\" & g_DataFile, SaveFileDialog.FileName, True)
                MsgBox("バックアップ完了")
            Catch ex As Exception
                ' Any failure of the copy ends up here, and the data file is left as it was.
                MsgBox("バックアップできませんでした", MsgBoxStyle.Critical)
            End Try
        End If

        'タイマースタート
        Timer.Enabled = True

    End Sub

    'メインメニュー 復元
    Private Sub MenuSettingRecovery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSettingRecovery.Click
        ' Used only to check that the chosen file reads as XML before it replaces the data file.
        Dim xmlCheck As New System.Xml.XmlDocument

        'タイマー停止
        Timer.Enabled = False
        'ダイアログ表示
        OpenFileDialog.RestoreDirectory = False
        OpenFileDialog.Filter = "すべてのファイル(*.*)|*.*"
        OpenFileDialog.FilterIndex = 0
        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            'ファイルの復元
            Try
                ' The chosen file is read as XML first, so a file that is not XML leaves the
                ' settings file as it was.
                xmlCheck.XmlResolver = Nothing
                xmlCheck.Load(OpenFileDialog.FileName)
                ' Replaces the data file, then the settings and list are rebuilt from it.
                System.IO.File.Copy(OpenFileDialog.FileName, gstrAppPath() & "\" & g_DataFile, True)
                'データの再ロード
                mSubDataLoad()
                'ListViewの更新
                mSubListViewColumnSetting()
                ' Elements missing from the restored file leave their fields at their current
                ' values, because mSubDataLoad only assigns elements it finds. This call also
                ' restarts the Timer.
                mSubListViewSet()
                'メッセージは表示しない
            Catch ex As Exception
                ' Reached when the XML check, the copy or the reload throws. A failure in the XML
                ' check leaves the data file untouched.
                MsgBox("復元できませんでした", MsgBoxStyle.Critical)
            End Try
        End If

        'タイマースタート
        Timer.Enabled = True

    End Sub

    'ListView in KeyDown
    Private Sub ListView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView.KeyDown

        ' Timer.Enabled is used as an idle test. It is off while a refresh or one of this form's
        ' dialogs is running, so Delete is ignored then.
        If Timer.Enabled Then
            If e.KeyCode.Equals(Keys.Delete) Then
                ' Goes through the same confirmation and single-row delete as the menu item.
                MenuFinanceDelete_Click(sender, e)
            End If
        End If

    End Sub

    'データ更新 in Timer
    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer.Tick
        'データ更新
        mSubListViewSet()
    End Sub

#Region "リンク"

    'リンク 基本 チャート
    Private Sub LinkToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkToolStripMenuItem.Click

        ' All five link handlers work the same way. Each creates a BasicService, leaves if no row
        ' is selected, builds a URL from the code at the first selected row, and opens it with
        ' Process.Start. None of them stops the Timer.
        Dim BasicSvc As New FinanceFrameworkNet.BasicService

        If ListView.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        ' The "c" argument is passed to LinkBasicURL as it stands.
        Call System.Diagnostics.Process.Start(BasicSvc.LinkBasicURL(mstrFinanceCode(ListView.SelectedIndices(0)), "c"))
        ' Drops this handler's reference to the service.
        BasicSvc = Nothing

    End Sub

    'リンク 基本 多機能チャート
    Private Sub LinkJavaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkJavaToolStripMenuItem.Click
        ' Same pattern, using LinkJavaChartURL.
        Dim BasicSvc As New FinanceFrameworkNet.BasicService

        If ListView.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        Call System.Diagnostics.Process.Start(BasicSvc.LinkJavaChartURL(mstrFinanceCode(ListView.SelectedIndices(0))))
        BasicSvc = Nothing

    End Sub

    'リンク 基本 ニュース
    Private Sub LinkNewsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkNewsToolStripMenuItem.Click
        ' Same pattern, using LinkNewsURL.
        Dim BasicSvc As New FinanceFrameworkNet.BasicService

        If ListView.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        Call System.Diagnostics.Process.Start(BasicSvc.LinkNewsURL(mstrFinanceCode(ListView.SelectedIndices(0))))
        BasicSvc = Nothing

    End Sub

    'リンク 基本 掲示板
    Private Sub LinkBoadToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkBoadToolStripMenuItem.Click
        ' Same pattern, using LinkBulletinBoardURL.
        Dim BasicSvc As New FinanceFrameworkNet.BasicService

        If ListView.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        Call System.Diagnostics.Process.Start(BasicSvc.LinkBulletinBoardURL(mstrFinanceCode(ListView.SelectedIndices(0))))
        BasicSvc = Nothing

    End Sub

    'Link 企業情報
    Private Sub LinkCompanyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkCompanyToolStripMenuItem.Click
        ' Same pattern, using LinkCompanyURL.
        Dim BasicSvc As New FinanceFrameworkNet.BasicService

        If ListView.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        Call System.Diagnostics.Process.Start(BasicSvc.LinkCompanyURL(mstrFinanceCode(ListView.SelectedIndices(0))))
        BasicSvc = Nothing

    End Sub

#End Region

    'コンテキストメニュー 銘柄追加
    Private Sub ToolStripFinanceInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripFinanceInsert.Click
        ' The context menu items call the main menu handlers with the same arguments, so both
        ' menus behave the same.
        MenuFinanceInsert_Click(sender, e)
    End Sub

    'コンテキストメニュー 銘柄削除
    Private Sub ToolStripFinanceDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripFinanceDelete.Click
        ' Same confirmation and delete as the main menu.
        MenuFinanceDelete_Click(sender, e)
    End Sub

    'コンテキストメニュー Link 企業情報
    Private Sub ToolStripLinkCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripLinkCompany.Click
        LinkCompanyToolStripMenuItem_Click(sender, e)
    End Sub

    'コンテキストメニュー Link チャート
    Private Sub ToolStripLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripLink.Click
        LinkToolStripMenuItem_Click(sender, e)
    End Sub

    'コンテキストメニュー Link 多機能チャート
    Private Sub ToolStripLinkJava_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripLinkJava.Click
        LinkJavaToolStripMenuItem_Click(sender, e)
    End Sub

    'コンテキストメニュー Link ニュース
    Private Sub ToolStripLinkNews_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripLinkNews.Click
        LinkNewsToolStripMenuItem_Click(sender, e)
    End Sub

    'コンテキストメニュー Link 掲示板
    Private Sub ToolStripLinkBoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripLinkBoad.Click
        LinkBoadToolStripMenuItem_Click(sender, e)
    End Sub

    'コンテキストメニュー 時系列ダウンロード
    Private Sub ToolStripFinanceDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripFinanceDownload.Click
        ' Same selection check and dialog as the main menu download.
        MenuFinanceDownload_Click(sender, e)
    End Sub

End Class
