''' <summary>
''' Helpers shared by the pages: session check, browser scripts, logging and dates.
''' </summary>
Public Class GenFunction

    ''' <summary>
    ''' Sends a user who has not signed in to the sign-in page, with the way back.
    ''' </summary>
    Public Sub CheckSession()
        Dim context As System.Web.HttpContext = System.Web.HttpContext.Current
        If context.Session("UserCode") Is Nothing Then
            context.Response.Redirect("~/Login.aspx?ReturnUrl=" & System.Web.HttpUtility.UrlEncode(context.Request.RawUrl), True)
        End If
    End Sub

    ''' <summary>
    ''' Runs the script in the browser after this response, on full and partial postbacks alike;
    ''' with Wait it runs once the document is ready.
    ''' </summary>
    Public Sub RunScript(ByVal Page As System.Web.UI.Page, ByVal Script As String, ByVal Wait As Boolean)
        If Wait Then Script = "$(document).ready(function() { " & Script & " });"
        System.Web.UI.ScriptManager.RegisterStartupScript(Page, Page.GetType(), Script, Script, True)
    End Sub

    ''' <summary>
    ''' Appends a time-stamped entry to App_Data/Error.log.
    ''' </summary>
    Public Sub AddToLogFile(ByVal Message As String, ByVal Ex As Exception, ByVal Text1 As String, ByVal Text2 As String)
        Dim entry As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Message & vbCrLf & Convert.ToString(Ex) & vbCrLf & Text1 & " " & Text2 & vbCrLf
        System.IO.File.AppendAllText(System.Web.Hosting.HostingEnvironment.MapPath("~/App_Data/Error.log"), entry)
    End Sub

    ''' <summary>
    ''' The date in the given format, or "" for DBNull.
    ''' </summary>
    Public Function GetDateString(ByVal Value As Object, ByVal Format As String) As String
        If IsDBNull(Value) Then Return ""
        Return CDate(Value).ToString(Format, System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Parses the text exactly in the given format; True when it parsed.
    ''' </summary>
    Public Function ConvertToDate(ByVal Text As String, ByRef Value As Date, ByVal Format As String) As Boolean
        Return DateTime.TryParseExact(Text, Format, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, Value)
    End Function
End Class
