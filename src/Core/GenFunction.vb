Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core

    Public Class GenFunction

        ''' <summary>The session value that the sign-in page sets for the signed-in user.</summary>
        Public Const SessionUser As String = "UserId"

        ''' <summary>Sends a visitor who is not signed in to the sign-in page, with the way back.</summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session Is Nothing OrElse context.Session(SessionUser) Is Nothing Then
                context.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

        Public Function GetDateString(ByVal dtDate As Date, ByVal sFormat As String) As String
            Return dtDate.ToString(sFormat, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Reads text of exactly the given format; False where it is no such date.</summary>
        Public Function ConvertToDate(ByVal sDate As String, ByRef dtDate As Date, ByVal sFormat As String) As Boolean
            Return Date.TryParseExact(sDate, sFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, dtDate)
        End Function

        Public Sub RunScript(ByVal page As Page, ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
            If addScriptTag Then
                Script = "$(document).ready(function() {   " & Script & "});"
            End If
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
        End Sub

        ''' <summary>Appends the time, the message and the exception to the log file in the folder of the setting LogFolder.</summary>
        Public Sub AddToLogFile(ByVal sMessage As String, ByVal ex As Exception, ByVal ParamArray unused() As Object)
            Dim sFolder As String = ConfigurationManager.AppSettings("LogFolder")
            If sFolder.StartsWith("~") Then sFolder = Hosting.HostingEnvironment.MapPath(sFolder)
            Directory.CreateDirectory(sFolder)
            File.AppendAllText(Path.Combine(sFolder, "ErrorLog.txt"),
                               Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & sMessage & vbCrLf & ex.ToString() & vbCrLf)
        End Sub

    End Class

End Namespace
