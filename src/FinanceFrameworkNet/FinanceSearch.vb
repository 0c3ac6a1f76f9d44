' Searches a quote site by free text and collects matching security codes and names from the
' result page. Callers set SearchString and optionally TimeOut, call ResultGet, then read
' ResultStatus, Hit and the indexed FinanceCode and FinanceName. ResultGet loads the page into an
' MSHTML document, polls until it is complete or the deadline passes, and cuts values out of the
' page HTML between fixed tag strings.
Imports System.Windows.Forms

Public Class FinanceSearch
	'*** Private宣言 ***
	Private mstrSearchString As String
	Private mintHit As Integer
	''' <summary>
	''' Parallel to mstrFinanceName: entry i of each array belongs to the same hit, and indexes 0 to
	''' Hit-1 are filled after a successful ResultGet.
	''' </summary>
	Private mstrCode() As String
	Private mstrFinanceName() As String
	Private mbooResultStatus As Boolean
	''' <summary>
	''' Seconds to wait for the page; 0 selects READY_TIME.
	''' </summary>
	Private mdblTimeOut As Double

	Private mstrBodyHTML As String
	''' <summary>
	''' One-based position of STARTHTML_KEYWORD in mstrBodyHTML; the link search starts there, so
	''' matches before it are ignored.
	''' </summary>
	Private mlngStartHTML As Integer

	Const STARTHTML_KEYWORD As String = "基本情報"

	'*** メソッド ***
	Public Property TimeOut() As Double
		Get
			TimeOut = mdblTimeOut
		End Get
		Set(ByVal Value As Double)
			mdblTimeOut = Value
		End Set
	End Property

	Public WriteOnly Property SearchString() As String
		Set(ByVal Value As String)
			mstrSearchString = Value
		End Set
	End Property

	Default Public ReadOnly Property FinanceCode(ByVal Index As Integer) As String
		Get
			FinanceCode = mstrCode(Index)
		End Get
	End Property

	Public ReadOnly Property FinanceName(ByVal Index As Integer) As String
		Get
			FinanceName = mstrFinanceName(Index)
		End Get
	End Property

	Public ReadOnly Property Hit() As Integer
		Get
			Hit = mintHit
		End Get
	End Property

	Public ReadOnly Property ResultStatus() As Boolean
		Get
			ResultStatus = mbooResultStatus
		End Get
	End Property

	Public Sub ResultGet()
		Dim booLoadFinish As Boolean

		Dim dblEndTime As Double
		Dim objIE As Object

		Dim objDocumentIE As mshtml.IHTMLDocument2
		Dim lngStartBASE, lngEndBASE As Integer

		Dim objIEFinish As mshtml.IHTMLDocument2
		Dim objIEFinish4 As mshtml.IHTMLDocument4

		Const mstrBasisKeyword As String = "<TD noWrap align=left><A href=""/q?s="
		Const mstrNameEndKeyword As String = "&amp;d=t"">"

		Const mstrFinanceNameStart As String = "<TD noWrap align=left><SMALL>"
		Const mstrFinanceNameEnd As String = "</SMALL></TD>"

		mlngStartHTML = 0
		mintHit = 0

		mbooResultStatus = False
		' One document object is used through two interfaces: IHTMLDocument2 to write and close an
		' empty page, and IHTMLDocument4 to create the downloaded document.
		objIE = New mshtml.HTMLDocumentClass

		objDocumentIE = objIE
		objIEFinish4 = objIE

		objDocumentIE.write("<html></html>")
		objDocumentIE.close()

		' 株価データ取得
		objIEFinish = objIEFinish4.createDocumentFromUrl(gstrFncSearchURL(mstrSearchString), vbNullString)

		If mdblTimeOut = 0 Then
			' The deadline is in seconds on the Stopwatch clock; with TimeOut 0 it is now plus
			' READY_TIME, so about one hundred 100 ms polls.
			dblEndTime = Stopwatch.GetTimestamp() / Stopwatch.Frequency + READY_TIME	' 10秒
		Else
			dblEndTime = Stopwatch.GetTimestamp() / Stopwatch.Frequency + mdblTimeOut
		End If

		' データ取得終了を判定
		Do While dblEndTime >= Stopwatch.GetTimestamp() / Stopwatch.Frequency
			Application.DoEvents()

			If objIEFinish.readyState = "complete" Then
				booLoadFinish = True
				Exit Do
			End If

			Call System.Threading.Thread.Sleep(100)
		Loop

		' 画面表示待ち時間超過
		If booLoadFinish = False Then
			' Hit is already 0 here, while the arrays and mstrBodyHTML keep whatever the previous
			' call left.
			mbooResultStatus = False

			objIEFinish4 = Nothing
			objIEFinish = Nothing
			Exit Sub
		End If

		' 終了指定文字列取得
		mstrBodyHTML = CObj(objIEFinish).documentElement.outerHTML
		mlngStartHTML = InStr(1, mstrBodyHTML, STARTHTML_KEYWORD)

		' 取引所一覧データ取得
		lngStartBASE = InStr(mlngStartHTML, mstrBodyHTML, mstrBasisKeyword)

		' 取引所一覧データが存在しない場合
		If lngStartBASE = 0 Then
			' With no link prefix after the marker, Hit is 0, each array holds one empty slot, and
			' ResultStatus stays False from the start of the call.
			mintHit = 0
			ReDim mstrCode(0)
			ReDim mstrFinanceName(0)

			Exit Sub
		End If

		lngEndBASE = InStr(lngStartBASE, mstrBodyHTML, mstrNameEndKeyword)
		If lngStartBASE = 0 Then
			' ここで表が無かった場合には、正常終了のまま終了する
			mintHit = 0
			ReDim mstrCode(0)
			ReDim mstrFinanceName(0)
		Else
			' Each match lies inside an <A> tag, so the page's link count is an upper bound on the
			' hits; the arrays are trimmed after the loop.
			ReDim mstrCode(objIEFinish.links.length)
			ReDim mstrFinanceName(objIEFinish.links.length)

			Dim i As Long

			' 取引所一覧データ取得
			lngStartBASE = InStr(lngStartBASE, mstrBodyHTML, mstrBasisKeyword)
			lngEndBASE = InStr(lngStartBASE, mstrBodyHTML, mstrNameEndKeyword)
			i = 0

			' Each pass reads one link prefix, takes the text up to the next end marker as the
			' code, then takes the next SMALL cell after that link as its name.
			While lngStartBASE <> 0
				' Only text of 6 characters or fewer between the link prefix and "&amp;d=t" is
				' taken as a code. Longer matches are skipped without taking a name.
				If Len(Mid(mstrBodyHTML, lngStartBASE + Len(mstrBasisKeyword), lngEndBASE - lngStartBASE - Len(mstrBasisKeyword))) <= 6 Then
					' 証券コード
					mstrCode(i) = Mid(mstrBodyHTML, lngStartBASE + Len(mstrBasisKeyword), lngEndBASE - lngStartBASE - Len(mstrBasisKeyword))
					lngStartBASE = lngEndBASE

					' 商品文字列取得
					lngStartBASE = InStr(lngStartBASE, mstrBodyHTML, mstrFinanceNameStart)
					lngEndBASE = InStr(lngStartBASE, mstrBodyHTML, mstrFinanceNameEnd)

					mstrFinanceName(i) = Mid(mstrBodyHTML, lngStartBASE + Len(mstrFinanceNameStart), lngEndBASE - lngStartBASE - Len(mstrFinanceNameStart))

					i = i + 1
				End If

				lngStartBASE = lngEndBASE

				' 取引所一覧データ取得
				lngStartBASE = InStr(lngStartBASE, mstrBodyHTML, mstrBasisKeyword)
				If lngStartBASE <> 0 Then
					lngEndBASE = InStr(lngStartBASE, mstrBodyHTML, mstrNameEndKeyword)
				End If
			End While

			' i counts stored hits; the arrays are cut to upper bound i-1 and Hit becomes i below,
			' so three codes give bound 2 and Hit 3.
			mintHit = i - 1
			ReDim Preserve mstrCode(mintHit)
			ReDim Preserve mstrFinanceName(mintHit)
		End If

		mintHit = mintHit + 1
		mbooResultStatus = True
	End Sub

	''' <summary>
	''' Returns the HTML of the last page that loaded, typed Object because no return type is
	''' declared.
	''' </summary>
	Public Function BodyHTMLGet()
		Return mstrBodyHTML
	End Function
End Class
