Option Strict Off
Option Explicit On
Imports System.Drawing.Imaging
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' WithEvents lets these fields be named in Handles clauses. Assigning a new control to a field
	''' moves those handlers from the old control to the new one. Renaming a field means changing
	''' every Handles clause that uses the old name.
	''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The Filter is reassigned from imagefiles on every openfile call, so any filter set in the
    ''' designer is replaced at run time.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonUndoLast As System.Windows.Forms.Button
    Friend WithEvents ButtonRestore As System.Windows.Forms.Button
    Friend WithEvents ButtonOpenFile As System.Windows.Forms.Button
    ''' <summary>
    ''' Shown where the mouse is released after an eye frame has been dragged; its items either
    ''' apply the frame or drop it.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItemRemoveRedEye As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemCancelRedEye As System.Windows.Forms.MenuItem
    Friend WithEvents ButtonOpenNext As System.Windows.Forms.Button
    ''' <summary>
    ''' Holds the full paths of the current folder's image files. opennextprior looks up
    ''' currentfilename_full here by exact string, so both must use the same path form.
    ''' </summary>
    Friend WithEvents ListNextPrior As System.Windows.Forms.ListBox
    Friend WithEvents ButtonOpenPrior As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonSharpen As System.Windows.Forms.Button
    Friend WithEvents ButtonSoften As System.Windows.Forms.Button
    Friend WithEvents ButtonBrighten As System.Windows.Forms.Button
    Friend WithEvents ButtonDarken As System.Windows.Forms.Button
    Friend WithEvents ButtonSepia As System.Windows.Forms.Button
    Friend WithEvents ButtonGrayscale As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its value times 10 is the red margin used by MenuItemRemoveRedEye; at 5, red must exceed
    ''' both green and blue by more than 50.
    ''' </summary>
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents ButtonRedEye As System.Windows.Forms.Button
    Friend WithEvents ButtonDescription As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonResize As System.Windows.Forms.Button
    ''' <summary>
    ''' Zoom factor for showimage; every change redraws through TrackBar2_ValueChanged.
    ''' </summary>
    Friend WithEvents TrackBar2 As System.Windows.Forms.TrackBar
	Friend WithEvents ButtonUndoLastResize As System.Windows.Forms.Button
	Friend WithEvents ButtonPixelize As System.Windows.Forms.Button
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents ButtonRotateCounterClockwise As System.Windows.Forms.Button
    Friend WithEvents ButtonRotateClockwise As System.Windows.Forms.Button
    ''' <summary>
    ''' Friend makes these menu items and status labels reachable from any code in the same
    ''' assembly. Making them Private would break any such outside access.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenNextFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenPreviousFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoLastToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackToLastResizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RestoreOriginalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReducePixelsAndPPIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImageInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OtherSoftwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Used both as the dialogs' filter and as the folder-list test in openfile. That test appends
    ''' ";" itself, so the list must keep a ";" between entries and none at the end.
    ''' </summary>
    Private Const imagefiles As String = "*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.tif;*.tiff"
    ' The image right after the last Sharpen, so that the next click can take it back.
    Private sharpenedbmp As Bitmap
    ' The red-eye frame on PictureBox1, where its drag started, and whether one is being outlined.
    Private eyeframe As Rectangle
    Private eyestart As Point
    Private outlining As Boolean
    ' The text annotation's note while it waits for Post Entry.
    Private annotation As FormDisappearing

    ''' <summary>
    ''' Reads the values that savefile and the colour buttons rely on, so they hold their defaults
    ''' even on a first run.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The settings that FormSetup writes; the key is made when missing so that it finds it.
        Dim RegKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Northwind Pixel Inc\TelraRen")
        ' GetValue returns the second argument when a value is missing; Option Strict Off lets the
        ' Object results convert implicitly to the fields' types.
        JPEGquality = RegKey.GetValue("JPEGQuality", 0)
        suffix = RegKey.GetValue("Suffix", "_edited")
        brighteningfactor = RegKey.GetValue("Brightening", 5)
        JPEGprompt = RegKey.GetValue("JPEGprompt", False)
        RegKey.Close()
        ' Without KeyPreview, F8 and F9 would reach only the focused control and never
        ' Form1_KeyDown.
        Me.KeyPreview = True
    End Sub

    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F9 steps forward and F8 back through ListNextPrior, the same as the arrow buttons.
        If e.KeyCode = Keys.F9 Then opennextprior(1)
        If e.KeyCode = Keys.F8 Then opennextprior(-1)
    End Sub

    Private Sub closeit()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each call opens a new modeless FormDisappearing, so the caller carries on without waiting
    ''' for it.
    ''' </summary>
    Private Sub notice(ByVal text As String)
        Dim formnotice As New FormDisappearing
        formnotice.Label1.Text = text
        formnotice.Show()
    End Sub

    ''' <summary>
    ''' Shows bmp in PictureBox1: whole at the zoom trackbar's minimum of 4, and a quarter of that
    ''' size larger for each step above it.
    ''' </summary>
    Private Sub showimage()
        ' Example: a 804 x 604 panel and a 4000 x 3000 image give a fit of min(800/4000, 600/3000)
        ' = 0.2; at zoom 6 that is 0.3, a 1200 x 900 display.
        Dim scale As Single = Math.Min((Panel1.Width - 4) / bmp.Width, (Panel1.Height - 4) / bmp.Height) * TrackBar2.Value / 4
        Dim shown As Image = PictureBox1.Image
        ' The display is a scaled copy, so bmp keeps its full pixels; Max(1, …) keeps a tiny fit
        ' from asking for a zero-sized bitmap.
        PictureBox1.Image = New Bitmap(bmp, Math.Max(1, CInt(bmp.Width * scale)), Math.Max(1, CInt(bmp.Height * scale)))
        PictureBox1.Size = PictureBox1.Image.Size
        ' The old display image is disposed only after the new one is in place, so PictureBox1
        ' never holds a disposed image.
        If Not shown Is Nothing Then shown.Dispose()
        ToolStripStatusLabel2.Text = bmp.Width & " x " & bmp.Height & " pixels"
        ' The menu handler runs first so that the three buttons below copy the Enabled states it
        ' leaves on the menu items.
        EditToolStripMenuItem_DropDownOpening(Me, EventArgs.Empty)
        ButtonUndoLast.Enabled = UndoLastToolStripMenuItem.Enabled
        ButtonUndoLastResize.Enabled = BackToLastResizeToolStripMenuItem.Enabled
        ButtonRestore.Enabled = RestoreOriginalToolStripMenuItem.Enabled
    End Sub

    ' Every change of bmp keeps the image before it for Undo Last.
    Private Sub changebmp(ByVal newbmp As Bitmap)
        ' Only one step is kept: each change overwrites bmp_backup1, so Undo Last reaches back
        ' just to the image before the latest change.
        bmp_backup1 = bmp
        bmp = newbmp
        showimage()
    End Sub

    Private Sub TrackBar2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar2.ValueChanged
        ' Before any file is loaded bmp is Nothing and showimage would fail on bmp.Width.
        If Not bmp Is Nothing Then showimage()
    End Sub

    Private Sub ButtonOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpenFile.Click
        openfile()
    End Sub

    Private Sub openfile()
        OpenFileDialog1.Filter = "Image Files|" & imagefiles
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Return
        ' The folder list is rebuilt only after a successful load, because it is read from
        ' currentfilename_full, which loadfile sets.
        If Not loadfile(OpenFileDialog1.FileName) Then Return
        ' The folder's image files in name order, for Open Next and Open Previous.
        Dim files As New List(Of String)
        For Each f As String In Directory.GetFiles(Path.GetDirectoryName(currentfilename_full))
            ' Compares "*.ext;" against the list, so ".jpg" matches "*.jpg;" but a file without an
            ' extension gives "*;" and is skipped.
            If (imagefiles & ";").Contains("*" & Path.GetExtension(f).ToLower & ";") Then files.Add(f)
        Next
        ' Case-insensitive order, so Open Next and Open Previous follow name order whatever the
        ' letter case.
        files.Sort(StringComparer.OrdinalIgnoreCase)
        ListNextPrior.Items.Clear()
        ListNextPrior.Items.AddRange(files.ToArray())
    End Sub

    ''' <summary>
    ''' Loads a picture and resets all editing state to it; returns False after showing the error,
    ''' and in that case bmp and the backups are left as they were because they are assigned only
    ''' after the read succeeds.
    ''' </summary>
    Private Function loadfile(ByVal filename As String) As Boolean
        Try
            Dim pic As Bitmap
            ' Read through a stream that is closed at once, so that the file is not kept locked.
            Using fs As New FileStream(filename, FileMode.Open, FileAccess.Read), img As Image = Image.FromStream(fs)
                ' Image.FromStream needs its stream for the image's lifetime, so the pixels are
                ' copied into a new Bitmap before the Using block closes the stream.
                pic = New Bitmap(img)
                ' A picture that reports no resolution (a BMP under Mono) opens at 96 PPI.
                pic.SetResolution(If(img.HorizontalResolution > 0, img.HorizontalResolution, 96), If(img.VerticalResolution > 0, img.VerticalResolution, 96))
            End Using
            bmp = pic
            ' The original is kept as a separate copy for Restore Original, with the resolution
            ' set again explicitly so it matches pic.
            bmp_backup0 = New Bitmap(pic)
            bmp_backup0.SetResolution(pic.HorizontalResolution, pic.VerticalResolution)
            bmp_backup1 = Nothing
            bmp_backup2 = Nothing
            currentfilename_full = filename
            ' A zero photosize and the file's own PPI mean no print size has been set yet; Resize
            ' and Reduce Pixels and PPI start from these.
            photosize = New SizeF(0, 0)
            resolution = CInt(pic.HorizontalResolution)
            ButtonSave.Enabled = True : SaveAsToolStripMenuItem.Enabled = True
            ButtonOpenNext.Enabled = True : ButtonOpenPrior.Enabled = True
            ' The editing groups stay disabled until a first picture is loaded, since their
            ' handlers all use bmp.
            GroupBox1.Enabled = True : GroupBox2.Enabled = True : GroupBox4.Enabled = True
            GroupBox5.Enabled = True : GroupBox6.Enabled = True
            ToolStripStatusLabel1.Text = Path.GetFileName(filename)
            showimage()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub ButtonOpenNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpenNext.Click
        opennextprior(1)
    End Sub

    Private Sub ButtonOpenPrior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpenPrior.Click
        opennextprior(-1)
    End Sub

    Private Sub opennextprior(ByVal direction As Integer)
        ' IndexOf gives -1 when the current file is not in the list, so Next then opens the first
        ' entry.
        Dim i As Integer = ListNextPrior.Items.IndexOf(currentfilename_full) + direction
        ' Example: with 5 entries and the current file at index 4, Next gives 5 and shows the
        ' last-file notice instead of loading.
        If i < 0 Or i >= ListNextPrior.Items.Count Then
            If direction > 0 Then notice("This is the last file of the list.") Else notice("This is the first file of the list.")
            Return
        End If
        ' loadfile reports any read error itself; the list is not rebuilt, so stepping continues
        ' in the same folder list.
        loadfile(ListNextPrior.Items(i))
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        savefile()
    End Sub

    ''' <summary>
    ''' Saves bmp under a name chosen in the dialog, picking the format from the extension and, for
    ''' JPEG, an optional quality.
    ''' </summary>
    Private Sub savefile()
        Dim quality As Integer = JPEGquality
        Dim format As ImageFormat = ImageFormat.Jpeg
        SaveFileDialog1.Filter = "Image Files|" & imagefiles
        SaveFileDialog1.InitialDirectory = Path.GetDirectoryName(currentfilename_full)
        ' Example: "beach.png" with the suffix "_edited" is offered as "beach_edited.png" in the
        ' same folder.
        SaveFileDialog1.FileName = Path.GetFileNameWithoutExtension(currentfilename_full) & suffix & Path.GetExtension(currentfilename_full)
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Return
        Try
            ' Any extension not listed here, including .jpg and .jpeg, keeps the JPEG format set
            ' above.
            Select Case Path.GetExtension(SaveFileDialog1.FileName).ToLower
                Case ".png" : format = ImageFormat.Png
                Case ".bmp" : format = ImageFormat.Bmp
                Case ".gif" : format = ImageFormat.Gif
                Case ".tif", ".tiff" : format = ImageFormat.Tiff
            End Select
            If format.Equals(ImageFormat.Jpeg) And JPEGprompt Then
                ' The same rule as FormSetup: under 10 is the default, over 90 is 90.
                Dim answer As String = InputBox("JPEG Quality, 10-90:", "JPEG Quality", JPEGquality)
                ' A non-numeric answer, which includes a cancelled InputBox, abandons the save.
                If Not IsNumeric(answer) Then
                    MessageBox.Show("Invalid entry.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                quality = Val(answer)
                ' Example: 5 becomes 0, which skips the encoder parameters below and saves with
                ' the encoder's default quality; 95 becomes 90.
                If quality < 10 Then quality = 0
                If quality > 90 Then quality = 90
            End If
            ' A quality of 0, from the registry default or the rule above, takes the Else branch
            ' and saves without a Quality parameter.
            If format.Equals(ImageFormat.Jpeg) And quality > 0 Then
                Dim parameters As New EncoderParameters(1)
                parameters.Param(0) = New EncoderParameter(Encoder.Quality, CLng(quality))
                For Each codec As ImageCodecInfo In ImageCodecInfo.GetImageEncoders()
                    ' The JPEG encoder is found by matching its FormatID to the format's Guid and
                    ' is passed the Quality parameter.
                    If codec.FormatID = format.Guid Then bmp.Save(SaveFileDialog1.FileName, codec, parameters)
                Next
            Else
                bmp.Save(SaveFileDialog1.FileName, format)
            End If
            notice("Saved as " & Path.GetFileName(SaveFileDialog1.FileName))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub UndoLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUndoLast.Click, UndoLastToolStripMenuItem.Click
        ' bmp_backup1 is cleared so a second Undo Last does not bring back the same image again.
        bmp = bmp_backup1
        bmp_backup1 = Nothing
        showimage()
    End Sub

    Private Sub BackToLastResizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackToLastResizeToolStripMenuItem.Click
        undolastresize()
    End Sub

    Private Sub undolastresize()
        ' A copy goes through changebmp, so bmp_backup2 itself stays untouched for later use and
        ' Undo Last can take this step back.
        changebmp(New Bitmap(bmp_backup2))
    End Sub

    Private Sub RestoreOriginal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRestore.Click, RestoreOriginalToolStripMenuItem.Click
        ' Resets the print size and PPI to the original file's values along with its pixels.
        photosize = New SizeF(0, 0)
        resolution = CInt(bmp_backup0.HorizontalResolution)
        ' A copy of bmp_backup0 is used so that later edits never change the kept original, and
        ' changebmp lets Undo Last take the restore back.
        changebmp(New Bitmap(bmp_backup0))
    End Sub

    Private Sub ButtonResize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonResize.Click
        ' Form2 replaces bmp itself when it closes with OK, so the image before it is kept here.
        Dim before As New Bitmap(bmp)
        Dim formresize As New Form2
        formresize.ShowDialog()
        ' Only an "ok" Tag counts as a completed resize; any other close, including the window's
        ' close box, discards the saved copy.
        If formresize.Tag = "ok" Then
            bmp_backup1 = before
            ' The resized image is copied for Back to Last Resize, so later edits to bmp do not
            ' change it.
            bmp_backup2 = New Bitmap(bmp)
            ' The print's PPI: pixels over inches along the same side, as Image Information has it.
            If bmp.Width > bmp.Height Then
                resolution = CInt(bmp.Width / photosize.Height)
            Else
                resolution = CInt(bmp.Width / photosize.Width)
            End If
            showimage()
        Else
            before.Dispose()
        End If
    End Sub

    Private Sub ReducePixelsAndPPIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReducePixelsAndPPIToolStripMenuItem.Click
        Dim answer As String = InputBox("New PPI, lower than " & resolution & ":", "Reduce Pixels and PPI", "")
        ' Rejects anything not numeric or not lower than the current PPI, so this command can only
        ' shrink the image.
        If Not IsNumeric(answer) OrElse Val(answer) >= resolution Then
            MessageBox.Show("Invalid entry.  The PPI must be a number lower than " & resolution & ".", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Try
            Dim ppi As Integer = Val(answer)
            ' The print size stays, so the pixels shrink with the PPI.
            changebmp(New Bitmap(bmp, CInt(bmp.Width * ppi / resolution), CInt(bmp.Height * ppi / resolution)))
            ' Set only after the new bitmap has been made, so a failed resize leaves the old PPI
            ' in place.
            resolution = ppi
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Rotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRotateClockwise.Click, ButtonRotateCounterClockwise.Click
        Dim pix As New Bitmap(bmp)
        ' Rotate270 turns the image a quarter turn counterclockwise; either way width and height
        ' swap, which showimage takes into account.
        If sender Is ButtonRotateClockwise Then pix.RotateFlip(RotateFlipType.Rotate90FlipNone) Else pix.RotateFlip(RotateFlipType.Rotate270FlipNone)
        changebmp(pix)
    End Sub

    ' bmp redrawn through a colour matrix, a row for each of red, green, blue, alpha and the offset.
    Private Sub colormatrix(ByVal matrix As Single()())
        ' A fresh bitmap of the same pixel size, so the matrix output replaces every pixel instead
        ' of blending over the old ones.
        Dim pix As New Bitmap(bmp.Width, bmp.Height)
        Using gr As Graphics = Graphics.FromImage(pix), attributes As New ImageAttributes
            attributes.SetColorMatrix(New ColorMatrix(matrix))
            ' Source and destination are given in pixels at the same size, so the image's
            ' resolution cannot rescale the drawing.
            gr.DrawImage(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height), 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel, attributes)
        End Using
        changebmp(pix)
    End Sub

    Private Function scalematrix(ByVal factor As Single) As Single()()
        ' Scales red, green and blue by factor while leaving alpha at 1 and adding no offset.
        Return New Single()() {New Single() {factor, 0, 0, 0, 0}, New Single() {0, factor, 0, 0, 0}, New Single() {0, 0, factor, 0, 0}, New Single() {0, 0, 0, 1, 0}, New Single() {0, 0, 0, 0, 1}}
    End Function

    Private Sub ButtonDarken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDarken.Click
        ' With the default factor of 5 this multiplies each channel by 0.95; brightening by 1.05
        ' takes 200 to 210, and GDI+ clamps 250 × 1.05 to 255.
        colormatrix(scalematrix(1 - brighteningfactor / 100))
    End Sub

    Private Sub ButtonBrighten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrighten.Click
        colormatrix(scalematrix(1 + brighteningfactor / 100))
    End Sub

    Private Sub ButtonGrayscale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGrayscale.Click
        ' Each output channel gets 0.299 red + 0.587 green + 0.114 blue; for (200, 100, 50) that
        ' is 59.8 + 58.7 + 5.7 ≈ 124 in all three.
        colormatrix(New Single()() {New Single() {0.299, 0.299, 0.299, 0, 0}, New Single() {0.587, 0.587, 0.587, 0, 0}, New Single() {0.114, 0.114, 0.114, 0, 0}, New Single() {0, 0, 0, 1, 0}, New Single() {0, 0, 0, 0, 1}})
    End Sub

    Private Sub ButtonSepia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSepia.Click
        ' For (200, 100, 50) the output is about (165, 147, 114): red 0.393·200 + 0.769·100 +
        ' 0.189·50, and likewise down the other columns.
        colormatrix(New Single()() {New Single() {0.393, 0.349, 0.272, 0, 0}, New Single() {0.769, 0.686, 0.534, 0, 0}, New Single() {0.189, 0.168, 0.131, 0, 0}, New Single() {0, 0, 0, 1, 0}, New Single() {0, 0, 0, 0, 1}})
    End Sub

    ''' <summary>
    ''' A 24-bit copy of bmp, with its pixel bytes (blue, green, red) in data and a row's length
    ''' in stride. pixelstore writes the bytes back and makes the copy the new bmp.
    ''' </summary>
    Private Function pixelcopy(ByRef data As Byte(), ByRef stride As Integer) As Bitmap
        ' Drawing into a 24-bit bitmap fixes the layout at three bytes per pixel whatever the
        ' source format, which is what every byte loop below assumes.
        Dim pix As New Bitmap(bmp.Width, bmp.Height, PixelFormat.Format24bppRgb)
        Using gr As Graphics = Graphics.FromImage(pix)
            gr.DrawImage(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height), 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel)
        End Using
        ' Stride is the padded row length; for a width of 5, the 15 bytes of pixels are padded to
        ' a stride of 16.
        Dim lock As BitmapData = pix.LockBits(New Rectangle(0, 0, pix.Width, pix.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
        stride = lock.Stride
        ' data covers every row including its padding, so index y * stride + x * 3 + c reaches any
        ' channel byte.
        ReDim data(stride * pix.Height - 1)
        System.Runtime.InteropServices.Marshal.Copy(lock.Scan0, data, 0, data.Length)
        pix.UnlockBits(lock)
        Return pix
    End Function

    Private Sub pixelstore(ByVal pix As Bitmap, ByVal data As Byte())
        ' pix must be the bitmap pixelcopy returned and data the full stride × height array, so
        ' that the copy fills the locked area exactly.
        Dim lock As BitmapData = pix.LockBits(New Rectangle(0, 0, pix.Width, pix.Height), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb)
        System.Runtime.InteropServices.Marshal.Copy(data, 0, lock.Scan0, data.Length)
        pix.UnlockBits(lock)
        changebmp(pix)
    End Sub

    ''' <summary>
    ''' Each inner pixel becomes center times itself plus neighbour times each of its eight
    ''' neighbours, over the sum of the weights.
    ''' </summary>
    Private Sub convolve(ByVal center As Integer, ByVal neighbour As Integer)
        Dim data As Byte() = Nothing, stride As Integer
        Dim pix As Bitmap = pixelcopy(data, stride)
        ' Neighbours are read from data and written to result, so already-changed pixels never
        ' feed into the ones after them; the border rows and columns keep their values from the
        ' clone.
        Dim result As Byte() = data.Clone()
        ' Offsets of the same channel in the eight surrounding pixels: ±3 bytes along the row,
        ' ±stride one row up or down.
        Dim around As Integer() = {-stride - 3, -stride, -stride + 3, -3, 3, stride - 3, stride, stride + 3}
        For y As Integer = 1 To pix.Height - 2
            ' Covers every channel byte of columns 1 to Width-2; images under 3 pixels in either
            ' direction pass through unchanged.
            For i As Integer = y * stride + 3 To y * stride + (pix.Width - 1) * 3 - 1
                Dim sum As Integer = 0
                For Each offset As Integer In around
                    sum += data(i + offset)
                Next
                ' Sharpen uses weights 12 and -1, a divisor of 4: a flat area of 100 stays (1200 -
                ' 800) \ 4 = 100, while 200 among neighbours of 100 gives 400 and is clamped to
                ' 255.
                result(i) = Math.Max(0, Math.Min(255, (center * data(i) + neighbour * sum) \ (center + 8 * neighbour)))
            Next
        Next
        pixelstore(pix, result)
    End Sub

    Private Sub ButtonSoften_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSoften.Click
        ' Weights 1 and 1 make each inner byte the plain average of its nine pixels.
        convolve(1, 1)
    End Sub

    Private Sub ButtonSharpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSharpen.Click
        ' A second click straight after Sharpen brings back the image from before it; any other
        ' change in between makes bmp a different object, so the click sharpens again.
        If bmp Is sharpenedbmp Then
            changebmp(bmp_backup1)
        Else
            convolve(12, -1)
            sharpenedbmp = bmp
        End If
    End Sub

    Private Sub ButtonPixelize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPixelize.Click
        ' Blocks at the right and bottom edges are cut short by the Min calls, so every pixel
        ' belongs to exactly one block.
        Const block As Integer = 8
        Dim data As Byte() = Nothing, stride As Integer
        Dim pix As Bitmap = pixelcopy(data, stride)
        For top As Integer = 0 To pix.Height - 1 Step block
            For left As Integer = 0 To pix.Width - 1 Step block
                Dim bottom As Integer = Math.Min(top + block, pix.Height) - 1
                Dim right As Integer = Math.Min(left + block, pix.Width) - 1
                ' Example: a 20-pixel-wide image has blocks starting at 0, 8 and 16; the last
                ' spans columns 16 to 19, so count is 4 × 8 = 32 for a full-height block.
                Dim count As Integer = (bottom - top + 1) * (right - left + 1)
                For c As Integer = 0 To 2
                    Dim sum As Integer = 0
                    For y As Integer = top To bottom
                        For x As Integer = left To right
                            sum += data(y * stride + x * 3 + c)
                        Next
                    Next
                    For y As Integer = top To bottom
                        For x As Integer = left To right
                            ' Each channel is averaged on its own with integer division, so the
                            ' block's colour is rounded down.
                            data(y * stride + x * 3 + c) = sum \ count
                        Next
                    Next
                Next
            Next
        Next
        pixelstore(pix, data)
    End Sub

    Private Sub ButtonRedEye_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRedEye.Click
        ' Starts the outline flow: MouseDown, MouseMove and MouseUp on PictureBox1 act only while
        ' this is True.
        outlining = True
        notice("Drag a frame around the eye on the picture.")
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If Not outlining Then Return
        eyestart = e.Location
        ' The frame is in PictureBox1 coordinates, that is of the zoomed display, not of bmp.
        eyeframe = New Rectangle(e.Location, Size.Empty)
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If Not outlining Or e.Button <> MouseButtons.Left Then Return
        ' Taking Min and Max against the start point lets the frame be dragged in any direction
        ' and still have a positive size.
        eyeframe = Rectangle.FromLTRB(Math.Min(eyestart.X, e.X), Math.Min(eyestart.Y, e.Y), Math.Max(eyestart.X, e.X), Math.Max(eyestart.Y, e.Y))
        ' Forces PictureBox1_Paint to draw the frame as it grows.
        PictureBox1.Invalidate()
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        If Not outlining Then Return
        ' One drag per Outline Eye click; the frame stays on screen until one of the context-menu
        ' items clears it.
        outlining = False
        ContextMenu1.Show(PictureBox1, e.Location)
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        If Not eyeframe.IsEmpty Then e.Graphics.DrawRectangle(Pens.Yellow, eyeframe)
    End Sub

    Private Sub MenuItemRemoveRedEye_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemRemoveRedEye.Click
        ' The frame is mapped from the zoomed picture back to the pixels of bmp.
        Dim scale As Single = bmp.Width / PictureBox1.Width
        ' Example: a 4000-pixel-wide bmp shown 1000 wide gives a scale of 4, so a frame at x = 100
        ' becomes x = 400; Intersect clips any part outside the image, and an empty result skips
        ' the loops.
        Dim frame As Rectangle = Rectangle.Intersect(New Rectangle(0, 0, bmp.Width, bmp.Height), Rectangle.Round(New RectangleF(eyeframe.X * scale, eyeframe.Y * scale, eyeframe.Width * scale, eyeframe.Height * scale)))
        ' A pixel is red when its red exceeds its green and blue by the Threshold's margin.
        Dim margin As Integer = TrackBar1.Value * 10
        Dim data As Byte() = Nothing, stride As Integer
        Dim pix As Bitmap = pixelcopy(data, stride)
        For y As Integer = frame.Top To frame.Bottom - 1
            For i As Integer = y * stride + frame.Left * 3 To y * stride + (frame.Right - 1) * 3 Step 3
                ' Bytes are blue, green, red. CInt keeps the subtraction and the sum in Integer so
                ' they cannot overflow Byte. Example: red 200, green 60, blue 40 and a margin of
                ' 50 gives 200 - 60 = 140 > 50, so red becomes (40 + 60) \ 2 = 50.
                If CInt(data(i + 2)) - Math.Max(data(i), data(i + 1)) > margin Then data(i + 2) = (CInt(data(i)) + data(i + 1)) \ 2
            Next
        Next
        ' Cleared before the new image is shown, so the yellow frame is not drawn over it.
        eyeframe = Rectangle.Empty
        pixelstore(pix, data)
    End Sub

    Private Sub MenuItemCancelRedEye_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCancelRedEye.Click
        eyeframe = Rectangle.Empty
        PictureBox1.Invalidate()
    End Sub

    Private Sub ButtonDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDescription.Click
        ' The button works in two steps: the first click collects the text and shows it in a note,
        ' the next click (Post Entry) draws it onto the picture.
        If annotation Is Nothing Then
            Dim text As String = InputBox("Text to write onto the bottom of the picture:", "Text Annotation", "")
            ' InputBox returns "" on Cancel too, so cancelling leaves the button in its first
            ' step.
            If text = "" Then Return
            ' The note stays until Post Entry, grown to fit the text.
            annotation = New FormDisappearing
            annotation.timeplus = 999
            annotation.Label1.Text = text
            ' The text is measured wrapped at 400 pixels; example: a 310 x 60 result grows the
            ' note by 160 in width and 20 in height.
            Dim fit As Size = TextRenderer.MeasureText(text, annotation.Label1.Font, New Size(400, 0), TextFormatFlags.WordBreak)
            annotation.widthplus = Math.Max(0, fit.Width - 150)
            annotation.heightplus = Math.Max(0, fit.Height - 40)
            annotation.Size = New Size(annotation.Width + annotation.widthplus, annotation.Height + annotation.heightplus)
            annotation.Show()
            ButtonDescription.Text = "Post Entry"
        Else
            Dim pix As New Bitmap(bmp)
            ' The font's pixel height is a twentieth of the image height, 150 pixels for a
            ' 3000-pixel-tall picture, so text keeps its size relative to the picture.
            Using gr As Graphics = Graphics.FromImage(pix), font As New Font("Arial", bmp.Height / 20.0F, FontStyle.Bold, GraphicsUnit.Pixel)
                ' The text is shrunk to the image's width and centred at its bottom, white with a
                ' dark shadow so that it shows on any picture.
                Dim size As SizeF = gr.MeasureString(annotation.Label1.Text, font)
                ' Example: text measuring 2500 wide on a 2000-wide image gives a shrink of 0.8;
                ' text that fits is never enlarged.
                Dim shrink As Single = Math.Min(1, bmp.Width / size.Width)
                Using fitfont As New Font(font.FontFamily, font.Size * shrink, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim x As Single = (bmp.Width - size.Width * shrink) / 2
                    ' Places the bottom of the scaled text at the image's bottom edge.
                    Dim y As Single = bmp.Height - size.Height * shrink
                    ' The black copy is drawn first and one pixel lower and to the right, so the
                    ' white text lands on top of it as a shadow.
                    gr.DrawString(annotation.Label1.Text, fitfont, Brushes.Black, x + 1, y + 1)
                    gr.DrawString(annotation.Label1.Text, fitfont, Brushes.White, x, y)
                End Using
            End Using
            ' The note is closed and the field reset before changebmp, so the next click starts a
            ' new annotation.
            annotation.Close()
            annotation = Nothing
            ButtonDescription.Text = "Text Annotation"
            changebmp(pix)
        End If
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        Dim S As String
        S = "Open a picture with Open File; the arrow buttons (F8, F9) open the previous or next picture of its folder.  "
        S += vbCrLf & vbCrLf
        S += "Red-Eye: click Outline Eye, drag a frame around the eye on the picture and choose Remove Red-Eye.  A lower Threshold takes more pixels as red.  "
        S += vbCrLf & vbCrLf
        S += "Color Adjustments change the whole picture.  Resize, Crop, Borders sets a print size, crops and adds borders.  Text Annotation writes a line of text at the bottom of the picture once you click Post Entry.  "
        S += vbCrLf & vbCrLf
        S += "Undo Last, Back to Last Resize and Restore Original take changes back.  Save writes the picture under a new name; File > Setup sets its suffix and the JPEG quality."
        MessageBox.Show(S, "Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' The version comes from the assembly's product version at run time.
        MessageBox.Show("Redeye" & vbCrLf & "Version " & Application.ProductVersion, "About", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub OtherSoftwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherSoftwareToolStripMenuItem.Click
        MessageBox.Show("Northwind Pixel Inc" & vbCrLf & vbCrLf & "TelraRen: Redeye, the photo editor.", "Other Software", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
