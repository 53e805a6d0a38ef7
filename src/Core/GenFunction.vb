Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web.Hosting
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction

        ''' <summary>Sends a request with no signed-in user to the sign-in page named by the setting SignInUrl.</summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session("UserCode") Is Nothing OrElse CStr(context.Session("UserCode")) = "" Then
                context.Response.Redirect(ConfigurationManager.AppSettings("SignInUrl"), True)
            End If
        End Sub

        Public Sub RunScript(ByVal page As Page, ByVal Script As String, Optional addScriptTag As Boolean = False)
            If addScriptTag Then
                Script = "$(document).ready(function() {   " + Script + "});"
            End If
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), (DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500))), Script, True)
        End Sub

        ''' <summary>True, with the date, when the text is a date in exactly that format.</summary>
        Public Function ConvertToDate(text As String, ByRef result As Date, format As String) As Boolean
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
        End Function

        Public Function GetDateString(value As Date, format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Appends a line to the log file named by the setting LogFile.</summary>
        Public Sub AddToLogFile(message As String, ex As Exception, userCode As String, pageName As String)
            Dim path As String = HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile"))
            Directory.CreateDirectory(System.IO.Path.GetDirectoryName(path))
            File.AppendAllText(path, String.Join(" | ", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), message, userCode, pageName, If(ex Is Nothing, "", ex.ToString().Replace(vbCrLf, " ").Replace(vbLf, " "))) & Environment.NewLine)
        End Sub
    End Class
End Namespace
