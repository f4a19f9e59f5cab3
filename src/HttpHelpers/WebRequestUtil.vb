' Sends HTTP requests and returns the response body as UTF-8 text. PostFormData builds a
' five-field form body, turns it into UTF-8 bytes and hands them to InnerPost, which posts them to
' a fixed endpoint. DownloadString sends a GET request to a URL the caller supplies. Both request
' paths wait up to 5000 ms, read the whole response through a StreamReader, close the reader
' before the response, and return an empty string if any step throws.
Imports System.IO
Imports System.Net
Imports System.Text
Namespace HttpHelpers
''' <summary>
''' 网络 Http 操作 包含POST 和Get
''' </summary>
''' <remarks></remarks>
Friend Class WebRequestUtil

    ''' <summary>
    ''' POST Web请求,返回响应内容
    ''' </summary>
    ''' <param name="Value1">值</param>
    ''' <param name="Value2">值</param>
    ''' <param name="Value3">值</param>
    ''' <param name="Value4">值</param>
    ''' <param name="Value5">值</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Shared Function PostFormData(ByVal Value1 As Object, ByVal Value2 As Object, ByVal Value3 As Object, ByVal Value4 As Object, ByVal Value5 As Object) As String
        Dim sb As New StringBuilder
        ' Values are URL-encoded, so a value containing &, =, + or a space stays one field as it is.
        sb.Append("key1=" & WebUtility.UrlEncode(CStr(Value1)) & "&key2=" & WebUtility.UrlEncode(CStr(Value2)) & "&key3=" & WebUtility.UrlEncode(CStr(Value3)) & "&key4=" & WebUtility.UrlEncode(CStr(Value4)) & "&key5=" & WebUtility.UrlEncode(CStr(Value5)))
        ' InnerPost sets ContentLength from this array's length, so it counts UTF-8 bytes, not
        ' characters; for example, a body of 10 ASCII characters gives 10.
        Dim PostByte = Encoding.UTF8.GetBytes(sb.ToString())
        Return InnerPost("http://service.example/post", PostByte)
    End Function

    ''' <summary>
    ''' Web方式读取,支持IE代理
    ''' </summary>
    ''' <param name="URL"></param>
    ''' <returns>返回Web内容,错误返回空值</returns>
    ''' <remarks></remarks>
    Shared Function DownloadString(ByVal URL As Object) As String
        Dim HR As HttpWebResponse
        Dim SR As StreamReader
        Dim Result As String = ""
        Try
            Dim IRH As HttpWebRequest
            IRH = HttpWebRequest.Create(CStr(URL))
            ' Timeout is in milliseconds, so 5000 allows five seconds; the exception raised on
            ' expiry is caught and the method returns an empty string.
            IRH.Timeout = 5000
            IRH.Method = "GET"
            IRH.ContentType = "application/x-www-form-urlencoded"
            HR = IRH.GetResponse()
            SR = New StreamReader(HR.GetResponseStream(), System.Text.Encoding.UTF8)
            Result = SR.ReadToEnd
        Catch
        Finally
            ' Either reference may be Nothing if an earlier step threw, hence the checks.
            If SR IsNot Nothing Then SR.Close()
            If HR IsNot Nothing Then HR.Close()
        End Try
        ' An empty string can mean an empty body or a failed request.
        Return Result
    End Function

    ''' <summary>
    ''' 内部请使用
    ''' </summary>
    ''' <param name="URL"></param>
    ''' <param name="PostByte"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function InnerPost(ByVal URL As String, ByVal PostByte As Byte()) As String
        Dim HR As HttpWebResponse
        Dim SR As StreamReader
        Dim Result As String = ""
        Try
            Dim IRH As HttpWebRequest
            IRH = HttpWebRequest.Create(URL)
            IRH.Timeout = 5000
            IRH.Method = "POST"
            IRH.ContentType = "application/x-www-form-urlencoded"
            ' This is set before GetRequestStream and matches exactly the number of bytes written
            ' below.
            IRH.ContentLength = PostByte.Length
            ' Using closes the request stream before GetResponse is called.
            Using reqStream As Stream = IRH.GetRequestStream()
                reqStream.Write(PostByte, 0, PostByte.Length)
            End Using
            HR = IRH.GetResponse
            SR = New StreamReader(HR.GetResponseStream, System.Text.Encoding.UTF8)
            Result = SR.ReadToEnd
        Catch ex As Exception
        Finally
            If SR IsNot Nothing Then SR.Close()
            If HR IsNot Nothing Then HR.Close()
        End Try
        Return Result
    End Function

End Class
End Namespace
