''' <summary>
''' The page's look-ups at /AjaxRequest.aspx. ReqType=NS-GetProcedureList: the procedures of lab oucode whose code,
''' name or alias contain searchval (any case), only doctor DoCode's favourites when favChkd is true, as a JSON array.
''' </summary>
Public Class AjaxRequest
    Implements System.Web.IHttpHandler

    ''' <summary>
    ''' ASP.NET creates a new handler instance for each request because this returns False.
    ''' </summary>
    Public ReadOnly Property IsReusable As Boolean Implements System.Web.IHttpHandler.IsReusable
        Get
            Return False
        End Get
    End Property

    Public Sub ProcessRequest(context As System.Web.HttpContext) Implements System.Web.IHttpHandler.ProcessRequest
        Dim q = context.Request.QueryString
        ' A missing or different ReqType gets status 400 and an empty body.
        If q("ReqType") <> "NS-GetProcedureList" Then
            context.Response.StatusCode = 400
            Return
        End If
        ' A missing searchval binds as '', so every procedure of the lab matches. favChkd other
        ' than "true" binds 0, which turns off the favourites filter. A missing oucode binds NULL
        ' and matches nothing. With favChkd true and no DoCode, the subquery compares DO_CODE with
        ' NULL, so the result is empty.
        Dim dt = Cylaza.Mediware.CAS.Domain.DataAccess.Query("SELECT P.PD_CODE, P.PDC_DESC, P.PDC_ALIAS, P.PCC_TYPE, P.REPORT_TYPE, P.RATE, " &
            Cylaza.Mediware.CAS.Domain.DataAccess.ContainerCode & " AS PPC_CODE, P.PDC_PICKUPBY FROM Procedures P " &
            "LEFT JOIN Container C ON C.PPC_CODE = P.PPC_CODE WHERE P.OU_CODE = @p0 AND (instr(upper(P.PD_CODE), upper(@p1)) " &
            "OR instr(upper(P.PDC_DESC), upper(@p1)) OR instr(upper(P.PDC_ALIAS), upper(@p1))) " &
            "AND (@p2 = 0 OR P.PD_CODE IN (SELECT PD_CODE FROM DoctorFavourite WHERE DO_CODE = @p3)) ORDER BY P.PDC_DESC",
            q("oucode"), If(q("searchval"), ""), If(q("favChkd") = "true", 1, 0), q("DoCode"))
        ' The anonymous members become the JSON property names. container is 'code' or
        ' 'code,colour', as ContainerCode builds it.
        Dim list = dt.Rows.Cast(Of DataRow)().Select(Function(r) New With {.code = r("PD_CODE"), .name = r("PDC_DESC"), .[alias] = r("PDC_ALIAS"),
            .type = r("PCC_TYPE"), .reportType = r("REPORT_TYPE"), .rate = r("RATE"), .container = r("PPC_CODE"), .pickupBy = r("PDC_PICKUPBY")}).ToList()
        context.Response.ContentType = "application/json"
        ' An empty result is written as [].
        context.Response.Write(New System.Web.Script.Serialization.JavaScriptSerializer().Serialize(list))
    End Sub
End Class
