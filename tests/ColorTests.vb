''' <summary>
''' Clicks the main window's colour and filter buttons on a generated 40 x 30 PNG opened through
''' Started, and reads the shared Redeye.bmp after each click. Contrast gives a number that
''' softening should lower and sharpening should raise. Undo Last between steps puts the opened
''' image back, so each later check is measured against the same pixels. One test changes the factor
''' through the FormSetup dialog, which Answer closes.
''' </summary>
Public Class ColorTests
    ' How much neighbouring pixels differ, summed over the image: less after softening.
    Private Function Contrast(pic As Bitmap) As Integer
        ' Only the green channel is compared, each pixel with its right neighbour, over rows 1 to
        ' Height-2 and columns 1 to Width-2, so the outer ring never counts; for 40 x 30 that is
        ' 28 rows of 37 differences.
        Dim sum = 0
        For y = 1 To pic.Height - 2
            For x = 1 To pic.Width - 3
                ' CInt makes the subtraction Integer, so a brighter right neighbour gives a
                ' negative difference for Abs instead of a Byte result.
                sum += Math.Abs(CInt(pic.GetPixel(x, y).G) - pic.GetPixel(x + 1, y).G)
            Next
        Next
        Return sum
    End Function

    <Fact>
    Public Sub DarkenAndBrightenStepByTheSetupFactor()
        Using main = Started(Path.Combine(ImageFolder(0, "a.png"), "a.png"))
            Dim before = Redeye.bmp.GetPixel(20, 15).R
            main.ButtonDarken.PerformClick()
            Dim smallstep = before - Redeye.bmp.GetPixel(20, 15).R
            ' With the settings deleted by Started, one Darken should take about 5 percent off
            ' red: a red of 160 must drop by 7 to 9.
            Assert.InRange(smallstep, before * 0.05 - 1, before * 0.05 + 1)
            main.ButtonUndoLast.PerformClick()

            ' Answer is queued before the click because ShowDialog blocks, and the timer answers
            ' the dialog while it is up.
            Answer(Sub(f)
                       DirectCast(f, Redeye.FormSetup).ListBoxBrightenFactor.SelectedIndex = 5
                       DirectCast(f, Redeye.FormSetup).Button1.PerformClick()
                   End Sub)
            main.SetupToolStripMenuItem.PerformClick()
            main.ButtonDarken.PerformClick()
            ' With the new factor, the same red of 160 must now drop by 15 to 17.
            Assert.InRange(before - Redeye.bmp.GetPixel(20, 15).R, before * 0.1 - 1, before * 0.1 + 1)
            main.ButtonUndoLast.PerformClick()
            ' Undo put back the opened image, so Brighten is measured from the same starting red,
            ' 160 giving 175 to 177.
            main.ButtonBrighten.PerformClick()
            Assert.InRange(Redeye.bmp.GetPixel(20, 15).R, before * 1.1 - 1, before * 1.1 + 1)
        End Using
    End Sub

    <Fact>
    Public Sub SoftenBlursOneStepMoreEachClick()
        Using main = Started(Path.Combine(ImageFolder(0, "a.png"), "a.png"))
            Dim sharp = Contrast(Redeye.bmp)
            main.ButtonSoften.PerformClick()
            Dim soft = Contrast(Redeye.bmp)
            main.ButtonSoften.PerformClick()
            ' Both clicks must lower the measure, so a second Soften blurs the already softened
            ' image further.
            Assert.True(soft < sharp And Contrast(Redeye.bmp) < soft)
        End Using
    End Sub

    <Fact>
    Public Sub SharpenTogglesBetweenSharpenedAndAsBefore()
        Using main = Started(Path.Combine(ImageFolder(0, "a.png"), "a.png"))
            Dim before = Redeye.bmp
            main.ButtonSharpen.PerformClick()
            Assert.True(Contrast(Redeye.bmp) > Contrast(before))
            main.ButtonSharpen.PerformClick()
            ' Assert.Same demands the very Bitmap object from before the first click, not an equal
            ' copy.
            Assert.Same(before, Redeye.bmp)
            main.ButtonSharpen.PerformClick()
            Assert.True(Contrast(Redeye.bmp) > Contrast(before))
        End Using
    End Sub

    <Fact>
    Public Sub GrayscaleAndSepiaRecolourTheImage()
        Using main = Started(Path.Combine(ImageFolder(0, "a.png"), "a.png"))
            main.ButtonGrayscale.PerformClick()
            Dim gray = Redeye.bmp.GetPixel(20, 15)
            Assert.True(gray.R = gray.G And gray.G = gray.B)
            main.ButtonUndoLast.PerformClick()
            main.ButtonSepia.PerformClick()
            Dim sepia = Redeye.bmp.GetPixel(20, 15)
            Assert.True(sepia.R > sepia.G And sepia.G > sepia.B)
        End Using
    End Sub

    <Fact>
    Public Sub PixelizeGivesEachBlockItsAverageColour()
        Using main = Started(Path.Combine(ImageFolder(0, "a.png"), "a.png"))
            ' This is the green total of the top-left 8 x 8 block, which the integer division by
            ' 64 turns into that block's expected average.
            Dim sum = 0
            For y = 0 To 7
                For x = 0 To 7
                    sum += Redeye.bmp.GetPixel(x, y).G
                Next
            Next
            ' The designer hides the button, so its Click is raised directly.
            Raise(main.ButtonPixelize, "OnClick", EventArgs.Empty)
            Assert.Equal(sum \ 64, Redeye.bmp.GetPixel(0, 0).G)
            Assert.Equal(Redeye.bmp.GetPixel(0, 0), Redeye.bmp.GetPixel(7, 7))
            ' Pixel (8, 8) lies in the next block, so it must differ.
            Assert.NotEqual(Redeye.bmp.GetPixel(7, 7), Redeye.bmp.GetPixel(8, 8))
        End Using
    End Sub
End Class
