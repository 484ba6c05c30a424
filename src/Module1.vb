Imports System.IO

Module Module1
    ''' <summary>
    ''' These defaults apply until readSettings finds matching entries in the config file.
    ''' </summary>
    Public autoconnect As Boolean = True
    Public UDP_Port As Integer = 8587
    Public address As String = "localhost"
    Public appversion As String = "1.0.1"
    ''' <summary>
    ''' Settings are shared by all users of the machine, under the common application data folder.
    ''' </summary>
    Private configLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\SIMS_online"

    Public Sub saveSettings(ByVal auto As Boolean, ByVal host As String)
        'Change our internal values
        autoconnect = auto
        address = host

        'write values to file for persistent storage
        Try
            If Not Directory.Exists(configLocation) Then
                Directory.CreateDirectory(configLocation)
            End If

            Dim conf As New System.Text.StringBuilder()
            ' An address is written only when auto-connect is off. With auto-connect on, a later
            ' readSettings leaves address at its current value until a UDP announcement replaces
            ' it.
            If auto Then
                conf.AppendLine("auto=1")
            Else
                conf.AppendLine("auto=0")
                conf.AppendLine("address=" & host)
            End If
            File.WriteAllText(configLocation & "/config.txt", conf.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error saving settings")
        End Try
    End Sub

    Public Sub readSettings()
        'read values from file in order to populate the form
        Try
            ' A missing or unreadable file throws; the empty Catch then keeps the current values.
            Dim fileLines() As String = File.ReadAllLines(configLocation & "/config.txt")
            Dim Parameter() As String
            For i = 0 To fileLines.Length - 1
                ' Only the text between the first and second "=" is used as the value, so
                ' "address=a=b" yields "a". Lines without "=" are ignored.
                Parameter = fileLines(i).Split("=")
                If Parameter.Length > 1 Then
                    Select Case Parameter(0).ToLower
                        Case "auto"
                            ' Any value other than exactly "1" turns auto-connect off.
                            If Parameter(1) = "1" Then
                                autoconnect = True
                            Else
                                autoconnect = False
                            End If
                        Case "address"
                            address = Parameter(1)
                    End Select
                End If
            Next
        Catch ex As Exception
            'do nothing
        End Try
    End Sub
End Module
