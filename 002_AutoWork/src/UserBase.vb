' Signs a user in by posting the login form, then scrapes the numeric user ID and the nickname
' from the returned page. One CookieContainer holds the session, and it is shared by the login
' request, the follow-up profile request and the FriendsellBase built afterwards. Login reports
' its outcome as a string, where an empty string means success and any other text describes the
' failure.
Imports System.Net
Imports System.IO

Public Class UserBase
    Public UserMail As String       'Email of the user account on Renren (Game Account)
    Public Password As String       'Password of the user account on Renren
    ''' <summary>
    ''' Stays "Unknown" until a login parses the page. A failed parse keeps the earlier value.
    ''' </summary>
    Public UserID As String = "Unknown"       'ID string
    Public NickName As String = "Unknown"      'Nick name of the account

    Public Friendsell As FriendsellBase

    Private originURL As String = "http://www.renren.com/home"
    ''' <summary>
    ''' Receives the session cookies set by the login response and is handed to every later request
    ''' for this user.
    ''' </summary>
    Private cookie As New CookieContainer

    Public Sub New()

    End Sub

    Public Sub New(eMail As String, Pwd As String)
        UserMail = eMail
        Password = Pwd
    End Sub

    ''' <summary>
    ''' Stores the credentials and origin first, so the parameterless Login sees them.
    ''' </summary>
    Public Function Login(eMail As String, Pwd As String, Optional origURL As String = "http://www.renren.com/home") As String
        Try
            UserMail = eMail
            Password = Pwd
            originURL = origURL
            Return Login()
        Catch ex As Exception
            Message.AddError(ex.Message, "Login")
            Return False
        End Try
    End Function

    ''' <summary>Perform the Login Sequence</summary>
    ''' <remarks>Requires UserMail, Password and Origin URL</remarks>
    Public Function Login() As String
        Try
            Dim loginURL As String = config.LoginURL
            Dim matches As Text.RegularExpressions.MatchCollection
            Dim matchString As String
            Dim postString As String
            Dim postData As Byte()
            Dim htmlvalue As String


            'Prepare data
            Dim gb2312 As Text.Encoding = Text.Encoding.GetEncoding("gb2312")
            postString = String.Format("domain=renren.com&email={0}&origURL={1}&password={2}", Web.HttpUtility.UrlEncode(UserMail, gb2312), Web.HttpUtility.UrlEncode(originURL, gb2312), Web.HttpUtility.UrlEncode(Password, gb2312))
            ' The form body is sent as GB2312 bytes, with each value URL-encoded in GB2312.
            postData = gb2312.GetBytes(postString)

            'Send request
            Dim NewRequest As HttpWebRequest = DirectCast(WebRequest.Create(loginURL), HttpWebRequest)
            NewRequest.Method = "POST"
            NewRequest.ContentType = "application/x-www-form-urlencoded"
            NewRequest.UserAgent = "Mozilla/4.0 (compatible; MSIE 8.0; Windows NT 6.1; Trident/4.0; SLCC2; .NET CLR 2.0.50727; .NET CLR 3.5.30729; .NET CLR 3.0.30729; Media Center PC 6.0; Tablet PC 2.0; .NET4.0C; .NET4.0E)"
            ' The container picks up the cookies the server sets in its response, and ViewMe and
            ' Friendsell reuse them.
            NewRequest.CookieContainer = cookie

            'Submit
            Dim writeIn As Stream = NewRequest.GetRequestStream()
            writeIn.Write(postData, 0, postData.Length)
            writeIn.Close()

            'Get Response
            Using WResponse As HttpWebResponse = DirectCast(NewRequest.GetResponse, HttpWebResponse)
                Dim responseIn As Stream = WResponse.GetResponseStream()
                Dim ResponseReader As New StreamReader(responseIn)
                htmlvalue = ResponseReader.ReadToEnd()
            End Using


            ' The wrong-credentials page text is checked before any parsing, so that case gets its
            ' own message.
            If htmlvalue.IndexOf("<div class=""errors_div""><p>登录帐号或密码错误，请重试</p></div></div>") > 0 Then
                Return "登录帐号或密码错误"
            End If

            ' The pattern needs at least four digits after id=. For
            ' "profile.do?id=12345&v=info&act=edit", the two Replace calls leave UserID as
            ' "12345".
            matches = Text.RegularExpressions.Regex.Matches(htmlvalue, "profile\.do\?id=\d{3}\d+\&v=info\&act=edit")

            If matches.Count <= 0 Then Return "获取用户ID时出现错误"
            matchString = matches.Item(0).Value
            matchString = matchString.Replace("profile.do?id=", "")
            matchString = matchString.Replace("&v=info&act=edit", "")
            UserID = matchString

            ' The nickname is whatever follows the fixed title prefix, up to the closing tag.
            matches = Text.RegularExpressions.Regex.Matches(htmlvalue, "<title>人人网 校内 - [^<]*</title>")

            If matches.Count <= 0 Then Return "获取用户昵称时出现错误"
            matchString = matches.Item(0).Value
            matchString = matchString.Replace("<title>人人网 校内 - ", "")
            matchString = matchString.Replace("</title>", "")
            NickName = matchString

            ViewMe()

            ' The pattern asks for as many consecutive digits as UserID has characters, so it
            ' matches only when every character is a digit, and "Unknown" fails. And evaluates
            ' both sides.
            If Text.RegularExpressions.Regex.IsMatch(UserID, "\d{" & CStr(UserID.Length) & "}") _
                And NickName.Length > 0 Then
                Return ""
            Else
                Return "用户信息异常"
            End If
        Catch ex As Exception
            AddError(ex.Message, "Login")
            Return "登录过程出现异常"
        Finally
            'Initialize
            InitFriendsell()
        End Try
    End Function

    Private Sub ViewMe()
        Try
            ModuleNet.GetMethod("http://www.renren.com/profile.do?id=" & UserID, cookie, "")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs from Login's Finally block, so Friendsell is rebuilt on the current cookie container
    ''' after every attempt, whether it succeeded or not.
    ''' </summary>
    Public Sub InitFriendsell()
        Friendsell = New FriendsellBase(cookie)
    End Sub
End Class
