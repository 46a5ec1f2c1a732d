' STAND-IN for the licence web service that LanleTor's activation and upgrade wizards ask for a key
' (finWebService: SOAP 1.1, document/literal, namespace http://tempuri.org/). The real server can't
' be had, and a licence-server stand-in never grants a licence: every gf_OnlineLicense call is
' answered "INVALID: " with the reason, which the client shows and takes as a refusal. Any other
' call gets a SOAP fault. It listens on the URL given as its argument, by default this machine's
' address that the shipped FMerge_Info.lic (WebService) points the client at.
Imports System.Net
Imports System.Xml

Public Module LicenceServer

    Public Const DefaultPrefix As String = "http://127.0.0.1:8731/"
    Private Const TempUri As String = "http://tempuri.org/"

    Sub Main(ByVal args() As String)
        Dim strPrefix As String = If(args.Length > 0, args(0), DefaultPrefix)
        Start(strPrefix)
        Console.WriteLine("Licence server stand-in (refuses every licence) listening on " & strPrefix)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Starts listening on the prefix and answers each request on a background thread.</summary>
    Public Function Start(ByVal strPrefix As String) As HttpListener
        Dim listener As New HttpListener
        listener.Prefixes.Add(strPrefix)
        listener.Start()
        Dim thServe As New Threading.Thread(Sub() Serve(listener)) With {.IsBackground = True}
        thServe.Start()
        Return listener
    End Function

    Private Sub Serve(ByVal listener As HttpListener)
        While listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception When TypeOf ex Is HttpListenerException OrElse TypeOf ex Is ObjectDisposedException
                Exit While
            End Try
            Answer(context)
        End While
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim strBody As String
        Dim intStatus As Integer = 200

        Try
            Dim doc As New XmlDocument
            doc.Load(context.Request.InputStream)
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("t", TempUri)
            Dim nodeCall As XmlNode = doc.SelectSingleNode("//t:gf_OnlineLicense", ns)

            If nodeCall Is Nothing Then
                intStatus = 500
                strBody = Fault("soap:Client", "Server did not recognize the request: only gf_OnlineLicense is served.")
            Else
                Dim strCode As String = nodeCall.SelectSingleNode("t:strCode", ns)?.InnerText
                Dim strLicensed As String = nodeCall.SelectSingleNode("t:strLicensed", ns)?.InnerText
                Dim strResult As String = "INVALID: Series ID " & strLicensed & " holds no licence for " & strCode & _
                                          " on this server (a stand-in that grants none)."
                strBody = "<gf_OnlineLicenseResponse xmlns=""" & TempUri & """><gf_OnlineLicenseResult>" & _
                          Global.System.Security.SecurityElement.Escape(strResult) & "</gf_OnlineLicenseResult></gf_OnlineLicenseResponse>"
            End If
        Catch ex As XmlException
            intStatus = 500
            strBody = Fault("soap:Client", "The request is not a SOAP message: " & ex.Message)
        End Try

        Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(
            "<?xml version=""1.0"" encoding=""utf-8""?>" & _
            "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" & _
            "<soap:Body>" & strBody & "</soap:Body></soap:Envelope>")
        With context.Response
            .StatusCode = intStatus
            .ContentType = "text/xml; charset=utf-8"
            .ContentLength64 = bytes.Length
            .OutputStream.Write(bytes, 0, bytes.Length)
            .Close()
        End With
    End Sub

    Private Function Fault(ByVal strCode As String, ByVal strMessage As String) As String
        Return "<soap:Fault><faultcode>" & strCode & "</faultcode><faultstring>" & _
               Global.System.Security.SecurityElement.Escape(strMessage) & "</faultstring></soap:Fault>"
    End Function

End Module
