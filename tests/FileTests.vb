''' <summary>
''' Opens generated images through the file dialog, steps through a folder, saves, zooms and reads
''' the information box, checking the status labels, the file list and the shared image afterwards.
''' ImageFolder makes the images 40, 41, 42 pixels wide in name order, so Redeye.bmp.Width tells
''' which file is open. Dialogs are answered in the order they appear, and Seen records them in that
''' order, so an error box sits after the file or input dialog that led to it.
''' </summary>
Public Class FileTests
    <Fact>
    Public Sub OpenShowsTheFileAndEnablesTheEditing()
        ' The text file checks that only images enter the next and previous list.
        Dim folder = ImageFolder(0, "a.jpg", "b.png", "c.jpg")
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "")
        Using main = Started(Path.Combine(folder, "b.png"))
            ' A width of 41 means the second image, b.png, is the one open.
            Assert.Equal(41, Redeye.bmp.Width)
            Assert.Equal({"a.jpg", "b.png", "c.jpg"}, main.ListNextPrior.Items.Cast(Of String).Select(Function(n) Path.GetFileName(n)))
            Assert.True(main.GroupBox1.Enabled And main.GroupBox6.Enabled And main.ButtonSave.Enabled And main.ButtonOpenNext.Enabled)
            Assert.Equal("b.png", main.ToolStripStatusLabel1.Text)
            Assert.Equal("41 x 30 pixels", main.ToolStripStatusLabel2.Text)
            ' Not locked: the file can be deleted while it is open.
            File.Delete(Path.Combine(folder, "b.png"))
        End Using
    End Sub

    <Fact>
    Public Sub ImageInformationReportsTheFilesPPI()
        Dim folder = ImageFolder(0, "a.jpg")
        Using main = Started(Path.Combine(folder, "a.jpg"))
            Answer(Press("OK"))
            main.ImageInformationToolStripMenuItem.PerformClick()
            ' Width 40 / 150 = 0.2667 shows as 0.27, and height 30 / 150 gives 0.20. vbNewLine in
            ' the message is vbCrLf here.
            Assert.StartsWith("Information: Source Graphics Format: JPEG" & vbCrLf & "Width: 40 pixels, 150 PPI, 0.27 Inches" & vbCrLf & "Height: 30 pixels, 150 PPI, 0.20 Inches", Seen(0))
            ' A BMP, which reports no resolution under Mono, opens at 96 PPI.
            Using pic As New Bitmap(48, 24)
                pic.Save(Path.Combine(folder, "b.bmp"), Imaging.ImageFormat.Bmp)
            End Using
            Answer(Choose(Path.Combine(folder, "b.bmp")))
            main.OpenFileToolStripMenuItem.PerformClick()
            Assert.Equal("b.bmp", main.ToolStripStatusLabel1.Text)
            Answer(Press("OK"))
            main.ImageInformationToolStripMenuItem.PerformClick()
            ' With 96 PPI the width is 48 / 96 = 0.50 inches.
            Assert.StartsWith("Information: Source Graphics Format: Bitmap" & vbCrLf & "Width: 48 pixels, 96 PPI, 0.50 Inches", Seen(0))
        End Using
    End Sub

    <Fact>
    Public Sub AFileThatCannotBeReadKeepsTheCurrentImage()
        Dim folder = ImageFolder(0, "a.png")
        File.WriteAllText(Path.Combine(folder, "broken.jpg"), "not an image")
        Using main = Started(Path.Combine(folder, "a.png"))
            Dim before = Redeye.bmp
            ' The second reply answers the error box the broken file raises; Seen(1) is that box,
            ' after the file dialog.
            Answer(Choose(Path.Combine(folder, "broken.jpg")), Press("OK"))
            main.OpenFileToolStripMenuItem.PerformClick()
            ' The failed open leaves the same Bitmap object and the old file name in place.
            Assert.Same(before, Redeye.bmp)
            Assert.StartsWith("Error", Seen(1))
            Assert.Equal("a.png", main.ToolStripStatusLabel1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NextAndPreviousStepThroughTheFolderAndStopAtItsEnds()
        Dim folder = ImageFolder(0, "a.png", "b.png", "c.png")
        Using main = Started(Path.Combine(folder, "b.png"))
            main.ButtonOpenNext.PerformClick()
            Assert.Equal("c.png", main.ToolStripStatusLabel1.Text)
            Assert.Equal(42, Redeye.bmp.Width)
            main.ButtonOpenNext.PerformClick()
            ' At the end of the folder Next stays on c.png and briefly shows a form whose text
            ' mentions the last file.
            Assert.Equal("c.png", main.ToolStripStatusLabel1.Text)
            Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is Redeye.FormDisappearing AndAlso f.Controls(0).Text.Contains("last"))
            ' The menu entry and the button each step back one file: c to b to a.
            main.OpenPreviousFileToolStripMenuItem.PerformClick()
            main.ButtonOpenPrior.PerformClick()
            Assert.Equal("a.png", main.ToolStripStatusLabel1.Text)
            ' The keys that the arrows' tooltips name: F9 next, F8 previous.
            Raise(main, "OnKeyDown", New KeyEventArgs(Keys.F9))
            Assert.Equal("b.png", main.ToolStripStatusLabel1.Text)
            Raise(main, "OnKeyDown", New KeyEventArgs(Keys.F8))
            Assert.Equal("a.png", main.ToolStripStatusLabel1.Text)
            main.ButtonOpenPrior.PerformClick()
            ' At the first file Previous stays on a.png, the 40-pixel image.
            Assert.Equal(40, Redeye.bmp.Width)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheChosenFormatAndAsksTheJPEGQuality()
        Dim folder = ImageFolder(0, "a.png")
        Using main = Started(Path.Combine(folder, "a.png"))
            Dim proposed As String = Nothing
            Answer(Sub(f)
                       proposed = Find(Of ComboBox)(f, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text
                       Choose(Path.Combine(folder, "out.png"))(f)
                   End Sub)
            main.ButtonSave.PerformClick()
            ' The proposed name is the opened name with the setup suffix added before the
            ' extension.
            Assert.Equal("a_edited.png", proposed)
            Using saved As New Bitmap(Path.Combine(folder, "out.png"))
                Assert.Equal(Imaging.ImageFormat.Png, saved.RawFormat)
            End Using

            ' JPEGprompt makes each JPEG save ask for a quality, which Type answers.
            Redeye.JPEGprompt = True
            For Each quality In {"10", "90"}
                Answer(Choose(Path.Combine(folder, "q" & quality & ".jpg")), Type(quality))
                main.SaveAsToolStripMenuItem.PerformClick()
            Next
            ' Quality 10 must give a smaller file than quality 90 for the same image.
            Assert.True(New FileInfo(Path.Combine(folder, "q10.jpg")).Length < New FileInfo(Path.Combine(folder, "q90.jpg")).Length)
            Using saved As New Bitmap(Path.Combine(folder, "q10.jpg"))
                Assert.Equal(Imaging.ImageFormat.Jpeg, saved.RawFormat)
            End Using

            ' An entry that is not a number saves nothing.
            Answer(Choose(Path.Combine(folder, "none.jpg")), Type(""), Press("OK"))
            main.ButtonSave.PerformClick()
            Assert.False(File.Exists(Path.Combine(folder, "none.jpg")))
            Assert.StartsWith("Error: Invalid entry", Seen(2))
        End Using
    End Sub

    <Fact>
    Public Sub ZoomShowsThePictureWholeAtFourAndAQuarterLargerEachStep()
        Dim folder = ImageFolder(0, "a.png")
        Using main = Started(Path.Combine(folder, "a.png"))
            ' Whole: one side fills Panel1 (less its border), the other fits, and the aspect is kept.
            Dim whole = main.PictureBox1.Size
            ' Panel1's size less 4 leaves out its border; the larger of the two ratios must be 1
            ' to two decimal places.
            Assert.Equal(1.0, Math.Max(whole.Width / (main.Panel1.Width - 4), whole.Height / (main.Panel1.Height - 4)), 2)
            Assert.Equal(40 / 30, whole.Width / whole.Height, 1)
            ' Four is the whole picture and each step adds a quarter of it, so 6 gives 1 + 2 ×
            ' 0.25 = 1.5 times the whole size.
            main.TrackBar2.Value = 6
            Assert.Equal(whole.Width * 1.5, main.PictureBox1.Width, 0)
            ' At 1.5 times the picture is wider than Panel1, so a horizontal scroll bar appears.
            Assert.True(main.Panel1.HorizontalScroll.Visible)
        End Using
    End Sub
End Class
