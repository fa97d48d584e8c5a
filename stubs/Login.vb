''' <summary>
''' Stand-in for the hospital system's sign-in, which this repository does not hold: at /Login.aspx it
''' takes UserCode, UserName, HoCode, OutletCode (the nursing station) and CACounterCode from the query
''' string into the session and goes on to ReturnUrl; without a UserCode it shows a plain form asking for them.
''' </summary>
Public Class Login
    Implements System.Web.IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Private Shared ReadOnly Fields As String() = {"UserCode", "UserName", "HoCode", "OutletCode", "CACounterCode"}

    Public ReadOnly Property IsReusable As Boolean Implements System.Web.IHttpHandler.IsReusable
        Get
            Return False
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As System.Web.HttpContext) Implements System.Web.IHttpHandler.ProcessRequest
        Dim query As System.Collections.Specialized.NameValueCollection = context.Request.QueryString
        If String.IsNullOrEmpty(query("UserCode")) Then
            context.Response.ContentType = "text/html"
            context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""get"" action=""Login.aspx"">")
            For Each field As String In Fields
                context.Response.Write("<p><label>" & field & " <input name=""" & field & """ /></label></p>")
            Next
            context.Response.Write("<input type=""hidden"" name=""ReturnUrl"" value=""" & System.Web.HttpUtility.HtmlAttributeEncode(query("ReturnUrl")) & """ /><input type=""submit"" value=""Sign in"" /></form></body></html>")
            Return
        End If
        For Each field As String In Fields
            context.Session(field) = If(String.IsNullOrEmpty(query(field)), Nothing, query(field))
        Next
        context.Response.Redirect(If(String.IsNullOrEmpty(query("ReturnUrl")), "~/NS/ProcedureRequest.aspx", query("ReturnUrl")), False)
    End Sub
End Class
