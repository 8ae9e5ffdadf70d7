<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ButtonAddPicture = New System.Windows.Forms.Button
        Me.ButtonAddText = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.MoverVertical = New System.Windows.Forms.PictureBox
        Me.MoverHorizontal = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.OtherSoftwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelPageSize = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelXY = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelMessage = New System.Windows.Forms.ToolStripStatusLabel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ContextMenuStripPict = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemPicture = New System.Windows.Forms.ToolStripMenuItem
        Me.RestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRotate = New System.Windows.Forms.ToolStripMenuItem
        Me.CropToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EllipseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FrameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RedEyeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripText = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRemoveText = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButtonA4 = New System.Windows.Forms.RadioButton
        Me.RadioButtonLetter = New System.Windows.Forms.RadioButton
        Me.ButtonClearAll = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonOtherSoftware = New System.Windows.Forms.Button
        Me.LinkLabelOptions = New System.Windows.Forms.LinkLabel
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MoverVertical, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MoverHorizontal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStripPict.SuspendLayout()
        Me.ContextMenuStripText.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonAddPicture
        '
        Me.ButtonAddPicture.Image = CType(resources.GetObject("ButtonAddPicture.Image"), System.Drawing.Image)
        Me.ButtonAddPicture.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAddPicture.Location = New System.Drawing.Point(11, 138)
        Me.ButtonAddPicture.Name = "ButtonAddPicture"
        Me.ButtonAddPicture.Size = New System.Drawing.Size(103, 48)
        Me.ButtonAddPicture.TabIndex = 1
        Me.ButtonAddPicture.Text = "Add Picture"
        Me.ToolTip1.SetToolTip(Me.ButtonAddPicture, "Add a Picture.")
        Me.ButtonAddPicture.UseVisualStyleBackColor = True
        '
        'ButtonAddText
        '
        Me.ButtonAddText.Image = CType(resources.GetObject("ButtonAddText.Image"), System.Drawing.Image)
        Me.ButtonAddText.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAddText.Location = New System.Drawing.Point(11, 192)
        Me.ButtonAddText.Name = "ButtonAddText"
        Me.ButtonAddText.Size = New System.Drawing.Size(103, 48)
        Me.ButtonAddText.TabIndex = 2
        Me.ButtonAddText.Text = "Add Text"
        Me.ToolTip1.SetToolTip(Me.ButtonAddText, "Add Text objects. ")
        Me.ButtonAddText.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.Controls.Add(Me.MoverVertical)
        Me.Panel1.Controls.Add(Me.MoverHorizontal)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(132, 27)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(682, 676)
        Me.Panel1.TabIndex = 5
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Red
        Me.PictureBox3.Location = New System.Drawing.Point(530, 400)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(100, 50)
        Me.PictureBox3.TabIndex = 7
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'MoverVertical
        '
        Me.MoverVertical.BackColor = System.Drawing.Color.White
        Me.MoverVertical.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MoverVertical.Cursor = System.Windows.Forms.Cursors.SizeNS
        Me.MoverVertical.Image = CType(resources.GetObject("MoverVertical.Image"), System.Drawing.Image)
        Me.MoverVertical.Location = New System.Drawing.Point(333, 330)
        Me.MoverVertical.Name = "MoverVertical"
        Me.MoverVertical.Size = New System.Drawing.Size(16, 16)
        Me.MoverVertical.TabIndex = 3
        Me.MoverVertical.TabStop = False
        Me.MoverVertical.Visible = False
        '
        'MoverHorizontal
        '
        Me.MoverHorizontal.BackColor = System.Drawing.Color.White
        Me.MoverHorizontal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MoverHorizontal.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.MoverHorizontal.Image = CType(resources.GetObject("MoverHorizontal.Image"), System.Drawing.Image)
        Me.MoverHorizontal.Location = New System.Drawing.Point(397, 133)
        Me.MoverHorizontal.Name = "MoverHorizontal"
        Me.MoverHorizontal.Size = New System.Drawing.Size(16, 16)
        Me.MoverHorizontal.TabIndex = 2
        Me.MoverHorizontal.TabStop = False
        Me.MoverHorizontal.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Red
        Me.PictureBox2.Location = New System.Drawing.Point(530, 293)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(100, 50)
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(17, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(494, 650)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(919, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripMenuItem, Me.ToolStripSeparator1, Me.CloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveToolStripMenuItem.Text = "Save..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CloseToolStripMenuItem.Text = "Close..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.OtherSoftwareToolStripMenuItem, Me.ToolStripSeparator3, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.HelpToolStripMenuItem1.Text = "Help..."
        '
        'OtherSoftwareToolStripMenuItem
        '
        Me.OtherSoftwareToolStripMenuItem.Name = "OtherSoftwareToolStripMenuItem"
        Me.OtherSoftwareToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.OtherSoftwareToolStripMenuItem.Text = "Other Software..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(169, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.AboutToolStripMenuItem.Text = "About..."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelPageSize, Me.ToolStripStatusLabelXY, Me.ToolStripStatusLabelMessage})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 747)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(919, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelPageSize
        '
        Me.ToolStripStatusLabelPageSize.Margin = New System.Windows.Forms.Padding(4, 3, 0, 2)
        Me.ToolStripStatusLabelPageSize.Name = "ToolStripStatusLabelPageSize"
        Me.ToolStripStatusLabelPageSize.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabelXY
        '
        Me.ToolStripStatusLabelXY.Margin = New System.Windows.Forms.Padding(8, 3, 0, 2)
        Me.ToolStripStatusLabelXY.Name = "ToolStripStatusLabelXY"
        Me.ToolStripStatusLabelXY.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabelMessage
        '
        Me.ToolStripStatusLabelMessage.ForeColor = System.Drawing.Color.Green
        Me.ToolStripStatusLabelMessage.Margin = New System.Windows.Forms.Padding(8, 3, 0, 2)
        Me.ToolStripStatusLabelMessage.Name = "ToolStripStatusLabelMessage"
        Me.ToolStripStatusLabelMessage.Size = New System.Drawing.Size(0, 17)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ContextMenuStripPict
        '
        Me.ContextMenuStripPict.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemPicture, Me.RestoreToolStripMenuItem, Me.ToolStripMenuItemRotate, Me.CropToolStripMenuItem, Me.EllipseToolStripMenuItem, Me.FrameToolStripMenuItem, Me.RedEyeToolStripMenuItem, Me.ToolStripSeparator4, Me.InfoToolStripMenuItem, Me.ToolStripSeparator2, Me.ToolStripMenuItemRemove})
        Me.ContextMenuStripPict.Name = "ContextMenuStripPict"
        Me.ContextMenuStripPict.Size = New System.Drawing.Size(240, 236)
        '
        'ToolStripMenuItemPicture
        '
        Me.ToolStripMenuItemPicture.Name = "ToolStripMenuItemPicture"
        Me.ToolStripMenuItemPicture.Size = New System.Drawing.Size(239, 22)
        Me.ToolStripMenuItemPicture.Text = "New Picture..."
        '
        'RestoreToolStripMenuItem
        '
        Me.RestoreToolStripMenuItem.Name = "RestoreToolStripMenuItem"
        Me.RestoreToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.RestoreToolStripMenuItem.Text = "Restore Picture"
        '
        'ToolStripMenuItemRotate
        '
        Me.ToolStripMenuItemRotate.Name = "ToolStripMenuItemRotate"
        Me.ToolStripMenuItemRotate.Size = New System.Drawing.Size(239, 22)
        Me.ToolStripMenuItemRotate.Text = "Rotate"
        '
        'CropToolStripMenuItem
        '
        Me.CropToolStripMenuItem.Name = "CropToolStripMenuItem"
        Me.CropToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.CropToolStripMenuItem.Text = "Crop"
        '
        'EllipseToolStripMenuItem
        '
        Me.EllipseToolStripMenuItem.Name = "EllipseToolStripMenuItem"
        Me.EllipseToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.EllipseToolStripMenuItem.Text = "Ellipse..."
        '
        'FrameToolStripMenuItem
        '
        Me.FrameToolStripMenuItem.Name = "FrameToolStripMenuItem"
        Me.FrameToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.FrameToolStripMenuItem.Text = "Picture Frame..."
        '
        'RedEyeToolStripMenuItem
        '
        Me.RedEyeToolStripMenuItem.Name = "RedEyeToolStripMenuItem"
        Me.RedEyeToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.RedEyeToolStripMenuItem.Text = "Red Eye Removal..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(236, 6)
        '
        'ToolStripMenuItemRemove
        '
        Me.ToolStripMenuItemRemove.Name = "ToolStripMenuItemRemove"
        Me.ToolStripMenuItemRemove.Size = New System.Drawing.Size(239, 22)
        Me.ToolStripMenuItemRemove.Text = "Remove..."
        '
        'ContextMenuStripText
        '
        Me.ContextMenuStripText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemEdit, Me.ToolStripMenuItemRemoveText})
        Me.ContextMenuStripText.Name = "ContextMenuStripText"
        Me.ContextMenuStripText.Size = New System.Drawing.Size(141, 48)
        '
        'ToolStripMenuItemEdit
        '
        Me.ToolStripMenuItemEdit.Name = "ToolStripMenuItemEdit"
        Me.ToolStripMenuItemEdit.Size = New System.Drawing.Size(140, 22)
        Me.ToolStripMenuItemEdit.Text = "Edit Text..."
        '
        'ToolStripMenuItemRemoveText
        '
        Me.ToolStripMenuItemRemoveText.Name = "ToolStripMenuItemRemoveText"
        Me.ToolStripMenuItemRemoveText.Size = New System.Drawing.Size(140, 22)
        Me.ToolStripMenuItemRemoveText.Text = "Remove..."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButtonA4)
        Me.GroupBox1.Controls.Add(Me.RadioButtonLetter)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 39)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(105, 74)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Page Size"
        '
        'RadioButtonA4
        '
        Me.RadioButtonA4.AutoSize = True
        Me.RadioButtonA4.Location = New System.Drawing.Point(10, 42)
        Me.RadioButtonA4.Name = "RadioButtonA4"
        Me.RadioButtonA4.Size = New System.Drawing.Size(74, 17)
        Me.RadioButtonA4.TabIndex = 3
        Me.RadioButtonA4.Text = "A4 Classic"
        Me.RadioButtonA4.UseVisualStyleBackColor = True
        '
        'RadioButtonLetter
        '
        Me.RadioButtonLetter.AutoSize = True
        Me.RadioButtonLetter.Checked = True
        Me.RadioButtonLetter.Location = New System.Drawing.Point(10, 19)
        Me.RadioButtonLetter.Name = "RadioButtonLetter"
        Me.RadioButtonLetter.Size = New System.Drawing.Size(75, 17)
        Me.RadioButtonLetter.TabIndex = 2
        Me.RadioButtonLetter.TabStop = True
        Me.RadioButtonLetter.Text = "Letter Size"
        Me.RadioButtonLetter.UseVisualStyleBackColor = True
        '
        'ButtonClearAll
        '
        Me.ButtonClearAll.Image = CType(resources.GetObject("ButtonClearAll.Image"), System.Drawing.Image)
        Me.ButtonClearAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClearAll.Location = New System.Drawing.Point(11, 378)
        Me.ButtonClearAll.Name = "ButtonClearAll"
        Me.ButtonClearAll.Size = New System.Drawing.Size(103, 48)
        Me.ButtonClearAll.TabIndex = 9
        Me.ButtonClearAll.Text = "Clear All"
        Me.ButtonClearAll.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Image = CType(resources.GetObject("ButtonSave.Image"), System.Drawing.Image)
        Me.ButtonSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSave.Location = New System.Drawing.Point(11, 246)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(103, 48)
        Me.ButtonSave.TabIndex = 10
        Me.ButtonSave.Text = "Save"
        Me.ToolTip1.SetToolTip(Me.ButtonSave, "Save the image page as JPEG  file")
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonOtherSoftware
        '
        Me.ButtonOtherSoftware.Image = CType(resources.GetObject("ButtonOtherSoftware.Image"), System.Drawing.Image)
        Me.ButtonOtherSoftware.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOtherSoftware.Location = New System.Drawing.Point(11, 655)
        Me.ButtonOtherSoftware.Name = "ButtonOtherSoftware"
        Me.ButtonOtherSoftware.Size = New System.Drawing.Size(103, 48)
        Me.ButtonOtherSoftware.TabIndex = 11
        Me.ButtonOtherSoftware.Text = "Other Software"
        Me.ButtonOtherSoftware.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonOtherSoftware.UseVisualStyleBackColor = True
        '
        'LinkLabelOptions
        '
        Me.LinkLabelOptions.AutoSize = True
        Me.LinkLabelOptions.Location = New System.Drawing.Point(12, 314)
        Me.LinkLabelOptions.Name = "LinkLabelOptions"
        Me.LinkLabelOptions.Size = New System.Drawing.Size(49, 13)
        Me.LinkLabelOptions.TabIndex = 12
        Me.LinkLabelOptions.TabStop = True
        Me.LinkLabelOptions.Text = "Options?"
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.InfoToolStripMenuItem.Text = "Size and Location Information..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(236, 6)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(919, 769)
        Me.Controls.Add(Me.LinkLabelOptions)
        Me.Controls.Add(Me.ButtonOtherSoftware)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ButtonClearAll)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonAddText)
        Me.Controls.Add(Me.ButtonAddPicture)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MoverVertical, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MoverHorizontal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuStripPict.ResumeLayout(False)
        Me.ContextMenuStripText.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonAddPicture As System.Windows.Forms.Button
    Friend WithEvents ButtonAddText As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelPageSize As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelXY As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MoverHorizontal As System.Windows.Forms.PictureBox
    Friend WithEvents MoverVertical As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStripPict As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemRotate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripText As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemPicture As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRemoveText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonA4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLetter As System.Windows.Forms.RadioButton
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CropToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EllipseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonClearAll As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents RedEyeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabelMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FrameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtherSoftwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonOtherSoftware As System.Windows.Forms.Button
    Friend WithEvents LinkLabelOptions As System.Windows.Forms.LinkLabel
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator

End Class
