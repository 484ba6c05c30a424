''' <summary>
''' Dialog for the connection settings: on load it fills the checkbox and address box from
''' readSettings, and ticking the box disables the address box. The button saves both values, calls
''' Form1.retry and closes.
''' </summary>
Public Class ConnectForm

    Private Sub ConnectForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        readSettings()
        CheckBox1.Checked = autoconnect
        TextBox1.Text = address
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        TextBox1.Enabled = Not CheckBox1.Checked
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        saveSettings(CheckBox1.Checked, TextBox1.Text)
        Form1.retry()
        Me.Close()
    End Sub

End Class
