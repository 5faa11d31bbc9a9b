Imports System.Web
Imports System.Web.SessionState

''' <summary>
''' Stand-in for the larger program's sign-in, which is not in this repository. GET SignIn.aspx
''' shows a form; with UserCode (and HoCode, UserName, optionally Module) it stores the user in the
''' session and sends the browser to the Cash Close page. It checks no password.
''' </summary>
Public Class SignInStandIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal Context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim Request = Context.Request
        If String.IsNullOrEmpty(Request("UserCode")) Then
            Context.Response.Write("<html><body><h3>Sign-in stand-in</h3><form method=""post"">" &
                "User code <input name=""UserCode"" value=""CASHIER1""/> Hospital code <input name=""HoCode"" value=""HO1""/> " &
                "User name <input name=""UserName"" value=""Cashier""/> Module <input name=""Module"" value=""CL""/> " &
                "<input type=""submit"" value=""Sign in""/></form></body></html>")
            Return
        End If
        Context.Session("UserCode") = Request("UserCode")
        Context.Session("HoCode") = Request("HoCode")
        Context.Session("UserName") = Request("UserName")
        Dim Target = "~/Collection/CashClose.aspx"
        If Not String.IsNullOrEmpty(Request("Module")) Then Target &= "?Module=" & HttpUtility.UrlEncode(Request("Module"))
        Context.Response.Redirect(Target, False)
    End Sub
End Class
