' Lets the user frame a print from the shared bitmap bmp by choosing a print size, a white border
' and an orientation, then zooming and panning a scaled preview. Panel1 acts as a viewport whose
' aspect matches the print, and PictureBox1 holds a thumbnail that moves inside it. display
' rebuilds the viewport and thumbnail after each size, border, zoom or rotate change, with r as
' the shared bitmap-to-preview scale. On OK, the visible region is redrawn at full resolution,
' optionally clipped to an ellipse or circle, and replaces bmp. Tag tells the caller "ok" or
' "cancel".
Imports System.Drawing.Drawing2D

Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Print size in inches, short side first as listed; after display it holds the area inside the
    ''' border, which is what is exported to photosize.
    ''' </summary>
    Public sz As SizeF
    Public zz As Single = 2.222
    ''' <summary>
    ''' Bitmap pixels per preview pixel. Zoom changes only this value, and OK multiplies preview
    ''' coordinates by it to get back to bitmap pixels.
    ''' </summary>
    Private r As Single
    Private DragAction As Boolean
    Private drag_startx, drag_starty As Integer
    ''' <summary>
    ''' Border width per side in bitmap pixels; zero means no border.
    ''' </summary>
    Private bordersize As Single
    ''' <summary>
    ''' When True, the viewport takes the orientation opposite to the bitmap's own.
    ''' </summary>
    Private rotate As Boolean = False
    ''' <summary>
    ''' Last non-custom size index, restored when a custom size entry is cancelled or rejected.
    ''' </summary>
    Private selectedlistitem As Integer

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim text As String
        ' The button offers the orientation the bitmap does not already have.
        If bmp.Width > bmp.Height Then
            ButtonRotate.Text = "Rotate to Portrait"
        Else
            ButtonRotate.Text = "Rotate to Landscape"
        End If
        rotate = False
        ' Starts the thumbnail at 1.25 times the box's design width. For example, a 2000 px bitmap
        ' and a 400 px box give r = 4 and a 500 px wide thumbnail.
        r = bmp.Width / PictureBox1.Width * 0.8
        ListBox1.Items.Add("2 x 3  Inch")
        ListBox1.Items.Add("2.5 x 3.5  Inch")
        ListBox1.Items.Add("3 x 5  Inch")
        ListBox1.Items.Add("4 x 6  Inch")
        ListBox1.Items.Add("5 x 7  Inch")
        ListBox1.Items.Add("8 x 10  Inch")
        ListBox1.Items.Add("[Specify] " + specialsize)
        ' Restores the previously chosen size. ListBox1's SelectedIndexChanged handler is empty,
        ' so this does not draw yet.
        ListBox1.SelectedIndex = resize_photosize
        selectedlistitem = resize_photosize

        Me.Top = 8
        Me.Left = 8
        Me.Tag = ""

        ListBox2.Items.Add("No Border")
        ListBox2.Items.Add("1/8 Inch White Border")
        ListBox2.Items.Add("1/4 Inch White Border")
        ListBox2.Items.Add("1/2 Inch White Border")
        ListBox2.Items.Add("3/4 Inch White Border")

        ' This raises ListBox2_SelectedIndexChanged, which makes the first display call. It must
        ' come after ListBox1 is filled and selected, because display reads both lists.
        ListBox2.SelectedIndex = 0
        text = "Zoom and Pan.  Click on Zoom buttons to scale the image.  With the left mouse button pressed, "
        text += "pan (drag) the image in any direction until you have the desired aspect.  Rotate to Portrait or Landscape.  "
        text += "Borders are not shown in panning window."
        Label1.Text = text

        ' Portrait bitmaps get a taller form, with the buttons moved down to match.
        If bmp.Width > bmp.Height Then
            Button1.Top = 320
            Button2.Top = 320
            Me.Height = 320 + 52
        Else
            Button1.Top = 416
            Button2.Top = 416
            Me.Height = 416 + 52
        End If

        PictureBox1.Cursor = pancursor
    End Sub

    Public Sub display()

        Dim split As String()

        If ListBox1.SelectedIndex = -1 Then
            MessageBox.Show("Please select a size from the list. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If


        ' Val reads the leading number of each side and stops at the first character that is not
        ' part of a number. For example, "2.5 x 3.5  Inch" gives 2.5 and 3.5.
        If ListBox1.SelectedIndex = 6 Then
            split = specialsize.Split("x"c)
            sz.Width = Val(split(0))
            sz.Height = Val(split(1))
        Else
            split = ListBox1.SelectedItem.split("x")
            sz.Width = Val(split(0))
            sz.Height = Val(split(1))
        End If

        ' Reset on each call so a border from an earlier selection does not carry over.
        bordersize = 0

        ' A 3/4 inch border is refused on the three smallest sizes. Resetting ListBox2 raises its
        ' change handler, which redraws the preview with no border.
        If ListBox1.SelectedIndex < 3 And ListBox2.SelectedIndex = 4 Then
            MessageBox.Show("Incompatible paper size for the selected border size. Please re-select. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ListBox2.SelectedIndex = 0
            Return
        End If

        ' A 1/2 inch border is refused on 2 x 3 and 3 x 5.
        If (ListBox1.SelectedIndex = 0 Or ListBox1.SelectedIndex = 2) And ListBox2.SelectedIndex = 3 Then
            MessageBox.Show("Incompatible paper size for the selected border size. Please re-select. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ListBox2.SelectedIndex = 0
            Return
        End If

        If Not ListBox2.SelectedIndex = 0 Then
            Select Case ListBox2.SelectedIndex
                Case 1
                    ' bordersize is in bitmap pixels, measured from pixels per inch across the
                    ' width. It must be computed before sz shrinks. For example, 1200 px over 4 in
                    ' is 300 ppi, and 300 * 0.125 gives 37.5 px.
                    bordersize = bmp.Width / sz.Width * 0.125
                    ' The border is taken from both sides, so 1/8 inch per side removes 1/4 inch
                    ' from each dimension.
                    sz.Width = sz.Width - 0.25
                    sz.Height = sz.Height - 0.25
                Case 2
                    bordersize = bmp.Width / sz.Width * 0.25
                    sz.Width = sz.Width - 0.5
                    sz.Height = sz.Height - 0.5
                Case 3
                    bordersize = bmp.Width / sz.Width * 0.5
                    sz.Width = sz.Width - 1
                    sz.Height = sz.Height - 1
                Case 4
                    bordersize = bmp.Width / sz.Width * 0.75
                    sz.Width = sz.Width - 1.5
                    sz.Height = sz.Height - 1.5
            End Select
        End If

        ' Each branch fixes one viewport side and derives the other from sz. For 4 x 6, a
        ' landscape bitmap gives 200 x 133, rotated 128 x 192; a portrait bitmap gives 150 x 225,
        ' rotated 180 x 120. PictureBox1 keeps its Left and Top, so the pan offset survives zoom.
        If bmp.Width > bmp.Height Then
            If Not rotate Then
                Panel1.Left = 144
                LabelPan.Left = 144
                Panel1.Width = 200
                Panel1.Height = 200 * sz.Width / sz.Height
                PictureBox1.Width = bmp.Width / r
                PictureBox1.Height = bmp.Height / r
                PictureBox1.Image = bmp.GetThumbnailImage(PictureBox1.Width, PictureBox1.Height, Nothing, Nothing)
            Else
                Panel1.Left = 144
                LabelPan.Left = 144
                Panel1.Width = 128
                Panel1.Height = 128 / sz.Width * sz.Height
                PictureBox1.Width = bmp.Width / r
                PictureBox1.Height = bmp.Height / r
                PictureBox1.Image = bmp.GetThumbnailImage(PictureBox1.Width, PictureBox1.Height, Nothing, Nothing)
            End If
        Else
            If Not rotate Then
                Panel1.Left = 194
                LabelPan.Left = 194
                Panel1.Width = 150
                Panel1.Height = 150 * sz.Height / sz.Width
                PictureBox1.Width = bmp.Width / r
                PictureBox1.Height = bmp.Height / r
                PictureBox1.Image = bmp.GetThumbnailImage(PictureBox1.Width, PictureBox1.Height, Nothing, Nothing)
            Else
                Panel1.Height = 120
                Panel1.Left = 144
                Panel1.Width = 120 * sz.Height / sz.Width
                PictureBox1.Width = bmp.Width / r
                PictureBox1.Height = bmp.Height / r
                PictureBox1.Image = bmp.GetThumbnailImage(PictureBox1.Width, PictureBox1.Height, Nothing, Nothing)
            End If
        End If  'bmp.width > bmp.height

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
    End Sub

    Private Sub ButtonZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonZoomOut.Click
        ' A larger r makes a smaller thumbnail, so more of the image fits the viewport.
        r *= 1.05
        display()
    End Sub

    Private Sub ButtonZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonZoomIn.Click
        r /= 1.05
        display()
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        DragAction = True
        ' Stored in PictureBox1's own coordinates. Because the box moves with the cursor, the
        ' offset from this point is the distance left to move.
        drag_startx = e.X
        drag_starty = e.Y
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If DragAction Then
            PictureBox1.Left += e.X - drag_startx
            PictureBox1.Top += e.Y - drag_starty
        End If
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        DragAction = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Tag is how the caller tells cancel from OK after the form closes.
        Me.Tag = "cancel"
        Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim pix As Bitmap
        Dim gr As Graphics
        Dim mask As Boolean
        Dim target, source, ellipsebounds As Rectangle
        Dim diameter As Integer

        Try

            If RadioButtonEllipse1.Checked Or RadioButtonEllipse2.Checked Then
                ' Ellipse modes get at least a 1/32 inch margin. For example, 1200 px over 4 in
                ' gives 9.375 px.
                If bordersize = 0 Then bordersize = bmp.Width / sz.Width * 0.03125
            End If

            ' The viewport size in bitmap pixels plus the border on both sides. For example, a 200
            ' x 133 panel at r = 4 gives 800 x 532 before the border.
            pix = New Bitmap(Panel1.Width * r + bordersize * 2, Panel1.Height * r + bordersize * 2, Imaging.PixelFormat.Format24bppRgb)
            gr = Graphics.FromImage(pix)

            gr.Clear(Color.White)

            ' PictureBox1.Left and Top are zero or negative when the image is panned, so their
            ' negation times r is where the visible region starts in bmp.
            source = New Rectangle((1 - PictureBox1.Left) * r, (1 - PictureBox1.Top) * r, (Panel1.Width - 1) * r, (Panel1.Height - 1) * r)
            ' The white Clear above leaves the border area around this target.
            target = New Rectangle(bordersize, bordersize, pix.Width - bordersize * 2, pix.Height - bordersize * 2)
            gr.DrawImage(bmp, target, source, GraphicsUnit.Pixel)
            mask = False


            If RadioButtonEllipse1.Checked Then
                ' An ellipse inscribed in the image area, 8 px narrower and shorter.
                ellipsebounds = New Rectangle(bordersize, bordersize, pix.Width - 8 - bordersize * 2, pix.Height - 8 - bordersize * 2)
                mask = True
            ElseIf RadioButtonEllipse2.Checked Then
                ' The circle uses the shorter side and is centered along the longer side.
                diameter = Math.Min(pix.Width, pix.Height) - 6 - bordersize * 2
                If pix.Width > pix.Height Then
                    ellipsebounds = New Rectangle((pix.Width - diameter) / 2, bordersize + 1, diameter, diameter)
                Else
                    ellipsebounds = New Rectangle(bordersize + 1, (pix.Height - diameter) / 2, diameter, diameter)
                End If
                mask = True
            Else
                ' In rectangular mode the composed image replaces bmp here, and mask stays False
                ' so the mask step is skipped.
                bmp.Dispose()
                bmp = New Bitmap(pix)
                pix.Dispose()
                gr.Dispose()
            End If

            ' pix is copied into pix2, which is cleared to white and then drawn back through the
            ' ellipse clip, so everything outside the ellipse becomes white. An error here is
            ' shown, and the method then carries on to the "ok" close.
            If mask Then
                Try
                    Dim graphpath As New GraphicsPath
                    Dim pix2 As New Bitmap(pix)
                    gr.Dispose()
                    gr = Graphics.FromImage(pix2)
                    gr.Clear(Color.White)
                    source = New Rectangle(0, 0, pix.Width, pix.Height)
                    target = New Rectangle(0, 0, pix.Width, pix.Height)
                    graphpath.AddEllipse(ellipsebounds)
                    gr.SetClip(graphpath)
                    gr.DrawImage(pix, target, source, GraphicsUnit.Pixel)
                    bmp.Dispose()
                    bmp = New Bitmap(pix2)
                    gr.Dispose()
                    pix2.Dispose()
                    pix.Dispose()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If

            ' Ellipse modes set this too, because of their minimum margin.
            If bordersize > 0 Then borders_done = True Else borders_done = False
            photosize.Width = sz.Width
            photosize.Height = sz.Height

            ' Remembered so the next Load reselects this size.
            resize_photosize = ListBox1.SelectedIndex

            Me.Tag = "ok"
            Me.Close()


        Catch ex2 As Exception
            ' Any failure while composing closes the form as cancelled, leaving bmp as it was
            ' unless it had already been replaced.
            MessageBox.Show(ex2.Message, "Error 114", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Tag = "cancel"
            Close()
        End Try

    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        ' Every border change, including the resets made inside display, redraws the preview.
        display()
    End Sub

    Private Sub ButtonRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRotate.Click
        ' display runs after the flag flips, so the new viewport uses the new orientation.
        If rotate = False Then rotate = True Else rotate = False
        display()
        If ButtonRotate.Text = "Rotate to Portrait" Then ButtonRotate.Text = "Rotate to Landscape" Else ButtonRotate.Text = "Rotate to Portrait"
    End Sub

    Private Sub Form2_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Puts the cursor at a fixed offset from the form's corner each time the form is
        ' activated.
        Dim p As New Point(Me.Left + 260, Me.Top + 200)
        Cursor.Position = p
    End Sub

    ''' <summary>
    ''' Size changes are handled here rather than in SelectedIndexChanged, so each click on the
    ''' list, including a click on the current item, redraws.
    ''' </summary>
    Private Sub ListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        Dim text As String
        Dim split_text() As String

        If ListBox1.SelectedIndex = 6 Then
            text = InputBox("Specfy the size in the a format like  4.5 x 6  long-side (the first value being smaller than the second value).  All values in Inches.", "Special Size", specialsize, -1, -1)
            ' An empty result, for example from cancelling the box, restores the previous size.
            If text = "" Then
                ListBox1.SelectedIndex = selectedlistitem
                Return
            End If
            ' Val returns 0 when the text does not start with a number, for example "x 5".
            If Val(text) = 0 Then
                MessageBox.Show("Invalid entry.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ListBox1.SelectedIndex = selectedlistitem
                Return
            End If
            ' Requires an "x" after at least one character.
            If text.IndexOf("x") < 1 Then
                MessageBox.Show("Invalid entry.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ListBox1.SelectedIndex = selectedlistitem
                Return
            End If
            split_text = text.Split("x"c)
            sz.Width = Val(split_text(0))
            sz.Height = Val(split_text(1))
            If sz.Width < 0.1 Or sz.Height < 0.1 Then
                MessageBox.Show("Invalid entry.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ListBox1.SelectedIndex = selectedlistitem
                Return
            End If
            If sz.Width > sz.Height Then
                MessageBox.Show("Invalid entry.  The first number must be less than or equal to the second number, for example 3 x 4.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ListBox1.SelectedIndex = selectedlistitem
                Return
            End If
            ' Stored in a normalized "W x H" form so display can split it the same way as the
            ' fixed entries.
            specialsize = sz.Width & " x " & sz.Height
            ListBox1.Items(6) = "[Specify] " + specialsize
        End If

        display()
    End Sub


    Private Sub ListBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDown
        ' Skips the custom item so the restore index always points to a fixed size.
        If ListBox1.SelectedIndex <> 6 Then selectedlistitem = ListBox1.SelectedIndex
    End Sub
End Class
