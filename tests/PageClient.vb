<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the page over HTTP as a browser does: keeps the session cookie, reads the form from each
''' answer and posts it back (full postbacks) with the control that caused it.
''' </summary>
Public Class PageClient
    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("APP_URL"), "http://127.0.0.1:8081")
    Private ReadOnly Http As HttpClient
    Public Html As String
    Public Url As String
    Public Fields As New Dictionary(Of String, String)

    Public Sub New()
        Http = New HttpClient(New HttpClientHandler With {.CookieContainer = New System.Net.CookieContainer()})
    End Sub

    ''' <summary>Signs in through the stand-in as the given user of nursing station NS01.</summary>
    Public Function SignIn(Optional user As String = "nurse1", Optional counter As String = "") As PageClient
        Dim response = Http.GetAsync(BaseUrl & "/Login.aspx?UserCode=" & user & "&UserName=Nurse&HoCode=HO1&OutletCode=NS01&CACounterCode=" & counter & "&ReturnUrl=%2fLogin.aspx").Result
        Assert.True(response.IsSuccessStatusCode)
        Return Me
    End Function

    ''' <summary>Opens the page with the given query string.</summary>
    Public Function Open(query As String) As PageClient
        Load(Http.GetAsync(BaseUrl & "/NS/ProcedureRequest.aspx?" & query).Result)
        Return Me
    End Function

    ''' <summary>Opens the page for an admitted patient of the fixture with doctor D001.</summary>
    Public Function OpenAdmission(ptNo As String, ipNo As String, Optional more As String = "") As PageClient
        Return Open("Pt_No=" & ptNo & "&IpNo=" & ipNo & "&DoCode=D001" & more)
    End Function

    Private Sub Load(response As HttpResponseMessage)
        Url = response.RequestMessage.RequestUri.ToString()
        Html = response.Content.ReadAsStringAsync().Result
        Assert.True(response.IsSuccessStatusCode, Html)
        Fields.Clear()
        For Each tag As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim a = Attributes(tag.Value)
            Dim type = If(a.ContainsKey("type"), a("type"), "text")
            If Not a.ContainsKey("name") OrElse a.ContainsKey("disabled") OrElse {"submit", "button", "image"}.Contains(type) Then Continue For
            If type = "checkbox" AndAlso Not a.ContainsKey("checked") Then Continue For
            Fields(a("name")) = If(a.ContainsKey("value"), a("value"), If(type = "checkbox", "on", ""))
        Next
        For Each tag As Match In Regex.Matches(Html, "<select\b([^>]*)>(.*?)</select>", RegexOptions.Singleline)
            Dim options = Regex.Matches(tag.Groups(2).Value, "<option\b[^>]*>").Cast(Of Match)().Select(Function(o) Attributes(o.Value)).ToList()
            Dim chosen = If(options.FirstOrDefault(Function(o) o.ContainsKey("selected")), options.FirstOrDefault())
            If chosen IsNot Nothing Then Fields(Attributes("<select" & tag.Groups(1).Value)("name")) = chosen("value")
        Next
        For Each tag As Match In Regex.Matches(Html, "<textarea\b([^>]*)>(.*?)</textarea>", RegexOptions.Singleline)
            Fields(Attributes("<textarea" & tag.Groups(1).Value)("name")) = System.Web.HttpUtility.HtmlDecode(tag.Groups(2).Value.TrimStart(ChrW(13), ChrW(10)))
        Next
    End Sub

    Private Shared Function Attributes(tag As String) As Dictionary(Of String, String)
        Return Regex.Matches(tag, "([\w-]+)(?:=""([^""]*)"")?").Cast(Of Match)().Skip(1) _
            .GroupBy(Function(m) m.Groups(1).Value).ToDictionary(Function(g) g.Key, Function(g) System.Web.HttpUtility.HtmlDecode(g.First().Groups(2).Value))
    End Function

    ''' <summary>The full name of a field; a bare id names the grid's entry row (footer) field.</summary>
    Public Function Name(id As String) As String
        If Fields.ContainsKey(id) Then Return id
        Dim found = Regex.Matches(Html, "name=""(RptProcedReq\$ctl\d+\$" & id & ")""").Cast(Of Match)().LastOrDefault()
        Assert.True(found IsNot Nothing, "no field " & id)
        Return found.Groups(1).Value
    End Function

    Default Public Property Field(id As String) As String
        Get
            Return Fields(Name(id))
        End Get
        Set(value As String)
            Fields(Name(id)) = value
        End Set
    End Property

    ''' <summary>Posts the form back: as __EVENTTARGET, or with the extra fields a clicked button adds.</summary>
    Public Function PostBack(Optional target As String = "", Optional extra As Dictionary(Of String, String) = Nothing) As PageClient
        Dim body As New Dictionary(Of String, String)(Fields)
        body("__EVENTTARGET") = target
        body("__EVENTARGUMENT") = ""
        If extra IsNot Nothing Then
            For Each pair In extra
                body(pair.Key) = pair.Value
            Next
        End If
        Dim action = Regex.Match(Html, "<form[^>]*action=""([^""]*)""").Groups(1).Value
        Load(Http.PostAsync(New Uri(New Uri(Url), System.Web.HttpUtility.HtmlDecode(action)), New FormUrlEncodedContent(body)).Result)
        Return Me
    End Function

    ''' <summary>Clicks an image button (name.x / name.y); a bare id names an entry row button.</summary>
    Public Function ClickImage(id As String) As PageClient
        Dim full = If(id.Contains("$"), id, Regex.Matches(Html, "name=""([^""]*\$" & id & ")""").Cast(Of Match)().Last().Groups(1).Value)
        Return PostBack(, New Dictionary(Of String, String) From {{full & ".x", "5"}, {full & ".y", "5"}})
    End Function

    ''' <summary>Clicks a submit button.</summary>
    Public Function Submit(name As String) As PageClient
        Dim value = Regex.Match(Html, "name=""" & Regex.Escape(name) & """[^>]*value=""([^""]*)""").Groups(1).Value
        Return PostBack(, New Dictionary(Of String, String) From {{name, value}})
    End Function

    ''' <summary>Fills the entry row as the page script does when the procedure is picked from the search.</summary>
    Public Function Pick(code As String, Optional qty As Integer = 1, Optional pickupDate As String = "16/12/2026 10:30") As PageClient
        Dim proc = Search("oucode=" & Field("DdlLaboratories") & "&searchval=" & code).First(Function(p) CStr(p("code")) = code)
        Dim nameText = proc("name") & "(" & proc("alias") & ")"
        Dim container = CStr(proc("container")).Split(","c)
        For Each pair In New Dictionary(Of String, String) From {
            {"TxtProcedurelist", nameText}, {"TxtFootProcedurelist", nameText}, {"hidFootprocedureCode", code}, {"hidProcedureType", proc("type")},
            {"hidFooterMicroBiology", proc("reportType")}, {"HidUnitAmount", CStr(proc("rate"))}, {"cmbContainer", proc("container")},
            {"hidFootContainerCode", container(0)}, {"hidFootContainerColor", If(container.Length > 1, container(1), "")},
            {"TxtPicupBy", proc("pickupBy")}, {"txtFootpickupBy", proc("pickupBy")}, {"TxtQty", CStr(qty)}, {"TxtFootQty", CStr(qty)},
            {"TxtAmount", (qty * CDbl(proc("rate"))).ToString("0.00")}, {"TxtPrcDate", pickupDate}, {"TxtFootPrcDate", pickupDate},
            {"TxtProcTime", pickupDate.Split(" "c).Last()}, {"TxtFootProcTime", pickupDate.Split(" "c).Last()}, {"hidFootProcTimeCode", pickupDate.Split(" "c).Last()}}
            Field(pair.Key) = pair.Value
        Next
        Return Me
    End Function

    ''' <summary>Picks the procedure and clicks the entry row's Add button.</summary>
    Public Function Add(code As String, Optional qty As Integer = 1) As PageClient
        Return Pick(code, qty).ClickImage("imgAdd")
    End Function

    ''' <summary>Asks the procedure search with the given query.</summary>
    Public Shared Function Search(query As String) As List(Of Dictionary(Of String, Object))
        Dim json = New HttpClient().GetStringAsync(BaseUrl & "/AjaxRequest.aspx?ReqType=NS-GetProcedureList&" & query).Result
        Return New System.Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of List(Of Dictionary(Of String, Object)))(json)
    End Function

    ''' <summary>The item rows of the grid (hidden removed rows are not rendered).</summary>
    Public Function GridCodes() As List(Of String)
        Return Regex.Matches(Html, "name=""RptProcedReq\$ctl\d+\$hidProcedureCode""[^>]*value=""([^""]*)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToList()
    End Function

    ''' <summary>The name of a button on the grid row of the given procedure.</summary>
    Public Function RowButton(code As String, button As String) As String
        Return Regex.Match(Html, "name=""(RptProcedReq\$ctl\d+\$)hidProcedureCode""[^>]*value=""" & code & """").Groups(1).Value & button
    End Function

    ''' <summary>The name of the open button of an earlier request.</summary>
    Public Function RequestButton(reqNo As String) As String
        Return Regex.Match(Html, "name=""(RptItemDetails\$ctl\d+\$)hidReqNo""[^>]*value=""" & reqNo & """").Groups(1).Value & "imgView"
    End Function

    ''' <summary>The text of the grid's total cell.</summary>
    Public Function Total() As String
        Return Regex.Match(Html, "id=""RptProcedReq_ctl\d+_tdtotal""[^>]*>\s*([^<]*?)\s*</td>").Groups(1).Value
    End Function

    ''' <summary>True when the answer runs this script (startup scripts are written as they are registered).</summary>
    Public Function Runs(script As String) As Boolean
        Return Html.Contains(script)
    End Function
End Class
