Imports System.Net
Imports System.Net.Http
Imports System.Threading
Imports Xunit

Public Class SiteTests
    ''' <summary>
    ''' Initialized once on first use of the class, so every test shares one running site and one
    ''' client.
    ''' </summary>
    Private Shared ReadOnly Client As HttpClient = StartSite()

    ' Starts the site as the program does, through Startup.Main, in the build output folder.
    Private Shared Function StartSite() As HttpClient
        Dim url = "http://127.0.0.1:5187"
        ' Background thread, so the still-running site does not keep the test process alive after
        ' the tests finish.
        Dim site As New Thread(Sub() testsplitter.Startup.Main({"--urls", url})) With {.IsBackground = True}
        site.Start()
        Dim result As New HttpClient With {.BaseAddress = New Uri(url)}
        ' Polls up to 100 times with 100 ms pauses, about ten seconds; if the site never answers,
        ' the client is returned anyway and the tests fail on their own requests.
        For attempt = 1 To 100
            Try
                ' Any HTTP response, even 404, counts as ready; only a failed connection throws
                ' here.
                result.GetAsync("/Default.json").Wait()
                Exit For
            Catch
                Thread.Sleep(100)
            End Try
        Next
        Return result
    End Function

    <Fact>
    Public Sub StaticFilesComeFromTheSiteFolderAndMissingOnesAre404()
        Assert.Equal(IO.File.ReadAllText("Default.json"), Client.GetStringAsync("/Default.json").Result)
        Assert.Equal(HttpStatusCode.NotFound, Client.GetAsync("/missing.txt").Result.StatusCode)
    End Sub

    <Fact>
    Public Sub TheApplicationPageShowsWindow1WithItsSplitContainers()
        Client.GetStringAsync("/").Wait()
        ' A second request is a new session: it shows one new Window1, not the first one's too.
        Dim page = Client.GetStringAsync("/").Result
        ' Splitting around exactly one occurrence yields two parts.
        Assert.Equal(2, page.Split(">Window1<").Length)
        Assert.Contains("position:relative;width:613px;height:432px", page)
        ' Each container's three boxes tile it: 117+30+177=324 wide, and 95+30+51=176 high.
        For Each box In {"SplitContainer1"" style=""position:absolute;left:47px;top:34px;width:324px;height:185px",
                         "left:0px;top:0px;width:117px;height:185px", "left:117px;top:0px;width:30px;height:185px",
                         "left:147px;top:0px;width:177px;height:185px",
                         "SplitContainer2"" style=""position:absolute;left:47px;top:241px;width:324px;height:176px",
                         "left:0px;top:0px;width:324px;height:95px", "left:0px;top:95px;width:324px;height:30px",
                         "left:0px;top:125px;width:324px;height:51px"}
            Assert.Contains(box, page)
        Next
    End Sub
End Class
