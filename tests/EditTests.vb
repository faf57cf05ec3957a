''' <summary>
''' Drives the edit buttons and Edit menu entries, then checks the shared image size, print size and
''' border flag, and the undo and menu states. Info answers the information box and returns its
''' recorded text. Resize fills Form2 as a user would. Each reply is queued with Answer before the
''' click that opens its modal dialog, since the click does not return until the dialog closes.
''' </summary>
Public Class EditTests
    Private Function Info(main As Redeye.Form1) As String
        Answer(Press("OK"))
        main.ImageInformationToolStripMenuItem.PerformClick()
        ' Seen(0) is the caption and text of the information box, starting "Information: ".
        Return Seen(0)
    End Function

    ' Form2 driven as a user would: 4 x 6 Inch with a 1/8 inch border, then OK.
    Private Sub Resize(main As Redeye.Form1)
        Answer(Sub(f)
                   Dim resize = DirectCast(f, Redeye.Form2)
                   resize.ListBox1.SelectedIndex = 3
                   resize.ListBox2.SelectedIndex = 1
                   resize.Button1.PerformClick()
               End Sub)
        main.ButtonResize.PerformClick()
    End Sub

    <Fact>
    Public Sub UndoLastBringsBackTheImageBeforeTheLastChange()
        Using main = Started(Path.Combine(ImageFolder(0, "a.png"), "a.png"))
            ' Nothing has changed yet, so there is nothing to undo.
            Assert.False(main.ButtonUndoLast.Enabled)
            main.ButtonRotateClockwise.PerformClick()
            Assert.True(main.ButtonUndoLast.Enabled)
            main.ButtonUndoLast.PerformClick()
            Assert.Equal(New Size(40, 30), Redeye.bmp.Size)
            ' After one undo the button is off again, so only the last change can be undone.
            Assert.False(main.ButtonUndoLast.Enabled)
            main.ButtonRotateCounterClockwise.PerformClick()
            ' The menu entry undoes the change just like the button.
            main.UndoLastToolStripMenuItem.PerformClick()
            Assert.Equal(New Size(40, 30), Redeye.bmp.Size)
        End Using
    End Sub

    <Fact>
    Public Sub ResizeToAPrintSizeWithABorderThenBackToLastResize()
        Using main = Started(Path.Combine(ImageFolder(0, "a.jpg"), "a.jpg"))
            Resize(main)
            ' A 4 x 6 inch print less a 1/8 inch border on each side gives 4 - 0.25 = 3.75 by 6 -
            ' 0.25 = 5.75.
            Assert.Equal(New SizeF(3.75, 5.75), Redeye.photosize)
            Assert.True(Redeye.borders_done)
            Dim resized = Redeye.bmp.Size
            Assert.NotEqual(New Size(40, 30), resized)
            ' The corner is the white border.
            Assert.Equal(Color.White.ToArgb(), Redeye.bmp.GetPixel(0, 0).ToArgb())
            ' The image is wider than tall, so the information box divides its width by the long
            ' side, 5.75; a width of 575 would give 100 PPI.
            Dim ppi = CInt(resized.Width / 5.75)
            Assert.Contains("Width: " & resized.Width & " pixels, " & ppi & " PPI, 5.75 Inches", Info(main))
            Assert.True(main.ButtonUndoLastResize.Enabled)

            main.ButtonRotateClockwise.PerformClick()
            ' Back to last resize discards the rotation made after the resize, by either the
            ' button or the menu entry.
            main.ButtonUndoLastResize.PerformClick()
            Assert.Equal(resized, Redeye.bmp.Size)
            main.ButtonRotateClockwise.PerformClick()
            main.BackToLastResizeToolStripMenuItem.PerformClick()
            Assert.Equal(resized, Redeye.bmp.Size)
            ' The resize itself is undone like any other change.
            main.ButtonUndoLast.PerformClick()
            main.ButtonUndoLast.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub ResizeRefusesAnIncompatibleBorderAndTakesASpecifiedSizeCroppedRound()
        Using main = Started(Path.Combine(ImageFolder(0, "a.jpg"), "a.jpg"))
            ' The value -1 shows if the deferred code never ran.
            Dim border = -1
            Answer(Sub(f)
                       Dim resize = DirectCast(f, Redeye.Form2)
                       ' 2 x 3 Inch cannot take a 3/4 inch border: a message, and no border again.
                       resize.ListBox1.SelectedIndex = 0
                       ' BeginInvoke runs this after the dialog has handled the first selection.
                       ' Choosing a 3/4 inch border then brings up the error box, answered by
                       ' Press("OK"), and index 6 is the specified size, answered by Type("3 x
                       ' 4").
                       f.BeginInvoke(Sub()
                                         resize.ListBox2.SelectedIndex = 4
                                         border = resize.ListBox2.SelectedIndex
                                         resize.ListBox1.SelectedIndex = 6
                                         ' Setting SelectedIndex raises no Click, so the handler
                                         ' that asks for the specified size is reached by raising
                                         ' OnClick.
                                         Raise(resize.ListBox1, "OnClick", EventArgs.Empty)
                                         resize.RadioButtonEllipse2.Checked = True
                                         resize.ButtonRotate.PerformClick()
                                         resize.ButtonZoomIn.PerformClick()
                                         resize.Button1.PerformClick()
                                     End Sub)
                   End Sub, Press("OK"), Type("3 x 4"))
            main.ButtonResize.PerformClick()
            Assert.Equal(0, border)
            ' Seen(0) is Form2 itself, so the error box is the second dialog answered.
            Assert.StartsWith("Error: Incompatible paper size", Seen(1))
            Assert.Equal(New SizeF(3, 4), Redeye.photosize)
            Assert.Equal("3 x 4", Redeye.specialsize)
            ' Round: the corners are white, the centre is the picture.
            Assert.Equal(Color.White.ToArgb(), Redeye.bmp.GetPixel(0, 0).ToArgb())
            Assert.NotEqual(Color.White.ToArgb(), Redeye.bmp.GetPixel(Redeye.bmp.Width \ 2, Redeye.bmp.Height \ 2).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ResizeClosedWithCancelChangesNothing()
        Using main = Started(Path.Combine(ImageFolder(0, "a.jpg"), "a.jpg"))
            Dim before = Redeye.bmp
            Answer(Sub(f) DirectCast(f, Redeye.Form2).Button2.PerformClick())
            main.ButtonResize.PerformClick()
            Assert.Same(before, Redeye.bmp)
            ' Cancel leaves no undo step.
            Assert.False(main.ButtonUndoLast.Enabled Or main.ButtonUndoLastResize.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub RestoreOriginalBringsBackTheOpenedImageAndItsPPI()
        Using main = Started(Path.Combine(ImageFolder(0, "a.jpg"), "a.jpg"))
            Resize(main)
            main.ButtonRotateClockwise.PerformClick()
            main.ButtonRestore.PerformClick()
            Assert.Equal(New Size(40, 30), Redeye.bmp.Size)
            ' Restore also clears the print size, so the information box falls back to the file's
            ' 150 PPI from its JFIF header.
            Assert.Equal(0, Redeye.photosize.Width)
            Assert.Contains("Width: 40 pixels, 150 PPI", Info(main))
            main.ButtonGrayscale.PerformClick()
            main.RestoreOriginalToolStripMenuItem.PerformClick()
            ' Grayscale made red equal blue. At the centre of the gradient red is near 150 and
            ' blue near 110, so unequal channels show the original colours are back.
            Assert.NotEqual(Redeye.bmp.GetPixel(20, 15).R, Redeye.bmp.GetPixel(20, 15).B)
        End Using
    End Sub

    <Fact>
    Public Sub ReducePixelsAndPPIResamplesToTheLowerPPIAndRefusesOtherEntries()
        ' The image is 1200 x 900, so it still has enough pixels after the resize to go down to
        ' 100 PPI.
        Using main = Started(Path.Combine(ImageFolder(1200, "a.jpg"), "a.jpg"))
            main.EditToolStripMenuItem.ShowDropDown()
            ' With no print size chosen yet, the entry stays off.
            Assert.False(main.ReducePixelsAndPPIToolStripMenuItem.Enabled)
            Resize(main)
            main.EditToolStripMenuItem.ShowDropDown()
            Assert.True(main.ReducePixelsAndPPIToolStripMenuItem.Enabled)
            Dim resized = Redeye.bmp.Size
            Dim ppi = CInt(resized.Width / 5.75)

            ' An empty entry, a non-number and the current PPI are all refused; Seen(1) is the
            ' error box after the input box, and the size is unchanged.
            For Each entry In {"", "many", CStr(ppi)}
                Answer(Type(entry), Press("OK"))
                main.ReducePixelsAndPPIToolStripMenuItem.PerformClick()
                Assert.StartsWith("Error: Invalid entry", Seen(1))
                Assert.Equal(resized, Redeye.bmp.Size)
            Next

            Answer(Type("100"))
            main.ReducePixelsAndPPIToolStripMenuItem.PerformClick()
            ' The width scales by new over old PPI: 900 pixels at 150 PPI reduced to 100 gives
            ' 600.
            Assert.Equal(CInt(resized.Width * 100 / ppi), Redeye.bmp.Width)
            Assert.Contains("100 PPI, 5.75 Inches", Info(main))
        End Using
    End Sub

    <Fact>
    Public Sub RotateTurnsTheImageByNinetyDegrees()
        Using main = Started(Path.Combine(ImageFolder(0, "a.png"), "a.png"))
            Dim topleft = Redeye.bmp.GetPixel(0, 0)
            Dim topright = Redeye.bmp.GetPixel(39, 0)
            main.ButtonRotateClockwise.PerformClick()
            Assert.Equal(New Size(30, 40), Redeye.bmp.Size)
            ' Clockwise moves the top-left pixel to the top of the last column, x = 29 of the
            ' 30-pixel width.
            Assert.Equal(topleft, Redeye.bmp.GetPixel(29, 0))
            main.ButtonRotateCounterClockwise.PerformClick()
            ' After one clockwise and two counterclockwise turns the net turn is one
            ' counterclockwise, which brings the old top-right pixel to (0, 0).
            main.ButtonRotateCounterClockwise.PerformClick()
            Assert.Equal(topright, Redeye.bmp.GetPixel(0, 0))
        End Using
    End Sub
End Class
