' Builds Yahoo Japan quote, news, company-profile, message-board and chart link strings from a
' finance code. Each property only concatenates text, so the class keeps no state and its
' properties can be read in any order.
Imports system.math
Public Class BasicService
    ''' <summary>
    ''' As the default property, it can be read as service(code, parameter). The parameter follows
    ''' "&amp;d=" exactly as given.
    ''' </summary>
    Default Public ReadOnly Property LinkBasicURL(ByVal strFinanceCode As String, ByVal [strParameter] As String) As String
        Get
            Return "http://quote.yahoo.co.jp/q?s=" & strFinanceCode & "&d=" & strParameter
        End Get
    End Property
    Public ReadOnly Property LinkNewsURL(ByVal strFinanceCode As String) As String
        Get
            Return "http://biz.yahoo.co.jp/news?s=" & strFinanceCode
        End Get
    End Property
    Public ReadOnly Property LinkCompanyURL(ByVal strFinanceCode As String) As String
        Get
            ' Keeps the text before the first ".", so "7203.T" gives "7203". A code without a "."
            ' is kept whole.
            Return "http://profile.yahoo.co.jp/biz/fundamental/" & Trim(Mid(strFinanceCode, 1, InStr(strFinanceCode & ".", ".") - 1)) & ".html"
        End Get
    End Property
    Public ReadOnly Property LinkBulletinBoardURL(ByVal strFinanceCode As String) As String
        Get
            ' Cuts the code at its first "." as LinkCompanyURL does, so "7203.T" gives "7203", but
            ' it does not trim spaces.
            Return "http://messages.yahoo.co.jp/?action=q&board=" & Mid(strFinanceCode, 1, InStr(strFinanceCode & ".", ".") - 1)
        End Get
    End Property
    Public ReadOnly Property LinkJavaChartURL(ByVal strFinanceCode As String) As String
        Get
            Return "http://achart.yahoo.co.jp/chart.html?s=" & strFinanceCode
        End Get
    End Property

    Public ReadOnly Property FrameworkVersion() As String
        Get
            Return Framework_Version
        End Get
    End Property

End Class
