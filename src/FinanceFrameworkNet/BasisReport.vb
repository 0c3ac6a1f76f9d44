''' <summary>
''' Loads a stock's basis page into an off-screen MSHTML document and exposes each figure on it as a
''' read-only property. ReportGet must run first: it needs FinanceCode set, fetches the page, waits
''' until it is complete or the time runs out, stores the page's outer HTML and records where the
''' start keyword sits. Every value property then cuts text out of that stored HTML by searching
''' from the start keyword. It finds a label, then an opening marker, then a closing marker, and
''' returns the text between the two markers. Numeric text comes back as Decimal; other text, such
''' as "---", comes back as a String.
''' </summary>
Public Class BasisReport

    ''' <summary>
    ''' Stock code used to build the request URL in ReportGet and to form the short code in
    ''' ShijyouMei; an empty code makes ReportGet fail at once.
    ''' </summary>
    Private mstrCode As String
    Private mbooResultStatus As Boolean
    ''' <summary>
    ''' Wait limit in seconds for the page load; zero means READY_TIME is used instead.
    ''' </summary>
    Private msinTimeOut As Single
    ''' <summary>
    ''' Outer HTML of the whole loaded page; every value property parses this text.
    ''' </summary>
    Private mstrBodyHTML As String
    ''' <summary>
    ''' One-based position of STARTHTML_KEYWORD in mstrBodyHTML. Every label search starts here, so
    ''' matching text earlier in the page is never read.
    ''' </summary>
    Private mlngStartHTML As Integer
    ''' <summary>
    ''' If the page lacks this text, ReportGet reports failure, because the free content is not
    ''' visible.
    ''' </summary>
    Private Const STARTHTML_KEYWORD As String = "現在の日時："

    '読み込み結果
    Public ReadOnly Property ResultStatus() As Boolean
        Get
            Return mbooResultStatus
        End Get
    End Property

    ''' <summary>
    ''' The value is kept as a Single, and zero selects READY_TIME in ReportGet.
    ''' </summary>
    Public Property TimeOut() As Double
        Get
            Return msinTimeOut
        End Get
        Set(ByVal Value As Double)
            msinTimeOut = Value
        End Set
    End Property

    '証券コード
    Public Property FinanceCode() As String
        Get
            Return mstrCode
        End Get
        Set(ByVal Value As String)
            mstrCode = Value
        End Set
    End Property

    '取引値
    Public ReadOnly Property TorihikiNe()
        Get
            '値段を取得
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            ' The price is the first bold text after the label.
            strPositionFrom = "<B>"
            strPositionTo = "</B>"
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "取引値")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)

            ' The value starts just after "<B>" and stops before "</B>". With "<B>" at 200 and
            ' "</B>" at 208, Mid reads 5 characters from 203.
            TorihikiNe = mvalFncDataGet(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))

        End Get
    End Property

    '前日比(絶対値)
    Public ReadOnly Property ZenHiNe()
        Get
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            strPositionFrom = "<BR>"
            strPositionTo = " ("
            ' Three layouts are handled, chosen by the character right after "前日比<BR>".
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "前日比")

            ' A "<" there means more markup comes before the figure.
            If Mid(mstrBodyHTML, lngPosition01 + Len("前日比" & strPositionFrom), 1) = "<" Then
                ' Len("前日比<BR>") is 7, so reading starts 27 characters after the label and runs up
                ' to " (".
                lngPosition01 = lngPosition01 + Len("前日比<BR>") + 20
                lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)
                ZenHiNe = CDec(Mid(mstrBodyHTML, lngPosition01, lngPosition02 - lngPosition01))

            ElseIf Mid(mstrBodyHTML, lngPosition01 + Len("前日比" & strPositionFrom), 1) = "-" Then
                ' A "-" after the label means no change figure is shown, so the String "---" is
                ' returned.
                ZenHiNe = "---"
            Else
                ' In the plain layout, the figure sits between "<BR>" and " (". This branch
                ' converts with CDec directly, without the IsNumeric check that mvalFncDataGet
                ' makes.
                lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
                lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)
                ZenHiNe = CDec(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))
            End If
        End Get
    End Property

    '前日比(%)
    Public ReadOnly Property ZenHiR()
        Get
            '値段を取得
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            ' The percentage sits in parentheses after the absolute change.
            strPositionFrom = " ("
            strPositionTo = "%)"
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "前日比")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)
            ' For "+12 (+1.50%)", the text between " (" and "%)" is "+1.50", which passes
            ' IsNumeric and becomes Decimal 1.50.
            ZenHiR = mvalFncDataGet(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))
        End Get
    End Property

    '前日終値
    Public ReadOnly Property ZenOwari()
        Get
            '値段を取得
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            strPositionFrom = "<BR>"
            strPositionTo = "</TD>"
            ' Same pattern as most properties below: label, then the next "<BR>", then the next
            ' "</TD>".
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "前日終値")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)
            ' With the label at 100, "<BR>" at 104 and "</TD>" at 111, the value is Mid(body, 108,
            ' 3).
            ZenOwari = mvalFncDataGet(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))
        End Get
    End Property

    '出来高
    Public ReadOnly Property Dekidaka()
        Get
            '値段を取得
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            strPositionFrom = "<BR>"
            strPositionTo = "</TD>"
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "出来高")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)
            Dekidaka = mvalFncDataGet(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))
        End Get
    End Property

    '時価総額
    Public ReadOnly Property JikaSougaku()
        Get
            '値段を取得
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            strPositionFrom = "<BR>"
            ' The closing marker includes the unit, so the unit is left out and the number is
            ' returned as shown, in millions of yen.
            strPositionTo = "百万円</TD>"
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "時価総額")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)
            JikaSougaku = mvalFncDataGet(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))
        End Get
    End Property

    '始値
    Public ReadOnly Property HajimeNe()
        Get
            '値段を取得
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            strPositionFrom = "<BR>"
            strPositionTo = "</TD>"
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "始値")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)
            HajimeNe = mvalFncDataGet(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))
        End Get
    End Property

    '高値
    Public ReadOnly Property TakaNe()
        Get
            '値段を取得
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            strPositionFrom = "<BR>"
            strPositionTo = "</TD>"
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "高値")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)
            TakaNe = mvalFncDataGet(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))
        End Get
    End Property

    '安値
    Public ReadOnly Property YasuNe()
        Get
            '値段を取得
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            strPositionFrom = "<BR>"
            strPositionTo = "</TD>"
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "安値")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)
            YasuNe = mvalFncDataGet(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))
        End Get
    End Property

    '売気配
    '4箇所に値が存在するが右上のものを取得
    Public ReadOnly Property UriKehai()
        Get
            '値段を取得
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            strPositionFrom = "<BR>"
            strPositionTo = "</TD>"
            ' The first "売気配" after the start position decides which of the several quotes is
            ' read.
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "売気配")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)
            UriKehai = mvalFncDataGet(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))
        End Get
    End Property

    '買気配
    Public ReadOnly Property KaiKehai()
        Get
            '値段を取得
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            strPositionFrom = "<BR>"
            strPositionTo = "</TD>"
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "買気配")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)
            KaiKehai = mvalFncDataGet(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))
        End Get
    End Property

    '発行済株式数
    Public ReadOnly Property Hakkzumi()
        Get
            '値段を取得
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            strPositionFrom = "<BR>"
            ' The "株" unit is part of the closing marker, so only the count is returned.
            strPositionTo = "株</TD>"
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "発行済株式数")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)

            Hakkzumi = mvalFncDataGet(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))

        End Get
    End Property

    '配当利回り
    Public ReadOnly Property HaitouR()
        Get
            '値段を取得
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            strPositionFrom = "<BR>"
            ' The "%" sign is part of the closing marker, so only the number is returned.
            strPositionTo = "%</TD>"
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "配当利回り")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)

            HaitouR = mvalFncDataGet(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))

        End Get
    End Property

    '1株配当
    Public ReadOnly Property OneKabuHaito()
        Get
            ' mvalFncDataGet2 prefers the consolidated (連) label, then the standalone (単) one,
            ' then the plain label. The unit "円" ends the value.
            OneKabuHaito = mvalFncDataGet2("1株配当<BR>", _
                                           "1株配当<BR>(連) ", _
                                           "1株配当<BR>(単) ", _
                                           "<BR>", _
                                           "<BR>(連) ", _
                                           "<BR>(単) ", _
                                           "円</TD>")
        End Get
    End Property

    '株価収益率
    Public ReadOnly Property KabukaSyuekiR()
        Get
            ' The unit "倍" ends the value.
            KabukaSyuekiR = mvalFncDataGet2("株価収益率<BR>", _
                                            "株価収益率<BR>(連) ", _
                                            "株価収益率<BR>(単) ", _
                                            "<BR>", _
                                            "<BR>(連) ", _
                                            "<BR>(単) ", _
                                "倍</TD>")
        End Get
    End Property

    '1株利益
    Public ReadOnly Property OneKabuRieki()
        Get
            OneKabuRieki = mvalFncDataGet2("1株利益<BR>", _
                                            "1株利益<BR>(連) ", _
                                            "1株利益<BR>(単) ", _
                                            "<BR>", _
                                            "<BR>(連) ", _
                                            "<BR>(単) ", _
                                "円</TD>")
        End Get
    End Property

    '純資産倍率
    Public ReadOnly Property JyunSisanBaiR()
        Get
            ' The unit "倍" ends the value; the label variants are chosen the same way as in
            ' OneKabuHaito.
            JyunSisanBaiR = mvalFncDataGet2("純資産倍率<BR>", _
                                           "純資産倍率<BR>(連) ", _
                                           "純資産倍率<BR>(単) ", _
                                           "<BR>", _
                                           "<BR>(連) ", _
                                           "<BR>(単) ", _
                                           "倍</TD>")
        End Get
    End Property

    '1株株主資本
    Public ReadOnly Property OneKabuKabunusi()
        Get
            OneKabuKabunusi = mvalFncDataGet2("1株株主資本<BR>", _
                                           "1株株主資本<BR>(連) ", _
                                           "1株株主資本<BR>(単) ", _
                                           "<BR>", _
                                           "<BR>(連) ", _
                                           "<BR>(単) ", _
                                           "円</TD>")
        End Get
    End Property

    '株主資本比率
    Public ReadOnly Property KabunusiSihonHiR()
        Get
            ' The "%" sign ends the value.
            KabunusiSihonHiR = mvalFncDataGet2("株主資本比率<BR>", _
                                           "株主資本比率<BR>(連) ", _
                                           "株主資本比率<BR>(単) ", _
                                           "<BR>", _
                                           "<BR>(連) ", _
                                           "<BR>(単) ", _
                                           "%</TD>")
        End Get
    End Property

    '株主資本利益率
    Public ReadOnly Property KabunusiShihonRiekiR()
        Get
            KabunusiShihonRiekiR = mvalFncDataGet2("株主資本利益率<BR>", _
                                                   "株主資本利益率<BR>(連) ", _
                                                   "株主資本利益率<BR>(単) ", _
                                                   "<BR>", _
                                                   "<BR>(連) ", _
                                                   "<BR>(単) ", _
                                                   "%</TD>")
        End Get
    End Property

    '総資産利益率
    Public ReadOnly Property SouSisanRiekiR()
        Get
            SouSisanRiekiR = mvalFncDataGet2("総資産利益率<BR>", _
                                               "総資産利益率<BR>(連) ", _
                                               "総資産利益率<BR>(単) ", _
                                               "<BR>", _
                                               "<BR>(連) ", _
                                               "<BR>(単) ", _
                                               "%</TD>")
        End Get
    End Property

    '調整1株益
    Public ReadOnly Property TyouseiOneKabueki()
        Get
            TyouseiOneKabueki = mvalFncDataGet2("調整1株益<BR>", _
                                               "調整1株益<BR>(連) ", _
                                               "調整1株益<BR>(単) ", _
                                               "<BR>", _
                                               "<BR>(連) ", _
                                               "<BR>(単) ", _
                                               "円</TD>")
        End Get
    End Property

    '決算
    Public ReadOnly Property Kessan()
        Get
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String
            Dim strReturn As String

            strPositionFrom = "<BR>"
            strPositionTo = "</TD>"
            ' The settlement month is read from the text after "決算年月<BR>".
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "決算年月")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)
            ' "---" means no settlement date is shown, and it is passed through unchanged.
            If (Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom))) = "---" Then
                strReturn = "---"
            Else
                strReturn = Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom))
                ' "2008年3月" becomes "2008/3/", and appending "01" gives "2008/3/01", the first day
                ' of that month. The result is always a String, never a Decimal.
                strReturn = strReturn.Replace("年", "/")
                strReturn = strReturn.Replace("月", "/")
                strReturn = strReturn & "01"
            End If

            Kessan = strReturn

        End Get
    End Property

    '単元株
    Public ReadOnly Property TangenKabu()
        Get
            '値段を取得
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            strPositionFrom = "<BR>"
            strPositionTo = "株</TD>"

            ' The value is read from "<BR>" up to "株</TD>", so the unit is dropped.
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "単元株数")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)

            TangenKabu = mvalFncDataGet(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom)))
        End Get
    End Property

    '株名
    Public ReadOnly Property FinanceName()
        Get
            Dim strReturn As String

            '株名
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strPositionFrom As String
            Dim strPositionTo As String

            strPositionFrom = "<B>"
            strPositionTo = "</B>"
            ' The name cell is found by this exact markup. Its "<B>" is found at the end of the
            ' marker itself, so the name is the bold text inside that cell.
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "<TD noWrap>&nbsp;<B>")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)

            ' The name is returned as a String without the IsNumeric check.
            strReturn = Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom))
            FinanceName = strReturn

        End Get
    End Property

    '市場名
    Public ReadOnly Property ShijyouMei()
        Get
            Dim strPositionFrom As String
            Dim strPositionTo As String
            Dim lngPosition01 As Integer
            Dim lngPosition02 As Long
            Dim strShortCode As String
            Dim strReturn As String

            ' The last two characters of the code are dropped. A six-character code keeps its
            ' first four, and those are matched in the market text.
            strShortCode = Mid(mstrCode, 1, Len(mstrCode) - 2)

            ' (大阪 : 2612)</TD>
            strPositionFrom = "</B> ("
            ' The market name lies between "</B> (" and a colon followed by the short code and
            ' ")</TD>".
            strPositionTo = ":" & strShortCode & ")</TD>"

            ' The search starts from the same name cell as FinanceName, so the market text read is
            ' the one just after the name.
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, "<TD noWrap>&nbsp;<B>")
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionFrom)
            lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionTo)

            strReturn = Mid(mstrBodyHTML, lngPosition01 + Len(strPositionFrom), lngPosition02 - lngPosition01 - Len(strPositionFrom))
            ShijyouMei = strReturn

        End Get
    End Property

    ''' <summary>
    ''' Fetches the page and sets ResultStatus. Callers should check ResultStatus before reading any
    ''' value property, because a failed call leaves mstrBodyHTML and mlngStartHTML as they were.
    ''' </summary>
    Public Sub ReportGet()
        'ブレイクする場合を想定し、URLにアクセスすろ
        Dim objhtmldoc As Object
        Dim objhtmldoc2 As mshtml.IHTMLDocument2
        Dim objhtmldoc4 As mshtml.IHTMLDocument4
        Dim objhtmldocPage As mshtml.IHTMLDocument2
        Dim dblEndTime As Double
        Dim booCompleat As Boolean

        '株式コードが取得できなかった処理を行う
        If mstrCode = "" Then
            ' With no code there is nothing to request, so the call fails without creating any
            ' document.
            mbooResultStatus = False
            Exit Sub
        End If

        '問い合わせ開始
        objhtmldoc = New mshtml.HTMLDocumentClass
        ' Both variables refer to the same COM object, viewed through two interfaces:
        ' IHTMLDocument2 for write and close, and IHTMLDocument4 for createDocumentFromUrl.
        objhtmldoc2 = objhtmldoc
        objhtmldoc4 = objhtmldoc

        'オブジェクト初期化
        ' Gives the host document content and closes it before createDocumentFromUrl is called on
        ' it.
        objhtmldoc2.write("<html></html>")
        objhtmldoc2.close()

        'HTTPオブジェクト生成
        '----
        '苦肉の策
        '----
        objhtmldocPage = objhtmldoc4.createDocumentFromUrl(gstrFncBasisURL(mstrCode), Nothing)
        ' The deadline is in seconds of the Stopwatch clock, which does not wrap at midnight. With
        ' the clock at 3600.0 and TimeOut 5, the deadline is 3605.0.
        If msinTimeOut = 0 Then
            ' READY_TIME is used when TimeOut is zero.
            dblEndTime = Stopwatch.GetTimestamp() / Stopwatch.Frequency + READY_TIME
        Else
            dblEndTime = Stopwatch.GetTimestamp() / Stopwatch.Frequency + msinTimeOut
        End If

        ' The loop runs until the deadline passes or the page is complete, whichever comes first.
        Do Until dblEndTime < Stopwatch.GetTimestamp() / Stopwatch.Frequency
            ' DoEvents lets pending window messages be processed during the wait, and each pass
            ' then sleeps 100 ms.
            System.Windows.Forms.Application.DoEvents()
            If objhtmldocPage.readyState = "complete" Then
                booCompleat = True
                Exit Do
            End If
            System.Threading.Thread.Sleep(100)
        Loop

        ' If the deadline passed first, the call fails and the document references are released.
        If booCompleat = False Then
            mbooResultStatus = False
            objhtmldoc4 = Nothing
            objhtmldocPage = Nothing
            Exit Sub
        End If

        ' The page is accessed late-bound through CObj, and the whole outer HTML is kept for later
        ' parsing.
        mstrBodyHTML = CObj(objhtmldocPage).documentElement.outerHTML

        '"現在の日時："の存在を確認し、存在しない場合はエラーとする(無料コンテンツが見れない)
        '<tr><td class="title" align="center" colspan="2">現在の日時：2008年09月15日 16時00分</td><td class="date" colspan="4">ヤフーファイナンス提供：2008年09月16日</td><td class="date" align="right"><a onclick="open_form(750, 580);" href="javascript:void(0)">→企業プロファイルを見る</a></td></tr></table>
        mlngStartHTML = InStr(1, mstrBodyHTML, STARTHTML_KEYWORD)

        ' InStr returns 0 when the keyword is missing, and a page without it is treated as a
        ' failed load.
        If mlngStartHTML = 0 Then
            objhtmldoc4 = Nothing
            objhtmldocPage = Nothing
            mbooResultStatus = False
            Exit Sub
        End If


        ' Success requires both a complete page and the start keyword.
        mbooResultStatus = True
    End Sub

    ''' <summary>
    ''' Returns a Decimal when the text passes IsNumeric, otherwise the text itself. "512.3" gives
    ''' Decimal 512.3, while "---" stays a String.
    ''' </summary>
    Private Function mvalFncDataGet(ByVal strReturn As String)
        '戻り値の処理
        If IsNumeric(strReturn) Then
            mvalFncDataGet = CDec(strReturn)
        Else
            mvalFncDataGet = strReturn
        End If
    End Function

    ''' <summary>
    ''' Finds KEYWORD2 first, then KEYWORD3, then KEYWORD, each searched from mlngStartHTML. The
    ''' value runs from the matching opening marker to strPositionKeywordTo. The opening marker is
    ''' searched from the keyword's own position, so it matches the tail of the keyword itself.
    ''' </summary>
    Private Function mvalFncDataGet2(ByVal KEYWORD As String, ByVal KEYWORD2 As String, ByVal KEYWORD3 As String, ByVal strPositionKeywordFrom As String, ByVal strPositionKeywordFrom2 As String, ByVal strPositionKeywordFrom3 As String, ByVal strPositionKeywordTo As String)
        Dim lngPosition01 As Integer
        Dim lngPosition02 As Long
        Dim strKey As String

        'キーワード２(連結)キーワード３(単独)要素がある場合、それらを優先する
        If InStr(mlngStartHTML, mstrBodyHTML, KEYWORD2) <> 0 Then
            ' Example: in "1株配当<BR>(連) 25.0円</TD>", the label is found at p and "<BR>(連) " at p+4.
            ' The value starts 8 characters later and is read up to "円</TD>".
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, KEYWORD2)
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionKeywordFrom2)
            strKey = "key2"
            ' strPositionKeywordFrom is overwritten so that the IsNumeric check below measures the
            ' same substring that the chosen branch returns.
            strPositionKeywordFrom = strPositionKeywordFrom2
        ElseIf InStr(mlngStartHTML, mstrBodyHTML, KEYWORD3) <> 0 Then
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, KEYWORD3)
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionKeywordFrom3)
            strKey = "key3"
            strPositionKeywordFrom = strPositionKeywordFrom3
        Else
            lngPosition01 = InStr(mlngStartHTML, mstrBodyHTML, KEYWORD)
            lngPosition01 = InStr(lngPosition01, mstrBodyHTML, strPositionKeywordFrom)
            strKey = "key1"
        End If

        ' The closing marker is searched from the opening marker onward, so the first unit tag
        ' after the label ends the value.
        lngPosition02 = InStr(lngPosition01, mstrBodyHTML, strPositionKeywordTo)

        ' Numeric text is returned as Decimal. In the example above, "25.0" becomes Decimal 25.0.
        If IsNumeric(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionKeywordFrom), lngPosition02 - lngPosition01 - Len(strPositionKeywordFrom))) Then
            If strKey = "key2" Then
                mvalFncDataGet2 = CDec(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionKeywordFrom2), lngPosition02 - lngPosition01 - Len(strPositionKeywordFrom2)))
            ElseIf strKey = "key3" Then
                mvalFncDataGet2 = CDec(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionKeywordFrom3), lngPosition02 - lngPosition01 - Len(strPositionKeywordFrom3)))
            Else
                mvalFncDataGet2 = CDec(Mid(mstrBodyHTML, lngPosition01 + Len(strPositionKeywordFrom), lngPosition02 - lngPosition01 - Len(strPositionKeywordFrom)))
            End If
        Else
            ' Non-numeric text, such as "---", is returned as a String cut with the same offsets.
            If strKey = "key2" Then
                mvalFncDataGet2 = Mid(mstrBodyHTML, lngPosition01 + Len(strPositionKeywordFrom2), lngPosition02 - lngPosition01 - Len(strPositionKeywordFrom2))
            ElseIf strKey = "key3" Then
                mvalFncDataGet2 = Mid(mstrBodyHTML, lngPosition01 + Len(strPositionKeywordFrom3), lngPosition02 - lngPosition01 - Len(strPositionKeywordFrom3))
            Else
                mvalFncDataGet2 = Mid(mstrBodyHTML, lngPosition01 + Len(strPositionKeywordFrom), lngPosition02 - lngPosition01 - Len(strPositionKeywordFrom))
            End If
        End If


    End Function

End Class
