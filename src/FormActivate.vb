Public Class FormActivate

    ''' <summary>
    ''' The key is checked exactly as typed. Only a key that passes is stored and saved; the main
    ''' window keeps running either way.
    ''' </summary>
    Private Sub ButtonActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonActivate.Click
        If CheckLicenseKey.IsCorrectLicenseKey(TextBoxLicenseKey.Text) Then
            My.Settings.LicenseKey = TextBoxLicenseKey.Text
            My.Settings.Save()
            Me.Close()
        Else
            MessageBox.Show("Error. License key is wrong.", "Activation error.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
