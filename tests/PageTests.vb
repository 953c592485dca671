' Requests the page over HTTP from the site that start.sh serves, as its host does.
Public Class Site
    Implements IDisposable

    Public ReadOnly Port As Integer
    Private ReadOnly server As Process

    Public Sub New()
        ' Binding to port 0 lets the OS choose a free loopback port; the listener is stopped right
        ' away so that start.sh can take that port through PORT.
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        ' The working directory is four levels above the test output directory, which is where
        ' start.sh is run from.
        Dim start As New ProcessStartInfo("bash", "start.sh") With {
            .WorkingDirectory = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../..")),
            .UseShellExecute = False}
        start.EnvironmentVariables("PORT") = Port.ToString()
        server = Process.Start(start)
        ' Polls once a second until a fetch succeeds. The filter swallows a WebException only
        ' before the three-minute deadline and while bash is still running, so a timeout or an
        ' early exit fails the fixture with that exception.
        Dim deadline As Date = Date.Now.AddMinutes(3)
        Do
            Threading.Thread.Sleep(1000)
            Try
                Fetch("")
                Exit Do
            Catch e As WebException When Date.Now < deadline AndAlso Not server.HasExited
            End Try
        Loop
    End Sub

    Public Function Fetch(query As String) As String
        Using client As New WebClient()
            ' An empty query still leaves a trailing "?" on the URL.
            Return client.DownloadString($"http://127.0.0.1:{Port}/PAssessment/PatientConformation.aspx?{query}")
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' SIGTERM, so that start.sh stops the servers it started.
        Process.Start("kill", server.Id.ToString()).WaitForExit()
        ' Waits for bash itself, after kill has sent the signal.
        server.WaitForExit()
    End Sub
End Class

''' <summary>
''' IClassFixture makes xUnit build one Site for the whole class and dispose it after the last test.
''' </summary>
Public Class PageTests
    Implements IClassFixture(Of Site)

    Private ReadOnly site As Site

    Public Sub New(site As Site)
        Me.site = site
    End Sub

    <Fact>
    Public Sub RendersThePageForAPatient()
        Dim page As String = site.Fetch("Pt_No=P1001&Cmodule=WE&DoCode=D07")
        Assert.Matches("<title>\s*Patient Assessment\s*</title>", page)
        ' The text on both sides of each edge of the five resource pieces.
        Assert.Contains("type=""text/css"" />" & vbCrLf & "        <script type=""text/javascript"">" & vbCrLf & "            function ConfirmPatient() {", page)
        ' The exact space runs and CRLFs must match the page byte for byte.
        Assert.Contains("                var module = 'WE';" & Space(473) & vbCrLf & "                if ('WE' == ""WE"") {", page)
        Assert.Contains("window.parent.location = ""DoctorAssessment.aspx?Pt_No="" + 'P1001' + ""&Cmodule="" + 'WE' + ""&IpNo=&DoCode="" + 'D07';" & vbCrLf & "                }", page)
        Assert.Contains("window.parent.location = ""PatientAssessment.aspx?Pt_No="" + 'P1001';" & vbCrLf & "                }", page)
        Assert.Contains("        </script>" & Space(1104) & vbCrLf & "</head>", page)
        Assert.Contains("</div>" & vbCrLf & vbCrLf & "        <div class=""confirm"">" & vbCrLf & "            <h3>Patient Confirmation</h3>", page)
        Assert.Contains("onclick=""ConfirmPatient();"" />" & vbCrLf & "        </div>" & Space(384) & vbCrLf & "    </form>", page)
    End Sub

    <Fact>
    Public Sub RefusesMarkupAndEscapesQuotes()
        ' Markup in Pt_No must be refused with a 500 response.
        Dim refused = Assert.Throws(Of WebException)(Function() site.Fetch("Pt_No=%3Cscript%3E&Cmodule=WE"))
        Assert.Equal(HttpStatusCode.InternalServerError, CType(refused.Response, HttpWebResponse).StatusCode)
        Assert.Contains("""PatientAssessment.aspx?Pt_No="" + 'a\u0027b\\c';", site.Fetch("Pt_No=a'b%5Cc&Cmodule=OP"))
    End Sub
End Class
