<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSetup
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ListBoxDescription As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSuffix As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ListBoxBrightenFactor As System.Windows.Forms.ListBox
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxJPEGPrompt As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxJPEG As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Button1 = New System.Windows.Forms.Button
        Me.ListBoxDescription = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxSuffix = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ListBoxBrightenFactor = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBoxJPEGPrompt = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxJPEG = New System.Windows.Forms.TextBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(8, 320)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 20)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "OK"
        '
        'ListBoxDescription
        '
        Me.ListBoxDescription.Location = New System.Drawing.Point(256, 32)
        Me.ListBoxDescription.Name = "ListBoxDescription"
        Me.ListBoxDescription.Size = New System.Drawing.Size(184, 108)
        Me.ListBoxDescription.TabIndex = 1
        Me.ListBoxDescription.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(256, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Position of Description Text"
        '
        'TextBoxSuffix
        '
        Me.TextBoxSuffix.Location = New System.Drawing.Point(8, 32)
        Me.TextBoxSuffix.Name = "TextBoxSuffix"
        Me.TextBoxSuffix.Size = New System.Drawing.Size(160, 20)
        Me.TextBoxSuffix.TabIndex = 3
        Me.TextBoxSuffix.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Suffix for Save File Name"
        '
        'ListBoxBrightenFactor
        '
        Me.ListBoxBrightenFactor.Location = New System.Drawing.Point(8, 88)
        Me.ListBoxBrightenFactor.Name = "ListBoxBrightenFactor"
        Me.ListBoxBrightenFactor.Size = New System.Drawing.Size(160, 82)
        Me.ListBoxBrightenFactor.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Brighten/Darken Factor"
        '
        'ButtonClose
        '
        Me.ButtonClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonClose.Location = New System.Drawing.Point(104, 320)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(64, 20)
        Me.ButtonClose.TabIndex = 7
        Me.ButtonClose.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.GroupBox1.Controls.Add(Me.CheckBoxJPEGPrompt)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBoxJPEG)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 184)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(160, 128)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "JPEG Quality"
        '
        'CheckBoxJPEGPrompt
        '
        Me.CheckBoxJPEGPrompt.Location = New System.Drawing.Point(8, 80)
        Me.CheckBoxJPEGPrompt.Name = "CheckBoxJPEGPrompt"
        Me.CheckBoxJPEGPrompt.Size = New System.Drawing.Size(140, 16)
        Me.CheckBoxJPEGPrompt.TabIndex = 13
        Me.CheckBoxJPEGPrompt.Text = "Always show prompt"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(4, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 32)
        Me.Label4.TabIndex = 12
        '
        'TextBoxJPEG
        '
        Me.TextBoxJPEG.Location = New System.Drawing.Point(4, 52)
        Me.TextBoxJPEG.Name = "TextBoxJPEG"
        Me.TextBoxJPEG.Size = New System.Drawing.Size(148, 20)
        Me.TextBoxJPEG.TabIndex = 11
        Me.TextBoxJPEG.Text = ""
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(8, 104)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(80, 16)
        Me.LinkLabel1.TabIndex = 14
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Help"
        '
        'FormSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(178, 352)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ListBoxBrightenFactor)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxSuffix)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListBoxDescription)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormSetup"
        Me.Text = "Setup"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
