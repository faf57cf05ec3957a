<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ButtonZoomOut As System.Windows.Forms.Button
    Friend WithEvents ButtonZoomIn As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents LabelPan As System.Windows.Forms.Label
    Friend WithEvents RadioButtonEllipse1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonEllipse2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSquare As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonRotate As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form2))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ButtonZoomOut = New System.Windows.Forms.Button
        Me.ButtonZoomIn = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.LabelPan = New System.Windows.Forms.Label
        Me.RadioButtonEllipse1 = New System.Windows.Forms.RadioButton
        Me.RadioButtonEllipse2 = New System.Windows.Forms.RadioButton
        Me.RadioButtonSquare = New System.Windows.Forms.RadioButton
        Me.ButtonRotate = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(144, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 232)
        Me.Panel1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(184, 216)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(8, 80)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(120, 95)
        Me.ListBox1.TabIndex = 1
        '
        'ButtonZoomOut
        '
        Me.ButtonZoomOut.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonZoomOut.Image = CType(resources.GetObject("ButtonZoomOut.Image"), System.Drawing.Image)
        Me.ButtonZoomOut.Location = New System.Drawing.Point(104, 202)
        Me.ButtonZoomOut.Name = "ButtonZoomOut"
        Me.ButtonZoomOut.Size = New System.Drawing.Size(24, 20)
        Me.ButtonZoomOut.TabIndex = 2
        '
        'ButtonZoomIn
        '
        Me.ButtonZoomIn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonZoomIn.Image = CType(resources.GetObject("ButtonZoomIn.Image"), System.Drawing.Image)
        Me.ButtonZoomIn.Location = New System.Drawing.Point(8, 202)
        Me.ButtonZoomIn.Name = "ButtonZoomIn"
        Me.ButtonZoomIn.Size = New System.Drawing.Size(24, 20)
        Me.ButtonZoomIn.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(240, 320)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 20)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "OK"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(304, 320)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(56, 20)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(344, 48)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Label1"
        '
        'ListBox2
        '
        Me.ListBox2.Location = New System.Drawing.Point(8, 272)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(120, 69)
        Me.ListBox2.TabIndex = 7
        '
        'LabelPan
        '
        Me.LabelPan.Location = New System.Drawing.Point(144, 64)
        Me.LabelPan.Name = "LabelPan"
        Me.LabelPan.Size = New System.Drawing.Size(136, 16)
        Me.LabelPan.TabIndex = 9
        Me.LabelPan.Text = "Panning Window"
        '
        'RadioButtonEllipse1
        '
        Me.RadioButtonEllipse1.Location = New System.Drawing.Point(8, 248)
        Me.RadioButtonEllipse1.Name = "RadioButtonEllipse1"
        Me.RadioButtonEllipse1.Size = New System.Drawing.Size(56, 16)
        Me.RadioButtonEllipse1.TabIndex = 10
        Me.RadioButtonEllipse1.Text = "Ellipse"
        '
        'RadioButtonEllipse2
        '
        Me.RadioButtonEllipse2.Location = New System.Drawing.Point(72, 248)
        Me.RadioButtonEllipse2.Name = "RadioButtonEllipse2"
        Me.RadioButtonEllipse2.Size = New System.Drawing.Size(56, 16)
        Me.RadioButtonEllipse2.TabIndex = 11
        Me.RadioButtonEllipse2.Text = "Round"
        Me.RadioButtonEllipse2.Visible = False
        '
        'RadioButtonSquare
        '
        Me.RadioButtonSquare.Checked = True
        Me.RadioButtonSquare.Location = New System.Drawing.Point(8, 230)
        Me.RadioButtonSquare.Name = "RadioButtonSquare"
        Me.RadioButtonSquare.Size = New System.Drawing.Size(112, 16)
        Me.RadioButtonSquare.TabIndex = 12
        Me.RadioButtonSquare.TabStop = True
        Me.RadioButtonSquare.Text = "Rectangular"
        '
        'ButtonRotate
        '
        Me.ButtonRotate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonRotate.Location = New System.Drawing.Point(8, 178)
        Me.ButtonRotate.Name = "ButtonRotate"
        Me.ButtonRotate.Size = New System.Drawing.Size(120, 20)
        Me.ButtonRotate.TabIndex = 13
        Me.ButtonRotate.Text = "Rotate to....."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Print Size"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(40, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 24)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Zoom"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Form2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(370, 352)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonRotate)
        Me.Controls.Add(Me.RadioButtonSquare)
        Me.Controls.Add(Me.RadioButtonEllipse2)
        Me.Controls.Add(Me.RadioButtonEllipse1)
        Me.Controls.Add(Me.LabelPan)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ButtonZoomIn)
        Me.Controls.Add(Me.ButtonZoomOut)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form2"
        Me.Text = "Resizing"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
