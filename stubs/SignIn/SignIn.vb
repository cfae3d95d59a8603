' A plain stand-in for the hospital system's login page, which is not part of this
' repository. GET shows a form; POST puts the counter's codes in Session and goes on
' to billing.aspx.
Public Class SignInHandler
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ctx As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim req = ctx.Request, s = ctx.Session
        If req.HttpMethod = "POST" Then
            s("UserCode") = req.Form("user")
            s("HoCode") = req.Form("hospital")
            s("OutletCode") = req.Form("outlet")
            s("CounterCode") = req.Form("counter")
            s("BlOuCode") = req.Form("outlet")
            s("BlCnCode") = req.Form("counter")
            Dim back = req.QueryString("ReturnUrl")
            If back Is Nothing OrElse Not back.StartsWith("/") OrElse back.StartsWith("//") Then back = VirtualPathUtility.ToAbsolute("~/billing.aspx")
            ctx.Response.Redirect(back, False)
            Return
        End If
        Dim enc As Func(Of Object, String) = Function(v) HttpUtility.HtmlAttributeEncode(If(v, "").ToString())
        ctx.Response.ContentType = "text/html; charset=utf-8"
        ctx.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body>" &
            "<h1>Sign in (stand-in)</h1><form method=""post"">" &
            "<p><label>User code <input name=""user"" value=""" & enc(s("UserCode")) & """></label></p>" &
            "<p><label>Hospital code <input name=""hospital"" value=""" & enc(s("HoCode")) & """></label></p>" &
            "<p><label>Outlet code <input name=""outlet"" value=""" & enc(s("OutletCode")) & """></label></p>" &
            "<p><label>Counter code <input name=""counter"" value=""" & enc(s("CounterCode")) & """></label></p>" &
            "<p><input type=""submit"" value=""Sign in""></p></form></body></html>")
    End Sub
End Class
