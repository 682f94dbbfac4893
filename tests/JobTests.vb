Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports CollectUserToolForYaplog
Imports Xunit

''' <summary>The site stand-in on a free port of 127.0.0.1, with bloggers made for these tests.</summary>
Public Class Site
    Implements IDisposable

    ''' <summary>
    ''' Holds each line the server prints. The first one, "listening on …", ends the constructor's
    ''' wait. It is locked because the lines arrive on another thread.
    ''' </summary>
    Public ReadOnly Requests As New List(Of String)
    Private ReadOnly port As Integer
    Private ReadOnly server As Process

    Public Sub New()
        ' dog1's name holds "cat", so word=cat matches dog1 and cat01 to cat23: 24 bloggers, three
        ' pages of 10. The 120 "many" bloggers exceed the trial limit of 100.
        Dim lines As New List(Of String) From {"dog1" & vbTab & "catlover", "dog2" & vbTab & "dog",
            "blogA" & vbTab & "A" & vbTab & "cat01 cat02", "blogB" & vbTab & "B" & vbTab & "cat02 dog2"}
        For i As Integer = 1 To 23
            lines.Add("cat" & i.ToString("00") & vbTab & "猫" & i)
        Next
        For i As Integer = 1 To 120
            lines.Add("many" & i.ToString("000") & vbTab & "m")
        Next
        Dim data As String = Path.GetTempFileName()
        File.WriteAllLines(data, lines)
        ' Port 0 lets the system pick a free port; the probe stops before the server binds that
        ' port.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        server = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}""", Here("YaplogServer.exe"), port, data)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler server.OutputDataReceived, Sub(s, e)
                                                  SyncLock Requests
                                                      Requests.Add(e.Data)
                                                  End SyncLock
                                              End Sub
        server.BeginOutputReadLine()
        ' Blocks until the server prints its first line or exits, so no test sends a request
        ' before the server listens.
        Do Until Requests.Count > 0 OrElse server.HasExited
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    Private Shared Function Here(ByVal name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name)
    End Function

    ''' <summary>Starts the program through the driver in dir, which is also its HOME; gives what the driver printed.</summary>
    Public Function Run(ByVal dir As String, ByVal seconds As Integer, ByVal ParamArray args() As String) As String
        ' tests.exe is the driver; these arguments reach Driver.Main.
        Dim info As New ProcessStartInfo("mono", """" & Here("tests.exe") & """ " & String.Join(" ", args)) With {
            .WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Encoding.UTF8}
        ' With HOME set to dir, user.config is written under dir, as the trial test finds, so each
        ' test starts with fresh settings.
        info.EnvironmentVariables("HOME") = dir
        info.EnvironmentVariables("http_proxy") = "http://127.0.0.1:" & port
        Using p As Process = Process.Start(info)
            ' Reading starts before the wait, so a full output pipe cannot stall the child. On
            ' timeout the process is killed and the output so far is still returned.
            Dim output As Threading.Tasks.Task(Of String) = p.StandardOutput.ReadToEndAsync()
            If Not p.WaitForExit(seconds * 1000) Then p.Kill()
            Return output.Result
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
    End Sub
End Class

