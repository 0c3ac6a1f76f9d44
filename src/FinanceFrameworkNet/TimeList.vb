' Downloads a security's price history page for a date range and unit, and parses its rows into
' parallel arrays. Callers set FinanceCode, FromDate, ToDate, Unit and optionally TimeOut, call
' ReportGet, then check ResultStatus and read ListCount and the arrays. ReportGet walks dates from
' ToDate back to FromDate, looks each one up in the page HTML as a year-month or year-month-day
' label, and reads the six cells after it. After 50 rows from one page it requests the next page
' by row offset, and row i of every array describes the same period, newest first.
Imports System.Windows.Forms

Public Class TimeList
	Private mstrCode As String
	Private mdatFromDate As Date
	Private mdatToDate As Date
	''' <summary>
	''' Compared with "m" for monthly stepping and labels and with "w" for the weekly split check;
	''' any other value steps day by day, and the value is also sent in the request URL.
	''' </summary>
	Private mstrUnit As String

	Private mdatListDate() As Date
	Private mdecHajimeNe() As Decimal
	Private mdecTakaNe() As Decimal
	Private mdecYasuNe() As Decimal
	Private mdecOwariNe() As Decimal
	Private mdecDekidaka() As Decimal
	Private mdecTyoseiOwariNe() As Decimal
	Private mintListCount As Integer

	Private mbooResultStatus As Boolean
	Private mdblTimeOut As Double

	Private mstrBodyHTML As String
	Private mlngStartHTML As Integer

	''' <summary>
	''' Marks where the price table begins; date labels are searched from its position onward.
	''' </summary>
	Const STARTHTML_KEYWORD As String = "株価時系列データ"

	Public ReadOnly Property ResultStatus() As Boolean
		Get
			ResultStatus = mbooResultStatus
		End Get
	End Property

	Public Property TimeOut() As Double
		Get
			TimeOut = mdblTimeOut
		End Get
		Set(ByVal Value As Double)
			mdblTimeOut = Value
		End Set
	End Property

	Public Property FinanceCode() As String
		Get
			FinanceCode = mstrCode
		End Get
		Set(ByVal Value As String)
			mstrCode = Value
		End Set
	End Property

	Public Property FromDate() As Date
		Get
			FromDate = mdatFromDate
		End Get
		Set(ByVal Value As Date)
			mdatFromDate = Value
		End Set
	End Property

	Public Property ToDate() As Date
		Get
			ToDate = mdatToDate
		End Get
		Set(ByVal Value As Date)
			mdatToDate = Value
		End Set
	End Property

	Public Property Unit() As String
		Get
			Unit = mstrUnit
		End Get
		Set(ByVal Value As String)
			mstrUnit = Value
		End Set
	End Property

	Public ReadOnly Property ListDate() As Date()
		Get
			ListDate = mdatListDate
		End Get
	End Property

	Public ReadOnly Property HajimeNe() As Decimal()
		Get
			HajimeNe = mdecHajimeNe
		End Get
	End Property

	Public ReadOnly Property TakaNe() As Decimal()
		Get
			TakaNe = mdecTakaNe
		End Get
	End Property

	Public ReadOnly Property YasuNe() As Decimal()
		Get
			YasuNe = mdecYasuNe
		End Get
	End Property

	Public ReadOnly Property OwariNe() As Decimal()
		Get
			OwariNe = mdecOwariNe
		End Get
	End Property

	Public ReadOnly Property Dekidaka() As Decimal()
		Get
			Dekidaka = mdecDekidaka
		End Get
	End Property

	Public ReadOnly Property TyoseiOwariNe() As Decimal()
		Get
			TyoseiOwariNe = mdecTyoseiOwariNe
		End Get
	End Property

	Public ReadOnly Property ListCount() As Integer
		Get
			ListCount = mintListCount
		End Get
	End Property

	Public Sub ReportGet()
		Dim booLoadFinish As Boolean

		Dim dblEndTime As Double
		Dim objIE As Object

		Dim strStartKey As String
		Dim strStartDate As String
		Dim strEndDate As String
		Dim strStartTakaNe As String
		Dim strEndTakaNe As String
		Dim strStartYasuNe As String
		Dim strEndYasuNe As String
		Dim strStartOwariNe As String
		Dim strEndOwariNe As String
		Dim strStartDekidaka As String
		Dim strEndDekidaka As String
		Dim strStartTyosei As String
		Dim strEndTyosei As String
		Dim lngStartBASE As Integer
		Dim lngEndBASE As Long

		Dim objIEFinish As mshtml.IHTMLDocument2
		Dim objIEFinish4 As mshtml.IHTMLDocument4
		Dim objDocumentIE As mshtml.IHTMLDocument2

		Dim datTempDate As Date
		Dim lngListCount As Long
		Dim lngTotalCount As Long
		Dim lngSplitPosition As Long

		Dim lngDiff As Long

		Dim strSplitKey As String

		mlngStartHTML = 0
		mbooResultStatus = False

		objIE = New mshtml.HTMLDocumentClass
		objDocumentIE = objIE
		objIEFinish4 = objIE

		objDocumentIE.write("<html></html>")
		objDocumentIE.close()

		' 株価データ取得
		objIEFinish = objIEFinish4.createDocumentFromUrl(gstrFncTimeURL(mstrCode, mdatFromDate, mdatToDate, mstrUnit, 0), vbNullString)

		' TimeOut 0 means READY_TIME seconds, and the same deadline rule is applied again to every
		' later page.
		If mdblTimeOut = 0 Then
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
			' A timeout on the first page returns with ResultStatus False and the arrays and
			' ListCount as the previous call left them.
			mbooResultStatus = False

			objIEFinish4 = Nothing
			objIEFinish = Nothing
			Exit Sub
		End If

		' 終了指定文字列取得
		mstrBodyHTML = CObj(objIEFinish).documentElement.outerHTML
		mlngStartHTML = InStr(1, mstrBodyHTML, STARTHTML_KEYWORD)

		' 年月
		strStartDate = "<SMALL>"
		strEndDate = "</SMALL>"

		' 高値
		strStartTakaNe = "<SMALL>"
		strEndTakaNe = "</SMALL>"

		' 安値
		strStartYasuNe = "<SMALL>"
		strEndYasuNe = "</SMALL>"

		' 終値
		strStartOwariNe = "<SMALL><B>"
		' The OwariNe cell alone is wrapped in bold inside SMALL; every other cell shares the
		' plain SMALL markers, so cells are told apart only by their order after the date label.
		strEndOwariNe = "</B></SMALL>"

		' 出来高
		strStartDekidaka = "<SMALL>"
		strEndDekidaka = "</SMALL>"

		' 調整終了株価
		strStartTyosei = "<SMALL>"
		strEndTyosei = "</SMALL>"

		' 分割考慮キー
		strSplitKey = "分割:"

		' 配列サイズを設定
		lngDiff = DateDiff("d", mdatFromDate, mdatToDate)
		' Sized for one row per calendar day, inclusive: dates 9 days apart give lngDiff 9 and
		' indexes 0 to 9. Each pass stores at most one row and steps at least one day, so writes
		' stay in range.
		ReDim mdatListDate(lngDiff)
		ReDim mdecHajimeNe(lngDiff)
		ReDim mdecTakaNe(lngDiff)
		ReDim mdecYasuNe(lngDiff)
		ReDim mdecOwariNe(lngDiff)
		ReDim mdecDekidaka(lngDiff)
		ReDim mdecTyoseiOwariNe(lngDiff)

		' Walks backwards from ToDate by one day or one month per pass; a date with no matching
		' label stores nothing.
		datTempDate = mdatToDate
		lngListCount = 0
		lngTotalCount = 0

		Do While datTempDate >= mdatFromDate
			' lngTotalCount counts rows from the current page; after 50 the next page is requested
			' at offset Fix(lngListCount / 50) * 50, which is 50 after 50 rows and 100 after 100.
			If lngTotalCount >= 50 Then
				objIEFinish = Nothing
				objIEFinish = objIEFinish4.createDocumentFromUrl(gstrFncTimeURL(mstrCode, mdatFromDate, mdatToDate, mstrUnit, Fix(lngListCount / 50) * 50), vbNullString)
				booLoadFinish = False

				If mdblTimeOut = 0 Then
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
					' A later page timing out also returns False, leaving the arrays resized and
					' partly filled while ListCount keeps its old value.
					mbooResultStatus = False

					objIEFinish4 = Nothing
					objIEFinish = Nothing
					Exit Sub
				End If

				mstrBodyHTML = CObj(objIEFinish).documentElement.outerHTML
				mlngStartHTML = InStr(1, mstrBodyHTML, STARTHTML_KEYWORD)		' 現在の読み込み位置を設定

				' 時系列データが存在しない場合、終了
				If mlngStartHTML = 0 Then
					' A follow-up page without the table marker ends the walk early; rows read so
					' far are kept, and ResultStatus still ends True.
					Exit Do
				End If

				lngTotalCount = 0
			End If

			If mlngStartHTML = 0 Then
				' InStr rejects a start of 0, so a first page without the marker is searched from
				' its beginning.
				mlngStartHTML = 1
			End If

			' 報告日付取得
			If mstrUnit = "m" Then
				' Labels join year, 年, month and 月, plus day and 日 for non-monthly units, with no
				' zero padding, so month 3 appears as 3月.
				strStartKey = Year(datTempDate) & "年" & Month(datTempDate) & "月"
			Else
				strStartKey = Year(datTempDate) & "年" & Month(datTempDate) & "月" & DateAndTime.Day(datTempDate) & "日"
			End If

			' Each search restarts at the table marker rather than after the previous row, so the
			' order of rows in the page does not matter.
			lngStartBASE = InStr(mlngStartHTML, mstrBodyHTML, strStartKey)
			' The split test needs its <> 0 clause because InStr returns 0 when no note follows,
			' and 0 would otherwise pass the 100-character proximity check.
			If lngStartBASE <> 0 Then
				' 念のため、データが期待している位置か判定する
				lngSplitPosition = InStr(lngStartBASE, mstrBodyHTML, strSplitKey)

				' 週単位解析時に、日付の直後に分割があった場合は読み飛ばす
				If Not (mstrUnit = "w" And lngSplitPosition <= lngStartBASE + 100 And lngSplitPosition <> 0) Then
					' 日付を設定
					If mstrUnit = "m" Then
						' Monthly rows are dated the first of their month, built as a
						' year/month/01 string and converted to Date.
						mdatListDate(lngListCount) = Year(datTempDate) & "/" & Month(datTempDate) & "/01"
					Else
						mdatListDate(lngListCount) = datTempDate
					End If

					' 株価インデックスを設定
					lngStartBASE = InStr(lngStartBASE, mstrBodyHTML, strStartDate)
					' The first SMALL cell after the label is normally the HajimeNe cell; the
					' check below handles a cell that repeats the label instead.
					lngEndBASE = InStr(lngStartBASE, mstrBodyHTML, strEndDate)

					' 日付が期待している位置か判定する
					If mstrUnit <> "w" Then
						If Mid(mstrBodyHTML, lngStartBASE + Len(strStartDate), lngEndBASE - lngStartBASE - Len(strStartDate)) = strStartKey Then
							If mstrUnit = "m" Then
								strStartKey = Year(datTempDate) & "年" & Month(datTempDate) & "月"
							Else
								strStartKey = Year(datTempDate) & "年" & Month(datTempDate) & "月" & DateAndTime.Day(datTempDate) & "日"
							End If

							' The cell repeated the label, so the search moves to the label's
							' second occurrence after the marker and reads the SMALL cell that
							' follows it.
							lngStartBASE = InStr(mlngStartHTML, mstrBodyHTML, strStartKey)

							If mstrUnit = "m" Then
								strStartKey = Year(datTempDate) & "年" & Month(datTempDate) & "月"
							Else
								strStartKey = Year(datTempDate) & "年" & Month(datTempDate) & "月" & DateAndTime.Day(datTempDate) & "日"
							End If

							lngStartBASE = InStr(lngStartBASE + 1, mstrBodyHTML, strStartKey)
							lngStartBASE = InStr(lngStartBASE, mstrBodyHTML, strStartDate)
							lngEndBASE = InStr(lngStartBASE, mstrBodyHTML, strEndDate)
						End If
					End If

					' ***始値***
					mdecHajimeNe(lngListCount) = CDec(Mid(mstrBodyHTML, lngStartBASE + Len(strStartDate), lngEndBASE - lngStartBASE - Len(strStartDate)))
					' Each value is taken by Mid between its start and end markers, and the next
					' search resumes at that end marker, so the six cells are read strictly in
					' page order.
					lngStartBASE = lngEndBASE

					' ***高値***
					lngStartBASE = InStr(lngStartBASE, mstrBodyHTML, strStartTakaNe)
					lngEndBASE = InStr(lngStartBASE, mstrBodyHTML, strEndTakaNe)

					' CDec throws on text that is not a number and nothing here catches it, so a
					' malformed cell aborts ReportGet with ResultStatus False.
					mdecTakaNe(lngListCount) = CDec(Mid(mstrBodyHTML, lngStartBASE + Len(strStartTakaNe), lngEndBASE - lngStartBASE - Len(strStartTakaNe)))
					lngStartBASE = lngEndBASE

					' ***安値***
					lngStartBASE = InStr(lngStartBASE, mstrBodyHTML, strStartYasuNe)
					lngEndBASE = InStr(lngStartBASE, mstrBodyHTML, strEndYasuNe)

					mdecYasuNe(lngListCount) = CDec(Mid(mstrBodyHTML, lngStartBASE + Len(strStartYasuNe), lngEndBASE - lngStartBASE - Len(strStartYasuNe)))
					lngStartBASE = lngEndBASE

					' ***終値***
					lngStartBASE = InStr(lngStartBASE, mstrBodyHTML, strStartOwariNe)
					lngEndBASE = InStr(lngStartBASE, mstrBodyHTML, strEndOwariNe)

					mdecOwariNe(lngListCount) = CDec(Mid(mstrBodyHTML, lngStartBASE + Len(strStartOwariNe), lngEndBASE - lngStartBASE - Len(strStartOwariNe)))
					lngStartBASE = lngEndBASE

					' ***出来高***
					lngStartBASE = InStr(lngStartBASE, mstrBodyHTML, strStartDekidaka)
					lngEndBASE = InStr(lngStartBASE, mstrBodyHTML, strEndDekidaka)

					mdecDekidaka(lngListCount) = CDec(Mid(mstrBodyHTML, lngStartBASE + Len(strStartDekidaka), lngEndBASE - lngStartBASE - Len(strStartDekidaka)))
					lngStartBASE = lngEndBASE

					' ***調整終値***
					lngStartBASE = InStr(lngStartBASE, mstrBodyHTML, strStartTyosei)
					lngEndBASE = InStr(lngStartBASE, mstrBodyHTML, strEndTyosei)

					mdecTyoseiOwariNe(lngListCount) = CDec(Mid(mstrBodyHTML, lngStartBASE + Len(strStartTyosei), lngEndBASE - lngStartBASE - Len(strStartTyosei)))
					' Only complete rows advance both counters; skipped dates leave the row index
					' unchanged.
					lngListCount = lngListCount + 1
					lngTotalCount = lngTotalCount + 1
				End If
			End If

			If mstrUnit = "m" Then
				' DateAdd clamps month steps at month ends, so going back one month from day 31
				' lands on the last day of a 30-day month.
				datTempDate = DateAdd("m", -1, datTempDate)
			Else
				datTempDate = DateAdd("d", -1, datTempDate)
			End If
		Loop

		lngTotalCount = lngListCount

		' The upper bound equals the row count, so 12 rows give indexes 0 to 12, with the last
		' slot left at its default value.
		ReDim Preserve mdatListDate(lngTotalCount)
		ReDim Preserve mdecHajimeNe(lngTotalCount)
		ReDim Preserve mdecTakaNe(lngTotalCount)
		ReDim Preserve mdecYasuNe(lngTotalCount)
		ReDim Preserve mdecOwariNe(lngTotalCount)
		ReDim Preserve mdecDekidaka(lngTotalCount)
		ReDim Preserve mdecTyoseiOwariNe(lngTotalCount)
		mintListCount = lngTotalCount
		mbooResultStatus = True
	End Sub
End Class
