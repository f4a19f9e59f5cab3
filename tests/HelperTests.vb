Imports System.Net
Imports System.Text
Imports System.Threading.Tasks
Imports HttpHelpers
Imports JsonHelpers
Imports RegistryStorage

''' <summary>
''' Tests the JSON helper's serialization and parsing, the web helper's downloads and form posts
''' against a local HTTP listener, and the registry store's key building and saved code. Item is the
''' small record that the JSON tests serialize. Each web test starts a listener through Listen,
''' calls the helper, and closes the listener in Finally. The post test also swaps the process-wide
''' default proxy and restores it afterwards. The registry tests wipe the current user's test
''' subtree before and after, because a stored code persists between runs; the form tests reuse the
''' shared ClearRegistry.
''' </summary>
Public Class Item
    Public Property Name As String
    Public Property Count As Integer
End Class

Public Class JsonTests
    <Fact>
    Public Sub JsonUtilRoundTripsAnObjectAListAndAnAnonymousShape()
        ' The exact-string check on the next line depends on the serializer writing properties in
        ' declaration order with no whitespace.
        Dim json As String = JsonUtil.ToJson(New Item With {.Name = "a", .Count = 2})
        Assert.Equal("{""Name"":""a"",""Count"":2}", json)
        Assert.Equal("a", JsonUtil.FromJson(Of Item)(json).Name)
        ' Two copies of the same object joined into a JSON array must come back as two items, each
        ' with Count 2.
        Assert.Equal({2, 2}, JsonUtil.FromJsonList(Of Item)("[" & json & "," & json & "]").Select(Function(i) i.Count))
        ' The anonymous instance only gives the target shape. The result takes its values from the
        ' text, and "7" stays a string because the template field is a String.
        Dim shape = JsonUtil.DeserializeAnonymous("{""code"":""7"",""msg"":""ok""}", New With {.code = "", .msg = ""})
        Assert.Equal("7", shape.code)
        Assert.Equal("ok", shape.msg)
    End Sub

    <Fact>
    Public Sub JsonUtilGivesNothingForNullAndThrowsOnMalformedJson()
        ' A JSON literal null yields Nothing rather than an empty Item. Truncated input must raise
        ' a Newtonsoft exception of any derived type instead of being swallowed.
        Assert.Null(JsonUtil.FromJson(Of Item)("null"))
        Assert.ThrowsAny(Of Newtonsoft.Json.JsonException)(Function() JsonUtil.FromJson(Of Item)("{""Name"":"))
    End Sub
End Class

Public Class WebRequestTests
    ' Answers requests on this machine until stopped; answer gives the reply's body.
    Private Shared Function Listen(ByRef port As Integer, ByVal answer As Func(Of HttpListenerContext, String)) As HttpListener
        ' Binding a TCP listener to port 0 lets the OS choose a free port, which is read back and
        ' released so the HTTP listener can claim it.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim listener As New HttpListener()
        ' The wildcard host lets requests match whatever host name they carry. The proxy test
        ' needs this because its requests name the service's address rather than 127.0.0.1.
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        ' Requests are served one at a time on a background task. Closing the listener makes
        ' GetContext throw, and the empty Catch then ends the loop quietly.
        Task.Run(Sub()
                     Try
                         While True
                             Dim context As HttpListenerContext = listener.GetContext()
                             ' The answer runs before anything is written, so it can still set the
                             ' response's status code.
                             Dim body As Byte() = Encoding.UTF8.GetBytes(answer(context))
                             context.Response.OutputStream.Write(body, 0, body.Length)
                             context.Response.Close()
                         End While
                     Catch ex As Exception
                     End Try
                 End Sub)
        Return listener
    End Function

    <Fact>
    Public Sub DownloadStringGivesThePageAndNothingForAnErrorStatus()
        Dim port As Integer
        Dim listener As HttpListener = Listen(port, Function(c)
                                                        ' Only this path gets 404, yet it still sends a
                                                        ' body, and the helper must give an empty string
                                                        ' instead of that body.
                                                        If c.Request.Url.AbsolutePath = "/missing" Then c.Response.StatusCode = 404
                                                        Return "page " & c.Request.Url.AbsolutePath
                                                    End Function)
        Try
            Assert.Equal("page /a", WebRequestUtil.DownloadString("http://127.0.0.1:" & port & "/a"))
            Assert.Equal("", WebRequestUtil.DownloadString("http://127.0.0.1:" & port & "/missing"))
        Finally
            listener.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PostFormDataSendsTheFiveValuesAndGivesTheReply()
        Dim port As Integer
        ' Set on the listener's task and read after the post returns, once the reply has arrived.
        Dim seen As String = Nothing
        Dim listener As HttpListener = Listen(port, Function(c)
                                                        Dim body As String = New IO.StreamReader(c.Request.InputStream, Encoding.UTF8).ReadToEnd()
                                                        ' RawUrl holds the absolute URL because the request
                                                        ' came through the proxy, and ContentLength64 must
                                                        ' equal the encoded form's length.
                                                        seen = c.Request.HttpMethod & " " & c.Request.RawUrl & " " & c.Request.ContentLength64
                                                        Return "got " & body
                                                    End Function)
        ' The default proxy is process-wide, so it is saved here and restored in Finally to keep
        ' later requests direct.
        Dim saved As IWebProxy = WebRequest.DefaultWebProxy
        ' The service's fixed address is reached through a proxy on this machine.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & port & "/")
        Try
            ' The non-ASCII fifth value is sent as three UTF-8 bytes percent-encoded into nine
            ' characters. That makes the whole body 4×7 + 5 + 9 = 42 characters long, the length
            ' checked next.
            Assert.Equal("got key1=a&key2=b&key3=c&key4=d&key5=%E5%85%83", WebRequestUtil.PostFormData("a", "b", "c", "d", "元"))
            Assert.Equal("POST http://service.example/post " & "key1=a&key2=b&key3=c&key4=d&key5=%E5%85%83".Length, seen)
        Finally
            WebRequest.DefaultWebProxy = saved
            listener.Close()
        End Try
    End Sub
End Class

Public Class RegistryTests
    Friend Shared Sub ClearRegistry()
        ' Passing False makes the delete do nothing when the subtree is absent, so this can run
        ' both before and after a test.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\x32", False)
    End Sub

    <Fact>
    Public Sub BuildKeyJoinsTheSixLinesOfTheThreeTables()
        Dim store As New Hosting.KeyValueStore()
        ' Exactly six entries after splitting on CRLF means the six values are joined in table
        ' order with no trailing separator.
        Dim lines As String() = store.BuildKey().Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal({store.Tables(0)("HardDiskDataLib"), store.Tables(0)("HardDiskDataMannager"),
                      store.Tables(1)("HardDiskDataLib"), store.Tables(1)("HardDiskDataMannager"),
                      store.Tables(2)("HardDiskDataLib"), store.Tables(2)("HardDiskDataMannager")}, lines)
    End Sub

    <Fact>
    Public Sub TheRegistryKeepsTheCodeAndNoneOrAMadeUpOneDoesNotUnlock()
        ClearRegistry()
        Dim names As List(Of String) = RegistryConfig.KeyNames
        ' A single made-up key name replaces the shared list for this test, and Finally puts the
        ' original list back.
        RegistryConfig.KeyNames = New List(Of String) From {"0123456789abcdef0123456789abcdef"}
        Try
            ' With the subtree cleared, reading yields an empty string and verification fails.
            ' After a save, the code reads back unchanged, yet this arbitrary code still does not
            ' verify.
            Assert.Equal("", RegistryConfig.ReadFromRegistry())
            Assert.False(RegistryConfig.VerifyKeys())
            RegistryConfig.SaveToRegistry("bWFkZSB1cA==")
            Assert.Equal("bWFkZSB1cA==", RegistryConfig.ReadFromRegistry())
            Assert.False(RegistryConfig.VerifyKeys())
        Finally
            RegistryConfig.KeyNames = names
            ClearRegistry()
        End Try
    End Sub
End Class
