Partial Class Form3
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.Dia = New System.Windows.Forms.FolderBrowserDialog
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.pgb_all_images = New System.Windows.Forms.ToolStripProgressBar
        Me.TSSL_Path = New System.Windows.Forms.ToolStripStatusLabel
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.FichierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SourceFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JPGToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PNGToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.BMPToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.AllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormatOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JPGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PNGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BMPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GIFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.SizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OriginalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.X1024ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.X768ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.X600ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.X480ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.DeleteAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DireToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PicturesSourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WatermarkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OutputPictureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.SourceOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WebGalerieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ModelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GenerateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LanguageToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.EnglishToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.FrenchToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DebugToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OFD = New System.Windows.Forms.OpenFileDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Bouton_Logo = New System.Windows.Forms.Button
        Me.TC_Images = New System.Windows.Forms.TabControl
        Me.TP_Image = New System.Windows.Forms.TabPage
        Me.ptb_image = New System.Windows.Forms.PictureBox
        Me.VS_Sources = New System.Windows.Forms.VScrollBar
        Me.TP_Image_Tag = New System.Windows.Forms.TabPage
        Me.btn_Rep_Destination = New System.Windows.Forms.Button
        Me.ptb_image_tag = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbl_size_thumbnail = New System.Windows.Forms.Label
        Me.cmb_tag_image_size = New System.Windows.Forms.ComboBox
        Me.lbl_Tag_image_size = New System.Windows.Forms.Label
        Me.txt_Position_X = New System.Windows.Forms.TextBox
        Me.txt_position_Y = New System.Windows.Forms.TextBox
        Me.lbl_position_X = New System.Windows.Forms.Label
        Me.lbl_position_Y = New System.Windows.Forms.Label
        Me.cmb_thumbnail_size = New System.Windows.Forms.ComboBox
        Me.TC_Watermark = New System.Windows.Forms.TabControl
        Me.TP_Picture = New System.Windows.Forms.TabPage
        Me.ptb_Watermark = New System.Windows.Forms.PictureBox
        Me.VS_Watermark = New System.Windows.Forms.VScrollBar
        Me.cmb_img_gravity = New System.Windows.Forms.ComboBox
        Me.cmb_choix_img = New System.Windows.Forms.ComboBox
        Me.btn_Watermark = New System.Windows.Forms.Button
        Me.txt_directory_watermark = New System.Windows.Forms.TextBox
        Me.TP_Text = New System.Windows.Forms.TabPage
        Me.ptb_Watermark_text = New System.Windows.Forms.PictureBox
        Me.cmb_Fonts = New System.Windows.Forms.ComboBox
        Me.btn_text_maj = New System.Windows.Forms.Button
        Me.cmb_txt_gravity = New System.Windows.Forms.ComboBox
        Me.cmb_choix_txt = New System.Windows.Forms.ComboBox
        Me.txt_text_Watermark = New System.Windows.Forms.TextBox
        Me.TP_Frame = New System.Windows.Forms.TabPage
        Me.ptb_Frame = New System.Windows.Forms.PictureBox
        Me.btn_Frame = New System.Windows.Forms.Button
        Me.txt_directory_Frame = New System.Windows.Forms.TextBox
        Me.cmb_frame = New System.Windows.Forms.ComboBox
        Me.chk_merge_dir = New System.Windows.Forms.CheckBox
        Me.chk_dir_include = New System.Windows.Forms.CheckBox
        Me.chk_watermark = New System.Windows.Forms.CheckBox
        Me.chk_all_images = New System.Windows.Forms.CheckBox
        Me.chk_thumbnail = New System.Windows.Forms.CheckBox
        Me.chk_frame_watermark = New System.Windows.Forms.CheckBox
        Me.GroupBox_Dir = New System.Windows.Forms.GroupBox
        Me.lbl_directory_images_tag = New System.Windows.Forms.Label
        Me.btn_images = New System.Windows.Forms.Button
        Me.txt_directory_source = New System.Windows.Forms.TextBox
        Me.btn_output_directory = New System.Windows.Forms.Button
        Me.txt_directory_output = New System.Windows.Forms.TextBox
        Me.lbl_images = New System.Windows.Forms.Label
        Me.Bouton_Go = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.TC_Images.SuspendLayout()
        Me.TP_Image.SuspendLayout()
        CType(Me.ptb_image, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TP_Image_Tag.SuspendLayout()
        CType(Me.ptb_image_tag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TC_Watermark.SuspendLayout()
        Me.TP_Picture.SuspendLayout()
        CType(Me.ptb_Watermark, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TP_Text.SuspendLayout()
        CType(Me.ptb_Watermark_text, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TP_Frame.SuspendLayout()
        CType(Me.ptb_Frame, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Dir.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Dia
        '
        Me.Dia.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ok.png")
        Me.ImageList1.Images.SetKeyName(1, "stop.png")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AllowMerge = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pgb_all_images, Me.TSSL_Path})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 577)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(774, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 27
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'pgb_all_images
        '
        Me.pgb_all_images.Name = "pgb_all_images"
        Me.pgb_all_images.Size = New System.Drawing.Size(100, 16)
        '
        'TSSL_Path
        '
        Me.TSSL_Path.Name = "TSSL_Path"
        Me.TSSL_Path.Size = New System.Drawing.Size(657, 17)
        Me.TSSL_Path.Spring = True
        Me.TSSL_Path.Text = "Path"
        Me.TSSL_Path.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FichierToolStripMenuItem, Me.DireToolStripMenuItem, Me.WebGalerieToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.ToolStripMenuItem1})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(774, 24)
        Me.MenuStrip.TabIndex = 26
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'FichierToolStripMenuItem
        '
        Me.FichierToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SourceFormatToolStripMenuItem, Me.FormatOutputToolStripMenuItem, Me.ToolStripMenuItem3, Me.QuitToolStripMenuItem})
        Me.FichierToolStripMenuItem.Name = "FichierToolStripMenuItem"
        Me.FichierToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.FichierToolStripMenuItem.Text = "Files"
        '
        'SourceFormatToolStripMenuItem
        '
        Me.SourceFormatToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JPGToolStripMenuItem1, Me.PNGToolStripMenuItem1, Me.BMPToolStripMenuItem1, Me.ToolStripMenuItem7, Me.AllToolStripMenuItem})
        Me.SourceFormatToolStripMenuItem.Name = "SourceFormatToolStripMenuItem"
        Me.SourceFormatToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.SourceFormatToolStripMenuItem.Text = "Source"
        '
        'JPGToolStripMenuItem1
        '
        Me.JPGToolStripMenuItem1.Name = "JPGToolStripMenuItem1"
        Me.JPGToolStripMenuItem1.Size = New System.Drawing.Size(105, 22)
        Me.JPGToolStripMenuItem1.Text = "JPG"
        '
        'PNGToolStripMenuItem1
        '
        Me.PNGToolStripMenuItem1.Name = "PNGToolStripMenuItem1"
        Me.PNGToolStripMenuItem1.Size = New System.Drawing.Size(105, 22)
        Me.PNGToolStripMenuItem1.Text = "PNG"
        '
        'BMPToolStripMenuItem1
        '
        Me.BMPToolStripMenuItem1.Name = "BMPToolStripMenuItem1"
        Me.BMPToolStripMenuItem1.Size = New System.Drawing.Size(105, 22)
        Me.BMPToolStripMenuItem1.Text = "BMP"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(102, 6)
        '
        'AllToolStripMenuItem
        '
        Me.AllToolStripMenuItem.Name = "AllToolStripMenuItem"
        Me.AllToolStripMenuItem.Size = New System.Drawing.Size(105, 22)
        Me.AllToolStripMenuItem.Text = "all"
        '
        'FormatOutputToolStripMenuItem
        '
        Me.FormatOutputToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JPGToolStripMenuItem, Me.PNGToolStripMenuItem, Me.BMPToolStripMenuItem, Me.GIFToolStripMenuItem, Me.ToolStripMenuItem6, Me.SizeToolStripMenuItem, Me.ToolStripMenuItem5, Me.DeleteAllToolStripMenuItem})
        Me.FormatOutputToolStripMenuItem.Name = "FormatOutputToolStripMenuItem"
        Me.FormatOutputToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.FormatOutputToolStripMenuItem.Text = "Output"
        '
        'JPGToolStripMenuItem
        '
        Me.JPGToolStripMenuItem.Name = "JPGToolStripMenuItem"
        Me.JPGToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.JPGToolStripMenuItem.Text = "JPG"
        '
        'PNGToolStripMenuItem
        '
        Me.PNGToolStripMenuItem.Name = "PNGToolStripMenuItem"
        Me.PNGToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.PNGToolStripMenuItem.Text = "PNG"
        '
        'BMPToolStripMenuItem
        '
        Me.BMPToolStripMenuItem.Name = "BMPToolStripMenuItem"
        Me.BMPToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.BMPToolStripMenuItem.Text = "BMP"
        '
        'GIFToolStripMenuItem
        '
        Me.GIFToolStripMenuItem.Name = "GIFToolStripMenuItem"
        Me.GIFToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.GIFToolStripMenuItem.Text = "GIF"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(127, 6)
        '
        'SizeToolStripMenuItem
        '
        Me.SizeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OriginalToolStripMenuItem, Me.X1024ToolStripMenuItem, Me.X768ToolStripMenuItem, Me.X600ToolStripMenuItem, Me.X480ToolStripMenuItem})
        Me.SizeToolStripMenuItem.Name = "SizeToolStripMenuItem"
        Me.SizeToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.SizeToolStripMenuItem.Text = "Size"
        '
        'OriginalToolStripMenuItem
        '
        Me.OriginalToolStripMenuItem.Name = "OriginalToolStripMenuItem"
        Me.OriginalToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.OriginalToolStripMenuItem.Text = "Original"
        '
        'X1024ToolStripMenuItem
        '
        Me.X1024ToolStripMenuItem.Name = "X1024ToolStripMenuItem"
        Me.X1024ToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.X1024ToolStripMenuItem.Text = "1280x1024"
        '
        'X768ToolStripMenuItem
        '
        Me.X768ToolStripMenuItem.Name = "X768ToolStripMenuItem"
        Me.X768ToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.X768ToolStripMenuItem.Text = "1024x768"
        '
        'X600ToolStripMenuItem
        '
        Me.X600ToolStripMenuItem.Name = "X600ToolStripMenuItem"
        Me.X600ToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.X600ToolStripMenuItem.Text = "800x600"
        '
        'X480ToolStripMenuItem
        '
        Me.X480ToolStripMenuItem.Name = "X480ToolStripMenuItem"
        Me.X480ToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.X480ToolStripMenuItem.Text = "640x480"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(127, 6)
        '
        'DeleteAllToolStripMenuItem
        '
        Me.DeleteAllToolStripMenuItem.Name = "DeleteAllToolStripMenuItem"
        Me.DeleteAllToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.DeleteAllToolStripMenuItem.Text = "Delete All"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(116, 6)
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.QuitToolStripMenuItem.Text = "Quit"
        '
        'DireToolStripMenuItem
        '
        Me.DireToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PicturesSourceToolStripMenuItem, Me.WatermarkToolStripMenuItem, Me.OutputPictureToolStripMenuItem, Me.ToolStripMenuItem4, Me.SourceOutputToolStripMenuItem})
        Me.DireToolStripMenuItem.Name = "DireToolStripMenuItem"
        Me.DireToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.DireToolStripMenuItem.Text = "Directory"
        '
        'PicturesSourceToolStripMenuItem
        '
        Me.PicturesSourceToolStripMenuItem.Name = "PicturesSourceToolStripMenuItem"
        Me.PicturesSourceToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.PicturesSourceToolStripMenuItem.Text = "Source"
        '
        'WatermarkToolStripMenuItem
        '
        Me.WatermarkToolStripMenuItem.Name = "WatermarkToolStripMenuItem"
        Me.WatermarkToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.WatermarkToolStripMenuItem.Text = "Watermark"
        '
        'OutputPictureToolStripMenuItem
        '
        Me.OutputPictureToolStripMenuItem.Name = "OutputPictureToolStripMenuItem"
        Me.OutputPictureToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.OutputPictureToolStripMenuItem.Text = "Output"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(163, 6)
        '
        'SourceOutputToolStripMenuItem
        '
        Me.SourceOutputToolStripMenuItem.Name = "SourceOutputToolStripMenuItem"
        Me.SourceOutputToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.SourceOutputToolStripMenuItem.Text = "Source = Output"
        '
        'WebGalerieToolStripMenuItem
        '
        Me.WebGalerieToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModelsToolStripMenuItem, Me.EditToolStripMenuItem, Me.GenerateToolStripMenuItem})
        Me.WebGalerieToolStripMenuItem.Name = "WebGalerieToolStripMenuItem"
        Me.WebGalerieToolStripMenuItem.Size = New System.Drawing.Size(74, 20)
        Me.WebGalerieToolStripMenuItem.Text = "WebGalerie"
        '
        'ModelsToolStripMenuItem
        '
        Me.ModelsToolStripMenuItem.Name = "ModelsToolStripMenuItem"
        Me.ModelsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ModelsToolStripMenuItem.Text = "Models"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'GenerateToolStripMenuItem
        '
        Me.GenerateToolStripMenuItem.Name = "GenerateToolStripMenuItem"
        Me.GenerateToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.GenerateToolStripMenuItem.Text = "Generate"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LanguageToolStripMenuItem1, Me.DebugToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'LanguageToolStripMenuItem1
        '
        Me.LanguageToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnglishToolStripMenuItem1, Me.FrenchToolStripMenuItem1})
        Me.LanguageToolStripMenuItem1.Name = "LanguageToolStripMenuItem1"
        Me.LanguageToolStripMenuItem1.Size = New System.Drawing.Size(132, 22)
        Me.LanguageToolStripMenuItem1.Text = "Language"
        '
        'EnglishToolStripMenuItem1
        '
        Me.EnglishToolStripMenuItem1.Name = "EnglishToolStripMenuItem1"
        Me.EnglishToolStripMenuItem1.Size = New System.Drawing.Size(118, 22)
        Me.EnglishToolStripMenuItem1.Text = "English"
        '
        'FrenchToolStripMenuItem1
        '
        Me.FrenchToolStripMenuItem1.Name = "FrenchToolStripMenuItem1"
        Me.FrenchToolStripMenuItem1.Size = New System.Drawing.Size(118, 22)
        Me.FrenchToolStripMenuItem1.Text = "French"
        '
        'DebugToolStripMenuItem
        '
        Me.DebugToolStripMenuItem.Name = "DebugToolStripMenuItem"
        Me.DebugToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.DebugToolStripMenuItem.Text = "Debug"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem, Me.CheckUpdateToolStripMenuItem, Me.ToolStripMenuItem2, Me.AboutToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(24, 20)
        Me.ToolStripMenuItem1.Text = "?"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'CheckUpdateToolStripMenuItem
        '
        Me.CheckUpdateToolStripMenuItem.Name = "CheckUpdateToolStripMenuItem"
        Me.CheckUpdateToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CheckUpdateToolStripMenuItem.Text = "Check Update"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(185, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.AboutToolStripMenuItem.Text = "About ZapWatermark"
        '
        'OFD
        '
        Me.OFD.FileName = "OpenFileDialog"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'Bouton_Logo
        '
        Me.Bouton_Logo.Location = New System.Drawing.Point(196, 339)
        Me.Bouton_Logo.Name = "Bouton_Logo"
        Me.Bouton_Logo.Size = New System.Drawing.Size(93, 86)
        Me.Bouton_Logo.TabIndex = 40
        Me.Bouton_Logo.Text = "Logo"
        Me.Bouton_Logo.UseVisualStyleBackColor = True
        '
        'TC_Images
        '
        Me.TC_Images.Controls.Add(Me.TP_Image)
        Me.TC_Images.Controls.Add(Me.TP_Image_Tag)
        Me.TC_Images.Location = New System.Drawing.Point(6, 19)
        Me.TC_Images.Name = "TC_Images"
        Me.TC_Images.SelectedIndex = 0
        Me.TC_Images.Size = New System.Drawing.Size(453, 318)
        Me.TC_Images.TabIndex = 39
        '
        'TP_Image
        '
        Me.TP_Image.Controls.Add(Me.ptb_image)
        Me.TP_Image.Controls.Add(Me.VS_Sources)
        Me.TP_Image.Location = New System.Drawing.Point(4, 22)
        Me.TP_Image.Name = "TP_Image"
        Me.TP_Image.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Image.Size = New System.Drawing.Size(445, 292)
        Me.TP_Image.TabIndex = 0
        Me.TP_Image.Text = "Image"
        Me.TP_Image.UseVisualStyleBackColor = True
        '
        'ptb_image
        '
        Me.ptb_image.BackColor = System.Drawing.Color.Silver
        Me.ptb_image.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ptb_image.Location = New System.Drawing.Point(7, 6)
        Me.ptb_image.Name = "ptb_image"
        Me.ptb_image.Size = New System.Drawing.Size(410, 280)
        Me.ptb_image.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ptb_image.TabIndex = 30
        Me.ptb_image.TabStop = False
        '
        'VS_Sources
        '
        Me.VS_Sources.LargeChange = 1
        Me.VS_Sources.Location = New System.Drawing.Point(420, 6)
        Me.VS_Sources.Name = "VS_Sources"
        Me.VS_Sources.Size = New System.Drawing.Size(22, 277)
        Me.VS_Sources.TabIndex = 29
        '
        'TP_Image_Tag
        '
        Me.TP_Image_Tag.Controls.Add(Me.btn_Rep_Destination)
        Me.TP_Image_Tag.Controls.Add(Me.ptb_image_tag)
        Me.TP_Image_Tag.Location = New System.Drawing.Point(4, 22)
        Me.TP_Image_Tag.Name = "TP_Image_Tag"
        Me.TP_Image_Tag.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Image_Tag.Size = New System.Drawing.Size(445, 292)
        Me.TP_Image_Tag.TabIndex = 1
        Me.TP_Image_Tag.Text = "Preview"
        Me.TP_Image_Tag.UseVisualStyleBackColor = True
        '
        'btn_Rep_Destination
        '
        Me.btn_Rep_Destination.Location = New System.Drawing.Point(423, 6)
        Me.btn_Rep_Destination.Name = "btn_Rep_Destination"
        Me.btn_Rep_Destination.Size = New System.Drawing.Size(19, 279)
        Me.btn_Rep_Destination.TabIndex = 33
        Me.btn_Rep_Destination.Text = ">"
        Me.btn_Rep_Destination.UseVisualStyleBackColor = True
        '
        'ptb_image_tag
        '
        Me.ptb_image_tag.BackColor = System.Drawing.Color.Silver
        Me.ptb_image_tag.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ptb_image_tag.Location = New System.Drawing.Point(7, 6)
        Me.ptb_image_tag.Name = "ptb_image_tag"
        Me.ptb_image_tag.Size = New System.Drawing.Size(410, 280)
        Me.ptb_image_tag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ptb_image_tag.TabIndex = 32
        Me.ptb_image_tag.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbl_size_thumbnail)
        Me.GroupBox1.Controls.Add(Me.cmb_tag_image_size)
        Me.GroupBox1.Controls.Add(Me.lbl_Tag_image_size)
        Me.GroupBox1.Controls.Add(Me.txt_Position_X)
        Me.GroupBox1.Controls.Add(Me.txt_position_Y)
        Me.GroupBox1.Controls.Add(Me.lbl_position_X)
        Me.GroupBox1.Controls.Add(Me.lbl_position_Y)
        Me.GroupBox1.Controls.Add(Me.cmb_thumbnail_size)
        Me.GroupBox1.Controls.Add(Me.TC_Watermark)
        Me.GroupBox1.Controls.Add(Me.chk_merge_dir)
        Me.GroupBox1.Controls.Add(Me.chk_dir_include)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 128)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(282, 435)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        '
        'lbl_size_thumbnail
        '
        Me.lbl_size_thumbnail.Location = New System.Drawing.Point(8, 395)
        Me.lbl_size_thumbnail.Name = "lbl_size_thumbnail"
        Me.lbl_size_thumbnail.Size = New System.Drawing.Size(58, 18)
        Me.lbl_size_thumbnail.TabIndex = 47
        Me.lbl_size_thumbnail.Text = "Thumbnail"
        '
        'cmb_tag_image_size
        '
        Me.cmb_tag_image_size.FormattingEnabled = True
        Me.cmb_tag_image_size.Location = New System.Drawing.Point(82, 365)
        Me.cmb_tag_image_size.Name = "cmb_tag_image_size"
        Me.cmb_tag_image_size.Size = New System.Drawing.Size(80, 21)
        Me.cmb_tag_image_size.TabIndex = 34
        Me.cmb_tag_image_size.TabStop = False
        '
        'lbl_Tag_image_size
        '
        Me.lbl_Tag_image_size.Location = New System.Drawing.Point(8, 368)
        Me.lbl_Tag_image_size.Name = "lbl_Tag_image_size"
        Me.lbl_Tag_image_size.Size = New System.Drawing.Size(58, 18)
        Me.lbl_Tag_image_size.TabIndex = 35
        Me.lbl_Tag_image_size.Text = "Tag size"
        '
        'txt_Position_X
        '
        Me.txt_Position_X.Location = New System.Drawing.Point(232, 365)
        Me.txt_Position_X.Name = "txt_Position_X"
        Me.txt_Position_X.Size = New System.Drawing.Size(42, 20)
        Me.txt_Position_X.TabIndex = 1
        Me.txt_Position_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_position_Y
        '
        Me.txt_position_Y.Location = New System.Drawing.Point(232, 392)
        Me.txt_position_Y.Name = "txt_position_Y"
        Me.txt_position_Y.Size = New System.Drawing.Size(42, 20)
        Me.txt_position_Y.TabIndex = 3
        Me.txt_position_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_position_X
        '
        Me.lbl_position_X.AutoSize = True
        Me.lbl_position_X.Location = New System.Drawing.Point(172, 368)
        Me.lbl_position_X.Name = "lbl_position_X"
        Me.lbl_position_X.Size = New System.Drawing.Size(54, 13)
        Me.lbl_position_X.TabIndex = 0
        Me.lbl_position_X.Text = "Position X"
        '
        'lbl_position_Y
        '
        Me.lbl_position_Y.AutoSize = True
        Me.lbl_position_Y.Location = New System.Drawing.Point(172, 395)
        Me.lbl_position_Y.Name = "lbl_position_Y"
        Me.lbl_position_Y.Size = New System.Drawing.Size(54, 13)
        Me.lbl_position_Y.TabIndex = 2
        Me.lbl_position_Y.Text = "Position Y"
        '
        'cmb_thumbnail_size
        '
        Me.cmb_thumbnail_size.FormattingEnabled = True
        Me.cmb_thumbnail_size.Items.AddRange(New Object() {"160x120", "226x170", "320x240", "640x480", "800x600", "1024x768", "1280x1024"})
        Me.cmb_thumbnail_size.Location = New System.Drawing.Point(82, 392)
        Me.cmb_thumbnail_size.Name = "cmb_thumbnail_size"
        Me.cmb_thumbnail_size.Size = New System.Drawing.Size(80, 21)
        Me.cmb_thumbnail_size.TabIndex = 31
        '
        'TC_Watermark
        '
        Me.TC_Watermark.Controls.Add(Me.TP_Picture)
        Me.TC_Watermark.Controls.Add(Me.TP_Text)
        Me.TC_Watermark.Controls.Add(Me.TP_Frame)
        Me.TC_Watermark.Location = New System.Drawing.Point(8, 66)
        Me.TC_Watermark.Name = "TC_Watermark"
        Me.TC_Watermark.SelectedIndex = 0
        Me.TC_Watermark.Size = New System.Drawing.Size(268, 290)
        Me.TC_Watermark.TabIndex = 19
        Me.TC_Watermark.TabStop = False
        '
        'TP_Picture
        '
        Me.TP_Picture.Controls.Add(Me.ptb_Watermark)
        Me.TP_Picture.Controls.Add(Me.VS_Watermark)
        Me.TP_Picture.Controls.Add(Me.cmb_img_gravity)
        Me.TP_Picture.Controls.Add(Me.cmb_choix_img)
        Me.TP_Picture.Controls.Add(Me.btn_Watermark)
        Me.TP_Picture.Controls.Add(Me.txt_directory_watermark)
        Me.TP_Picture.Location = New System.Drawing.Point(4, 22)
        Me.TP_Picture.Name = "TP_Picture"
        Me.TP_Picture.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Picture.Size = New System.Drawing.Size(260, 264)
        Me.TP_Picture.TabIndex = 0
        Me.TP_Picture.Text = "Logo"
        Me.TP_Picture.UseVisualStyleBackColor = True
        '
        'ptb_Watermark
        '
        Me.ptb_Watermark.BackColor = System.Drawing.Color.Silver
        Me.ptb_Watermark.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ptb_Watermark.Location = New System.Drawing.Point(6, 62)
        Me.ptb_Watermark.Name = "ptb_Watermark"
        Me.ptb_Watermark.Size = New System.Drawing.Size(224, 187)
        Me.ptb_Watermark.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ptb_Watermark.TabIndex = 34
        Me.ptb_Watermark.TabStop = False
        '
        'VS_Watermark
        '
        Me.VS_Watermark.LargeChange = 1
        Me.VS_Watermark.Location = New System.Drawing.Point(233, 62)
        Me.VS_Watermark.Name = "VS_Watermark"
        Me.VS_Watermark.Size = New System.Drawing.Size(21, 187)
        Me.VS_Watermark.TabIndex = 33
        '
        'cmb_img_gravity
        '
        Me.cmb_img_gravity.FormattingEnabled = True
        Me.cmb_img_gravity.Items.AddRange(New Object() {"Center", "North", "West", "East", "South"})
        Me.cmb_img_gravity.Location = New System.Drawing.Point(112, 35)
        Me.cmb_img_gravity.Name = "cmb_img_gravity"
        Me.cmb_img_gravity.Size = New System.Drawing.Size(142, 21)
        Me.cmb_img_gravity.TabIndex = 7
        '
        'cmb_choix_img
        '
        Me.cmb_choix_img.FormattingEnabled = True
        Me.cmb_choix_img.Items.AddRange(New Object() {"Mode 1", "Mode 2"})
        Me.cmb_choix_img.Location = New System.Drawing.Point(6, 35)
        Me.cmb_choix_img.Name = "cmb_choix_img"
        Me.cmb_choix_img.Size = New System.Drawing.Size(100, 21)
        Me.cmb_choix_img.TabIndex = 6
        '
        'btn_Watermark
        '
        Me.btn_Watermark.Location = New System.Drawing.Point(226, 9)
        Me.btn_Watermark.Name = "btn_Watermark"
        Me.btn_Watermark.Size = New System.Drawing.Size(28, 22)
        Me.btn_Watermark.TabIndex = 5
        Me.btn_Watermark.Text = "..."
        Me.btn_Watermark.UseVisualStyleBackColor = True
        '
        'txt_directory_watermark
        '
        Me.txt_directory_watermark.Location = New System.Drawing.Point(6, 9)
        Me.txt_directory_watermark.Name = "txt_directory_watermark"
        Me.txt_directory_watermark.Size = New System.Drawing.Size(215, 20)
        Me.txt_directory_watermark.TabIndex = 20
        Me.txt_directory_watermark.TabStop = False
        '
        'TP_Text
        '
        Me.TP_Text.Controls.Add(Me.ptb_Watermark_text)
        Me.TP_Text.Controls.Add(Me.cmb_Fonts)
        Me.TP_Text.Controls.Add(Me.btn_text_maj)
        Me.TP_Text.Controls.Add(Me.cmb_txt_gravity)
        Me.TP_Text.Controls.Add(Me.cmb_choix_txt)
        Me.TP_Text.Controls.Add(Me.txt_text_Watermark)
        Me.TP_Text.Location = New System.Drawing.Point(4, 22)
        Me.TP_Text.Name = "TP_Text"
        Me.TP_Text.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Text.Size = New System.Drawing.Size(260, 264)
        Me.TP_Text.TabIndex = 1
        Me.TP_Text.Text = "Text"
        Me.TP_Text.UseVisualStyleBackColor = True
        '
        'ptb_Watermark_text
        '
        Me.ptb_Watermark_text.BackColor = System.Drawing.Color.Silver
        Me.ptb_Watermark_text.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ptb_Watermark_text.Location = New System.Drawing.Point(6, 89)
        Me.ptb_Watermark_text.Name = "ptb_Watermark_text"
        Me.ptb_Watermark_text.Size = New System.Drawing.Size(248, 160)
        Me.ptb_Watermark_text.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ptb_Watermark_text.TabIndex = 38
        Me.ptb_Watermark_text.TabStop = False
        '
        'cmb_Fonts
        '
        Me.cmb_Fonts.FormattingEnabled = True
        Me.cmb_Fonts.Items.AddRange(New Object() {"Center", "North", "West", "East", "South"})
        Me.cmb_Fonts.Location = New System.Drawing.Point(6, 62)
        Me.cmb_Fonts.Name = "cmb_Fonts"
        Me.cmb_Fonts.Size = New System.Drawing.Size(248, 21)
        Me.cmb_Fonts.TabIndex = 37
        '
        'btn_text_maj
        '
        Me.btn_text_maj.Image = My.Resources.Resources.ok
        Me.btn_text_maj.Location = New System.Drawing.Point(226, 9)
        Me.btn_text_maj.Name = "btn_text_maj"
        Me.btn_text_maj.Size = New System.Drawing.Size(28, 22)
        Me.btn_text_maj.TabIndex = 36
        Me.btn_text_maj.UseVisualStyleBackColor = True
        '
        'cmb_txt_gravity
        '
        Me.cmb_txt_gravity.FormattingEnabled = True
        Me.cmb_txt_gravity.Items.AddRange(New Object() {"Center", "North", "West", "East", "South"})
        Me.cmb_txt_gravity.Location = New System.Drawing.Point(112, 35)
        Me.cmb_txt_gravity.Name = "cmb_txt_gravity"
        Me.cmb_txt_gravity.Size = New System.Drawing.Size(142, 21)
        Me.cmb_txt_gravity.TabIndex = 22
        '
        'cmb_choix_txt
        '
        Me.cmb_choix_txt.FormattingEnabled = True
        Me.cmb_choix_txt.Items.AddRange(New Object() {"Mode 1", "Mode 2", "Mode 3", "Mode 4"})
        Me.cmb_choix_txt.Location = New System.Drawing.Point(6, 35)
        Me.cmb_choix_txt.Name = "cmb_choix_txt"
        Me.cmb_choix_txt.Size = New System.Drawing.Size(100, 21)
        Me.cmb_choix_txt.TabIndex = 21
        '
        'txt_text_Watermark
        '
        Me.txt_text_Watermark.Location = New System.Drawing.Point(6, 9)
        Me.txt_text_Watermark.Name = "txt_text_Watermark"
        Me.txt_text_Watermark.Size = New System.Drawing.Size(215, 20)
        Me.txt_text_Watermark.TabIndex = 20
        '
        'TP_Frame
        '
        Me.TP_Frame.Controls.Add(Me.ptb_Frame)
        Me.TP_Frame.Controls.Add(Me.btn_Frame)
        Me.TP_Frame.Controls.Add(Me.txt_directory_Frame)
        Me.TP_Frame.Controls.Add(Me.cmb_frame)
        Me.TP_Frame.Location = New System.Drawing.Point(4, 22)
        Me.TP_Frame.Name = "TP_Frame"
        Me.TP_Frame.Size = New System.Drawing.Size(260, 264)
        Me.TP_Frame.TabIndex = 4
        Me.TP_Frame.Text = "Frame"
        Me.TP_Frame.UseVisualStyleBackColor = True
        '
        'ptb_Frame
        '
        Me.ptb_Frame.BackColor = System.Drawing.Color.Silver
        Me.ptb_Frame.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ptb_Frame.Location = New System.Drawing.Point(6, 62)
        Me.ptb_Frame.Name = "ptb_Frame"
        Me.ptb_Frame.Size = New System.Drawing.Size(248, 187)
        Me.ptb_Frame.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ptb_Frame.TabIndex = 51
        Me.ptb_Frame.TabStop = False
        '
        'btn_Frame
        '
        Me.btn_Frame.Location = New System.Drawing.Point(226, 9)
        Me.btn_Frame.Name = "btn_Frame"
        Me.btn_Frame.Size = New System.Drawing.Size(28, 22)
        Me.btn_Frame.TabIndex = 49
        Me.btn_Frame.Text = "..."
        Me.btn_Frame.UseVisualStyleBackColor = True
        '
        'txt_directory_Frame
        '
        Me.txt_directory_Frame.Location = New System.Drawing.Point(6, 9)
        Me.txt_directory_Frame.Name = "txt_directory_Frame"
        Me.txt_directory_Frame.Size = New System.Drawing.Size(215, 20)
        Me.txt_directory_Frame.TabIndex = 50
        Me.txt_directory_Frame.TabStop = False
        '
        'cmb_frame
        '
        Me.cmb_frame.FormattingEnabled = True
        Me.cmb_frame.Location = New System.Drawing.Point(6, 35)
        Me.cmb_frame.Name = "cmb_frame"
        Me.cmb_frame.Size = New System.Drawing.Size(248, 21)
        Me.cmb_frame.TabIndex = 43
        '
        'chk_merge_dir
        '
        Me.chk_merge_dir.AutoSize = True
        Me.chk_merge_dir.Location = New System.Drawing.Point(11, 47)
        Me.chk_merge_dir.Name = "chk_merge_dir"
        Me.chk_merge_dir.Size = New System.Drawing.Size(119, 17)
        Me.chk_merge_dir.TabIndex = 26
        Me.chk_merge_dir.Text = "Merge sub directory"
        Me.chk_merge_dir.UseVisualStyleBackColor = True
        '
        'chk_dir_include
        '
        Me.chk_dir_include.AutoSize = True
        Me.chk_dir_include.Location = New System.Drawing.Point(11, 24)
        Me.chk_dir_include.Name = "chk_dir_include"
        Me.chk_dir_include.Size = New System.Drawing.Size(122, 17)
        Me.chk_dir_include.TabIndex = 4
        Me.chk_dir_include.Text = "Subdirectory include"
        Me.chk_dir_include.UseVisualStyleBackColor = True
        '
        'chk_watermark
        '
        Me.chk_watermark.AutoSize = True
        Me.chk_watermark.Location = New System.Drawing.Point(17, 362)
        Me.chk_watermark.Name = "chk_watermark"
        Me.chk_watermark.Size = New System.Drawing.Size(146, 17)
        Me.chk_watermark.TabIndex = 48
        Me.chk_watermark.Text = "Watermark (Picture/Text)"
        Me.chk_watermark.UseVisualStyleBackColor = True
        '
        'chk_all_images
        '
        Me.chk_all_images.AutoSize = True
        Me.chk_all_images.Location = New System.Drawing.Point(6, 339)
        Me.chk_all_images.Name = "chk_all_images"
        Me.chk_all_images.Size = New System.Drawing.Size(77, 17)
        Me.chk_all_images.TabIndex = 3
        Me.chk_all_images.Text = "All pictures"
        Me.chk_all_images.UseVisualStyleBackColor = True
        '
        'chk_thumbnail
        '
        Me.chk_thumbnail.AutoSize = True
        Me.chk_thumbnail.Location = New System.Drawing.Point(6, 408)
        Me.chk_thumbnail.Name = "chk_thumbnail"
        Me.chk_thumbnail.Size = New System.Drawing.Size(75, 17)
        Me.chk_thumbnail.TabIndex = 35
        Me.chk_thumbnail.Text = "Thumbnail"
        Me.chk_thumbnail.UseVisualStyleBackColor = True
        '
        'chk_frame_watermark
        '
        Me.chk_frame_watermark.AutoSize = True
        Me.chk_frame_watermark.Location = New System.Drawing.Point(17, 385)
        Me.chk_frame_watermark.Name = "chk_frame_watermark"
        Me.chk_frame_watermark.Size = New System.Drawing.Size(55, 17)
        Me.chk_frame_watermark.TabIndex = 46
        Me.chk_frame_watermark.Text = "Frame"
        Me.chk_frame_watermark.UseVisualStyleBackColor = True
        '
        'GroupBox_Dir
        '
        Me.GroupBox_Dir.Controls.Add(Me.lbl_directory_images_tag)
        Me.GroupBox_Dir.Controls.Add(Me.btn_images)
        Me.GroupBox_Dir.Controls.Add(Me.txt_directory_source)
        Me.GroupBox_Dir.Controls.Add(Me.btn_output_directory)
        Me.GroupBox_Dir.Controls.Add(Me.txt_directory_output)
        Me.GroupBox_Dir.Controls.Add(Me.lbl_images)
        Me.GroupBox_Dir.Location = New System.Drawing.Point(10, 28)
        Me.GroupBox_Dir.Name = "GroupBox_Dir"
        Me.GroupBox_Dir.Size = New System.Drawing.Size(754, 94)
        Me.GroupBox_Dir.TabIndex = 37
        Me.GroupBox_Dir.TabStop = False
        Me.GroupBox_Dir.Text = "Directory"
        '
        'lbl_directory_images_tag
        '
        Me.lbl_directory_images_tag.AutoSize = True
        Me.lbl_directory_images_tag.Location = New System.Drawing.Point(8, 60)
        Me.lbl_directory_images_tag.Name = "lbl_directory_images_tag"
        Me.lbl_directory_images_tag.Size = New System.Drawing.Size(39, 13)
        Me.lbl_directory_images_tag.TabIndex = 12
        Me.lbl_directory_images_tag.Text = "Output"
        '
        'btn_images
        '
        Me.btn_images.Location = New System.Drawing.Point(713, 27)
        Me.btn_images.Name = "btn_images"
        Me.btn_images.Size = New System.Drawing.Size(34, 20)
        Me.btn_images.TabIndex = 1
        Me.btn_images.Text = "..."
        Me.btn_images.UseVisualStyleBackColor = True
        '
        'txt_directory_source
        '
        Me.txt_directory_source.Location = New System.Drawing.Point(71, 27)
        Me.txt_directory_source.Name = "txt_directory_source"
        Me.txt_directory_source.Size = New System.Drawing.Size(636, 20)
        Me.txt_directory_source.TabIndex = 13
        Me.txt_directory_source.TabStop = False
        '
        'btn_output_directory
        '
        Me.btn_output_directory.Location = New System.Drawing.Point(713, 57)
        Me.btn_output_directory.Name = "btn_output_directory"
        Me.btn_output_directory.Size = New System.Drawing.Size(34, 20)
        Me.btn_output_directory.TabIndex = 2
        Me.btn_output_directory.Text = "..."
        Me.btn_output_directory.UseVisualStyleBackColor = True
        '
        'txt_directory_output
        '
        Me.txt_directory_output.Location = New System.Drawing.Point(71, 57)
        Me.txt_directory_output.Name = "txt_directory_output"
        Me.txt_directory_output.Size = New System.Drawing.Size(636, 20)
        Me.txt_directory_output.TabIndex = 13
        Me.txt_directory_output.TabStop = False
        '
        'lbl_images
        '
        Me.lbl_images.AutoSize = True
        Me.lbl_images.Location = New System.Drawing.Point(8, 30)
        Me.lbl_images.Name = "lbl_images"
        Me.lbl_images.Size = New System.Drawing.Size(41, 13)
        Me.lbl_images.TabIndex = 7
        Me.lbl_images.Text = "Source"
        '
        'Bouton_Go
        '
        Me.Bouton_Go.ImageIndex = 0
        Me.Bouton_Go.ImageList = Me.ImageList1
        Me.Bouton_Go.Location = New System.Drawing.Point(295, 339)
        Me.Bouton_Go.Name = "Bouton_Go"
        Me.Bouton_Go.Size = New System.Drawing.Size(164, 86)
        Me.Bouton_Go.TabIndex = 36
        Me.Bouton_Go.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TC_Images)
        Me.GroupBox2.Controls.Add(Me.chk_watermark)
        Me.GroupBox2.Controls.Add(Me.chk_frame_watermark)
        Me.GroupBox2.Controls.Add(Me.Bouton_Logo)
        Me.GroupBox2.Controls.Add(Me.Bouton_Go)
        Me.GroupBox2.Controls.Add(Me.chk_thumbnail)
        Me.GroupBox2.Controls.Add(Me.chk_all_images)
        Me.GroupBox2.Location = New System.Drawing.Point(298, 128)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(466, 435)
        Me.GroupBox2.TabIndex = 49
        Me.GroupBox2.TabStop = False
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 599)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox_Dir)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Watermark Magick"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.TC_Images.ResumeLayout(False)
        Me.TP_Image.ResumeLayout(False)
        CType(Me.ptb_image, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TP_Image_Tag.ResumeLayout(False)
        CType(Me.ptb_image_tag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TC_Watermark.ResumeLayout(False)
        Me.TP_Picture.ResumeLayout(False)
        Me.TP_Picture.PerformLayout()
        CType(Me.ptb_Watermark, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TP_Text.ResumeLayout(False)
        Me.TP_Text.PerformLayout()
        CType(Me.ptb_Watermark_text, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TP_Frame.ResumeLayout(False)
        Me.TP_Frame.PerformLayout()
        CType(Me.ptb_Frame, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Dir.ResumeLayout(False)
        Me.GroupBox_Dir.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
