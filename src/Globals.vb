''' <summary>
''' The state that Form1, Form2 and FormSetup share, and the program's start.
''' </summary>
Module Globals
    ' The image being edited.
    Public bmp As Bitmap
    ' The print size in inches; a width of 0 means none has been chosen.
    Public photosize As SizeF
    ' Form2's last print size choice, an index into its list.
    Public resize_photosize As Integer
    ' The "[Specify]" print size, as "W x H".
    Public specialsize As String = ""
    Public pancursor As Cursor = Cursors.Hand
    Public borders_done As Boolean
    ' Setup: the save file name suffix, the Brighten/Darken factor (5-10), the JPEG quality (0 = the
    ' encoder's default) and whether it is asked at each save.
    Public suffix As String
    Public brighteningfactor As Integer
    Public JPEGquality As Integer
    Public JPEGprompt As Boolean

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New Form1)
    End Sub
End Module
