Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.Hosting
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Helpers the pages share: the session check, the log file, dates and client scripts.
    ''' </summary>
    Public Class GenFunction
        ''' <summary>Sends a request that has no signed-in user to the sign-in page.</summary>
        Public Sub CheckSession()
            Dim Context = HttpContext.Current
            If Context.Session("UserCode") Is Nothing Then
                Context.Response.Redirect("~/SignIn.aspx", True)
            End If
        End Sub

        ''' <summary>Appends the time, the message and the exception to the log file named in web.config.</summary>
        Public Sub AddToLogFile(ByVal Message As String, ByVal Ex As Exception, ByVal Module1 As String, ByVal Module2 As String)
            Dim LogFile = HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile"))
            Directory.CreateDirectory(Path.GetDirectoryName(LogFile))
            File.AppendAllText(LogFile, Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Message & Environment.NewLine & Convert.ToString(Ex) & Environment.NewLine)
        End Sub

        Public Function GetDateString(ByVal Value As Date, ByVal Format As String) As String
            Return Value.ToString(Format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Parses the text in the given format into Value; False when it does not parse.</summary>
        Public Function ConvertToDate(ByVal Text As String, ByRef Value As Date, ByVal Format As String) As Boolean
            Return Date.TryParseExact(Text, Format, CultureInfo.InvariantCulture, DateTimeStyles.None, Value)
        End Function

        ''' <summary>Registers a client script on the page; addScriptTag runs it on document ready.</summary>
        Public Sub RunScript(ByVal Page As Page, ByVal Script As String, ByVal addScriptTag As Boolean)
            If addScriptTag Then
                Script = "$(document).ready(function() {   " & Script & "});"
            End If
            ScriptManager.RegisterClientScriptBlock(Page, Page.GetType(), Guid.NewGuid().ToString(), Script, True)
        End Sub
    End Class
End Namespace
