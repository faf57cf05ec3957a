Imports System.IO.Path
Imports System.Drawing.Imaging
Imports Microsoft.VisualBasic.Logging

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private bmp_backup0 As Bitmap
    Private bmp_backup1 As Bitmap
    Private bmp_backup2 As Bitmap
    Private resolution As Integer
    Private currentfilename_full As String

    Private Sub ImageInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageInformationToolStripMenuItem.Click
        ' Opened inside the Try, so a file that cannot be read is reported below.
        Dim bmp7 As Bitmap = Nothing


        Try
            bmp7 = New Bitmap(currentfilename_full)


            Dim titwidth As String
            Dim tithast As String
            Dim titres As String
            Dim titinch As String


            Dim imafom As String

            Dim i As Integer
            Dim x As Integer
            Dim wid As Single
            Dim mwid As String
            Dim hig As Single
            Dim mhig As String


            ' For a TIFF, the first frame is made active so a multi-page file reports its first
            ' page, and the label is refined from the property item with Id 259.
            If bmp7.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Tiff) Then
                Dim frame As FrameDimension = New FrameDimension(bmp7.FrameDimensionsList(0))
                bmp7.SelectActiveFrame(frame, 0)
                imafom = "TIFF"
                If bmp7.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Tiff) Then
                    Dim pa As Imaging.PropertyItem() = bmp7.PropertyItems
                    For i = 0 To pa.Length - 1
                        If pa(i).Id = 259 Then
                            ' BitConverter.ToString gives hyphen-separated hex, so bytes 5 and 0
                            ' become "05-00". Mid(proval, 1, 2) is therefore the first byte.
                            Dim proval As String = BitConverter.ToString(pa(i).Value)
                            If proval <> "" Then
                                If Mid(proval, 1, 2) = "04" Then
                                    imafom = "TIFF CCITT4"
                                Else
                                    If Mid(proval, 1, 2) = "03" Then
                                        imafom = "TIFF CCITT3"
                                    Else
                                        If Mid(proval, 1, 2) = "01" Then
                                            imafom = "TIFF Uncompressed"
                                        Else
                                            ' Only these two exact strings give a label. Any other
                                            ' value keeps the plain "TIFF" set above.
                                            If proval = "05-00" Then imafom = "TIFF LZW"
                                            If proval = "05-80" Then imafom = "TIFF Packbits"
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If

            Else
                If bmp7.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Jpeg) Then imafom = "JPEG"
                If bmp7.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Gif) Then imafom = "GIF"
                If bmp7.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Png) Then imafom = "PNG"
                If bmp7.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Bmp) Then imafom = "Bitmap"
                If bmp7.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Wmf) Then imafom = "Metafile"
                If bmp7.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Exif) Then imafom = "EXIF"
                If bmp7.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Emf) Then imafom = "EMF"
                If bmp7.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Icon) Then imafom = "ICON"
            End If


            ' With Photosize.width at 0, resolution supplies the PPI and inches are pixels divided
            ' by it. For example, 3000 pixels at 300 gives 10.00. A resolution of 0 makes the
            ' sizes Single infinity.
            If Photosize.width = 0 Then
                x = resolution
                wid = CSng(bmp.Width / x)
                hig = CSng(bmp.height / x)
            Else
                ' A wider-than-tall image swaps the print width and height, and PPI becomes pixels
                ' over the long side. For example, 3000 pixels over 10 inches gives 300 PPI.
                If bmp.Width > bmp.Height Then
                    x = CInt(CSng(bmp.Width / photosize.height))
                    wid = photosize.height
                    hig = photosize.width
                Else
                    x = CInt(CSng(bmp.Width / photosize.width))
                    wid = photosize.width
                    hig = photosize.height
                End If
            End If
            i = x
            mwid = wid.ToString("0.00")
            mhig = hig.ToString("0.00")



            ' Pixel sizes and the pixel format are read from bmp, not from the file just opened.
            ' Only the format label comes from bmp7.
            titwidth = "Width: " & bmp.Width & " pixels, " & x & " PPI, " & mwid & " Inches"
            tithast = "Height: " & bmp.Height & " pixels, " & x & " PPI, " & mhig & " Inches"
            titres = "PixelFormat: " & bmp.PixelFormat.ToString
            imafom = "Source Graphics Format: " & imafom

            MessageBox.Show(imafom & vbNewLine & titwidth & vbNewLine & tithast & vbNewLine & titres & vbNewLine & vbNewLine, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

            If Not bmp7 Is Nothing Then
                bmp7.Dispose()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            If Not bmp7 Is Nothing Then
                bmp7.Dispose()
            End If

        End Try

    End Sub


    Private Sub OpenFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileToolStripMenuItem.Click
        openfile()
    End Sub

    Private Sub OpenNextFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenNextFileToolStripMenuItem.Click
        ' The argument is the step direction: 1 here, -1 for the previous file.
        opennextprior(1)
    End Sub

    Private Sub OpenPreviousFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenPreviousFileToolStripMenuItem.Click
        opennextprior(-1)
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        savefile()
    End Sub

    Private Sub SetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupToolStripMenuItem.Click
        ' A new setup form is built each time. ShowDialog blocks until it closes.
        Dim formset As New FormSetup
        ' Show top-level modal form.
        formset.ShowDialog()
        formset.Dispose()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        closeit()
    End Sub

    Private Sub EditToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.DropDownOpening

        ' With no image loaded, every edit entry is off, including information, which reads bmp.
        If bmp Is Nothing Then

            UndoLastToolStripMenuItem.Enabled = False
            BackToLastResizeToolStripMenuItem.Enabled = False
            RestoreOriginalToolStripMenuItem.Enabled = False
            ReducePixelsAndPPIToolStripMenuItem.Enabled = False
            ImageInformationToolStripMenuItem.Enabled = False

        Else

            ' Reducing needs a print size and a resolution of at least 97.
            If Photosize.width = 0 Or resolution < 97 Then
                ReducePixelsAndPPIToolStripMenuItem.Enabled = False
            Else
                ReducePixelsAndPPIToolStripMenuItem.Enabled = True
            End If


            ' Each backup enables only its own entry, so undo, back to last resize and restore
            ' original are independent.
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
        undolastresize()
    End Sub


End Class
