''' <summary>
''' Edits the image settings: on load it copies the shared suffix, brightening factor, JPEG quality
''' and prompt flag into the controls, and the save button reads them back, clamps the quality,
''' stores all four under the current user's registry key and closes. A JPEG quality of 0 stands for
''' the default of 75 and is shown as placeholder text. Load errors are swallowed silently.
''' </summary>
Public Class FormSetup

    Private Sub FormSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.TextBoxSuffix.Text = suffix
            Me.ListBoxBrightenFactor.Items.Clear()
            Me.ListBoxBrightenFactor.Items.Add(5)
            Me.ListBoxBrightenFactor.Items.Add(6)
            Me.ListBoxBrightenFactor.Items.Add(7)
            Me.ListBoxBrightenFactor.Items.Add(8)
            Me.ListBoxBrightenFactor.Items.Add(9)
            Me.ListBoxBrightenFactor.Items.Add(10)
            ' The list holds factors 5 to 10, so the index is the factor minus 5: factor 7 selects
            ' index 2. A factor outside that range throws here and the catch skips the JPEG
            ' fields.
            Me.ListBoxBrightenFactor.SelectedIndex = brighteningfactor - 5
            If JPEGquality = 0 Then
                Me.TextBoxJPEG.Text = "[Default:75]"
            Else
                Me.TextBoxJPEG.Text = JPEGquality
            End If
            Me.CheckBoxJPEGPrompt.Checked = JPEGprompt
            Me.Label4.Text = "Value 10-90. Default and recommendation is 75."
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim RegKey As Microsoft.Win32.RegistryKey
            ' If the key is absent this is Nothing and the first SetValue fails; settings assigned
            ' before then keep their new values in memory, the beep signals the failure and the
            ' form still closes.
            RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Northwind Pixel Inc\TelraRen", True)
            ' Val reads only a leading number, so the placeholder text gives 0 and keeps the
            ' default; 5 becomes 0 and 95 becomes 90.
            JPEGquality = Val(Me.TextBoxJPEG.Text)
            If JPEGquality < 10 Then JPEGquality = 0
            If JPEGquality > 90 Then JPEGquality = 90
            suffix = Me.TextBoxSuffix.Text
            ' With nothing selected the index is -1, giving a factor of 4.
            brighteningfactor = Me.ListBoxBrightenFactor.SelectedIndex + 5
            RegKey.SetValue("JPEGQuality", JPEGquality)

            RegKey.SetValue("Suffix", suffix)
            RegKey.SetValue("Brightening", brighteningfactor)
            JPEGprompt = Me.CheckBoxJPEGPrompt.Checked
            RegKey.SetValue("JPEGprompt", JPEGprompt)
            RegKey.Close()
        Catch ex As Exception
            Beep()
        End Try
        Me.Close()

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim S As String
        S = "The JPEG Quality determines the quality of the saved image.  The default is 75.  At a value of 75, the quality is virtually the same as the original.  "
        S += "If you choose a factor higher than 75, the file size will increase dramatically without an eye-noticeable difference in quality.  "
        S += vbCrLf & vbCrLf
        S += "If you need to create a very small file size, and quality is not highly important, choose a factor of 60 or 50, or even lower.  Experiment with different factors.  "
        S += vbCrLf & vbCrLf
        S += "If you like to set a quality factor for each Save, check the 'Prompt for JPEG Quality'check-box.  "
        S += vbCrLf & vbCrLf
        S += "To leave the quality factor at the default (recommended), then simply leave the field blank."

        MessageBox.Show(S, "JPEG Quality", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
