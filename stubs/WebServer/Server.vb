' Stand-in for the vendor's web services, which cannot be had here: a small SOAP 1.1 server on
' 127.0.0.1 that answers the calls NoClone makes, doing the work from their input.
'   NoCloneService (http://tempuri.org/): IsUpdates, IsCriticalUpdate and GetUpdateDetail compare
'   the caller's version with the newest version the server was started with; TellFriend writes
'   the message into the outbox folder and answers "OK"; InsertRegCode records the key.
'   SpreadWebService (http://service.beltarix.com): addSubscriberByEmail records the address and
'   answers whether it was accepted.
' Usage: NoCloneServer.exe [--port 8731] [--latest 4.0.00] [--critical] [--data <folder>]
Public Class Server

    Public Port As Integer = 8731
    Public Latest As String = "4.0.00"
    Public Critical As Boolean
    Public Data As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "NoClone", "Server")
    Private ReadOnly Listener As New Net.HttpListener

    Public Shared Sub Main(ByVal args() As String)
        Dim s As New Server
        For i As Integer = 0 To args.Length - 1
            Select Case args(i)
                Case "--port" : s.Port = CInt(args(i + 1))
                Case "--latest" : s.Latest = args(i + 1)
                Case "--critical" : s.Critical = True
                Case "--data" : s.Data = args(i + 1)
            End Select
        Next
        s.Start()
        Console.WriteLine("NoClone web service stand-in on http://127.0.0.1:" & s.Port & "/, newest version " & s.Latest & If(s.Critical, " (critical)", ""))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ' Starts serving on a background thread.
    Public Sub Start()
        IO.Directory.CreateDirectory(IO.Path.Combine(Data, "outbox"))
        Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Listener.Start()
        Dim t As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Close()
    End Sub

    Private Sub Serve()
        While Listener.IsListening
            Dim context As Net.HttpListenerContext
            Try
                context = Listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Try
                Dim request As XElement
                Using r As New IO.StreamReader(context.Request.InputStream)
                    request = XElement.Parse(r.ReadToEnd())
                End Using
                Dim call_ As XElement = request.Elements().First(Function(e) e.Name.LocalName = "Body").Elements().First()
                Dim result As String = Answer(call_.Name.LocalName, call_.Elements().ToDictionary(Function(e) e.Name.LocalName, Function(e) e.Value))
                Dim ns As XNamespace = call_.Name.Namespace
                Dim soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
                Dim resultName As String = call_.Name.LocalName & "Result"
                Dim reply As New XElement(soap + "Envelope", New XElement(soap + "Body",
                    New XElement(ns + (call_.Name.LocalName & "Response"), New XElement(ns + resultName, result))))
                Send(context, 200, "<?xml version=""1.0"" encoding=""utf-8""?>" & reply.ToString(SaveOptions.DisableFormatting))
            Catch ex As Exception
                Send(context, 500, "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body><soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & Security.SecurityElement.Escape(ex.Message) & "</faultstring></soap:Fault></soap:Body></soap:Envelope>")
            End Try
        End While
    End Sub

    Private Shared Sub Send(ByVal context As Net.HttpListenerContext, ByVal status As Integer, ByVal body As String)
        Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(body)
        context.Response.StatusCode = status
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    Private Function Answer(ByVal method As String, ByVal p As Dictionary(Of String, String)) As String
        Select Case method
            Case "IsUpdates"
                ' True means the caller already has the newest version.
                Return If(New Version(p("VersionNumber")) >= New Version(Latest), "true", "false")
            Case "IsCriticalUpdate"
                Return If(Critical AndAlso New Version(p("VersionNumber")) < New Version(Latest), "true", "false")
            Case "GetUpdateDetail"
                If New Version(p("VersionNumber")) >= New Version(Latest) Then Return "Version " & p("VersionNumber") & " is the newest version."
                Return "Version " & Latest & " is available (you have " & p("VersionNumber") & ")." & If(Critical, " It is a critical update.", "")
            Case "TellFriend"
                Dim file As String = IO.Path.Combine(Data, "outbox", Now.ToString("yyyyMMdd-HHmmss-fff") & ".eml")
                IO.File.WriteAllText(file, "From: " & p("YourName") & " <" & p("YourEmail") & ">" & vbCrLf & "To: " & p("Friendname") & " <" & p("FriendEmail") & ">" & vbCrLf &
                                     "Subject: " & p("YourName") & " recommends NoClone" & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf & vbCrLf & p("content"))
                Return "OK"
            Case "InsertRegCode"
                IO.File.AppendAllText(IO.Path.Combine(Data, "regcodes.txt"), p("RegCode") & vbTab & p("VersionNo") & vbTab & p("Edition") & vbTab & p("RegTime") & vbLf)
                Return "OK"
            Case "addSubscriberByEmail"
                Dim email As String = p("email")
                If Not Text.RegularExpressions.Regex.IsMatch(email, "^[^@\s]+@[^@\s]+\.[^@\s]+$") Then Return "false"
                IO.File.AppendAllText(IO.Path.Combine(Data, "subscribers.txt"), email & vbTab & p("subscription") & vbTab & p("doubleOptIn") & vbLf)
                Return "true"
        End Select
        Throw New InvalidOperationException("Unknown method " & method)
    End Function
End Class
