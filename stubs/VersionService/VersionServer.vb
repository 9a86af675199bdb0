' STAND-IN for the version web service that DiggerAppInfo.ServiceSoapClient calls: a small SOAP 1.1
' server on localhost. It answers GetURLDownload, GetURLBuyLicense and SQLDigger_ClIsPervVersion
' from what it is started with: the newest version and the download and buy-licence addresses.
Imports System.IO
Imports System.Net
Imports System.Text

Public Class VersionServer

    Public Const AppName As String = "SQLDigger"
    Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly Tempuri As XNamespace = "http://tempuri.org/"

    Private ReadOnly _Listener As New HttpListener
    Private ReadOnly _Newest As Version
    Private ReadOnly _DownloadURL As String
    Private ReadOnly _BuyLicenseURL As String

    Public Sub New(ByVal port As Integer, ByVal newestVersion As String, ByVal downloadURL As String, ByVal buyLicenseURL As String)
        _Newest = New Version(newestVersion)
        _DownloadURL = downloadURL
        _BuyLicenseURL = buyLicenseURL
        _Listener.Prefixes.Add("http://localhost:" & port & "/")
    End Sub

    Public Sub Start()
        _Listener.Start()
        _Listener.BeginGetContext(AddressOf OnRequest, Nothing)
    End Sub

    Public Sub [Stop]()
        _Listener.Close()
    End Sub

    Private Sub OnRequest(ByVal result As IAsyncResult)
        Dim context As HttpListenerContext
        Try
            context = _Listener.EndGetContext(result)
            _Listener.BeginGetContext(AddressOf OnRequest, Nothing)
        Catch ex As Exception
            Return ' stopped
        End Try
        Dim status As Integer = 200
        Dim reply As XElement
        Try
            Dim request As XElement = XDocument.Load(context.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
            reply = Answer(request)
        Catch ex As Exception
            status = 500
            reply = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Client"), New XElement("faultstring", ex.Message))
        End Try
        Dim body As Byte() = Encoding.UTF8.GetBytes(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(Soap + "Body", reply)).ToString(SaveOptions.DisableFormatting))
        context.Response.StatusCode = status
        ' Each answer closes its connection, so that no client waits on one that a stopped server left.
        context.Response.KeepAlive = False
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub

    ''' <summary>
    ''' The response element of the operation that the request element names.
    ''' </summary>
    Private Function Answer(ByVal request As XElement) As XElement
        Dim operation As String = request.Name.LocalName
        Dim result As String
        Select Case operation
            Case "GetURLDownload"
                result = If(Field(request, "AppName") = AppName, _DownloadURL, "")
            Case "GetURLBuyLicense"
                result = If(Field(request, "AppName") = AppName, _BuyLicenseURL, "")
            Case "SQLDigger_ClIsPervVersion"
                ' True when the client's version is older than the newest one.
                result = If(New Version(Field(request, "ClVersion")) < _Newest, "true", "false")
            Case Else
                Throw New InvalidOperationException("Unknown operation " & operation)
        End Select
        Return New XElement(Tempuri + (operation & "Response"), New XElement(Tempuri + (operation & "Result"), result))
    End Function

    Private Shared Function Field(ByVal request As XElement, ByVal name As String) As String
        Dim element As XElement = request.Element(Tempuri + name)
        Return If(element Is Nothing, "", element.Value)
    End Function

End Class
