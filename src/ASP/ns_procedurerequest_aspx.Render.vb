' Renders the procedure-request page by interleaving slices of a shared UTF-8 string resource with
' request values encoded as JavaScript string literals, then the first child of the passed
' container and the closing body and html tags. FrameworkInitialize must run first: it points the
' page at the resource, builds the control tree that rendering reads, registers file dependencies
' and turns on request validation.
Imports System.Web
Imports System.Web.UI

Namespace ASP
Partial Public Class ns_procedurerequest_aspx
    Inherits Global.NS_ProcedureRequest

    ''' <summary>
    ''' Shared by every instance of the page; FrameworkInitialize hands it to
    ''' SetStringResourcePointer at offset 0.
    ''' </summary>
    Private Shared __stringResource As Object

    ''' <summary>
    ''' Shared dependency list that FrameworkInitialize passes to AddWrappedFileDependencies.
    ''' </summary>
    Private Shared __fileDependencies As Object

    Private Overloads Sub __Render__control1(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As Control)
        ' Resource slices are contiguous, so each offset is the previous offset plus its length,
        ' e.g. 12975 + 1374 = 14349.
        Me.WriteUTF8ResourceString(__w, 12975, 1374, True)
        ' Each request value is escaped for JavaScript so it stays inside the single-quoted script
        ' literal; a missing key reads as Nothing and is written as an empty string.
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("Popup")))
        Me.WriteUTF8ResourceString(__w, 14349, 1941, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("OuCode")))
        ' OuCode is written twice: once for the empty check and once as the dropdown value.
        __w.Write("' != """") {" & vbCrLf & "                $(""#DdlLaboratories"").val('")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("OuCode")))
        __w.Write("');" & vbCrLf & "            }" & vbCrLf & "            // DrawPicker();" & vbCrLf & "            SetPagination();" & vbCrLf & vbCrLf & "            $('#RptProcedReq_TxtPrcDate').val('');" & vbCrLf & vbCrLf & "            var reqfrom = '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
        Me.WriteUTF8ResourceString(__w, 16290, 3140, True)
        ' ClientID is written so the script finds the checkbox by its rendered id, which can
        ' differ from its server id.
        __w.Write(chkDispFav.ClientID)
        __w.Write("').is(':checked');" & vbCrLf & "                            RequestUrl = ""../AjaxRequest.aspx?ReqType=NS-GetProcedureList&DoCode="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        __w.Write("' + ""&CatCode="" + CatCode + ""&favChkd="" + favChkd + ""&searchval="" + escape(sCurWord.toUpperCase()) + ""&oucode="" + labCode + ""&HoCode="" + HoCode + ""&shortnm="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("sname")))
        __w.Write("' + ""&ConsultType=I&PdCode="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("PdCode")))
        __w.Write("' + ""&ScCode="" + $(""#hdnScCode"").val() + ""&RcCode="" + $(""#hdnRcCode"").val().trim() + ""&InsSlno="" + $(""#hdnInsSlno"").val();" & vbCrLf & "                            //RequestUrl = ""../AjaxRequest.aspx?ReqType=NS-GetProcedureList&DoCode="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        __w.Write("' + ""&CatCode="" + CatCode + ""&searchval="" + escape(sCurWord.toUpperCase()) + ""&oucode="" + labCode + ""&HoCode="" + HoCode + ""&shortnm="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("sname")))
        Me.WriteUTF8ResourceString(__w, 19430, 4476, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        Me.WriteUTF8ResourceString(__w, 23906, 9459, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("Pt_No")))
        __w.Write("';" & vbCrLf & "                var IPNo = '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("IpNo")))
        __w.Write("';" & vbCrLf & "                var docode = '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        __w.Write("';" & vbCrLf & "                var AdmitDate = '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("AdmitDate")))
        Me.WriteUTF8ResourceString(__w, 33365, 11362, True)
        __w.Write(Timeval)
        Me.WriteUTF8ResourceString(__w, 44727, 14424, True)
        ' Only the container's first child is rendered here, after the last resource slice.
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
    End Sub

#Region "Web Form Designer Generated Code"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' Rendering reads every static chunk through this pointer, so it must be set before any
        ' render.
        Me.SetStringResourcePointer(__stringResource, 0)
        ' Creates chkDispFav and the other controls that rendering uses.
        __BuildControlTree(Me)
        AddWrappedFileDependencies(__fileDependencies)
        ' Marks the request collections for validation, so the later Request reads are checked
        ' when accessed.
        Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1058086265
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

#End Region

End Class
End Namespace
