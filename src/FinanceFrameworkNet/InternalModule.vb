' Builds the quote-site request URLs used by FinanceSearch and TimeList; only the search text is
' percent-encoded, as EUC-JP bytes through HttpUtility.UrlEncode.
Imports System.Text
Imports System.Web.HttpUtility

Module InternalModule
	'*** Public関数 ***
	Public Function gstrFncBasisURL(ByVal Code As String) As String
		gstrFncBasisURL = "http://quote.yahoo.co.jp/q?s=" & Trim$(Code) & "&d=t"
	End Function

	Public Function gstrFncTimeURL(ByVal Code As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal Unit As String, ByVal Line As Integer) As String

		' The from-date year, month and day go to c, a and b, and the to-date parts go to f, d and
		' e, all unpadded; Line carries the row offset that TimeList pages by.
		gstrFncTimeURL = "http://table.yahoo.co.jp/t?c=" & Year(FromDate) & "&a=" & Month(FromDate) & "&b=" & Day(FromDate) & _
						"&f=" & Year(ToDate) & "&d=" & Month(ToDate) & "&e=" & Day(ToDate) & _
						"&g=" & Unit & "&s=" & Code & "&y=" & Line & "&z=" & Code
	End Function

	Public Function gstrFncSearchURL(ByVal strSearchStr As String) As String
		gstrFncSearchURL = "http://quote.yahoo.co.jp/q?s=" & mstrFncEncodeURLEUC(strSearchStr) & "&d=v1&k=c3&h=on&z=m"
	End Function

	'*** Private関数 ***
	Private Function mstrFncEncodeURLEUC(ByRef strSource As String) As String
		Dim objEncoding As Encoding

		objEncoding = Encoding.GetEncoding("euc-jp")

		mstrFncEncodeURLEUC = UrlEncode(strSource, objEncoding)
	End Function
End Module
