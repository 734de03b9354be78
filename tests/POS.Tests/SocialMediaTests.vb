' Posts through the twitter_tweet form to a local TwitterService process and reads the post back
' from the file that process appends to, then checks when the form allows sending. TwitterStandIn
' is the class fixture, made once for the class. It starts the process only if nothing answers on
' port 14331, and Dispose stops only a process it started itself.
Imports System.Diagnostics
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports CalteTia.Business.SocialMedia

' 002's New Tweet form, posting through the client endpoint of the program's app.config to the
' caltetia_twitter stand-in (stubs/TwitterService), which records what it is sent.
Public Class SocialMediaTests
    Implements IClassFixture(Of TwitterStandIn)

    <Fact>
    Public Sub Tweet_PostsTheTextWithTheStoredToken()
        ' A new Guid makes the text unique, so the last record line can only match this run's
        ' post.
        Dim text As String = "Half price today " & Guid.NewGuid().ToString("N")
        Dim shown As String = Nothing
        Using tweet As New twitter_tweet("token-1", "secret-1")
            tweet.Show()
            Ui.Find(Of TextBox)(tweet, "txtStatus").Text = text
            ' shown is set only if a dialog opens during the send, so Assert.Null means the send
            ' raised none.
            Ui.WhileOpen(Sub(f) shown = Ui.Answer(f, DialogResult.OK), Sub() Ui.Click(tweet, "btnSend"))
            Assert.Null(shown)
            Assert.Equal(DialogResult.OK, tweet.DialogResult)
        End Using
        ' The last line must end with a tab, token-1, a tab and the text, so the post carried the
        ' token the form was built with.
        Assert.EndsWith(vbTab & "token-1" & vbTab & text, IO.File.ReadAllLines(TwitterStandIn.Record).Last())
    End Sub

    <Fact>
    Public Sub Tweet_SendsOnlyWithATokenAndUpTo140Characters()
        ' With no token the status box and btnSend stay disabled and btnAuth is offered instead.
        Using tweet As New twitter_tweet(Nothing, "secret-1")
            tweet.Show()
            Assert.False(Ui.Find(Of TextBox)(tweet, "txtStatus").Enabled)
            Assert.False(Ui.Find(Of Button)(tweet, "btnSend").Enabled)
            Assert.True(Ui.Find(Of Button)(tweet, "btnAuth").Visible)
        End Using
        Using tweet As New twitter_tweet("token-1", "secret-1")
            tweet.Show()
            ' 141 characters leave -1 and disable sending, while 140 is the longest text that
            ' enables it.
            Ui.Find(Of TextBox)(tweet, "txtStatus").Text = New String("x"c, 141)
            Assert.False(Ui.Find(Of Button)(tweet, "btnSend").Enabled)
            Assert.Equal("characters left: -1", Ui.Find(Of Label)(tweet, "Label1").Text)
            Ui.Find(Of TextBox)(tweet, "txtStatus").Text = New String("x"c, 140)
            Assert.True(Ui.Find(Of Button)(tweet, "btnSend").Enabled)
        End Using
    End Sub
End Class

' Starts the twitter stand-in on 127.0.0.1:14331 (the app.config's endpoint) unless one is already
' listening there, and stops the one it started.
Public Class TwitterStandIn
    Implements IDisposable

    ' The stand-in's default data folder, where it appends each tweet it accepts.
    Friend Shared ReadOnly Record As String = Path.Combine(Path.GetTempPath(), "pos-twitter", "tweets.txt")
    ''' <summary>
    ''' Stays Nothing when a listener was already running, which is how Dispose knows to leave it
    ''' alone.
    ''' </summary>
    Private ReadOnly _process As Process

    Public Sub New()
        ' Reuses a server already on the port rather than starting a second one.
        If Listening() Then Return
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Walks up from the test binaries until an ancestor holding stubs/TwitterService is found,
        ' so the output folder's depth does not matter.
        While Not Directory.Exists(Path.Combine(dir.FullName, "stubs", "TwitterService"))
            dir = dir.Parent
        End While
        ' Takes the first TwitterService.dll found anywhere under bin, whatever the build
        ' configuration folder is.
        Dim dll As String = Directory.GetFiles(Path.Combine(dir.FullName, "stubs", "TwitterService", "bin"), "TwitterService.dll", SearchOption.AllDirectories).First()
        ' The port argument must match the one Listening probes.
        _process = Process.Start(New ProcessStartInfo("dotnet", """" & dll & """ --port 14331") With {.UseShellExecute = False})
        Dim until As DateTime = DateTime.Now.AddSeconds(30)
        ' Polls every 100 ms for up to 30 seconds, and the constructor returns either way.
        While Not Listening() AndAlso DateTime.Now < until
            Threading.Thread.Sleep(100)
        End While
    End Sub

    ''' <summary>
    ''' A successful TCP connect counts as listening, and a refused connect throws SocketException,
    ''' which gives False.
    ''' </summary>
    Private Shared Function Listening() As Boolean
        Try
            Using c As New TcpClient()
                c.Connect("127.0.0.1", 14331)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' HasExited avoids killing a process that has already stopped.
        If _process IsNot Nothing AndAlso Not _process.HasExited Then _process.Kill()
    End Sub
End Class
