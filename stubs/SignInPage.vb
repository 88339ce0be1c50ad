' Stand-in for the sign-in page of the larger EMR program, which is not part of this project.
' It signs in the user it is given, with no password, and sends them back to ReturnUrl:
'   ~/Login.aspx?UserId=DOC01&ReturnUrl=/EMR/PackageApprovalStatusView.aspx%3FDoCode%3DDOC01
' Without UserId it shows a form that asks for one.
Imports System.Web
Imports Cylaza.Mediware.CAS.Core

Namespace Stubs

    Public Class SignInPage
        Implements IHttpHandler, SessionState.IRequiresSessionState

        Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
            Get
                Return True
            End Get
        End Property

        Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
            Dim sUser As String = context.Request("UserId")
            Dim sReturnUrl As String = If(context.Request("ReturnUrl"), "~/")
            If Not String.IsNullOrEmpty(sUser) Then
                context.Session(GenFunction.SessionUser) = sUser
                context.Response.Redirect(sReturnUrl)
                Return
            End If
            context.Response.ContentType = "text/html"
            context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""get"">" &
                                   "<input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(sReturnUrl) & """ />" &
                                   "<label>User <input type=""text"" name=""UserId"" /></label> <input type=""submit"" value=""Sign in"" />" &
                                   "</form></body></html>")
        End Sub

    End Class

End Namespace
