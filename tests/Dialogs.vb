Imports System.Reflection

' One test at a time, all on one thread, since the forms and their timers belong to the thread that made them.
<Assembly: CollectionBehavior(DisableTestParallelization:=True, MaxParallelThreads:=1)>

''' <summary>
''' Answers, in order, the modal dialogs that the program opens while a test clicks, as a user
''' would; records the caption and text of each one it answered.
''' </summary>
Friend Module Dialogs
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly replies As New Queue(Of Action(Of Form))
    Private ReadOnly answered As New HashSet(Of Form)
    Private ReadOnly waited As New Dictionary(Of Form, Date)
    Private ticker As Timer

    Public Sub Answer(ParamArray actions As Action(Of Form)())
        Seen.Clear()
        answered.Clear()
        waited.Clear()
        replies.Clear()
        For Each a In actions
            replies.Enqueue(a)
        Next
        If ticker Is Nothing Then
            ticker = New Timer With {.Interval = 50}
            AddHandler ticker.Tick, AddressOf Tick
        End If
        ticker.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms
            ' A dialog is answered once it has been up a while: Mono's file dialog deadlocks when it
            ' closes while still making the thumbnails of the folder's images.
            If f.Modal AndAlso f.Visible AndAlso Not answered.Contains(f) Then
                If Not waited.ContainsKey(f) Then waited(f) = Date.Now
                If Date.Now - waited(f) < TimeSpan.FromMilliseconds(400) Then Return
                answered.Add(f)
                waited.Remove(f)
                Dim field = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Seen.Add(f.Text & ": " & If(field Is Nothing, "", CStr(field.GetValue(f))))
                If replies.Count = 0 Then f.Close() Else replies.Dequeue()(f)
                Return
            End If
        Next
    End Sub

    ' Clicks the button with this caption in the dialog.
    Public Function Press(caption As String) As Action(Of Form)
        Return Sub(f)
                   Dim button = Find(Of Button)(f, Function(b) b.Text = caption)
                   If button Is Nothing Then f.DialogResult = DialogResult.OK Else button.PerformClick()
               End Sub
    End Function

    ' Types into the dialog's text box (InputBox) and presses OK.
    Public Function Type(text As String) As Action(Of Form)
        Return Sub(f)
                   Find(Of TextBox)(f, Function(t) True).Text = text
                   Press("OK")(f)
               End Sub
    End Function

    ' Types a path into a file dialog's name box and presses Open or Save.
    Public Function Choose(path As String) As Action(Of Form)
        Return Sub(f)
                   Find(Of ComboBox)(f, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   Find(Of Button)(f, Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick()
               End Sub
    End Function

    ' Raises a control's event, such as OnClick, where no public call does it.
    Public Sub Raise(target As Control, method As String, e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    Public Function Find(Of T As Control)(parent As Control, match As Func(Of T, Boolean)) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso match(DirectCast(c, T)) Then Return DirectCast(c, T)
            Dim inner As T = Find(c, match)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>A folder of its own with images named in order, each a colour gradient under a hatch,
    ''' 40, 41, … pixels wide and 30 high, or as wide as width and three quarters as high.</summary>
    Public Function ImageFolder(width As Integer, ParamArray names As String()) As String
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        For i = 0 To names.Length - 1
            Using pic As New Bitmap(If(width = 0, 40 + i, width), If(width = 0, 30, width * 3 \ 4))
                Using gr = Graphics.FromImage(pic), brush As New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(pic.Width, pic.Height), Color.FromArgb(100, 120, 140), Color.FromArgb(200, 120, 80))
                    gr.FillRectangle(brush, 0, 0, pic.Width, pic.Height)
                    gr.FillRectangle(New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.FromArgb(60, Color.Black), Color.Transparent), 0, 0, pic.Width, pic.Height)
                End Using
                pic.Save(Path.Combine(folder, names(i)), If(names(i).EndsWith(".png"), Imaging.ImageFormat.Png, Imaging.ImageFormat.Jpeg))
            End Using
            If names(i).EndsWith(".jpg") Then
                ' 150 PPI in the JPEG's JFIF header, which the saving here leaves at none.
                Dim data = File.ReadAllBytes(Path.Combine(folder, names(i)))
                data(13) = 1 : data(15) = 150 : data(17) = 150
                File.WriteAllBytes(Path.Combine(folder, names(i)), data)
            End If
        Next
        Return folder
    End Function

    ''' <summary>A new main window, started with no saved settings, with the file opened through Open File.</summary>
    Public Function Started(Optional file As String = Nothing) As Redeye.Form1
        ' xunit's own continuations must not wait on a Windows Forms context that nothing pumps.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\Northwind Pixel Inc\TelraRen", False)
        Dim main As New Redeye.Form1
        main.Show()
        If file IsNot Nothing Then
            Answer(Choose(file))
            main.ButtonOpenFile.PerformClick()
        End If
        Return main
    End Function
End Module
