' Sends HTTP GET and POST requests with a fixed browser user agent and returns the response body
' as text. The caller passes in a CookieContainer, and cookies the server sets are kept in it, so
' reusing one container across calls carries a session forward. Both functions return Nothing on
' any failure. GET logs the error through AddError, while POST discards it without logging.
Imports System.Net
Imports System.Text
Imports System.IO

Module ModuleNet

    Function GetMethod(URL As String, cookie As CookieContainer, Optional Referer As String = "") As String
        Dim htmls As String = Nothing
        Try
            '准备获取数据
            Dim myRequest As HttpWebRequest = DirectCast(WebRequest.Create(URL), HttpWebRequest)
            myRequest.ContentType = "application/x-www-form-urlencoded"
            myRequest.Referer = Referer
            myRequest.Method = "GET"
            ' Cookies from this response are added to the caller's container and sent again on
            ' later requests that use it.
            myRequest.CookieContainer = cookie
            myRequest.UserAgent = "Mozilla/4.0 (compatible; MSIE 8.0; Windows NT 6.1; Trident/4.0; SLCC2; .NET CLR 2.0.50727; .NET CLR 3.5.30729; .NET CLR 3.0.30729; Media Center PC 6.0; Tablet PC 2.0; .NET4.0C; .NET4.0E)"
            ' Using disposes the response, releasing its connection even when reading fails.
            Using objResponse As HttpWebResponse = DirectCast(myRequest.GetResponse(), HttpWebResponse)
                Dim readStream As New StreamReader(objResponse.GetResponseStream())
                htmls = readStream.ReadToEnd()
            End Using
        Catch ex As Exception
            Message.AddError(ex.Message, "GET.Method")
        End Try
        Return htmls
    End Function

    Function PostMethod(URL As String, cookie As CookieContainer, PostData As String, Optional Referer As String = "") As String
        Dim htmls As String = Nothing
        Try
            '编码POST数据
            Dim myData As Byte() = Text.Encoding.GetEncoding("gb2312").GetBytes(PostData)
            Dim myRequest As HttpWebRequest = DirectCast(WebRequest.Create(URL), HttpWebRequest)
            myRequest.ContentType = "application/x-www-form-urlencoded"
            ' ContentLength must equal the encoded byte count, not PostData.Length, or the server
            ' reads a truncated or incomplete body.
            myRequest.ContentLength = myData.Length
            myRequest.CookieContainer = cookie
            myRequest.Referer = Referer
            myRequest.Method = "POST"
            myRequest.UserAgent = "Mozilla/4.0 (compatible; MSIE 8.0; Windows NT 6.1; Trident/4.0; SLCC2; .NET CLR 2.0.50727; .NET CLR 3.5.30729; .NET CLR 3.0.30729; Media Center PC 6.0; Tablet PC 2.0; .NET4.0C; .NET4.0E)"
            ' The body has to be written and the stream closed before GetResponse is called, since
            ' that call sends the completed request.
            Dim requestStream As Stream = myRequest.GetRequestStream()
            requestStream.Write(myData, 0, myData.Length)
            requestStream.Close()
            Using objResponse As HttpWebResponse = DirectCast(myRequest.GetResponse(), HttpWebResponse)
                Dim readStream As New StreamReader(objResponse.GetResponseStream())
                htmls = readStream.ReadToEnd()
            End Using
        Catch ex As Exception

        End Try
        Return htmls
    End Function

End Module
