Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

''' <summary>
''' Stand-in of the social game site, for runs and tests on a machine without it. The program reaches
''' it as its HTTP proxy, so the site's addresses stay as they are. It knows the users of users.xml:
''' sign-in, the profile page, the user's own values and pets, and the abuse and comfort posts, each
''' printed as one line. Usage: GameSite.exe [port] (8888 when none is given).
''' </summary>
Public Module Site
    ''' <summary>Every action posted, as "abuse pet ID type N", in order.</summary>
    Public Posts As New List(Of String)

    Private Users As XmlNodeList
    Private Sessions As New Dictionary(Of String, XmlElement)

    Sub Main(ByVal Args As String())
        Dim Port As Integer = If(Args.Length > 0, CInt(Args(0)), 8888)
        Start(Port, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "users.xml"))
        Console.WriteLine("Site stand-in listening on port " & Port)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Loads the users and serves on the port until the process ends.</summary>
    Public Function Start(Port As Integer, UsersFile As String) As HttpListener
        Dim Data As New XmlDocument
        Data.Load(UsersFile)
        Users = Data.SelectNodes("/Users/User")
        Dim Listener As New HttpListener
        ' A proxy-form request names another host, so every host is taken.
        Listener.Prefixes.Add("http://*:" & Port & "/")
        Listener.Start()
        Dim Worker As New Threading.Thread(Sub()
                                               Do
                                                   Serve(Listener.GetContext())
                                               Loop
                                           End Sub)
        Worker.IsBackground = True
        Worker.Start()
        Return Listener
    End Function

    Private Sub Serve(Context As HttpListenerContext)
        Dim Status As Integer = 200
        Dim Page As String
        Try
            Dim Form As Dictionary(Of String, String) = ReadForm(Context.Request)
            Dim User As XmlElement = Nothing
            Dim Session As Cookie = Context.Request.Cookies("sid")
            If Session IsNot Nothing Then Sessions.TryGetValue(Session.Value, User)
            Dim Address As String = Context.Request.Url.AbsolutePath
            If Address = "/Login.do" Then
                User = Users.Cast(Of XmlElement).FirstOrDefault(Function(u) u.GetAttribute("Mail") = Field(Form, "email") AndAlso u.GetAttribute("Password") = Field(Form, "password"))
                If User Is Nothing Then
                    Page = "<html><body><div class=""login""><div class=""errors_div""><p>登录帐号或密码错误，请重试</p></div></div></body></html>"
                Else
                    Dim Token As String = Guid.NewGuid().ToString("N")
                    Sessions(Token) = User
                    Context.Response.Headers.Add("Set-Cookie", "sid=" & Token & "; path=/")
                    Page = Profile(User)
                End If
            ElseIf User Is Nothing Then
                Status = 403
                Page = "请先登录"
            ElseIf Address = "/profile.do" Then
                Page = Profile(User)
            ElseIf Address = "/friendsell/home.do" Then
                Page = Home(User)
            ElseIf Address = "/friendsell/abuse.do" OrElse Address = "/friendsell/comfort.do" Then
                Page = Act(User, Path.GetFileNameWithoutExtension(Address), Field(Form, "petId"), Field(Form, "type"))
                If Page Is Nothing Then Status = 404 : Page = "没有这只宠物"
            Else
                Status = 404
                Page = "Not found"
            End If
        Catch ex As Exception
            Status = 500
            Page = ex.Message
        End Try
        Dim Body As Byte() = Encoding.UTF8.GetBytes(Page)
        Context.Response.StatusCode = Status
        Context.Response.ContentType = "text/html; charset=utf-8"
        Context.Response.ContentLength64 = Body.Length
        Context.Response.OutputStream.Write(Body, 0, Body.Length)
        Context.Response.Close()
    End Sub

    ''' <summary>The posted form, read as the program sends it: GB2312 bytes, values URL-encoded.</summary>
    Private Function ReadForm(Request As HttpListenerRequest) As Dictionary(Of String, String)
        Dim Form As New Dictionary(Of String, String)
        If Not Request.HasEntityBody Then Return Form
        Dim GB2312 As Encoding = Encoding.GetEncoding("gb2312")
        Dim Text As String = New StreamReader(Request.InputStream, GB2312).ReadToEnd()
        For Each Pair As String In Text.Split("&"c)
            Dim Parts As String() = Pair.Split(New Char() {"="c}, 2)
            If Parts.Length = 2 Then Form(Parts(0)) = Web.HttpUtility.UrlDecode(Parts(1), GB2312)
        Next
        Return Form
    End Function

    Private Function Field(Form As Dictionary(Of String, String), Name As String) As String
        Return If(Form.ContainsKey(Name), Form(Name), Nothing)
    End Function

    Private Function Profile(User As XmlElement) As String
        Return "<html><head><title>人人网 校内 - " & User.GetAttribute("Nick") & "</title></head><body>" &
            "<a href=""http://www.renren.com/profile.do?id=" & User.GetAttribute("ID") & "&v=info&act=edit"">编辑资料</a></body></html>"
    End Function

    Private Function Entry(Kind As String, Node As XmlElement, Name As String) As String
        Return String.Format("<li class=""{0}"" id=""{1}"" name=""{2}"" value=""{3}"" asset=""{4}"" cash=""{5}""></li>",
                             Kind, Node.GetAttribute("ID"), Name, Node.GetAttribute("Value"), Node.GetAttribute("Asset"), Node.GetAttribute("Cash"))
    End Function

    Private Function Home(User As XmlElement) As String
        Dim Page As New StringBuilder("<html><body><ul>" & vbLf)
        Page.Append(Entry("master", User, User.GetAttribute("Nick")) & vbLf)
        For Each Pet As XmlElement In User.SelectNodes("Pet")
            Page.Append(Entry("pet", Pet, Pet.GetAttribute("Name")) & vbLf)
        Next
        Return Page.Append("</ul></body></html>").ToString()
    End Function

    ''' <summary>Records the action on one of the user's pets; Nothing when the pet is not the user's.</summary>
    Private Function Act(User As XmlElement, Kind As String, PetID As String, Type As String) As String
        Dim Pet As XmlElement = User.SelectNodes("Pet").Cast(Of XmlElement).FirstOrDefault(Function(p) p.GetAttribute("ID") = PetID)
        If Pet Is Nothing OrElse Type Is Nothing Then Return Nothing
        Dim Line As String = Kind & " pet " & PetID & " type " & Type
        SyncLock Posts
            Posts.Add(Line)
        End SyncLock
        Console.WriteLine(Line)
        Return "OK"
    End Function
End Module
