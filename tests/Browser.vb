''' <summary>
''' Headless Chromium driven over its DevTools protocol, to run the page script in a real browser;
''' script errors of the page are collected in window.__errors.
''' </summary>
Public Class Browser
    Implements IDisposable
    Private ReadOnly Chromium As Process
    Private ReadOnly Socket As New ClientWebSocket()
    Private ReadOnly Json As New System.Web.Script.Serialization.JavaScriptSerializer()
    ''' <summary>
    ''' Each instance gets its own empty profile folder, which Dispose deletes.
    ''' </summary>
    Private ReadOnly Profile As String = IO.Path.Combine(IO.Path.GetTempPath(), "chromium-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Each command gets the next id, which Send matches to its answer.
    ''' </summary>
    Private LastId As Integer

    Public Sub New()
        ' Port 0 makes Chromium choose a free port, which it reports on standard error.
        Chromium = Process.Start(New ProcessStartInfo("/usr/lib/chromium/chromium", "--headless --no-sandbox --disable-gpu --disable-background-networking " &
            "--disable-component-update --no-first-run --remote-debugging-port=0 --user-data-dir=" & Profile & " about:blank") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim line As String
        ' If standard error ends before the listening line appears, line is Nothing and the
        ' Substring below throws.
        Do
            line = Chromium.StandardError.ReadLine()
        Loop Until line Is Nothing OrElse line.StartsWith("DevTools listening on ")
        ' Only the host and port of the reported WebSocket URL are used, to reach the HTTP target
        ' list.
        Dim endpoint = New Uri(line.Substring("DevTools listening on ".Length))
        ' Both pipes are read to the end on background threads, so Chromium never stalls on a full
        ' pipe and the threads do not keep the test process alive.
        For Each output In {Chromium.StandardOutput, Chromium.StandardError}
            Dim drain As New Thread(Sub() output.ReadToEnd()) With {.IsBackground = True}
            drain.Start()
        Next
        ' The first target of type page is the about:blank tab opened at start.
        Dim targets = Json.Deserialize(Of List(Of Dictionary(Of String, Object)))(New Net.WebClient().DownloadString("http://" & endpoint.Authority & "/json/list"))
        Socket.ConnectAsync(New Uri(CStr(targets.First(Function(t) CStr(t("type")) = "page")("webSocketDebuggerUrl"))), CancellationToken.None).Wait()
        Send("Page.enable", New Dictionary(Of String, Object))
        ' The script runs before any page script on every new document, so errors raised during
        ' the page's own loading are caught too.
        Send("Page.addScriptToEvaluateOnNewDocument", New Dictionary(Of String, Object) From {
            {"source", "window.__errors = []; window.addEventListener('error', function (e) { __errors.push(e.message); });"}})
    End Sub

    ''' <summary>Sends a protocol command and waits for its answer.</summary>
    Private Function Send(method As String, params As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
        LastId += 1
        Dim request = Text.Encoding.UTF8.GetBytes(Json.Serialize(New Dictionary(Of String, Object) From {{"id", LastId}, {"method", method}, {"params", params}}))
        Socket.SendAsync(New ArraySegment(Of Byte)(request), WebSocketMessageType.Text, True, CancellationToken.None).Wait()
        ' Events, which have no id, and answers to other ids are skipped until the answer to this
        ' command arrives.
        Do
            Dim message As New IO.MemoryStream()
            Dim buffer(65535) As Byte
            Dim result As WebSocketReceiveResult
            ' A message may span several frames, so frames are appended until EndOfMessage.
            Do
                result = Socket.ReceiveAsync(New ArraySegment(Of Byte)(buffer), CancellationToken.None).Result
                message.Write(buffer, 0, result.Count)
            Loop Until result.EndOfMessage
            Dim answer = Json.Deserialize(Of Dictionary(Of String, Object))(Text.Encoding.UTF8.GetString(message.ToArray()))
            If answer.ContainsKey("id") AndAlso CInt(answer("id")) = LastId Then
                ' A protocol error fails the test, showing the method and the answer.
                Assert.False(answer.ContainsKey("error"), method & ": " & Json.Serialize(answer))
                Return CType(answer("result"), Dictionary(Of String, Object))
            End If
        Loop
    End Function

    Public Sub Navigate(url As String)
        Send("Page.navigate", New Dictionary(Of String, Object) From {{"url", url}})
        ' This also waits for ASP.NET AJAX's Sys.WebForms, so partial postbacks can be driven.
        WaitFor("document.readyState == 'complete' && window.Sys !== undefined && Sys.WebForms !== undefined")
    End Sub

    ''' <summary>The value of a script expression in the page.</summary>
    Public Function Evaluate(expression As String) As Object
        ' returnByValue asks for the result as a JSON value instead of a remote object reference.
        Dim answer = Send("Runtime.evaluate", New Dictionary(Of String, Object) From {{"expression", expression}, {"returnByValue", True}})
        Assert.False(answer.ContainsKey("exceptionDetails"), expression & ": " & Json.Serialize(answer))
        Dim result = CType(answer("result"), Dictionary(Of String, Object))
        ' An undefined result carries no value and comes back as Nothing.
        Return If(result.ContainsKey("value"), result("value"), Nothing)
    End Function

    ''' <summary>Runs statements in the page.</summary>
    Public Sub Run(statements As String)
        ' Ending with null keeps the last statement's value from being serialised back.
        Evaluate(statements & "; null")
    End Sub

    ''' <summary>Waits up to 15 seconds for the expression to be true.</summary>
    Public Sub WaitFor(expression As String)
        Dim until = DateTime.Now.AddSeconds(15)
        ' The !!() coerces any truthy value to True. The expression is polled every 100 ms.
        Do Until Equals(Evaluate("!!(" & expression & ")"), True)
            Assert.True(DateTime.Now < until, "timed out waiting for " & expression)
            Thread.Sleep(100)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill is followed by a wait of up to 5 seconds before the profile folder is deleted.
        Chromium.Kill()
        Chromium.WaitForExit(5000)
        Try
            IO.Directory.Delete(Profile, True)
        Catch ex As IO.IOException
            ' Its helper processes may still be closing files; the test command's temporary folder goes at its end.
        End Try
    End Sub
End Class
