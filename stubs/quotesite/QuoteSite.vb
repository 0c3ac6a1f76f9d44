' Stand-in for the finance site that FinanceFrameworkNet reads (quote, search and price-history
' pages), which cannot be reached here. Started as "QuoteSite.exe PORT", it answers requests from
' this machine only, sent to it through the http_proxy setting, and builds each page from quotes.txt
' and the request, in the uppercase-tag markup that the library's parsers read, encoded as EUC-JP.
Imports System.Net
Imports System.Text

Module QuoteSite

    Private ReadOnly mobjEucJp As Encoding = Encoding.GetEncoding("euc-jp")
    ' S line fields by code: code, name, market, basis (連, 単 or -), shares, dividend, EPS, BPS,
    ' equity ratio, ROE, ROA, diluted EPS, fiscal month, unit.
    Private ReadOnly mobjStocks As New Dictionary(Of String, String())
    ' D line fields by code, oldest first: code, date, open, high, low, close, volume, adjusted close.
    Private ReadOnly mobjDays As New Dictionary(Of String, List(Of String()))

    Function Main(ByVal args() As String) As Integer
        Dim objListener As New HttpListener

        If args.Length <> 1 Then
            Console.Error.WriteLine("usage: QuoteSite.exe PORT")
            Return 1
        End If
        For Each strLine As String In IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "quotes.txt"))
            Dim strField() As String = strLine.Split("|"c)
            If strField(0) = "S" Then
                mobjStocks(strField(1)) = strField.Skip(1).ToArray()
            ElseIf strField(0) = "D" Then
                If Not mobjDays.ContainsKey(strField(1)) Then mobjDays(strField(1)) = New List(Of String())
                mobjDays(strField(1)).Add(strField.Skip(1).ToArray())
            End If
        Next

        ' Proxied requests keep the site's host name, so every host is taken on this port.
        objListener.Prefixes.Add("http://*:" & args(0) & "/")
        objListener.Start()
        Console.WriteLine("QuoteSite listening on port " & args(0))
        Do
            Answer(objListener.GetContext())
        Loop
    End Function

    Private Sub Answer(ByVal objContext As HttpListenerContext)
        Dim objQuery As Specialized.NameValueCollection = Web.HttpUtility.ParseQueryString(objContext.Request.Url.Query, mobjEucJp)
        Dim strPage As String = Nothing
        Dim bytBody() As Byte

        If Not objContext.Request.IsLocal Then
            objContext.Response.StatusCode = 403
        ElseIf objContext.Request.Url.AbsolutePath = "/q" And objQuery("d") = "t" Then
            strPage = QuotePage(objQuery("s"))
        ElseIf objContext.Request.Url.AbsolutePath = "/q" And objQuery("d") = "v1" Then
            strPage = SearchPage(objQuery("s"))
        ElseIf objContext.Request.Url.AbsolutePath = "/t" Then
            strPage = HistoryPage(objQuery)
        Else
            objContext.Response.StatusCode = 404
        End If
        If strPage IsNot Nothing Then
            bytBody = mobjEucJp.GetBytes("<HTML><HEAD><TITLE>" & objQuery("s") & "</TITLE></HEAD><BODY>" & strPage & "</BODY></HTML>")
            objContext.Response.ContentType = "text/html; charset=EUC-JP"
            objContext.Response.OutputStream.Write(bytBody, 0, bytBody.Length)
        End If
        objContext.Response.Close()
    End Sub

    ' 株価ページ: the newest day of the data is today, the day before it the previous close.
    Private Function QuotePage(ByVal strCode As String) As String
        Dim strStock() As String
        Dim strToday(), strYesterday() As String
        Dim decPrice, decChange As Decimal
        Dim strBasis As String
        Dim objPage As New StringBuilder

        If strCode Is Nothing OrElse Not mobjStocks.ContainsKey(strCode) Then
            Return "<P>該当する銘柄はありません</P>"
        End If
        strStock = mobjStocks(strCode)
        strToday = mobjDays(strCode)(mobjDays(strCode).Count - 1)
        strYesterday = mobjDays(strCode)(mobjDays(strCode).Count - 2)
        decPrice = CDec(strToday(5))
        decChange = decPrice - CDec(strYesterday(5))
        strBasis = If(strStock(3) = "-", "", "(" & strStock(3) & ") ")

        objPage.Append("<TABLE><TBODY><TR><TD class=title>現在の日時：" & Format(CDate(strToday(1)), "yyyy年MM月dd日") & " 15時00分</TD></TR></TBODY></TABLE>")
        objPage.Append("<TABLE><TBODY><TR><TD noWrap>&nbsp;<B>" & strStock(1) & "</B> (" & strStock(2) & ":" & Left(strCode, Len(strCode) - 2) & ")</TD></TR>")
        objPage.Append("<TR><TD>取引値</TD><TD><B>" & Format(decPrice, "#,##0") & "</B></TD><TD>前日比<BR>")
        If decChange = 0 Then
            objPage.Append("0 (0.00%)")
        Else
            objPage.Append(If(decChange > 0, "<FONT color=#009900>", "<FONT color=#ff0000>") & Format(decChange, "+#,##0;-#,##0") & " (" & Format(decChange / CDec(strYesterday(5)) * 100, "+0.00;-0.00") & "%)</FONT>")
        End If
        objPage.Append("</TD></TR><TR>" & Cell("前日終値", Format(CDec(strYesterday(5)), "#,##0"), ""))
        objPage.Append(Cell("出来高", Format(CDec(strToday(6)), "#,##0"), ""))
        objPage.Append(Cell("時価総額", Format(decPrice * CDec(strStock(4)) / 1000000, "#,##0"), "百万円"))
        objPage.Append("</TR><TR>" & Cell("始値", Format(CDec(strToday(2)), "#,##0"), ""))
        objPage.Append(Cell("高値", Format(CDec(strToday(3)), "#,##0"), ""))
        objPage.Append(Cell("安値", Format(CDec(strToday(4)), "#,##0"), ""))
        ' After the close there is no bid or ask.
        objPage.Append("</TR><TR>" & Cell("売気配", "---", "") & Cell("買気配", "---", ""))
        objPage.Append("</TR><TR>" & Cell("発行済株式数", Format(CDec(strStock(4)), "#,##0"), "株"))
        objPage.Append(Cell("配当利回り", Format(CDec(strStock(5)) / decPrice * 100, "0.00"), "%"))
        objPage.Append(Cell("1株配当", strBasis & Format(CDec(strStock(5)), "0.00"), "円"))
        objPage.Append("</TR><TR>" & Cell("株価収益率", strBasis & Format(decPrice / CDec(strStock(6)), "0.00"), "倍"))
        objPage.Append(Cell("1株利益", strBasis & Format(CDec(strStock(6)), "0.00"), "円"))
        objPage.Append(Cell("純資産倍率", strBasis & Format(decPrice / CDec(strStock(7)), "0.00"), "倍"))
        objPage.Append("</TR><TR>" & Cell("1株株主資本", strBasis & Format(CDec(strStock(7)), "0.00"), "円"))
        objPage.Append(Cell("株主資本比率", strBasis & strStock(8), "%"))
        objPage.Append(Cell("株主資本利益率", strBasis & strStock(9), "%"))
        objPage.Append("</TR><TR>" & Cell("総資産利益率", strBasis & strStock(10), "%"))
        objPage.Append(Cell("調整1株益", strBasis & Format(CDec(strStock(11)), "0.00"), "円"))
        objPage.Append(Cell("決算年月", strStock(12), ""))
        objPage.Append(Cell("単元株数", strStock(13), "株"))
        objPage.Append("</TR></TBODY></TABLE>")
        Return objPage.ToString()
    End Function

    Private Function Cell(ByVal strLabel As String, ByVal strValue As String, ByVal strUnit As String) As String
        Return "<TD>" & strLabel & "<BR>" & strValue & strUnit & "</TD>"
    End Function

    ' 銘柄検索: every stock whose code or name holds the text.
    Private Function SearchPage(ByVal strText As String) As String
        Dim objPage As New StringBuilder("<TABLE><TBODY><TR><TD><B>基本情報</B></TD></TR></TBODY></TABLE><TABLE><TBODY>")

        For Each strStock() As String In mobjStocks.Values
            If strStock(0).Contains(strText) Or strStock(1).Contains(strText) Then
                objPage.Append("<TR><TD noWrap align=left><A href=""/q?s=" & strStock(0) & "&amp;d=t"">" & strStock(0) & "</A></TD>")
                objPage.Append("<TD noWrap align=left><SMALL>" & strStock(1) & "</SMALL></TD></TR>")
            End If
        Next
        Return objPage.Append("</TBODY></TABLE>").ToString()
    End Function

    ' 株価時系列: the rows from c/a/b to f/d/e, newest first, 50 from row y, by day (g=d), week
    ' (g=w) or month (g=m). A week or month takes its first open, highest high, lowest low, last
    ' close and adjusted close, and summed volume; it is dated by its first day.
    Private Function HistoryPage(ByVal objQuery As Specialized.NameValueCollection) As String
        Dim datFrom As New Date(CInt(objQuery("c")), CInt(objQuery("a")), CInt(objQuery("b")))
        Dim datTo As New Date(CInt(objQuery("f")), CInt(objQuery("d")), CInt(objQuery("e")))
        Dim objRows As New List(Of Decimal())     ' date as ticks, open, high, low, close, volume, adjusted close
        Dim objPage As New StringBuilder("<TABLE><TBODY><TR><TD><B>株価時系列データ</B></TD></TR></TBODY></TABLE><TABLE><TBODY>")
        Dim strGroup As String = Nothing
        Dim datDay As Date
        Dim decRow() As Decimal
        Dim A As Integer

        If Not mobjDays.ContainsKey(objQuery("s")) Then
            Return "<P>該当する銘柄はありません</P>"
        End If
        For Each strDay() As String In mobjDays(objQuery("s"))
            datDay = CDate(strDay(1))
            If datDay >= datFrom And datDay <= datTo Then
                decRow = {datDay.Ticks, CDec(strDay(2)), CDec(strDay(3)), CDec(strDay(4)), CDec(strDay(5)), CDec(strDay(6)), CDec(strDay(7))}
                If objQuery("g") = "w" And strGroup = Format(datDay.AddDays(-((datDay.DayOfWeek + 6) Mod 7)), "yyyyMMdd") _
                    Or objQuery("g") = "m" And strGroup = Format(datDay, "yyyyMM") Then
                    objRows(0)(2) = Math.Max(objRows(0)(2), decRow(2))
                    objRows(0)(3) = Math.Min(objRows(0)(3), decRow(3))
                    objRows(0)(4) = decRow(4)
                    objRows(0)(5) += decRow(5)
                    objRows(0)(6) = decRow(6)
                Else
                    objRows.Insert(0, decRow)
                End If
                strGroup = If(objQuery("g") = "m", Format(datDay, "yyyyMM"), Format(datDay.AddDays(-((datDay.DayOfWeek + 6) Mod 7)), "yyyyMMdd"))
            End If
        Next

        For A = CInt(objQuery("y")) To Math.Min(objRows.Count, CInt(objQuery("y")) + 50) - 1
            datDay = New Date(CLng(objRows(A)(0)))
            objPage.Append("<TR><TD><SMALL>" & Year(datDay) & "年" & Month(datDay) & "月" & If(objQuery("g") = "m", "", DateAndTime.Day(datDay) & "日") & "</SMALL></TD>")
            objPage.Append("<TD><SMALL>" & Format(objRows(A)(1), "#,##0") & "</SMALL></TD><TD><SMALL>" & Format(objRows(A)(2), "#,##0") & "</SMALL></TD>")
            objPage.Append("<TD><SMALL>" & Format(objRows(A)(3), "#,##0") & "</SMALL></TD><TD><SMALL><B>" & Format(objRows(A)(4), "#,##0") & "</B></SMALL></TD>")
            objPage.Append("<TD><SMALL>" & Format(objRows(A)(5), "#,##0") & "</SMALL></TD><TD><SMALL>" & Format(objRows(A)(6), "#,##0") & "</SMALL></TD></TR>")
        Next
        Return objPage.Append("</TBODY></TABLE>").ToString()
    End Function

End Module
