' STAND-IN: the sign-in page of the larger program, which this project does not hold. It is not
' the real sign-in: it checks no password. It takes a user name, puts the signed-in user into the
' session the way the designer page reads it (UserCode, HoCode, UserName) and sends the browser
' back to the page it came from.
Imports System.Web
Imports System.Web.SessionState

Public Class SignInHandler
    Implements IHttpHandler, IRequiresSessionState

    Private Const DesignerPage As String = "~/EMR/EMRIPDynamicPageGenerationMaster.aspx"

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim sUser As String = (context.Request("user") & "").Trim()
        Dim sReturn As String = context.Request("ReturnUrl") & ""
        If Not sReturn.StartsWith("/") OrElse sReturn.StartsWith("//") Then sReturn = VirtualPathUtility.ToAbsolute(DesignerPage)
        If sUser = "" Then
            context.Response.ContentType = "text/html"
            context.Response.Write("<!DOCTYPE html><html><body><h3>Sign in (stand-in)</h3><form method=""post"">" &
                                   "<input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(sReturn) & """/>" &
                                   "User name <input name=""user""/> <input type=""submit"" value=""Sign in""/></form></body></html>")
            Return
        End If
        context.Session("UserCode") = sUser.ToUpperInvariant()
        context.Session("UserName") = sUser
        context.Session("HoCode") = "HO1"
        context.Response.Redirect(sReturn, False)
    End Sub

End Class
