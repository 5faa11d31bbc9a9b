Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports System.Web
Imports Npgsql

''' <summary>
''' A browser on the started site: signs in through the sign-in stand-in, keeps the session cookie and
''' the last page, and posts the page's form back as a browser does (__VIEWSTATE, __EVENTVALIDATION,
''' __EVENTTARGET and the enabled inputs).
''' </summary>
Public Class PageClient
    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("CASHCLOSE_URL"), "http://127.0.0.1:8080")
    Public Shared ReadOnly PageUrl As String = BaseUrl & "/Collection/CashClose.aspx"
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer()})
    Public Html As String
    Private Url As String = PageUrl

    Public Shared Function SignIn(ByVal UserCode As String, Optional ByVal ModuleCode As String = "") As PageClient
        Dim Browser As New PageClient
        Dim Answer = Browser.Send(New HttpRequestMessage(HttpMethod.Get, BaseUrl & "/SignIn.aspx?HoCode=H1&UserName=Test&UserCode=" & UserCode & "&Module=" & ModuleCode))
        Browser.Url = New Uri(New Uri(BaseUrl), Answer.Headers.Location).ToString()
        Browser.Send(New HttpRequestMessage(HttpMethod.Get, Browser.Url))
        Return Browser
    End Function

    Public Function Send(ByVal Request As HttpRequestMessage) As HttpResponseMessage
        Dim Answer = Client.SendAsync(Request).Result
        If Answer.StatusCode = HttpStatusCode.OK Then Html = Answer.Content.ReadAsStringAsync().Result
        Return Answer
    End Function

    ''' <summary>Posts the form back: a control's __doPostBack target, a submit button, or typed values.</summary>
    Public Function Post(Optional ByVal Target As String = "", Optional ByVal Button As String = Nothing, Optional ByVal Typed As Dictionary(Of String, String) = Nothing, Optional ByVal Argument As String = "") As HttpResponseMessage
        Dim Fields = FormFields()
        Fields("__EVENTTARGET") = Target
        Fields("__EVENTARGUMENT") = Argument
        If Button IsNot Nothing Then Fields(Button) = "x"
        If Typed IsNot Nothing Then
            For Each Pair In Typed
                Fields(Pair.Key) = Pair.Value
            Next
        End If
        Return Send(New HttpRequestMessage(HttpMethod.Post, Url) With {.Content = New FormUrlEncodedContent(Fields)})
    End Function

    Private Function FormFields() As Dictionary(Of String, String)
        Dim Fields As New Dictionary(Of String, String)
        For Each Input As Match In Regex.Matches(Html, "<input [^>]*>")
            Dim Name = Attribute(Input.Value, "name")
            If Name Is Nothing OrElse Input.Value.Contains("disabled=") OrElse Regex.IsMatch(Input.Value, "type=""(submit|button|image)""") Then Continue For
            Fields(Name) = If(Attribute(Input.Value, "value"), "")
        Next
        For Each List As Match In Regex.Matches(Html, "<select name=""([^""]*)""[^>]*>\s*<option[^>]*value=""([^""]*)""")
            Fields(HttpUtility.HtmlDecode(List.Groups(1).Value)) = HttpUtility.HtmlDecode(List.Groups(2).Value)
        Next
        Return Fields
    End Function

    Private Shared Function Attribute(ByVal Tag As String, ByVal Name As String) As String
        Dim Found = Regex.Match(Tag, " " & Name & "=""([^""]*)""")
        Return If(Found.Success, HttpUtility.HtmlDecode(Found.Groups(1).Value), Nothing)
    End Function

    ''' <summary>The values of the count boxes of one kind (txtNoOfCurrency or txtNoOfCoin), in page order.</summary>
    Public Function Counts(ByVal Box As String) As List(Of String)
        Return Regex.Matches(Html, "<input [^>]*name=""[^""]*\$" & Box & """[^>]*>").Cast(Of Match)().Select(Function(m) If(Attribute(m.Value, "value"), "")).ToList()
    End Function

    ''' <summary>The text of the span with this id.</summary>
    Public Function Text(ByVal Id As String) As String
        Return Regex.Match(Html, "id=""" & Id & """[^>]*>(.*?)</span>", RegexOptions.Singleline).Groups(1).Value
    End Function

    ''' <summary>Runs SQL on the site's database; values are @p0, @p1, ...</summary>
    Public Shared Function Sql(ByVal Text As String, ByVal ParamArray Values() As Object) As Object
        Using Con As New NpgsqlConnection(If(Environment.GetEnvironmentVariable("CASHCLOSE_DB"), "Host=localhost;Database=cashclose;Username=cashclose;Password=cashclose"))
            Con.Open()
            Dim Cmd As New NpgsqlCommand(Text, Con)
            For i As Integer = 0 To Values.Length - 1
                Cmd.Parameters.AddWithValue("p" & i, Values(i))
            Next
            Return Cmd.ExecuteScalar()
        End Using
    End Function
End Class
