' Shows a short-lived note with a rounded outline painted behind a label, then fades it and closes
' it on a timer. Callers set the public fields before showing the form: timeplus lengthens the
' tick, widthplus and heightplus enlarge the label and outline together, and windowcolor fills
' both. A timeplus of 999 keeps the note open and makes a label click warn instead of close.
Imports System.Drawing.Drawing2D
Public Class FormDisappearing
    Dim counter As Integer
    Public timeplus As Integer   ' this is added to the timer interval of 50.
    Public heightplus As Integer
    Public widthplus As Integer
    Public windowcolor As Color = Color.Pink

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        counter += 1
        ' With the default 50 ms interval, fading starts on tick 31 (about 1.5 s), 0.05 per tick
        ' reaches zero opacity by tick 50, and the form closes on tick 61.
        If counter > 30 Then
            Me.Opacity = Me.Opacity - 0.05
        End If
        If counter > 60 Then
            Me.Close()
        End If
    End Sub

    Private Sub FormDisappearing_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 999 is a sentinel: the timer never starts, so the note stays until closed another way.
        If timeplus <> 999 Then
            Me.Timer1.Enabled = True
            Me.Timer1.Interval = 50 + timeplus
        End If
        ' Only a caller-supplied Color.Empty is replaced; otherwise the Pink default or the
        ' caller's colour is kept.
        If windowcolor.Equals(Color.Empty) Then windowcolor = Color.FromArgb(255, 255, 255, 192)
        Me.Label1.Left = 8 : Me.Label1.Top = 4
        Me.Label1.Width = 162 + widthplus
        Me.Label1.Height = 44 + heightplus
        Me.Label1.BackColor = windowcolor
    End Sub
    Private Sub FormDisappearing_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' window is 208 x 112
        Dim graphics_path As New System.Drawing.Drawing2D.GraphicsPath()
        ' Add the arcs and lines to the path.
        Dim myPen As New Pen(Color.Black, 1)
        Dim left As Integer = 1
        Dim top As Integer = 1
        ' With no extra size, the 32-pixel corner arcs span x 1 to 177 and y 1 to 57, enclosing
        ' the label at 8 to 170 by 4 to 48.
        Dim right As Integer = 144 + widthplus
        Dim bottom As Integer = 24 + heightplus
        Dim gr As Graphics
        gr = Me.CreateGraphics()

        graphics_path.AddLine(left + 16, top, right + left + 16, top)
        graphics_path.AddArc(right + left, top, 32, 32, 270, 90)
        graphics_path.AddArc(right + left, bottom + top, 32, 32, 0, 90)
        graphics_path.AddArc(left, bottom + top, 32, 32, 90, 90)
        graphics_path.AddArc(left, top, 32, 32, 180, 90)

        gr.SmoothingMode = SmoothingMode.AntiAlias

        Dim myBrush As Brush

        gr.DrawPath(myPen, graphics_path)

        myBrush = New SolidBrush(windowcolor)

        gr.FillPath(myBrush, graphics_path)
        graphics_path.Dispose()
        myBrush.Dispose()
        myPen.Dispose()
        gr.Dispose()
    End Sub

    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Click
        ' In sentinel mode the click only warns, so the note stays up.
        If timeplus = 999 Then
            Dim S As String
            S = "You must confirm the edited text.  Click on the 'Post Entry' button."
            MessageBox.Show(S, "Edit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Me.Close()
    End Sub
End Class
