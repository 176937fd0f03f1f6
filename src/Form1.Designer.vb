<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.ComboBoxSelectLogicalDrive = New System.Windows.Forms.ComboBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.ListViewImagePreview = New System.Windows.Forms.ListView()
        Me.ButtonRemoveAllPhotos = New System.Windows.Forms.Button()
        Me.ButtonRemovePhoto = New System.Windows.Forms.Button()
        Me.ButtonAddAllPhotos = New System.Windows.Forms.Button()
        Me.ButtonAddPhoto = New System.Windows.Forms.Button()
        Me.PictureBoxMainPreview = New System.Windows.Forms.PictureBox()
        Me.ButtonStart = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ComboBoxFontColor = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBoxFontFamily = New System.Windows.Forms.ComboBox()
        Me.ComboBoxFontSize = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ButtonStampTypes = New System.Windows.Forms.Button()
        Me.LinkLabelOpenWorkDirectory = New System.Windows.Forms.LinkLabel()
        Me.ComboBoxDateFormat = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonPositionBottomRight = New System.Windows.Forms.Button()
        Me.ButtonPositionTopLeft = New System.Windows.Forms.Button()
        Me.ButtonPositionTopRight = New System.Windows.Forms.Button()
        Me.ButtonPositionBottomLeft = New System.Windows.Forms.Button()
        Me.TextBoxTextToPhoto = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxRenameAndSortPhotos = New System.Windows.Forms.CheckBox()
        Me.CheckBoxStampPhotos = New System.Windows.Forms.CheckBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemAddPhotoDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAddMaker = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAddCameraModel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAddExposureTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAddFNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAddFocalLength = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAddISO = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemAddGPSPosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAddGPSAltitude = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAddGPSImageDirection = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemAddFileName = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAddFileNameWihoutExt = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAddFullFileName = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundWorkerBulkProcessPictures = New System.ComponentModel.BackgroundWorker()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.PictureBoxMainPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ButtonStart)
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Size = New System.Drawing.Size(778, 566)
        Me.SplitContainer1.SplitterDistance = 361
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.ComboBoxSelectLogicalDrive)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ListView1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(778, 361)
        Me.SplitContainer2.SplitterDistance = 259
        Me.SplitContainer2.TabIndex = 0
        '
        'ComboBoxSelectLogicalDrive
        '
        Me.ComboBoxSelectLogicalDrive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSelectLogicalDrive.FormattingEnabled = True
        Me.ComboBoxSelectLogicalDrive.Location = New System.Drawing.Point(3, 2)
        Me.ComboBoxSelectLogicalDrive.Name = "ComboBoxSelectLogicalDrive"
        Me.ComboBoxSelectLogicalDrive.Size = New System.Drawing.Size(251, 24)
        Me.ComboBoxSelectLogicalDrive.TabIndex = 1
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnName, Me.ColumnSize})
        Me.ListView1.Location = New System.Drawing.Point(0, 32)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(257, 355)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnName
        '
        Me.ColumnName.Text = "Name"
        Me.ColumnName.Width = 180
        '
        'ColumnSize
        '
        Me.ColumnSize.Text = "Size"
        Me.ColumnSize.Width = 70
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.ListViewImagePreview)
        Me.SplitContainer3.Panel1.Controls.Add(Me.ButtonRemoveAllPhotos)
        Me.SplitContainer3.Panel1.Controls.Add(Me.ButtonRemovePhoto)
        Me.SplitContainer3.Panel1.Controls.Add(Me.ButtonAddAllPhotos)
        Me.SplitContainer3.Panel1.Controls.Add(Me.ButtonAddPhoto)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.PictureBoxMainPreview)
        Me.SplitContainer3.Size = New System.Drawing.Size(515, 361)
        Me.SplitContainer3.SplitterDistance = 147
        Me.SplitContainer3.TabIndex = 0
        '
        'ListViewImagePreview
        '
        Me.ListViewImagePreview.Location = New System.Drawing.Point(114, 3)
        Me.ListViewImagePreview.MultiSelect = False
        Me.ListViewImagePreview.Name = "ListViewImagePreview"
        Me.ListViewImagePreview.Size = New System.Drawing.Size(396, 138)
        Me.ListViewImagePreview.TabIndex = 4
        Me.ListViewImagePreview.UseCompatibleStateImageBehavior = False
        '
        'ButtonRemoveAllPhotos
        '
        Me.ButtonRemoveAllPhotos.Location = New System.Drawing.Point(3, 111)
        Me.ButtonRemoveAllPhotos.Name = "ButtonRemoveAllPhotos"
        Me.ButtonRemoveAllPhotos.Size = New System.Drawing.Size(105, 30)
        Me.ButtonRemoveAllPhotos.TabIndex = 3
        Me.ButtonRemoveAllPhotos.Text = "Remove all"
        Me.ButtonRemoveAllPhotos.UseVisualStyleBackColor = True
        '
        'ButtonRemovePhoto
        '
        Me.ButtonRemovePhoto.Location = New System.Drawing.Point(3, 75)
        Me.ButtonRemovePhoto.Name = "ButtonRemovePhoto"
        Me.ButtonRemovePhoto.Size = New System.Drawing.Size(105, 30)
        Me.ButtonRemovePhoto.TabIndex = 2
        Me.ButtonRemovePhoto.Text = "Remove"
        Me.ButtonRemovePhoto.UseVisualStyleBackColor = True
        '
        'ButtonAddAllPhotos
        '
        Me.ButtonAddAllPhotos.Location = New System.Drawing.Point(3, 39)
        Me.ButtonAddAllPhotos.Name = "ButtonAddAllPhotos"
        Me.ButtonAddAllPhotos.Size = New System.Drawing.Size(105, 30)
        Me.ButtonAddAllPhotos.TabIndex = 1
        Me.ButtonAddAllPhotos.Text = "Add all"
        Me.ButtonAddAllPhotos.UseVisualStyleBackColor = True
        '
        'ButtonAddPhoto
        '
        Me.ButtonAddPhoto.Location = New System.Drawing.Point(3, 3)
        Me.ButtonAddPhoto.Name = "ButtonAddPhoto"
        Me.ButtonAddPhoto.Size = New System.Drawing.Size(105, 30)
        Me.ButtonAddPhoto.TabIndex = 0
        Me.ButtonAddPhoto.Text = "Add"
        Me.ButtonAddPhoto.UseVisualStyleBackColor = True
        '
        'PictureBoxMainPreview
        '
        Me.PictureBoxMainPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBoxMainPreview.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxMainPreview.Name = "PictureBoxMainPreview"
        Me.PictureBoxMainPreview.Size = New System.Drawing.Size(513, 208)
        Me.PictureBoxMainPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxMainPreview.TabIndex = 0
        Me.PictureBoxMainPreview.TabStop = False
        '
        'ButtonStart
        '
        Me.ButtonStart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonStart.Location = New System.Drawing.Point(12, 103)
        Me.ButtonStart.Name = "ButtonStart"
        Me.ButtonStart.Size = New System.Drawing.Size(248, 59)
        Me.ButtonStart.TabIndex = 2
        Me.ButtonStart.Text = "Start"
        Me.ButtonStart.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ComboBoxFontColor)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.ComboBoxFontFamily)
        Me.GroupBox2.Controls.Add(Me.ComboBoxFontSize)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ButtonStampTypes)
        Me.GroupBox2.Controls.Add(Me.LinkLabelOpenWorkDirectory)
        Me.GroupBox2.Controls.Add(Me.ComboBoxDateFormat)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.TextBoxTextToPhoto)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(266, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(500, 159)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Stamp photos"
        '
        'ComboBoxFontColor
        '
        Me.ComboBoxFontColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFontColor.FormattingEnabled = True
        Me.ComboBoxFontColor.Items.AddRange(New Object() {"Black", "Red", "Orange", "Blue", "Green", "Yellow", "Brown", "White", "Gray", "Cyan", "Violet"})
        Me.ComboBoxFontColor.Location = New System.Drawing.Point(169, 75)
        Me.ComboBoxFontColor.Name = "ComboBoxFontColor"
        Me.ComboBoxFontColor.Size = New System.Drawing.Size(121, 24)
        Me.ComboBoxFontColor.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(126, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 17)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Color"
        '
        'ComboBoxFontFamily
        '
        Me.ComboBoxFontFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFontFamily.FormattingEnabled = True
        Me.ComboBoxFontFamily.Location = New System.Drawing.Point(299, 45)
        Me.ComboBoxFontFamily.Name = "ComboBoxFontFamily"
        Me.ComboBoxFontFamily.Size = New System.Drawing.Size(129, 24)
        Me.ComboBoxFontFamily.TabIndex = 16
        '
        'ComboBoxFontSize
        '
        Me.ComboBoxFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFontSize.FormattingEnabled = True
        Me.ComboBoxFontSize.Items.AddRange(New Object() {"8", "12", "14", "16", "18", "20", "24", "28", "32", "48", "64"})
        Me.ComboBoxFontSize.Location = New System.Drawing.Point(167, 45)
        Me.ComboBoxFontSize.Name = "ComboBoxFontSize"
        Me.ComboBoxFontSize.Size = New System.Drawing.Size(69, 24)
        Me.ComboBoxFontSize.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(242, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 17)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Family"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(126, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 17)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Size"
        '
        'ButtonStampTypes
        '
        Me.ButtonStampTypes.Location = New System.Drawing.Point(454, 16)
        Me.ButtonStampTypes.Name = "ButtonStampTypes"
        Me.ButtonStampTypes.Size = New System.Drawing.Size(32, 23)
        Me.ButtonStampTypes.TabIndex = 12
        Me.ButtonStampTypes.Text = "-"
        Me.ButtonStampTypes.UseVisualStyleBackColor = True
        '
        'LinkLabelOpenWorkDirectory
        '
        Me.LinkLabelOpenWorkDirectory.AutoSize = True
        Me.LinkLabelOpenWorkDirectory.Location = New System.Drawing.Point(361, 136)
        Me.LinkLabelOpenWorkDirectory.Name = "LinkLabelOpenWorkDirectory"
        Me.LinkLabelOpenWorkDirectory.Size = New System.Drawing.Size(135, 17)
        Me.LinkLabelOpenWorkDirectory.TabIndex = 11
        Me.LinkLabelOpenWorkDirectory.TabStop = True
        Me.LinkLabelOpenWorkDirectory.Text = "Open work directory"
        '
        'ComboBoxDateFormat
        '
        Me.ComboBoxDateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDateFormat.FormattingEnabled = True
        Me.ComboBoxDateFormat.Location = New System.Drawing.Point(214, 109)
        Me.ComboBoxDateFormat.Name = "ComboBoxDateFormat"
        Me.ComboBoxDateFormat.Size = New System.Drawing.Size(175, 24)
        Me.ComboBoxDateFormat.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(126, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 17)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Date format"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ButtonPositionBottomRight)
        Me.Panel1.Controls.Add(Me.ButtonPositionTopLeft)
        Me.Panel1.Controls.Add(Me.ButtonPositionTopRight)
        Me.Panel1.Controls.Add(Me.ButtonPositionBottomLeft)
        Me.Panel1.Location = New System.Drawing.Point(9, 45)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(110, 110)
        Me.Panel1.TabIndex = 2
        Me.Panel1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(0, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 17)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Standard places"
        '
        'ButtonPositionBottomRight
        '
        Me.ButtonPositionBottomRight.FlatAppearance.BorderColor = System.Drawing.Color.Navy
        Me.ButtonPositionBottomRight.FlatAppearance.BorderSize = 2
        Me.ButtonPositionBottomRight.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.Control
        Me.ButtonPositionBottomRight.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ButtonPositionBottomRight.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.ButtonPositionBottomRight.Location = New System.Drawing.Point(65, 65)
        Me.ButtonPositionBottomRight.Name = "ButtonPositionBottomRight"
        Me.ButtonPositionBottomRight.Size = New System.Drawing.Size(40, 40)
        Me.ButtonPositionBottomRight.TabIndex = 3
        Me.ButtonPositionBottomRight.Text = "X"
        Me.ButtonPositionBottomRight.UseVisualStyleBackColor = True
        '
        'ButtonPositionTopLeft
        '
        Me.ButtonPositionTopLeft.FlatAppearance.BorderColor = System.Drawing.Color.Navy
        Me.ButtonPositionTopLeft.FlatAppearance.BorderSize = 2
        Me.ButtonPositionTopLeft.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.Control
        Me.ButtonPositionTopLeft.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ButtonPositionTopLeft.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.ButtonPositionTopLeft.Location = New System.Drawing.Point(3, 3)
        Me.ButtonPositionTopLeft.Name = "ButtonPositionTopLeft"
        Me.ButtonPositionTopLeft.Size = New System.Drawing.Size(40, 40)
        Me.ButtonPositionTopLeft.TabIndex = 2
        Me.ButtonPositionTopLeft.Text = "X"
        Me.ButtonPositionTopLeft.UseVisualStyleBackColor = True
        '
        'ButtonPositionTopRight
        '
        Me.ButtonPositionTopRight.FlatAppearance.BorderColor = System.Drawing.Color.Navy
        Me.ButtonPositionTopRight.FlatAppearance.BorderSize = 2
        Me.ButtonPositionTopRight.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.Control
        Me.ButtonPositionTopRight.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ButtonPositionTopRight.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.ButtonPositionTopRight.Location = New System.Drawing.Point(65, 3)
        Me.ButtonPositionTopRight.Name = "ButtonPositionTopRight"
        Me.ButtonPositionTopRight.Size = New System.Drawing.Size(40, 40)
        Me.ButtonPositionTopRight.TabIndex = 1
        Me.ButtonPositionTopRight.Text = "X"
        Me.ButtonPositionTopRight.UseVisualStyleBackColor = True
        '
        'ButtonPositionBottomLeft
        '
        Me.ButtonPositionBottomLeft.FlatAppearance.BorderColor = System.Drawing.Color.Navy
        Me.ButtonPositionBottomLeft.FlatAppearance.BorderSize = 2
        Me.ButtonPositionBottomLeft.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.Control
        Me.ButtonPositionBottomLeft.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ButtonPositionBottomLeft.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.ButtonPositionBottomLeft.Location = New System.Drawing.Point(3, 65)
        Me.ButtonPositionBottomLeft.Name = "ButtonPositionBottomLeft"
        Me.ButtonPositionBottomLeft.Size = New System.Drawing.Size(40, 40)
        Me.ButtonPositionBottomLeft.TabIndex = 0
        Me.ButtonPositionBottomLeft.Text = "X"
        Me.ButtonPositionBottomLeft.UseVisualStyleBackColor = True
        '
        'TextBoxTextToPhoto
        '
        Me.TextBoxTextToPhoto.Location = New System.Drawing.Point(103, 17)
        Me.TextBoxTextToPhoto.Name = "TextBoxTextToPhoto"
        Me.TextBoxTextToPhoto.Size = New System.Drawing.Size(359, 22)
        Me.TextBoxTextToPhoto.TabIndex = 1
        Me.TextBoxTextToPhoto.Text = "[PHOTO_DATE] My sign"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Text to photo"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBoxRenameAndSortPhotos)
        Me.GroupBox1.Controls.Add(Me.CheckBoxStampPhotos)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(248, 94)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "TO DO:"
        '
        'CheckBoxRenameAndSortPhotos
        '
        Me.CheckBoxRenameAndSortPhotos.AutoSize = True
        Me.CheckBoxRenameAndSortPhotos.Location = New System.Drawing.Point(6, 48)
        Me.CheckBoxRenameAndSortPhotos.Name = "CheckBoxRenameAndSortPhotos"
        Me.CheckBoxRenameAndSortPhotos.Size = New System.Drawing.Size(186, 21)
        Me.CheckBoxRenameAndSortPhotos.TabIndex = 1
        Me.CheckBoxRenameAndSortPhotos.Text = "Rename and sort photos"
        Me.CheckBoxRenameAndSortPhotos.UseVisualStyleBackColor = True
        Me.CheckBoxRenameAndSortPhotos.Visible = False
        '
        'CheckBoxStampPhotos
        '
        Me.CheckBoxStampPhotos.AutoSize = True
        Me.CheckBoxStampPhotos.Checked = True
        Me.CheckBoxStampPhotos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxStampPhotos.Enabled = False
        Me.CheckBoxStampPhotos.Location = New System.Drawing.Point(6, 21)
        Me.CheckBoxStampPhotos.Name = "CheckBoxStampPhotos"
        Me.CheckBoxStampPhotos.Size = New System.Drawing.Size(117, 21)
        Me.CheckBoxStampPhotos.TabIndex = 0
        Me.CheckBoxStampPhotos.Text = "Stamp photos"
        Me.CheckBoxStampPhotos.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemAddPhotoDate, Me.ToolStripMenuItemAddMaker, Me.ToolStripMenuItemAddCameraModel, Me.ToolStripMenuItemAddExposureTime, Me.ToolStripMenuItemAddFNumber, Me.ToolStripMenuItemAddFocalLength, Me.ToolStripMenuItemAddISO, Me.ToolStripSeparator1, Me.ToolStripMenuItemAddGPSPosition, Me.ToolStripMenuItemAddGPSAltitude, Me.ToolStripMenuItemAddGPSImageDirection, Me.ToolStripSeparator2, Me.ToolStripMenuItemAddFileName, Me.ToolStripMenuItemAddFileNameWihoutExt, Me.ToolStripMenuItemAddFullFileName})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(249, 328)
        '
        'ToolStripMenuItemAddPhotoDate
        '
        Me.ToolStripMenuItemAddPhotoDate.Name = "ToolStripMenuItemAddPhotoDate"
        Me.ToolStripMenuItemAddPhotoDate.Size = New System.Drawing.Size(248, 24)
        Me.ToolStripMenuItemAddPhotoDate.Text = "Add photo date"
        '
        'ToolStripMenuItemAddMaker
        '
        Me.ToolStripMenuItemAddMaker.Name = "ToolStripMenuItemAddMaker"
        Me.ToolStripMenuItemAddMaker.Size = New System.Drawing.Size(248, 24)
        Me.ToolStripMenuItemAddMaker.Text = "Add maker"
        '
        'ToolStripMenuItemAddCameraModel
        '
        Me.ToolStripMenuItemAddCameraModel.Name = "ToolStripMenuItemAddCameraModel"
        Me.ToolStripMenuItemAddCameraModel.Size = New System.Drawing.Size(248, 24)
        Me.ToolStripMenuItemAddCameraModel.Text = "Add camera model"
        '
        'ToolStripMenuItemAddExposureTime
        '
        Me.ToolStripMenuItemAddExposureTime.Name = "ToolStripMenuItemAddExposureTime"
        Me.ToolStripMenuItemAddExposureTime.Size = New System.Drawing.Size(248, 24)
        Me.ToolStripMenuItemAddExposureTime.Text = "Add exposure time"
        '
        'ToolStripMenuItemAddFNumber
        '
        Me.ToolStripMenuItemAddFNumber.Name = "ToolStripMenuItemAddFNumber"
        Me.ToolStripMenuItemAddFNumber.Size = New System.Drawing.Size(248, 24)
        Me.ToolStripMenuItemAddFNumber.Text = "Add F-Number"
        '
        'ToolStripMenuItemAddFocalLength
        '
        Me.ToolStripMenuItemAddFocalLength.Name = "ToolStripMenuItemAddFocalLength"
        Me.ToolStripMenuItemAddFocalLength.Size = New System.Drawing.Size(248, 24)
        Me.ToolStripMenuItemAddFocalLength.Text = "Add focal length"
        '
        'ToolStripMenuItemAddISO
        '
        Me.ToolStripMenuItemAddISO.Name = "ToolStripMenuItemAddISO"
        Me.ToolStripMenuItemAddISO.Size = New System.Drawing.Size(248, 24)
        Me.ToolStripMenuItemAddISO.Text = "Add ISO"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(245, 6)
        '
        'ToolStripMenuItemAddGPSPosition
        '
        Me.ToolStripMenuItemAddGPSPosition.Name = "ToolStripMenuItemAddGPSPosition"
        Me.ToolStripMenuItemAddGPSPosition.Size = New System.Drawing.Size(248, 24)
        Me.ToolStripMenuItemAddGPSPosition.Text = "Add GPS position"
        '
        'ToolStripMenuItemAddGPSAltitude
        '
        Me.ToolStripMenuItemAddGPSAltitude.Name = "ToolStripMenuItemAddGPSAltitude"
        Me.ToolStripMenuItemAddGPSAltitude.Size = New System.Drawing.Size(248, 24)
        Me.ToolStripMenuItemAddGPSAltitude.Text = "Add GPS altitude"
        '
        'ToolStripMenuItemAddGPSImageDirection
        '
        Me.ToolStripMenuItemAddGPSImageDirection.Name = "ToolStripMenuItemAddGPSImageDirection"
        Me.ToolStripMenuItemAddGPSImageDirection.Size = New System.Drawing.Size(248, 24)
        Me.ToolStripMenuItemAddGPSImageDirection.Text = "Add GPS image direction"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(245, 6)
        '
        'ToolStripMenuItemAddFileName
        '
        Me.ToolStripMenuItemAddFileName.Name = "ToolStripMenuItemAddFileName"
        Me.ToolStripMenuItemAddFileName.Size = New System.Drawing.Size(248, 24)
        Me.ToolStripMenuItemAddFileName.Text = "Add file name"
        '
        'ToolStripMenuItemAddFileNameWihoutExt
        '
        Me.ToolStripMenuItemAddFileNameWihoutExt.Name = "ToolStripMenuItemAddFileNameWihoutExt"
        Me.ToolStripMenuItemAddFileNameWihoutExt.Size = New System.Drawing.Size(248, 24)
        Me.ToolStripMenuItemAddFileNameWihoutExt.Text = "Add file name wihout ext."
        '
        'ToolStripMenuItemAddFullFileName
        '
        Me.ToolStripMenuItemAddFullFileName.Name = "ToolStripMenuItemAddFullFileName"
        Me.ToolStripMenuItemAddFullFileName.Size = New System.Drawing.Size(248, 24)
        Me.ToolStripMenuItemAddFullFileName.Text = "Add full file name"
        '
        'BackgroundWorkerBulkProcessPictures
        '
        Me.BackgroundWorkerBulkProcessPictures.WorkerReportsProgress = True
        Me.BackgroundWorkerBulkProcessPictures.WorkerSupportsCancellation = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 544)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(778, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(500, 16)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 566)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Time To Photo"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.PictureBoxMainPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents ButtonRemoveAllPhotos As System.Windows.Forms.Button
    Friend WithEvents ButtonRemovePhoto As System.Windows.Forms.Button
    Friend WithEvents ButtonAddAllPhotos As System.Windows.Forms.Button
    Friend WithEvents ButtonAddPhoto As System.Windows.Forms.Button
    Friend WithEvents PictureBoxMainPreview As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonStart As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxRenameAndSortPhotos As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxStampPhotos As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxTextToPhoto As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonPositionBottomRight As System.Windows.Forms.Button
    Friend WithEvents ButtonPositionTopLeft As System.Windows.Forms.Button
    Friend WithEvents ButtonPositionTopRight As System.Windows.Forms.Button
    Friend WithEvents ButtonPositionBottomLeft As System.Windows.Forms.Button
    Friend WithEvents ComboBoxDateFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents LinkLabelOpenWorkDirectory As System.Windows.Forms.LinkLabel
    Friend WithEvents ComboBoxSelectLogicalDrive As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonStampTypes As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemAddPhotoDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddMaker As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddCameraModel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddExposureTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddFNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddFocalLength As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddISO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemAddGPSPosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddGPSAltitude As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddGPSImageDirection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemAddFileName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddFileNameWihoutExt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddFullFileName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ListViewImagePreview As System.Windows.Forms.ListView
    Friend WithEvents BackgroundWorkerBulkProcessPictures As System.ComponentModel.BackgroundWorker
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ComboBoxFontFamily As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxFontColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
