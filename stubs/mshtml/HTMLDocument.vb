' Stand-in for the Internet Explorer MSHTML COM document (mshtml), which is not to be had here.
' It holds only the members that FinanceFrameworkNet calls: createDocumentFromUrl fetches the page
' with an HTTP GET through .NET's web client (so http_proxy applies), decodes it by the response's
' charset and then reports readyState "complete". A failed request never completes.
Imports System.Text.RegularExpressions

Public Interface IHTMLElementCollection
    ReadOnly Property length() As Integer
End Interface

Public Interface IHTMLDocument2
    Sub write(ByVal ParamArray psarray() As Object)
    Sub close()
    ReadOnly Property readyState() As String
    ReadOnly Property links() As IHTMLElementCollection
End Interface

Public Interface IHTMLDocument4
    Function createDocumentFromUrl(ByVal bstrUrl As String, ByVal bstrOptions As String) As IHTMLDocument2
End Interface

Public Class HTMLHtmlElementClass
    Friend mstrOuterHTML As String

    Public ReadOnly Property outerHTML() As String
        Get
            Return mstrOuterHTML
        End Get
    End Property
End Class

Public Class HTMLDocumentClass
    Implements IHTMLDocument2, IHTMLDocument4, IHTMLElementCollection

    Private mstrReadyState As String = "loading"
    Private mobjElement As New HTMLHtmlElementClass

    Public Sub write(ByVal ParamArray psarray() As Object) Implements IHTMLDocument2.write
        For Each objText As Object In psarray
            mobjElement.mstrOuterHTML &= CStr(objText)
        Next
    End Sub

    Public Sub close() Implements IHTMLDocument2.close
        mstrReadyState = "complete"
    End Sub

    Public ReadOnly Property readyState() As String Implements IHTMLDocument2.readyState
        Get
            Return mstrReadyState
        End Get
    End Property

    Public ReadOnly Property links() As IHTMLElementCollection Implements IHTMLDocument2.links
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property length() As Integer Implements IHTMLElementCollection.length
        Get
            Return Regex.Matches(documentElement.outerHTML, "<a[\s>]", RegexOptions.IgnoreCase).Count
        End Get
    End Property

    Public ReadOnly Property documentElement() As HTMLHtmlElementClass
        Get
            Return mobjElement
        End Get
    End Property

    Public Function createDocumentFromUrl(ByVal bstrUrl As String, ByVal bstrOptions As String) As IHTMLDocument2 Implements IHTMLDocument4.createDocumentFromUrl
        Dim objDocument As New HTMLDocumentClass
        System.Threading.ThreadPool.QueueUserWorkItem(AddressOf objDocument.Load, bstrUrl)
        Return objDocument
    End Function

    Private Sub Load(ByVal objUrl As Object)
        Dim objClient As New System.Net.WebClient
        Dim bytBody() As Byte
        Dim strCharSet As String

        Try
            bytBody = objClient.DownloadData(CStr(objUrl))
            strCharSet = New System.Net.Mime.ContentType(objClient.ResponseHeaders("Content-Type")).CharSet
            mobjElement.mstrOuterHTML = System.Text.Encoding.GetEncoding(If(strCharSet, "utf-8")).GetString(bytBody)
            mstrReadyState = "complete"
        Catch ex As Exception
            ' The document stays incomplete, so the caller's timeout applies.
        End Try
    End Sub
End Class
