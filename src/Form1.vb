Imports System.Net
Imports System.Net.Sockets

Public Class Form1
    ''' <summary>
    ''' Bound to UDP_Port by InitializeUDPReceiver and closed in Form1_FormClosing; that close is
    ''' what unblocks the receive loop.
    ''' </summary>
    Private receivingClient As UdpClient
    Private receivingThread As Threading.Thread
    ''' <summary>
    ''' Set only by Form1_FormClosing and polled by Receiver after each receive attempt, so the
    ''' background loop can end.
    ''' </summary>
    Private _closing As Boolean = False

    Private WithEvents wb2 As Skybound.Gecko.GeckoWebBrowser

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        wb2 = New Skybound.Gecko.GeckoWebBrowser()
    End Sub

    Public Sub OpenConnect()
        Dim frm As New ConnectForm()
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Public Sub InitializeUDPReceiver()
        Try
            'Create the listener
            receivingClient = New UdpClient(UDP_Port)

            'Create the thread
            receivingThread = New Threading.Thread(AddressOf Receiver)
            ' A background thread does not keep the process alive, so the application can exit
            ' even while Receive is blocked.
            receivingThread.IsBackground = True
            receivingThread.Start()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Receiver()
        'wait for a response
        Dim remoteEndpoint As IPEndPoint = New IPEndPoint(IPAddress.Any, UDP_Port)

        Do
            'Receiving data from bound socket
            Try
                ' Blocks until a datagram arrives and refills remoteEndpoint with the sender's
                ' address.
                Dim data As Byte() = receivingClient.Receive(remoteEndpoint)
                Dim strData As String = System.Text.Encoding.ASCII.GetString(data)

                If autoconnect Then
                    Dim pos As Integer = strData.IndexOf(":")
                    'take it only when it names a host, so that it can't change the rest of the address
                    If Uri.CheckHostName(strData.Substring(0, pos)) <> UriHostNameType.Unknown Then
                        ' The new host is written to the module-level address from this thread and
                        ' is used by the next retry on the UI thread.
                        address = strData.Substring(0, pos)
                    End If
                End If

            Catch ex As Exception
                'Do nothing, next pass will determine termination
            End Try

            ' Form1_FormClosing closes the client, which makes the pending Receive throw. Control
            ' then reaches this check and the loop ends.
            If _closing Then Exit Sub 'exit thread

        Loop
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitializeUDPReceiver() 'Start up the listener

            'Force configuration of Xulrunner here, so it doesn't try to do it later during a thread.
            Skybound.Gecko.Xpcom.Initialize("xulrunner")


            Me.Controls.Add(wb2)
            wb2.Visible = False
            wb2.Dock = DockStyle.Fill
            AddHandler wb2.DocumentCompleted, AddressOf wb2_documentComplete

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error starting the browser")
            ' Close is queued rather than called directly, so it runs after Load has returned.
            Me.BeginInvoke(New MethodInvoker(AddressOf Close)) 'closes once the form has started
        End Try

    End Sub

    Private Sub wb2_documentComplete(ByVal sender As Object, ByVal e As EventArgs)
        ' A page with at least one stylesheet counts as a successful load. Anything else, such as
        ' an error page, keeps Panel1 showing and starts Timer1 so retry runs again.
        If wb2.Document.StyleSheets.Count > 0 Then
            Panel1.Visible = False
            wb2.Visible = True
            Timer1.Enabled = False
        Else
            Panel1.Visible = True
            wb2.Visible = False
            ' While Tag is unset the comparison is false. The first failed load therefore only
            ' marks Tag and keeps Panel2 hidden, and every later failure shows it.
            If Panel2.Tag = 1 Then
                Panel2.Visible = True
            Else
                Panel2.Tag = 1
                Panel2.Visible = False
            End If
            Timer1.Enabled = True
        End If
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _closing = True
        Try
            receivingClient.Close()
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    Public Sub retry()
        ' Stops the retry timer during the attempt; wb2_documentComplete turns it back on if the
        ' page fails again.
        Timer1.Enabled = False

        wb2.Visible = False
        Panel1.Visible = True
        Panel2.Visible = False

        wb2.Navigate("http://" & address & "/newsims/")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        retry()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        retry()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Disabling itself first makes this a one-time startup step: splash, then saved settings,
        ' then the first navigation.
        Timer2.Enabled = False

        Dim frm As New splash()
        frm.ShowDialog(Me)
        frm.Dispose()

        readSettings()
        retry()
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        OpenConnect()
    End Sub

    Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
         ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Keys.ToString renders Ctrl+Alt+C as "C, Control, Alt". Returning True marks the key as
        ' handled, so it is not passed on to the focused control.
        If keyData.ToString = "C, Control, Alt" Then
            OpenConnect()
            Return True
        Else
            Return False
        End If
    End Function

End Class
