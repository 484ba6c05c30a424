Imports System.Net
Imports System.Net.Sockets
Imports SIMS_Online
Imports Server
Imports Skybound.Gecko
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ProgramTests

    ''' <summary>
    ''' A random name under the temp path, so each test instance gets a folder that does not exist
    ''' yet; the missing-file test relies on that.
    ''' </summary>
    Private ReadOnly configFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    Public Sub New()
        'Each test keeps its settings in a new folder of its own, not in the machine's
        GetType(Module1).GetField("configLocation", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, configFolder)
        ' These values are shared between tests, so each test starts from autoconnect on and the
        ' address localhost, which later asserts compare against.
        autoconnect = True
        address = "localhost"
    End Sub

    'Handles the window messages until the condition holds, for 10 seconds at the most
    Private Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim clock As Stopwatch = Stopwatch.StartNew()
        ' The condition is checked before each pump, so the wait returns at once if it already
        ' holds; on timeout it returns quietly and the caller's Assert reports the failure.
        Do Until condition() OrElse clock.ElapsedMilliseconds > 10000
            ' DoEvents lets BeginInvoke callbacks and timer ticks run on this thread, which is the
            ' thread that created the forms.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Shared Function ShowMainWindow() As Form1
        Dim form As New Form1()
        form.Timer2.Enabled = False 'no splash and no saved settings: the test sets the address
        form.Show()
        Return form
    End Function

    Private Shared Function FreePort() As Integer
        ' Port 0 makes the system pick a free port, which is read back and released so that a test
        ' can bind it or leave it unbound.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    <Fact>
    Public Sub ServerFoundShowsThePage()
        Dim port As Integer = FreePort()
        Dim listener As HttpListener = Serve(port)
        address = "127.0.0.1:" & port
        Dim form As Form1 = ShowMainWindow()
        form.retry()
        ' The page loads on a background thread and completes through the form's messages, so the
        ' wait must pump them rather than just sleep.
        WaitFor(Function() Not form.Panel1.Visible)
        Assert.False(form.Panel1.Visible)
        Assert.True(form.Controls.OfType(Of GeckoWebBrowser)().Single().Visible)
        Assert.False(form.Timer1.Enabled)
        form.Close()
        ' Stop makes GetContext in the server's Answer loop throw; the exception is caught, and
        ' the loop ends because the listener is no longer listening.
        listener.Stop()
    End Sub

    <Fact>
    Public Sub ServerNotFoundShowsThePanelFromTheSecondTryAndRetries()
        ' Nothing listens on a port just freed by FreePort, so the connection fails.
        address = "127.0.0.1:" & FreePort()
        Dim form As Form1 = ShowMainWindow()
        form.retry()
        ' The first failure starts Timer1 and shows Panel1, but Panel2 must stay hidden until a
        ' later try.
        WaitFor(Function() form.Timer1.Enabled)
        Assert.True(form.Panel1.Visible)
        Assert.False(form.Panel2.Visible)
        WaitFor(Function() form.Panel2.Visible) 'the timer tries again by itself
        Assert.True(form.Panel2.Visible)
        ' Button1 hides Panel2 and stops the timer at once; the retry it starts fails again and
        ' brings both back.
        form.Button1.PerformClick()
        Assert.False(form.Panel2.Visible)
        Assert.False(form.Timer1.Enabled)
        WaitFor(Function() form.Panel2.Visible)
        Assert.True(form.Timer1.Enabled)
        form.Close()
    End Sub

    <Fact>
    Public Sub AnnouncementsSetTheAddressOnlyWhileDiscoveryIsOnAndCloseStopsTheListener()
        Dim form As Form1 = ShowMainWindow() 'its Load starts the UDP listener
        Dim announcer As New UdpClient()
        ' The byte count equals the character count because every datagram here is ASCII.
        Dim announce = Sub(datagram As String) announcer.Send(Text.Encoding.ASCII.GetBytes(datagram), datagram.Length, "127.0.0.1", UDP_Port)
        announce("no colon")
        announce("not a host:80")
        ' No state change can be awaited, so a fixed sleep gives the listener time to handle both
        ' malformed datagrams.
        Threading.Thread.Sleep(500)
        Assert.Equal("localhost", address)
        announce("127.0.0.1:80")
        WaitFor(Function() address = "127.0.0.1")
        Assert.Equal("127.0.0.1", address)
        autoconnect = False
        announce("localhost:80")
        Threading.Thread.Sleep(500)
        Assert.Equal("127.0.0.1", address)
        ' After Close the listener must be stopped, so even with autoconnect back on the address
        ' stays unchanged.
        form.Close()
        autoconnect = True
        announce("localhost:80")
        Threading.Thread.Sleep(500)
        Assert.Equal("127.0.0.1", address)
    End Sub

    <Fact>
    Public Sub SplashClosesByItself()
        Dim frm As New splash()
        frm.Show()
        ' Timer1 can only tick while WaitFor pumps messages.
        WaitFor(Function() Not frm.Visible)
        Assert.False(frm.Visible)
    End Sub

    Private Shared Sub SaveInDialog(ByVal auto As Boolean, ByVal host As String)
        Dim frm As New ConnectForm()
        frm.Show()
        frm.CheckBox1.Checked = auto
        ' Ticking the box must disable the address field, and clearing it must enable the field.
        Assert.Equal(Not auto, frm.TextBox1.Enabled)
        frm.TextBox1.Text = host
        frm.Button1.PerformClick()
    End Sub

    <Fact>
    Public Sub SettingsSavedInTheDialogAreReadBack()
        Dim typed As String = "127.0.0.1:" & FreePort()
        SaveInDialog(False, typed)
        ' The values are overwritten first, so the asserts pass only if readSettings took them
        ' from the saved file.
        autoconnect = True
        address = "localhost"
        readSettings()
        Assert.False(autoconnect)
        Assert.Equal(typed, address)
        SaveInDialog(True, typed)
        readSettings()
        Assert.True(autoconnect)
    End Sub

    <Fact>
    Public Sub ReadSettingsKeepsTheValuesForAMissingFileAndUnknownLines()
        ' The folder does not exist yet, so this covers the missing-file case.
        readSettings()
        IO.Directory.CreateDirectory(configFolder)
        ' One line has no equals sign and the other an unknown key; neither may change a value.
        IO.File.WriteAllLines(configFolder & "/config.txt", {"no equals sign", "colour=blue"})
        readSettings()
        Assert.True(autoconnect)
        Assert.Equal("localhost", address)
    End Sub
End Class
