Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ButtonUndoLast = New System.Windows.Forms.Button
        Me.ButtonRestore = New System.Windows.Forms.Button
        Me.ButtonOpenFile = New System.Windows.Forms.Button
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItemRemoveRedEye = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItemCancelRedEye = New System.Windows.Forms.MenuItem
        Me.ButtonOpenNext = New System.Windows.Forms.Button
        Me.ListNextPrior = New System.Windows.Forms.ListBox
        Me.ButtonOpenPrior = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ButtonPixelize = New System.Windows.Forms.Button
        Me.ButtonSharpen = New System.Windows.Forms.Button
        Me.ButtonSoften = New System.Windows.Forms.Button
        Me.ButtonBrighten = New System.Windows.Forms.Button
        Me.ButtonDarken = New System.Windows.Forms.Button
        Me.ButtonSepia = New System.Windows.Forms.Button
        Me.ButtonGrayscale = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.ButtonRedEye = New System.Windows.Forms.Button
        Me.ButtonDescription = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonUndoLastResize = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.ButtonResize = New System.Windows.Forms.Button
        Me.TrackBar2 = New System.Windows.Forms.TrackBar
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ButtonRotateCounterClockwise = New System.Windows.Forms.Button
        Me.ButtonRotateClockwise = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenNextFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenPreviousFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UndoLastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BackToLastResizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.RestoreOriginalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ReducePixelsAndPPIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ImageInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.OtherSoftwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(8, 27)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(424, 400)
        Me.Panel1.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(400, 392)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'ButtonUndoLast
        '
        Me.ButtonUndoLast.Enabled = False
        Me.ButtonUndoLast.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonUndoLast.Location = New System.Drawing.Point(4, 433)
        Me.ButtonUndoLast.Name = "ButtonUndoLast"
        Me.ButtonUndoLast.Size = New System.Drawing.Size(112, 22)
        Me.ButtonUndoLast.TabIndex = 5
        Me.ButtonUndoLast.Text = "Undo Last"
        Me.ToolTip1.SetToolTip(Me.ButtonUndoLast, "Undo last operation.")
        '
        'ButtonRestore
        '
        Me.ButtonRestore.Enabled = False
        Me.ButtonRestore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonRestore.Location = New System.Drawing.Point(244, 433)
        Me.ButtonRestore.Name = "ButtonRestore"
        Me.ButtonRestore.Size = New System.Drawing.Size(112, 22)
        Me.ButtonRestore.TabIndex = 6
        Me.ButtonRestore.Text = "Restore Original"
        Me.ToolTip1.SetToolTip(Me.ButtonRestore, "Restore to original image")
        '
        'ButtonOpenFile
        '
        Me.ButtonOpenFile.Image = CType(resources.GetObject("ButtonOpenFile.Image"), System.Drawing.Image)
        Me.ButtonOpenFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOpenFile.Location = New System.Drawing.Point(447, 27)
        Me.ButtonOpenFile.Name = "ButtonOpenFile"
        Me.ButtonOpenFile.Size = New System.Drawing.Size(88, 22)
        Me.ButtonOpenFile.TabIndex = 11
        Me.ButtonOpenFile.Text = "Open File"
        Me.ButtonOpenFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemRemoveRedEye, Me.MenuItem3, Me.MenuItemCancelRedEye})
        '
        'MenuItemRemoveRedEye
        '
        Me.MenuItemRemoveRedEye.Index = 0
        Me.MenuItemRemoveRedEye.Text = "Remove Red-Eye"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'MenuItemCancelRedEye
        '
        Me.MenuItemCancelRedEye.Index = 2
        Me.MenuItemCancelRedEye.Text = "Cancel"
        '
        'ButtonOpenNext
        '
        Me.ButtonOpenNext.Enabled = False
        Me.ButtonOpenNext.Image = CType(resources.GetObject("ButtonOpenNext.Image"), System.Drawing.Image)
        Me.ButtonOpenNext.Location = New System.Drawing.Point(591, 27)
        Me.ButtonOpenNext.Name = "ButtonOpenNext"
        Me.ButtonOpenNext.Size = New System.Drawing.Size(24, 22)
        Me.ButtonOpenNext.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.ButtonOpenNext, "Next File of Pre-Selected List of Files (F9)")
        '
        'ListNextPrior
        '
        Me.ListNextPrior.Location = New System.Drawing.Point(824, 72)
        Me.ListNextPrior.Name = "ListNextPrior"
        Me.ListNextPrior.Size = New System.Drawing.Size(120, 134)
        Me.ListNextPrior.TabIndex = 18
        Me.ListNextPrior.Visible = False
        '
        'ButtonOpenPrior
        '
        Me.ButtonOpenPrior.Enabled = False
        Me.ButtonOpenPrior.Image = CType(resources.GetObject("ButtonOpenPrior.Image"), System.Drawing.Image)
        Me.ButtonOpenPrior.Location = New System.Drawing.Point(559, 27)
        Me.ButtonOpenPrior.Name = "ButtonOpenPrior"
        Me.ButtonOpenPrior.Size = New System.Drawing.Size(24, 22)
        Me.ButtonOpenPrior.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.ButtonOpenPrior, "Prior File of Pre-Selected List of Files (F8)")
        '
        'ButtonSave
        '
        Me.ButtonSave.Enabled = False
        Me.ButtonSave.Image = CType(resources.GetObject("ButtonSave.Image"), System.Drawing.Image)
        Me.ButtonSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSave.Location = New System.Drawing.Point(659, 433)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(108, 22)
        Me.ButtonSave.TabIndex = 21
        Me.ButtonSave.Text = "Save"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ButtonPixelize)
        Me.GroupBox1.Controls.Add(Me.ButtonSharpen)
        Me.GroupBox1.Controls.Add(Me.ButtonSoften)
        Me.GroupBox1.Controls.Add(Me.ButtonBrighten)
        Me.GroupBox1.Controls.Add(Me.ButtonDarken)
        Me.GroupBox1.Controls.Add(Me.ButtonSepia)
        Me.GroupBox1.Controls.Add(Me.ButtonGrayscale)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(631, 147)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(136, 264)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Color Adjustments"
        '
        'ButtonPixelize
        '
        Me.ButtonPixelize.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonPixelize.Location = New System.Drawing.Point(16, 272)
        Me.ButtonPixelize.Name = "ButtonPixelize"
        Me.ButtonPixelize.Size = New System.Drawing.Size(112, 24)
        Me.ButtonPixelize.TabIndex = 34
        Me.ButtonPixelize.Text = "Pixelize (Limited)"
        Me.ToolTip1.SetToolTip(Me.ButtonPixelize, "Pizelize the image (limited, unsupported function)")
        Me.ButtonPixelize.Visible = False
        '
        'ButtonSharpen
        '
        Me.ButtonSharpen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonSharpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSharpen.Location = New System.Drawing.Point(16, 144)
        Me.ButtonSharpen.Name = "ButtonSharpen"
        Me.ButtonSharpen.Size = New System.Drawing.Size(104, 20)
        Me.ButtonSharpen.TabIndex = 33
        Me.ButtonSharpen.Text = "Sharpen (Toggle)"
        Me.ToolTip1.SetToolTip(Me.ButtonSharpen, "Toggle between Sharpened and Normal")
        '
        'ButtonSoften
        '
        Me.ButtonSoften.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonSoften.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSoften.Location = New System.Drawing.Point(16, 104)
        Me.ButtonSoften.Name = "ButtonSoften"
        Me.ButtonSoften.Size = New System.Drawing.Size(104, 20)
        Me.ButtonSoften.TabIndex = 32
        Me.ButtonSoften.Text = "Soften"
        Me.ToolTip1.SetToolTip(Me.ButtonSoften, "Incremental softening (blurring) of image")
        '
        'ButtonBrighten
        '
        Me.ButtonBrighten.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonBrighten.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBrighten.Location = New System.Drawing.Point(16, 64)
        Me.ButtonBrighten.Name = "ButtonBrighten"
        Me.ButtonBrighten.Size = New System.Drawing.Size(104, 20)
        Me.ButtonBrighten.TabIndex = 31
        Me.ButtonBrighten.Text = "Brighten"
        Me.ToolTip1.SetToolTip(Me.ButtonBrighten, "Incremental brightening of image")
        '
        'ButtonDarken
        '
        Me.ButtonDarken.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonDarken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDarken.Location = New System.Drawing.Point(16, 24)
        Me.ButtonDarken.Name = "ButtonDarken"
        Me.ButtonDarken.Size = New System.Drawing.Size(104, 20)
        Me.ButtonDarken.TabIndex = 30
        Me.ButtonDarken.Text = "Darken"
        Me.ToolTip1.SetToolTip(Me.ButtonDarken, "Incremental darkening of image")
        '
        'ButtonSepia
        '
        Me.ButtonSepia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonSepia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSepia.Location = New System.Drawing.Point(16, 224)
        Me.ButtonSepia.Name = "ButtonSepia"
        Me.ButtonSepia.Size = New System.Drawing.Size(104, 20)
        Me.ButtonSepia.TabIndex = 29
        Me.ButtonSepia.Text = "Sepia (Antiqued)"
        Me.ToolTip1.SetToolTip(Me.ButtonSepia, "Conversion of image to sepia color (antique look)")
        '
        'ButtonGrayscale
        '
        Me.ButtonGrayscale.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonGrayscale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonGrayscale.Location = New System.Drawing.Point(16, 184)
        Me.ButtonGrayscale.Name = "ButtonGrayscale"
        Me.ButtonGrayscale.Size = New System.Drawing.Size(104, 20)
        Me.ButtonGrayscale.TabIndex = 28
        Me.ButtonGrayscale.Text = "Grayscale"
        Me.ToolTip1.SetToolTip(Me.ButtonGrayscale, "Conversion of image to gray color")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.ButtonDescription)
        Me.GroupBox2.Enabled = False
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(447, 219)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(168, 192)
        Me.GroupBox2.TabIndex = 29
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Image Editing"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.TrackBar1)
        Me.GroupBox3.Controls.Add(Me.ButtonRedEye)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 64)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(136, 112)
        Me.GroupBox3.TabIndex = 30
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Red-Eye Removal"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Threshold"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TrackBar1
        '
        Me.TrackBar1.LargeChange = 2
        Me.TrackBar1.Location = New System.Drawing.Point(8, 56)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(120, 45)
        Me.TrackBar1.TabIndex = 26
        Me.TrackBar1.Value = 5
        '
        'ButtonRedEye
        '
        Me.ButtonRedEye.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonRedEye.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRedEye.Location = New System.Drawing.Point(24, 24)
        Me.ButtonRedEye.Name = "ButtonRedEye"
        Me.ButtonRedEye.Size = New System.Drawing.Size(88, 20)
        Me.ButtonRedEye.TabIndex = 25
        Me.ButtonRedEye.Text = "Outline Eye"
        Me.ToolTip1.SetToolTip(Me.ButtonRedEye, "Remove red eyes.")
        '
        'ButtonDescription
        '
        Me.ButtonDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDescription.Location = New System.Drawing.Point(16, 24)
        Me.ButtonDescription.Name = "ButtonDescription"
        Me.ButtonDescription.Size = New System.Drawing.Size(136, 20)
        Me.ButtonDescription.TabIndex = 26
        Me.ButtonDescription.Text = "Text Annotation"
        Me.ToolTip1.SetToolTip(Me.ButtonDescription, "Text Annotation")
        '
        'ButtonUndoLastResize
        '
        Me.ButtonUndoLastResize.Enabled = False
        Me.ButtonUndoLastResize.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonUndoLastResize.Location = New System.Drawing.Point(124, 433)
        Me.ButtonUndoLastResize.Name = "ButtonUndoLastResize"
        Me.ButtonUndoLastResize.Size = New System.Drawing.Size(112, 22)
        Me.ButtonUndoLastResize.TabIndex = 35
        Me.ButtonUndoLastResize.Text = "Back to Last Resize"
        Me.ToolTip1.SetToolTip(Me.ButtonUndoLastResize, "Reverts to state after the last Resize.")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.ButtonResize)
        Me.GroupBox6.Enabled = False
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(447, 147)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(168, 64)
        Me.GroupBox6.TabIndex = 32
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Resize, Crop, Borders"
        '
        'ButtonResize
        '
        Me.ButtonResize.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonResize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonResize.Location = New System.Drawing.Point(16, 24)
        Me.ButtonResize.Name = "ButtonResize"
        Me.ButtonResize.Size = New System.Drawing.Size(136, 20)
        Me.ButtonResize.TabIndex = 30
        Me.ButtonResize.Text = "Resize, Crop, Borders"
        '
        'TrackBar2
        '
        Me.TrackBar2.BackColor = System.Drawing.SystemColors.Control
        Me.TrackBar2.LargeChange = 1
        Me.TrackBar2.Location = New System.Drawing.Point(6, 19)
        Me.TrackBar2.Maximum = 20
        Me.TrackBar2.Minimum = 4
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.Size = New System.Drawing.Size(151, 45)
        Me.TrackBar2.TabIndex = 33
        Me.TrackBar2.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.TrackBar2.Value = 4
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ButtonRotateCounterClockwise)
        Me.GroupBox4.Controls.Add(Me.ButtonRotateClockwise)
        Me.GroupBox4.Enabled = False
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(631, 67)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(136, 70)
        Me.GroupBox4.TabIndex = 36
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Rotation "
        '
        'ButtonRotateCounterClockwise
        '
        Me.ButtonRotateCounterClockwise.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonRotateCounterClockwise.Image = CType(resources.GetObject("ButtonRotateCounterClockwise.Image"), System.Drawing.Image)
        Me.ButtonRotateCounterClockwise.Location = New System.Drawing.Point(78, 30)
        Me.ButtonRotateCounterClockwise.Name = "ButtonRotateCounterClockwise"
        Me.ButtonRotateCounterClockwise.Size = New System.Drawing.Size(32, 24)
        Me.ButtonRotateCounterClockwise.TabIndex = 30
        '
        'ButtonRotateClockwise
        '
        Me.ButtonRotateClockwise.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonRotateClockwise.Image = CType(resources.GetObject("ButtonRotateClockwise.Image"), System.Drawing.Image)
        Me.ButtonRotateClockwise.Location = New System.Drawing.Point(28, 30)
        Me.ButtonRotateClockwise.Name = "ButtonRotateClockwise"
        Me.ButtonRotateClockwise.Size = New System.Drawing.Size(32, 24)
        Me.ButtonRotateClockwise.TabIndex = 29
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(774, 24)
        Me.MenuStrip1.TabIndex = 37
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenFileToolStripMenuItem, Me.OpenNextFileToolStripMenuItem, Me.OpenPreviousFileToolStripMenuItem, Me.ToolStripSeparator1, Me.SaveAsToolStripMenuItem, Me.ToolStripSeparator2, Me.SetupToolStripMenuItem, Me.ToolStripSeparator3, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenFileToolStripMenuItem
        '
        Me.OpenFileToolStripMenuItem.Image = CType(resources.GetObject("OpenFileToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenFileToolStripMenuItem.Name = "OpenFileToolStripMenuItem"
        Me.OpenFileToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.OpenFileToolStripMenuItem.Text = "Open File..."
        '
        'OpenNextFileToolStripMenuItem
        '
        Me.OpenNextFileToolStripMenuItem.Image = CType(resources.GetObject("OpenNextFileToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenNextFileToolStripMenuItem.Name = "OpenNextFileToolStripMenuItem"
        Me.OpenNextFileToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.OpenNextFileToolStripMenuItem.Text = "Open Next File"
        '
        'OpenPreviousFileToolStripMenuItem
        '
        Me.OpenPreviousFileToolStripMenuItem.Image = CType(resources.GetObject("OpenPreviousFileToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenPreviousFileToolStripMenuItem.Name = "OpenPreviousFileToolStripMenuItem"
        Me.OpenPreviousFileToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.OpenPreviousFileToolStripMenuItem.Text = "Open Previous File"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(171, 6)
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Enabled = False
        Me.SaveAsToolStripMenuItem.Image = CType(resources.GetObject("SaveAsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(171, 6)
        '
        'SetupToolStripMenuItem
        '
        Me.SetupToolStripMenuItem.Image = CType(resources.GetObject("SetupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
        Me.SetupToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.SetupToolStripMenuItem.Text = "Setup..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(171, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Checked = True
        Me.EditToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoLastToolStripMenuItem, Me.BackToLastResizeToolStripMenuItem, Me.ToolStripSeparator4, Me.RestoreOriginalToolStripMenuItem, Me.ToolStripSeparator5, Me.ReducePixelsAndPPIToolStripMenuItem, Me.ToolStripSeparator6, Me.ImageInformationToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'UndoLastToolStripMenuItem
        '
        Me.UndoLastToolStripMenuItem.Image = CType(resources.GetObject("UndoLastToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UndoLastToolStripMenuItem.Name = "UndoLastToolStripMenuItem"
        Me.UndoLastToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.UndoLastToolStripMenuItem.Text = "Undo Last"
        '
        'BackToLastResizeToolStripMenuItem
        '
        Me.BackToLastResizeToolStripMenuItem.Image = CType(resources.GetObject("BackToLastResizeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BackToLastResizeToolStripMenuItem.Name = "BackToLastResizeToolStripMenuItem"
        Me.BackToLastResizeToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.BackToLastResizeToolStripMenuItem.Text = "Back to Last Resize"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(200, 6)
        '
        'RestoreOriginalToolStripMenuItem
        '
        Me.RestoreOriginalToolStripMenuItem.Image = CType(resources.GetObject("RestoreOriginalToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RestoreOriginalToolStripMenuItem.Name = "RestoreOriginalToolStripMenuItem"
        Me.RestoreOriginalToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.RestoreOriginalToolStripMenuItem.Text = "Restore Original"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(200, 6)
        '
        'ReducePixelsAndPPIToolStripMenuItem
        '
        Me.ReducePixelsAndPPIToolStripMenuItem.Image = CType(resources.GetObject("ReducePixelsAndPPIToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReducePixelsAndPPIToolStripMenuItem.Name = "ReducePixelsAndPPIToolStripMenuItem"
        Me.ReducePixelsAndPPIToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ReducePixelsAndPPIToolStripMenuItem.Text = "Reduce Pixels and PPI..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(200, 6)
        '
        'ImageInformationToolStripMenuItem
        '
        Me.ImageInformationToolStripMenuItem.Image = CType(resources.GetObject("ImageInformationToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImageInformationToolStripMenuItem.Name = "ImageInformationToolStripMenuItem"
        Me.ImageInformationToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ImageInformationToolStripMenuItem.Text = "Image Information..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.ToolStripSeparator9, Me.AboutToolStripMenuItem, Me.ToolStripSeparator7, Me.OtherSoftwareToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Image = CType(resources.GetObject("HelpToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.HelpToolStripMenuItem1.Text = "Help..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(169, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = CType(resources.GetObject("AboutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.AboutToolStripMenuItem.Text = "About..."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(169, 6)
        '
        'OtherSoftwareToolStripMenuItem
        '
        Me.OtherSoftwareToolStripMenuItem.Image = CType(resources.GetObject("OtherSoftwareToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OtherSoftwareToolStripMenuItem.Name = "OtherSoftwareToolStripMenuItem"
        Me.OtherSoftwareToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.OtherSoftwareToolStripMenuItem.Text = "Other Software..."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 460)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(774, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 38
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Margin = New System.Windows.Forms.Padding(16, 3, 0, 2)
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 17)
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.TrackBar2)
        Me.GroupBox5.Enabled = False
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(447, 67)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(167, 70)
        Me.GroupBox5.TabIndex = 39
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Zoom"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(774, 482)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.ButtonUndoLastResize)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonOpenPrior)
        Me.Controls.Add(Me.ListNextPrior)
        Me.Controls.Add(Me.ButtonOpenNext)
        Me.Controls.Add(Me.ButtonOpenFile)
        Me.Controls.Add(Me.ButtonRestore)
        Me.Controls.Add(Me.ButtonUndoLast)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
