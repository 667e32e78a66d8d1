<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainWindowForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainWindowForm))
        Me.ResourcesListBox = New System.Windows.Forms.ListBox()
        Me.MainTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PanelPlaceholder = New System.Windows.Forms.Panel()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.AboutButton = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.BGColorLabel = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.IntervalCombobox = New System.Windows.Forms.ComboBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ChangeWallpaperNowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BGColorButton = New System.Windows.Forms.Button()
        Me.ImageSizingRadio2 = New System.Windows.Forms.RadioButton()
        Me.ImageSizingRadio1 = New System.Windows.Forms.RadioButton()
        Me.ImageSizingRadio0 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UpdateButton = New System.Windows.Forms.Button()
        Me.ResourcesRemoveButton = New System.Windows.Forms.Button()
        Me.ResourcesAddImageButton = New System.Windows.Forms.Button()
        Me.ResourcesAddFolderButton = New System.Windows.Forms.Button()
        Me.ScreenUpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.AutoStartCheckBox = New System.Windows.Forms.CheckBox()
        Me.ShuffleCheckBox = New System.Windows.Forms.CheckBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ResourcesListBox
        '
        Me.ResourcesListBox.AllowDrop = True
        Me.ResourcesListBox.FormattingEnabled = True
        Me.ResourcesListBox.Location = New System.Drawing.Point(27, 218)
        Me.ResourcesListBox.Name = "ResourcesListBox"
        Me.ResourcesListBox.Size = New System.Drawing.Size(358, 121)
        Me.ResourcesListBox.TabIndex = 6
        '
        'MainTimer
        '
        Me.MainTimer.Interval = 1000000
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Image Files (*.bmp, *.jpg, *.png)|*.bmp;*.jpg;*.png"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Select display to configure"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 202)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(205, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Add images and folders containing images"
        '
        'CloseButton
        '
        Me.CloseButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CloseButton.Location = New System.Drawing.Point(391, 498)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(87, 28)
        Me.CloseButton.TabIndex = 14
        Me.CloseButton.Text = "Close"
        Me.CloseButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(42, 424)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Change wallpaper"
        '
        'PanelPlaceholder
        '
        Me.PanelPlaceholder.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.PanelPlaceholder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPlaceholder.Location = New System.Drawing.Point(27, 35)
        Me.PanelPlaceholder.Name = "PanelPlaceholder"
        Me.PanelPlaceholder.Size = New System.Drawing.Size(448, 154)
        Me.PanelPlaceholder.TabIndex = 12
        Me.PanelPlaceholder.Visible = False
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(502, 547)
        Me.ShapeContainer1.TabIndex = 17
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape2
        '
        Me.LineShape2.BorderColor = System.Drawing.Color.LightGray
        Me.LineShape2.Cursor = System.Windows.Forms.Cursors.Default
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 26
        Me.LineShape2.X2 = 475
        Me.LineShape2.Y1 = 401
        Me.LineShape2.Y2 = 401
        '
        'LineShape1
        '
        Me.LineShape1.BorderColor = System.Drawing.Color.White
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 25
        Me.LineShape1.X2 = 474
        Me.LineShape1.Y1 = 402
        Me.LineShape1.Y2 = 402
        '
        'AboutButton
        '
        Me.AboutButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AboutButton.Location = New System.Drawing.Point(26, 498)
        Me.AboutButton.Name = "AboutButton"
        Me.AboutButton.Size = New System.Drawing.Size(87, 28)
        Me.AboutButton.TabIndex = 14
        Me.AboutButton.Text = "About..."
        Me.AboutButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AboutButton.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 348)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Image sizing"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(357, 348)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 13)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Background Color"
        '
        'BGColorLabel
        '
        Me.BGColorLabel.BackColor = System.Drawing.Color.Black
        Me.BGColorLabel.Location = New System.Drawing.Point(360, 365)
        Me.BGColorLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BGColorLabel.Name = "BGColorLabel"
        Me.BGColorLabel.Size = New System.Drawing.Size(25, 21)
        Me.BGColorLabel.TabIndex = 24
        '
        'IntervalCombobox
        '
        Me.IntervalCombobox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IntervalCombobox.FormattingEnabled = True
        Me.IntervalCombobox.Items.AddRange(New Object() {"Every minute", "Every 5 minutes", "Every 15 minutes", "Every 30 minutes", "Every hour", "Every day"})
        Me.IntervalCombobox.Location = New System.Drawing.Point(140, 421)
        Me.IntervalCombobox.Name = "IntervalCombobox"
        Me.IntervalCombobox.Size = New System.Drawing.Size(171, 21)
        Me.IntervalCombobox.TabIndex = 26
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Wandigo"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChangeWallpaperNowToolStripMenuItem, Me.ConfigureToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(200, 76)
        '
        'ChangeWallpaperNowToolStripMenuItem
        '
        Me.ChangeWallpaperNowToolStripMenuItem.Image = My.Resources.Resources.arrow_refresh
        Me.ChangeWallpaperNowToolStripMenuItem.Name = "ChangeWallpaperNowToolStripMenuItem"
        Me.ChangeWallpaperNowToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ChangeWallpaperNowToolStripMenuItem.Text = "Change Wallpaper Now"
        '
        'ConfigureToolStripMenuItem
        '
        Me.ConfigureToolStripMenuItem.Image = My.Resources.Resources.cog
        Me.ConfigureToolStripMenuItem.Name = "ConfigureToolStripMenuItem"
        Me.ConfigureToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ConfigureToolStripMenuItem.Text = "Configure..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(196, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = My.Resources.Resources.cross
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'BGColorButton
        '
        Me.BGColorButton.Image = My.Resources.Resources.color_swatch
        Me.BGColorButton.Location = New System.Drawing.Point(391, 364)
        Me.BGColorButton.Name = "BGColorButton"
        Me.BGColorButton.Size = New System.Drawing.Size(87, 23)
        Me.BGColorButton.TabIndex = 25
        Me.BGColorButton.Text = "Change..."
        Me.BGColorButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BGColorButton.UseVisualStyleBackColor = True
        '
        'ImageSizingRadio2
        '
        Me.ImageSizingRadio2.Image = My.Resources.Resources.arrow_inout
        Me.ImageSizingRadio2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ImageSizingRadio2.Location = New System.Drawing.Point(232, 362)
        Me.ImageSizingRadio2.Name = "ImageSizingRadio2"
        Me.ImageSizingRadio2.Size = New System.Drawing.Size(109, 24)
        Me.ImageSizingRadio2.TabIndex = 22
        Me.ImageSizingRadio2.TabStop = True
        Me.ImageSizingRadio2.Text = "Stretch to Fit"
        Me.ImageSizingRadio2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ImageSizingRadio2.UseVisualStyleBackColor = True
        '
        'ImageSizingRadio1
        '
        Me.ImageSizingRadio1.Image = My.Resources.Resources.arrow_in
        Me.ImageSizingRadio1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ImageSizingRadio1.Location = New System.Drawing.Point(115, 362)
        Me.ImageSizingRadio1.Name = "ImageSizingRadio1"
        Me.ImageSizingRadio1.Size = New System.Drawing.Size(103, 24)
        Me.ImageSizingRadio1.TabIndex = 22
        Me.ImageSizingRadio1.TabStop = True
        Me.ImageSizingRadio1.Text = "Shrink to Fit"
        Me.ImageSizingRadio1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ImageSizingRadio1.UseVisualStyleBackColor = True
        '
        'ImageSizingRadio0
        '
        Me.ImageSizingRadio0.Image = My.Resources.Resources.picture_empty
        Me.ImageSizingRadio0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ImageSizingRadio0.Location = New System.Drawing.Point(27, 362)
        Me.ImageSizingRadio0.Name = "ImageSizingRadio0"
        Me.ImageSizingRadio0.Size = New System.Drawing.Size(77, 24)
        Me.ImageSizingRadio0.TabIndex = 22
        Me.ImageSizingRadio0.TabStop = True
        Me.ImageSizingRadio0.Text = "Center"
        Me.ImageSizingRadio0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ImageSizingRadio0.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Image = My.Resources.Resources.time
        Me.Label5.Location = New System.Drawing.Point(24, 419)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 23)
        Me.Label5.TabIndex = 19
        '
        'UpdateButton
        '
        Me.UpdateButton.Image = My.Resources.Resources.arrow_refresh
        Me.UpdateButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UpdateButton.Location = New System.Drawing.Point(330, 416)
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.Size = New System.Drawing.Size(146, 28)
        Me.UpdateButton.TabIndex = 14
        Me.UpdateButton.Text = "Change Wallpaper Now"
        Me.UpdateButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UpdateButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.UpdateButton.UseVisualStyleBackColor = True
        '
        'ResourcesRemoveButton
        '
        Me.ResourcesRemoveButton.Enabled = False
        Me.ResourcesRemoveButton.Image = My.Resources.Resources.delete
        Me.ResourcesRemoveButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ResourcesRemoveButton.Location = New System.Drawing.Point(391, 286)
        Me.ResourcesRemoveButton.Name = "ResourcesRemoveButton"
        Me.ResourcesRemoveButton.Size = New System.Drawing.Size(87, 28)
        Me.ResourcesRemoveButton.TabIndex = 11
        Me.ResourcesRemoveButton.Text = "Remove"
        Me.ResourcesRemoveButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ResourcesRemoveButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ResourcesRemoveButton.UseVisualStyleBackColor = True
        '
        'ResourcesAddImageButton
        '
        Me.ResourcesAddImageButton.Image = My.Resources.Resources.image_add
        Me.ResourcesAddImageButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ResourcesAddImageButton.Location = New System.Drawing.Point(391, 252)
        Me.ResourcesAddImageButton.Name = "ResourcesAddImageButton"
        Me.ResourcesAddImageButton.Size = New System.Drawing.Size(87, 28)
        Me.ResourcesAddImageButton.TabIndex = 10
        Me.ResourcesAddImageButton.Text = "Add Image"
        Me.ResourcesAddImageButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ResourcesAddImageButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ResourcesAddImageButton.UseVisualStyleBackColor = True
        '
        'ResourcesAddFolderButton
        '
        Me.ResourcesAddFolderButton.Image = My.Resources.Resources.folder_add
        Me.ResourcesAddFolderButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ResourcesAddFolderButton.Location = New System.Drawing.Point(391, 218)
        Me.ResourcesAddFolderButton.Name = "ResourcesAddFolderButton"
        Me.ResourcesAddFolderButton.Size = New System.Drawing.Size(87, 28)
        Me.ResourcesAddFolderButton.TabIndex = 9
        Me.ResourcesAddFolderButton.Text = "Add Folder"
        Me.ResourcesAddFolderButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ResourcesAddFolderButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ResourcesAddFolderButton.UseVisualStyleBackColor = True
        '
        'ScreenUpdateTimer
        '
        Me.ScreenUpdateTimer.Interval = 5000
        '
        'AutoStartCheckBox
        '
        Me.AutoStartCheckBox.AutoSize = True
        Me.AutoStartCheckBox.Location = New System.Drawing.Point(27, 461)
        Me.AutoStartCheckBox.Name = "AutoStartCheckBox"
        Me.AutoStartCheckBox.Size = New System.Drawing.Size(179, 17)
        Me.AutoStartCheckBox.TabIndex = 27
        Me.AutoStartCheckBox.Text = "Start Wandigo on system startup"
        Me.AutoStartCheckBox.UseVisualStyleBackColor = True
        '
        'ShuffleCheckBox
        '
        Me.ShuffleCheckBox.AutoSize = True
        Me.ShuffleCheckBox.Location = New System.Drawing.Point(391, 322)
        Me.ShuffleCheckBox.Name = "ShuffleCheckBox"
        Me.ShuffleCheckBox.Size = New System.Drawing.Size(59, 17)
        Me.ShuffleCheckBox.TabIndex = 28
        Me.ShuffleCheckBox.Text = "Shuffle"
        Me.ShuffleCheckBox.UseVisualStyleBackColor = True
        '
        'MainWindowForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 547)
        Me.Controls.Add(Me.ShuffleCheckBox)
        Me.Controls.Add(Me.AutoStartCheckBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.AboutButton)
        Me.Controls.Add(Me.IntervalCombobox)
        Me.Controls.Add(Me.BGColorButton)
        Me.Controls.Add(Me.BGColorLabel)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ImageSizingRadio2)
        Me.Controls.Add(Me.ImageSizingRadio1)
        Me.Controls.Add(Me.ImageSizingRadio0)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.UpdateButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PanelPlaceholder)
        Me.Controls.Add(Me.ResourcesRemoveButton)
        Me.Controls.Add(Me.ResourcesAddImageButton)
        Me.Controls.Add(Me.ResourcesAddFolderButton)
        Me.Controls.Add(Me.ResourcesListBox)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "MainWindowForm"
        Me.Text = "Wandigo Configuration"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ResourcesRemoveButton As System.Windows.Forms.Button
    Friend WithEvents ResourcesAddImageButton As System.Windows.Forms.Button
    Friend WithEvents ResourcesAddFolderButton As System.Windows.Forms.Button
    Friend WithEvents ResourcesListBox As System.Windows.Forms.ListBox
    Friend WithEvents MainTimer As System.Windows.Forms.Timer
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UpdateButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PanelPlaceholder As System.Windows.Forms.Panel
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents AboutButton As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ImageSizingRadio0 As System.Windows.Forms.RadioButton
    Friend WithEvents ImageSizingRadio1 As System.Windows.Forms.RadioButton
    Friend WithEvents ImageSizingRadio2 As System.Windows.Forms.RadioButton
    Private WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BGColorLabel As System.Windows.Forms.Label
    Friend WithEvents BGColorButton As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents IntervalCombobox As System.Windows.Forms.ComboBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ChangeWallpaperNowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ScreenUpdateTimer As System.Windows.Forms.Timer
    Friend WithEvents AutoStartCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ShuffleCheckBox As System.Windows.Forms.CheckBox

End Class
