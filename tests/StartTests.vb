''' <summary>
''' Starts the main window and works the Setup dialog through lined-up answers, checking the shared
''' Redeye settings and the registry key below. The restart test saves settings and clears two
''' shared fields. It then opens a new window, so the values the dialog shows can only have come
''' from the registry. The last test enters qualities outside the allowed range, then opens the
''' dialog again to see how the stored value is shown, together with the Help link's message.
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' Registry path under the current user; the start test expects it to exist once the window is
    ''' up.
    ''' </summary>
    Private Const key As String = "Software\Northwind Pixel Inc\TelraRen"

    <Fact>
    Public Sub StartShowsTheMainWindowAndExitClosesIt()
        Using main = Started()
            Assert.True(main.Visible)
            Assert.Equal("Open File", main.ButtonOpenFile.Text)
            Assert.Equal(3, main.MenuStrip1.Items.Count)
            Assert.NotNull(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(key))
            main.ExitToolStripMenuItem.PerformClick()
            Assert.True(main.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub SetupStoresTheSettingsAndTheyAreShownAfterARestart()
        Using main = Started()
            Answer(Sub(f)
                       Dim setup = DirectCast(f, Redeye.FormSetup)
                       setup.TextBoxSuffix.Text = "_web"
                       ' Index 3 of the brighten list is stored as a brightening factor of 8.
                       setup.ListBoxBrightenFactor.SelectedIndex = 3
                       setup.TextBoxJPEG.Text = "60"
                       setup.CheckBoxJPEGPrompt.Checked = True
                       ' Button1 saves the dialog's values, unlike ButtonClose used after the
                       ' restart.
                       setup.Button1.PerformClick()
                   End Sub)
            main.SetupToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal("_web", Redeye.suffix)
        Assert.Equal(8, Redeye.brighteningfactor)
        Assert.Equal(60, Redeye.JPEGquality)
        Assert.True(Redeye.JPEGprompt)
        ' The quality is read back from the registry and compared as a string.
        Assert.Equal("60", Microsoft.Win32.Registry.CurrentUser.OpenSubKey(key).GetValue("JPEGQuality").ToString())

        ' A restart reads the registry again; the dialog shows what it read, and Cancel keeps it.
        Redeye.suffix = "" : Redeye.JPEGquality = 0
        ' Suffix and quality were just cleared, so this new window must reload them from the
        ' registry.
        Using main As New Redeye.Form1
            main.Show()
            Dim shown As New List(Of String)
            Answer(Sub(f)
                       Dim setup = DirectCast(f, Redeye.FormSetup)
                       shown.Add(setup.TextBoxSuffix.Text & " " & setup.ListBoxBrightenFactor.SelectedItem & " " & setup.TextBoxJPEG.Text & " " & setup.CheckBoxJPEGPrompt.Checked)
                       setup.TextBoxSuffix.Text = "_other"
                       ' Closing leaves the changed suffix unsaved, so it stays _web.
                       setup.ButtonClose.PerformClick()
                   End Sub)
            main.SetupToolStripMenuItem.PerformClick()
            Assert.Equal({"_web 8 60 True"}, shown)
        End Using
        Assert.Equal("_web", Redeye.suffix)
    End Sub

    <Fact>
    Public Sub SetupQualityOutsideTenToNinetyIsCappedOrDefault()
        Using main = Started()
            For Each entry In {"95", "5"}
                Answer(Sub(f)
                           Dim setup = DirectCast(f, Redeye.FormSetup)
                           setup.TextBoxJPEG.Text = entry
                           setup.Button1.PerformClick()
                       End Sub)
                main.SetupToolStripMenuItem.PerformClick()
                ' 95 is capped at 90, and 5 becomes 0, which the dialog later shows as its
                ' default.
                Assert.Equal(If(entry = "95", 90, 0), Redeye.JPEGquality)
            Next
            Dim shown As String = Nothing
            ' The Help link's message box opens from the dialog's own loop, and is answered next.
            Answer(Sub(f)
                       shown = DirectCast(f, Redeye.FormSetup).TextBoxJPEG.Text
                       Dim link = DirectCast(f, Redeye.FormSetup).LinkLabel1
                       ' The link click is deferred so it runs within the dialog's loop, and Close
                       ' follows once the link's message is answered.
                       f.BeginInvoke(Sub()
                                         link.GetType().GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
                                         f.Close()
                                     End Sub)
                   End Sub, Press("OK"))
            main.SetupToolStripMenuItem.PerformClick()
            ' A stored quality of 0 is shown as the bracketed default of 75 rather than as a
            ' number.
            Assert.Equal("[Default:75]", shown)
            Assert.StartsWith("JPEG Quality: The JPEG Quality determines", Seen(1))
        End Using
    End Sub
End Class
