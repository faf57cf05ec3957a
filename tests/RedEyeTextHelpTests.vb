''' <summary>
''' Drives the Redeye main window through its buttons, menu items and raised mouse events, then
''' reads pixels back from the shared Redeye.bmp. The red-eye tests build a 40 by 30 picture with
''' EyeFile and draw a frame with Outline. Only then do they pick Remove, Cancel or Undo, since
''' Remove acts on the frame already drawn. The annotation test steps the description button through
''' its labels and compares the result with the bitmap held before posting. The last test checks the
''' opening text of the message each help menu item shows.
''' </summary>
Public Class RedEyeTextHelpTests
    ' Its green and blue exceed its red, so it is no red at all.
    Private Shared ReadOnly sky As Color = Color.FromArgb(90, 140, 200)
    Private Shared ReadOnly red As Color = Color.FromArgb(200, 60, 60)
    ' Its red exceeds green and blue by 60: red at the Threshold's 5, not at 10.
    Private Shared ReadOnly reddish As Color = Color.FromArgb(170, 110, 110)

    ' A sky-blue picture with a red eye inside the frame to be dragged and another outside it.
    Private Function EyeFile() As String
        Dim file = Path.Combine(ImageFolder(0), "eyes.png")
        Using pic As New Bitmap(40, 30)
            Using gr = Graphics.FromImage(pic)
                gr.Clear(sky)
                ' Each eye is a 4 by 4 square, covering x 10 to 13 or 30 to 33 and y 10 to 13.
                gr.FillRectangle(New SolidBrush(red), 10, 10, 4, 4)
                gr.FillRectangle(New SolidBrush(red), 30, 10, 4, 4)
            End Using
            ' Pixel (14,14) lies just past the first square but inside the 8 to 16 frame the tests
            ' drag, so only the threshold decides whether it changes.
            pic.SetPixel(14, 14, reddish)
            pic.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ' Outline Eye, then a drag on the picture from one bitmap pixel to another.
    Private Sub Outline(main As Redeye.Form1, from As Point, [to] As Point)
        main.ButtonRedEye.PerformClick()
        ' Converts bitmap pixels to picture box coordinates using the 40-pixel width of EyeFile's
        ' picture; at a box width of 400 the scale is 10, and point (8,8) is raised at (80,80).
        Dim scale = main.PictureBox1.Width / 40
        Raise(main.PictureBox1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, CInt(from.X * scale), CInt(from.Y * scale), 0))
        Raise(main.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, CInt([to].X * scale), CInt([to].Y * scale), 0))
        ' The context menu that opens on release holds until it is left; Mono's own Hide leaves it.
        main.BeginInvoke(Sub() GetType(ContextMenu).GetMethod("Hide", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.ContextMenu1, Nothing))
        Raise(main.PictureBox1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, CInt([to].X * scale), CInt([to].Y * scale), 0))
    End Sub

    <Fact>
    Public Sub RemoveRedEyeDarkensTheRedPixelsInsideTheFrameOnly()
        Using main = Started(EyeFile())
            main.TrackBar2.Value = 6
            Outline(main, New Point(8, 8), New Point(16, 16))
            main.MenuItemRemoveRedEye.PerformClick()
            Dim eye = Redeye.bmp.GetPixel(11, 11)
            ' The eye's red of 200 falls to no more than its green and blue of 60, and green stays
            ' as it was.
            Assert.True(eye.R <= 60 And eye.G = 60)
            ' TrackBar1 is not set in this test, and at that value the reddish pixel inside the
            ' frame counts as red.
            Assert.True(Redeye.bmp.GetPixel(14, 14).R <= 110)
            ' (31,11) is in the second eye, right of the frame's x of 16, so it keeps its exact
            ' red.
            Assert.Equal(red.ToArgb(), Redeye.bmp.GetPixel(31, 11).ToArgb())
            ' (9,9) is inside the frame but sky, whose red is below its green and blue, so it is
            ' left alone.
            Assert.Equal(sky.ToArgb(), Redeye.bmp.GetPixel(9, 9).ToArgb())
            main.ButtonUndoLast.PerformClick()
            ' Undo brings back the eye's exact colour from before Remove.
            Assert.Equal(red.ToArgb(), Redeye.bmp.GetPixel(11, 11).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub AHigherThresholdLeavesALessRedPixelAlone()
        Using main = Started(EyeFile())
            ' At 10, the reddish pixel's margin of 60 no longer counts, while the eye's margin of
            ' 200 minus 60, which is 140, still does.
            main.TrackBar1.Value = 10
            Outline(main, New Point(8, 8), New Point(16, 16))
            main.MenuItemRemoveRedEye.PerformClick()
            Assert.True(Redeye.bmp.GetPixel(11, 11).R <= 60)
            Assert.Equal(reddish.ToArgb(), Redeye.bmp.GetPixel(14, 14).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub CancelAndAFrameOfNoSizeRemoveNothing()
        Using main = Started(EyeFile())
            Outline(main, New Point(8, 8), New Point(16, 16))
            ' Cancel drops the frame just drawn, so Remove below can only use the second frame.
            main.MenuItemCancelRedEye.PerformClick()
            ' Down and up on the same pixel give a frame of no size, which covers neither (11,11)
            ' nor (12,12).
            Outline(main, New Point(11, 11), New Point(11, 11))
            main.MenuItemRemoveRedEye.PerformClick()
            Assert.Equal(red.ToArgb(), Redeye.bmp.GetPixel(11, 11).ToArgb())
            Assert.Equal(red.ToArgb(), Redeye.bmp.GetPixel(12, 12).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub TextAnnotationIsNotedThenPostedAtTheBottom()
        Using main = Started(Path.Combine(ImageFolder(400, "a.png"), "a.png"))
            ' Kept both to compare pixels after posting and to check that Undo restores this very
            ' object.
            Dim before = Redeye.bmp
            ' An empty entry leaves the button's label unchanged.
            Answer(Type(""))
            main.ButtonDescription.PerformClick()
            Assert.Equal("Text Annotation", main.ButtonDescription.Text)

            Answer(Type("Birthday 2026"))
            main.ButtonDescription.PerformClick()
            Assert.Equal("Post Entry", main.ButtonDescription.Text)
            ' The entered text appears as the label of a separate FormDisappearing window.
            Dim note = Application.OpenForms.OfType(Of Redeye.FormDisappearing)().Single(Function(f) f.Label1.Text = "Birthday 2026")
            Answer(Press("OK"))
            ' Clicking the note only asks for confirmation, and the note stays open.
            Raise(note.Label1, "OnClick", EventArgs.Empty)
            Assert.StartsWith("Edit: You must confirm the edited text.", Seen(0))
            Assert.True(note.Visible)

            ' A second press posts the text: the note window is disposed and the button returns to
            ' its first label.
            main.ButtonDescription.PerformClick()
            Assert.True(note.IsDisposed)
            Assert.Equal("Text Annotation", main.ButtonDescription.Text)
            Dim changed = 0
            For x = 0 To 399
                ' More than 20 pixels of row 290 must change, while row 100 must match exactly, so
                ' the text lands low in the picture.
                If Redeye.bmp.GetPixel(x, 290).ToArgb() <> before.GetPixel(x, 290).ToArgb() Then changed += 1
                Assert.Equal(before.GetPixel(x, 100), Redeye.bmp.GetPixel(x, 100))
            Next
            Assert.True(changed > 20)
            main.ButtonUndoLast.PerformClick()
            ' Undo puts back the same bitmap object, which shows that posting replaced Redeye.bmp
            ' rather than drawing on the old one; that is also why the row comparison against
            ' before works.
            Assert.Same(before, Redeye.bmp)
        End Using
    End Sub

    <Fact>
    Public Sub HelpAboutAndOtherSoftwareEachShowAMessage()
        Using main = Started()
            ' An OK answer is lined up before each click, so the message that click opens gets
            ' closed.
            Answer(Press("OK"))
            main.HelpToolStripMenuItem1.PerformClick()
            Assert.StartsWith("Help: Open a picture", Seen(0))
            Answer(Press("OK"))
            main.AboutToolStripMenuItem.PerformClick()
            Assert.StartsWith("About: Redeye" & vbCrLf & "Version 1.0.0", Seen(0))
            Answer(Press("OK"))
            main.OtherSoftwareToolStripMenuItem.PerformClick()
            Assert.StartsWith("Other Software: Northwind Pixel Inc", Seen(0))
        End Using
    End Sub
End Class
