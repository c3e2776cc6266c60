<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Form3
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Dia As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents pgb_all_images As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents TSSL_Path As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FichierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SourceFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JPGToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PNGToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BMPToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatOutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JPGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PNGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BMPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GIFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OriginalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X1024ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X768ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X600ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X480ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents QuitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DireToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicturesSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WatermarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutputPictureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SourceOutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebGalerieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Bouton_Logo As System.Windows.Forms.Button
    Friend WithEvents TC_Images As System.Windows.Forms.TabControl
    Friend WithEvents TP_Image As System.Windows.Forms.TabPage
    Friend WithEvents ptb_image As System.Windows.Forms.PictureBox
    Friend WithEvents VS_Sources As System.Windows.Forms.VScrollBar
    Friend WithEvents TP_Image_Tag As System.Windows.Forms.TabPage
    Friend WithEvents ptb_image_tag As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_size_thumbnail As System.Windows.Forms.Label
    Friend WithEvents cmb_tag_image_size As System.Windows.Forms.ComboBox
    Friend WithEvents chk_all_images As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Tag_image_size As System.Windows.Forms.Label
    Friend WithEvents txt_Position_X As System.Windows.Forms.TextBox
    Friend WithEvents txt_position_Y As System.Windows.Forms.TextBox
    Friend WithEvents lbl_position_X As System.Windows.Forms.Label
    Friend WithEvents chk_thumbnail As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_position_Y As System.Windows.Forms.Label
    Friend WithEvents cmb_thumbnail_size As System.Windows.Forms.ComboBox
    Friend WithEvents TC_Watermark As System.Windows.Forms.TabControl
    Friend WithEvents TP_Picture As System.Windows.Forms.TabPage
    Friend WithEvents VS_Watermark As System.Windows.Forms.VScrollBar
    Friend WithEvents cmb_img_gravity As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_choix_img As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Watermark As System.Windows.Forms.Button
    Friend WithEvents txt_directory_watermark As System.Windows.Forms.TextBox
    Friend WithEvents TP_Text As System.Windows.Forms.TabPage
    Friend WithEvents btn_text_maj As System.Windows.Forms.Button
    Friend WithEvents cmb_txt_gravity As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_choix_txt As System.Windows.Forms.ComboBox
    Friend WithEvents txt_text_Watermark As System.Windows.Forms.TextBox
    Friend WithEvents TP_Frame As System.Windows.Forms.TabPage
    Friend WithEvents btn_Frame As System.Windows.Forms.Button
    Friend WithEvents txt_directory_Frame As System.Windows.Forms.TextBox
    Friend WithEvents cmb_frame As System.Windows.Forms.ComboBox
    Friend WithEvents chk_merge_dir As System.Windows.Forms.CheckBox
    Friend WithEvents chk_frame_watermark As System.Windows.Forms.CheckBox
    Friend WithEvents chk_dir_include As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox_Dir As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_directory_images_tag As System.Windows.Forms.Label
    Friend WithEvents btn_images As System.Windows.Forms.Button
    Friend WithEvents txt_directory_source As System.Windows.Forms.TextBox
    Friend WithEvents btn_output_directory As System.Windows.Forms.Button
    Friend WithEvents txt_directory_output As System.Windows.Forms.TextBox
    Friend WithEvents lbl_images As System.Windows.Forms.Label
    Friend WithEvents Bouton_Go As System.Windows.Forms.Button
    Friend WithEvents chk_watermark As System.Windows.Forms.CheckBox
    Friend WithEvents btn_Rep_Destination As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmb_Fonts As System.Windows.Forms.ComboBox
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanguageToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnglishToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FrenchToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DebugToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ptb_Watermark_text As System.Windows.Forms.PictureBox
    Friend WithEvents ptb_Watermark As System.Windows.Forms.PictureBox
    Friend WithEvents ptb_Frame As System.Windows.Forms.PictureBox
    Friend WithEvents ModelsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenerateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private b_init As Boolean
    Private last_picture_display As String
End Class
