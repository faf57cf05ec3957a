' Menu and button handlers for the main form, working on state kept across the partial class: bmp,
' photosize, resolution, the current file path and three backup bitmaps. The information handler
' reopens the current file only to name its source format, and takes the pixel figures from the
' in-memory bmp. The Edit drop-down handler sets which items are enabled from those same fields
' each time it opens. The remaining handlers pass straight through to open, step, save, setup,
' exit and undo routines.
Imports System.Drawing.Imaging

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restore Original is enabled only while this is not Nothing.
    ''' </summary>
    Private bmp_backup0 As Bitmap
    ''' <summary>
    ''' Undo Last is enabled only while this is not Nothing.
    ''' </summary>
    Private bmp_backup1 As Bitmap
    ''' <summary>
    ''' Back To Last Resize is enabled only while this is not Nothing.
    ''' </summary>
    Private bmp_backup2 As Bitmap
    ''' <summary>
    ''' Used as the PPI when photosize.Width is 0. A value below 97 disables Reduce Pixels And PPI.
    ''' </summary>
    Private resolution As Integer
    ''' <summary>
    ''' Path reopened by the information handler. A missing or unreadable path makes New Bitmap
    ''' throw, and the Catch shows the message.
    ''' </summary>
    Private currentfilename_full As String

    ''' <summary>
    ''' Builds a four-line report: the format label, width and height in pixels, PPI and inches, and
    ''' the pixel format. It is enabled by the Edit drop-down handler only when bmp is not Nothing.
    ''' </summary>
    Private Sub ImageInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageInformationToolStripMenuItem.Click
        ' Opened inside the Try, so a file that cannot be read is reported below.
        Dim filebmp As Bitmap = Nothing


        Try
            filebmp = New Bitmap(currentfilename_full)


            Dim widthline As String
            Dim heightline As String
            Dim formatline As String


            Dim formatname As String

            Dim i As Integer
            Dim ppi As Integer
            Dim widthinches As Single
            Dim heightinches As Single


            If filebmp.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Tiff) Then
                ' Frame 0 of the first frame dimension is made active before PropertyItems is
                ' read.
                Dim frame As FrameDimension = New FrameDimension(filebmp.FrameDimensionsList(0))
                filebmp.SelectActiveFrame(frame, 0)
                formatname = "TIFF"
                If filebmp.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Tiff) Then
                    Dim properties As Imaging.PropertyItem() = filebmp.PropertyItems
                    ' If no property has Id 259, the label stays "TIFF". If several match, the
                    ' last one sets it.
                    For i = 0 To properties.Length - 1
                        If properties(i).Id = 259 Then
                            ' BitConverter.ToString gives hyphen-separated hex, so bytes 5 and 0
                            ' become "05-00". Mid(compression, 1, 2) is therefore the first byte.
                            Dim compression As String = BitConverter.ToString(properties(i).Value)
                            If compression <> "" Then
                                ' For example, value bytes 04 00 give "04-00", so the first two
                                ' characters are "04" and the label becomes TIFF CCITT4.
                                If Mid(compression, 1, 2) = "04" Then
                                    formatname = "TIFF CCITT4"
                                Else
                                    If Mid(compression, 1, 2) = "03" Then
                                        formatname = "TIFF CCITT3"
                                    Else
                                        If Mid(compression, 1, 2) = "01" Then
                                            formatname = "TIFF Uncompressed"
                                        Else
                                            ' These two tests compare the whole string, so a value
                                            ' of any other length or content leaves the label as
                                            ' plain "TIFF".
                                            If compression = "05-00" Then formatname = "TIFF LZW"
                                            If compression = "05-80" Then formatname = "TIFF Packbits"
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If

            Else
                ' Each test runs independently. If none matches, formatname stays Nothing, and &
                ' treats it as empty, so the line shows only its prefix.
                If filebmp.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Jpeg) Then formatname = "JPEG"
                If filebmp.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Gif) Then formatname = "GIF"
                If filebmp.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Png) Then formatname = "PNG"
                If filebmp.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Bmp) Then formatname = "Bitmap"
                If filebmp.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Wmf) Then formatname = "Metafile"
                If filebmp.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Exif) Then formatname = "EXIF"
                If filebmp.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Emf) Then formatname = "EMF"
                If filebmp.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Icon) Then formatname = "ICON"
            End If


            ' With photosize.Width at 0, resolution supplies the PPI and inches are pixels divided
            ' by it. For example, 3000 pixels at 300 gives 10.00. A resolution of 0 makes the
            ' sizes Single infinity.
            If photosize.Width = 0 Then
                ppi = resolution
                widthinches = bmp.Width / ppi
                heightinches = bmp.Height / ppi
            Else
                ' A landscape bitmap is paired with photosize swapped. Its Height becomes the
                ' width in inches. For example, Width 3000 with photosize.Height 10 gives 300 PPI
                ' and 10.00 inches.
                If bmp.Width > bmp.Height Then
                    ppi = CInt(CSng(bmp.Width / photosize.Height))
                    widthinches = photosize.Height
                    heightinches = photosize.Width
                Else
                    ' Portrait: Width 2400 with photosize.Width 8 gives 300 PPI. PPI is derived
                    ' from the width alone and reused for the height line.
                    ppi = CInt(CSng(bmp.Width / photosize.Width))
                    widthinches = photosize.Width
                    heightinches = photosize.Height
                End If
            End If



            ' Pixel sizes and the pixel format are read from bmp, not from the file just opened.
            ' Only the format label comes from filebmp.
            widthline = "Width: " & bmp.Width & " pixels, " & ppi & " PPI, " & widthinches.ToString("0.00") & " Inches"
            heightline = "Height: " & bmp.Height & " pixels, " & ppi & " PPI, " & heightinches.ToString("0.00") & " Inches"
            formatline = "PixelFormat: " & bmp.PixelFormat.ToString
            formatname = "Source Graphics Format: " & formatname

            MessageBox.Show(formatname & vbNewLine & widthline & vbNewLine & heightline & vbNewLine & formatline & vbNewLine & vbNewLine, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' The file bitmap is released on both the success and the error path, so the image
            ' file is not left open.
            If Not filebmp Is Nothing Then
                filebmp.Dispose()
            End If

        Catch ex As Exception
            ' Any failure is shown as its message only, and no report appears.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            If Not filebmp Is Nothing Then
                filebmp.Dispose()
            End If

        End Try

    End Sub


    Private Sub OpenFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileToolStripMenuItem.Click
        openfile()
    End Sub

    Private Sub OpenNextFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenNextFileToolStripMenuItem.Click
        ' Next passes 1 and Previous passes -1 to the same routine.
        opennextprior(1)
    End Sub

    Private Sub OpenPreviousFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenPreviousFileToolStripMenuItem.Click
        opennextprior(-1)
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        savefile()
    End Sub

    Private Sub SetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupToolStripMenuItem.Click
        Dim formset As New FormSetup
        ' Show top-level modal form.
        formset.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        formset.Dispose()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        closeit()
    End Sub

    ''' <summary>
    ''' Runs each time the menu opens, so item states reflect the fields at that moment rather than
    ''' when they changed.
    ''' </summary>
    Private Sub EditToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.DropDownOpening

        If bmp Is Nothing Then

            UndoLastToolStripMenuItem.Enabled = False
            BackToLastResizeToolStripMenuItem.Enabled = False
            RestoreOriginalToolStripMenuItem.Enabled = False
            ReducePixelsAndPPIToolStripMenuItem.Enabled = False
            ImageInformationToolStripMenuItem.Enabled = False

        Else

            ' Or evaluates both sides. A resolution of 96 disables the item, while 97 enables it
            ' as long as photosize.Width is not 0.
            If photosize.Width = 0 Or resolution < 97 Then
                ReducePixelsAndPPIToolStripMenuItem.Enabled = False
            Else
                ReducePixelsAndPPIToolStripMenuItem.Enabled = True
            End If


            If bmp_backup0 Is Nothing Then
                RestoreOriginalToolStripMenuItem.Enabled = False
            Else
                RestoreOriginalToolStripMenuItem.Enabled = True
            End If

            If bmp_backup1 Is Nothing Then
                UndoLastToolStripMenuItem.Enabled = False
            Else
                UndoLastToolStripMenuItem.Enabled = True
            End If

            If bmp_backup2 Is Nothing Then
                BackToLastResizeToolStripMenuItem.Enabled = False
            Else
                BackToLastResizeToolStripMenuItem.Enabled = True
            End If

            ImageInformationToolStripMenuItem.Enabled = True


        End If

    End Sub


    Private Sub ButtonUndoLastResize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUndoLastResize.Click
        ' The button calls the same undolastresize routine directly. It does not pass through the
        ' Edit-menu enable checks.
        undolastresize()
    End Sub


End Class