Public Class JobTests
    Implements IClassFixture(Of Site)

    Private ReadOnly site As Site
    ''' <summary>
    ''' xUnit creates a new instance per test, so each test gets its own folder, used as the
    ''' program's working directory and HOME.
    ''' </summary>
    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
    ''' <summary>
    ''' blogA's page links to itself, cat01 and cat02, and blogB's page links to itself, cat02 and
    ''' dog2; each ID is expected once, in this order.
    ''' </summary>
    Private Shared ReadOnly LinkedFromUrlList() As String = {"blogA", "cat01", "cat02", "blogB", "dog2"}

    Public Sub New(ByVal site As Site)
        Me.site = site
    End Sub

    Private Function UserList(Optional ByVal name As String = "UserList.txt") As String()
        ' Blank lines are dropped.
        Return File.ReadAllLines(Path.Combine(dir, name)).Where(Function(l) l <> "").ToArray()
    End Function

    Private Sub WriteUrlList()
        ' The second URL points below blogB; the server answers by the first path segment, so it
        ' still serves blogB's page.
        File.WriteAllText(Path.Combine(dir, "UrlList.txt"), "http://yaplog.jp/blogA/" & vbCrLf & "http://yaplog.jp/blogB/2026/12/" & vbCrLf, Encoding.GetEncoding("Shift-JIS"))
    End Sub

    <Fact>
    Public Sub EmptyKeyStartsTheTrial_CountedOverStartsUpTo30_TheLastListIsKept()
        File.WriteAllText(Path.Combine(dir, "UserList.txt"), "saved1" & vbCrLf)
        ' An empty key starts the trial. The saved list must survive a start that collects
        ' nothing.
        Assert.Contains("【試用版】", site.Run(dir, 30, "action=close", "--"))
        Assert.Equal({"saved1"}, UserList())
        Dim config As String = Directory.GetFiles(dir, "user.config", SearchOption.AllDirectories).Single()
        ' The trial start count is kept encoded in user.config. The test checks it after one
        ' start, then replaces it with the value this test's comment treats as 29.
        Assert.Contains("<value>gjgvrjljls</value>", File.ReadAllText(config))
        ' 29 trial starts so far: the 30th still starts, the next one ends at once.
        File.WriteAllText(config, File.ReadAllText(config).Replace("gjgvrjljls", "fjoejwfjl"))
        Assert.Contains("【試用版】", site.Run(dir, 30, "action=close", "--"))
        ' The start after the 30th must end with the limit message and never reach the trial
        ' title.
        Dim output As String = site.Run(dir, 30, "action=close", "--")
        Assert.Contains("message: ライセンスキーが違います。起動回数の上限に達しましたので終了します。", output)
        Assert.DoesNotContain("【試用版】", output)
    End Sub

    <Theory, InlineData(31), InlineData(32)>
    Public Sub WrongKeyIsAskedForAgain_ThenTheTrialStarts(ByVal length As Integer)
        ' 32 characters are valid Base64 and 31 are not, so both kinds of wrong key must be asked
        ' for three times before the trial starts.
        Dim output As String = site.Run(dir, 30, "key=" & "QUJDREVGR0hJSktMTU5PUFFSU1RVVldY".Substring(0, length), "action=close", "--")
        Assert.Contains("[ 3回目]", output)
        Assert.DoesNotContain("[ 4回目]", output)
        Assert.Contains("【試用版】", output)
    End Sub

    <Fact>
    Public Sub DecryptStringGivesEmpty_ForNonBase64AndForAWrongPassword()
        Assert.Equal("", EncryptUtil.DecryptString("not base64!", "20000101"))
        ' 32 Base64 characters decode to 24 bytes, three whole blocks, so this input gets past
        ' FromBase64String and fails only in decryption.
        Assert.Equal("", EncryptUtil.DecryptString("QUJDREVGR0hJSktMTU5PUFFSU1RVVldY", "20000101"))
    End Sub

    <Fact>
    Public Sub SearchCollectsEachMatchingBloggerOnce_OverAllPages()
        ' The run must reach page 2 and end with the finish message; no ID may be repeated.
        Dim output As String = site.Run(dir, 60, "word=cat", "interval=10", "action=run", "--")
        Assert.Contains("Page:2", output)
        Assert.Contains("message: 処理が終了しました。", output)
        Assert.Equal({"dog1"}.Concat(Enumerable.Range(1, 23).Select(Function(i) "cat" & i.ToString("00"))), UserList())
    End Sub

    <Fact>
    Public Sub SearchPageWithNothingNewAndNoNext_IsLoadedAgain_ThenTheUserIsAsked()
        Assert.Contains("message: 対象画面がアクセス数過多", site.Run(dir, 10, "word=nobody", "interval=10", "action=run", "--"))
        ' At least two requests for page 1 show that the empty page was loaded again before the
        ' user was asked.
        Assert.True(site.Requests.Where(Function(l) l.EndsWith("word=nobody&currentPage=1")).Count() >= 2)
    End Sub

    <Fact>
    Public Sub UrlListCollectsTheLinkedBloggers_AMissingListGivesAMessage()
        Dim output As String = site.Run(dir, 10, "mode=FILE_READ", "action=run", "--")
        Assert.Contains("message: UrlList.txt が見つからないか、読み込みに失敗しました。", output)
        Assert.DoesNotContain("処理が終了しました", output)
        WriteUrlList()
        site.Run(dir, 60, "mode=FILE_READ", "interval=10", "action=run", "--")
        Assert.Equal(LinkedFromUrlList, UserList())
    End Sub

    <Fact>
    Public Sub PauseSavesTheListSoFar_ResumeGoesOnWithoutForm2()
        ' A slow interval lets the pause on page 1 land mid-run. The copy made at the pause holds
        ' 1 to 23 IDs, and the resumed run ends with all 24.
        Dim output As String = site.Run(dir, 60, "word=cat", "interval=300", "action=run", "pause=1", "--")
        Assert.InRange(UserList("UserList.paused.txt").Length, 1, 23)
        Assert.Equal(24, UserList().Length)
        ' Form2 appears once because the resume does not ask again; FormLicenseSleep appears
        ' twice, at the first run and at the resume.
        Assert.Single(output.Split(ControlChars.Lf).Where(Function(l) l.StartsWith("Form2")))
        Assert.Equal(2, output.Split(ControlChars.Lf).Where(Function(l) l.StartsWith("FormLicenseSleep")).Count())
    End Sub

    <Fact>
    Public Sub AutoStartRunsAtOnce_OnTheModeAndIntervalSavedBefore()
        WriteUrlList()
        site.Run(dir, 60, "mode=FILE_READ", "interval=20", "action=run", "--")
        File.Delete(Path.Combine(dir, "UserList.txt"))
        ' /a comes after "--", so it goes to the program, which must run on the saved FILE_READ
        ' mode and interval 20 without showing Form2.
        Dim output As String = site.Run(dir, 60, "--", "/a")
        Assert.DoesNotContain("Form2", output)
        Assert.Contains("interval: 20", output)
        Assert.Equal(LinkedFromUrlList, UserList())
    End Sub

    <Fact>
    Public Sub TrialRunStopsAt100Ids()
        ' 120 bloggers match "many", but the trial run stops at 100 saved IDs.
        Dim output As String = site.Run(dir, 90, "word=many", "interval=1", "action=run", "--")
        Assert.Contains("message: 試用版の使用回数制限に達しました。処理を終了します。", output)
        Assert.Equal(100, UserList().Length)
    End Sub

    <Fact>
    Public Sub HelpOpensFormHelp()
        ' The driver prints the first line of the help text after "FormHelp: ".
        Assert.Contains("FormHelp: ", site.Run(dir, 30, "action=help", "--"))
    End Sub

End Class
