' Stand-in for the FileIce members' site, which can't be reached here: a small HTTP server on 127.0.0.1 that serves the
' login page (/members.php), the members' stats page (/stats.php, with "live1", "live2" and "clock", refreshing itself)
' and /download.php?user=NAME&amount=0.25, which records a download's earnings for today.
' Start: FileIceSite.exe PORT NAME:PASSWORD [NAME:PASSWORD ...]
Public Module Site
    Private Accounts As New Dictionary(Of String, String), Sessions As New Dictionary(Of String, String)
    Private Downloads As New List(Of Tuple(Of String, Date, Decimal))

    Sub Main(Args As String())
        For Each A As String In Args.Skip(1)
            Accounts(A.Split(":"c)(0)) = A.Substring(A.IndexOf(":"c) + 1)
        Next
        Dim L As New HttpListener
        L.Prefixes.Add("http://127.0.0.1:" & Args(0) & "/")
        L.Start()
        Console.WriteLine("FileIce site stand-in on http://127.0.0.1:" & Args(0) & "/")
        Do
            Dim C As HttpListenerContext = L.GetContext()
            Try
                Serve(C.Request, C.Response)
            Catch ex As Exception
                C.Response.StatusCode = 400
            End Try
            C.Response.Close()
        Loop
    End Sub

    Private Sub Serve(Q As HttpListenerRequest, R As HttpListenerResponse)
        Dim User As String = Nothing, Pass As String = Nothing
        If Q.Cookies("sid") IsNot Nothing Then Sessions.TryGetValue(Q.Cookies("sid").Value, User)
        Select Case Q.Url.AbsolutePath
            Case "/members.php"
                If Q.HttpMethod = "POST" Then
                    Dim F = HttpUtility.ParseQueryString(New StreamReader(Q.InputStream).ReadToEnd())
                    If Not Accounts.TryGetValue(F("username"), Pass) OrElse Pass <> F("password") Then
                        Send(R, LoginPage("Wrong user name or password."))
                        Return
                    End If
                    Dim Sid As String = Guid.NewGuid().ToString("N")
                    Sessions(Sid) = F("username")
                    R.SetCookie(New Cookie("sid", Sid, "/"))
                    R.Redirect(New Uri(Q.Url, "/stats.php").ToString())
                Else
                    Send(R, LoginPage(""))
                End If
            Case "/stats.php"
                If User Is Nothing Then
                    R.Redirect(New Uri(Q.Url, "/members.php").ToString())
                    Return
                End If
                Dim Mine = Downloads.Where(Function(D) D.Item1 = User)
                Send(R, "<html><head><meta http-equiv=""refresh"" content=""3""></head><body>" &
                     "Today: <span id=""live1"">" & Money(Mine.Where(Function(D) D.Item2 = Today)) & "</span> " &
                     "This month: <span id=""live2"">" & Money(Mine.Where(Function(D) D.Item2.Month = Today.Month AndAlso D.Item2.Year = Today.Year)) & "</span> " &
                     "Server time: <span id=""clock"">" & Now.ToString("H:mm:ss") & "</span></body></html>")
            Case "/download.php"
                If Not Accounts.ContainsKey(Q.QueryString("user")) Then
                    R.StatusCode = 404
                    Return
                End If
                Downloads.Add(Tuple.Create(Q.QueryString("user"), Today, Decimal.Parse(Q.QueryString("amount"), CultureInfo.InvariantCulture)))
                Send(R, "Recorded.")
            Case Else
                R.StatusCode = 404
        End Select
    End Sub

    Private Function Money(Downloads As IEnumerable(Of Tuple(Of String, Date, Decimal))) As String
        Return "$" & Downloads.Sum(Function(D) D.Item3).ToString("0.00", CultureInfo.InvariantCulture)
    End Function

    Private Function LoginPage(Message As String) As String
        Return "<html><body><p>" & Message & "</p><form method=""post"" action=""/members.php"">" &
            "<input type=""text"" id=""username"" name=""username""><input type=""password"" id=""password"" name=""password"">" &
            "<input type=""submit"" id=""submit"" value=""Login""></form></body></html>"
    End Function

    Private Sub Send(R As HttpListenerResponse, Html As String)
        Dim B As Byte() = Encoding.UTF8.GetBytes(Html)
        R.ContentType = "text/html; charset=utf-8"
        R.OutputStream.Write(B, 0, B.Length)
    End Sub
End Module
