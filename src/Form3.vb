Imports System.IO

Partial Class Form3

    ' Démarrage

    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            b_init = True
            REP_DEF()
            Fich_config = Dir_Data + "config.xml"
            If File.Exists(Fich_config) Then
                Charger_Configuration_Utilisateur(Fich_config)
            Else
                Sauvegarder_Configuration_Utilisateur(Fich_config)
            End If
            If Tag_size = Nothing Then Tag_size = "20"

            Afficher_Textes()
            For I As Integer = 10 To 100 Step 10
                cmb_tag_image_size.Items.Add(CStr(I))
            Next
            cmb_tag_image_size.Text = Tag_size
            cmb_thumbnail_size.Text = Thumbnail_size
            txt_directory_source.Text = Source_directory
            txt_directory_output.Text = Output_directory
            txt_directory_watermark.Text = Watermark_directory
            txt_directory_Frame.Text = Frame_directory
            chk_all_images.Checked = b_All_Pictures
            chk_dir_include.Checked = b_Source_sub_directory
            chk_merge_dir.Checked = b_fusionner_sub_directory
            chk_watermark.Checked = b_Watermark
            chk_thumbnail.Checked = b_Thumbnail
            chk_frame_watermark.Checked = b_frame
            txt_Position_X.Text = POS_X
            txt_position_Y.Text = POS_Y
            txt_text_Watermark.Text = Watermark_txt
            TC_Watermark.SelectedIndex = Choix_watermark
            Cocher_Menus()

            MAJ_Fonts()
            If car_sep = "\" Then
                Charger_fonts(Dir_Temp + "list_fontw.txt")
            Else
                Charger_fonts(Dir_Temp + "list_fontl.txt")
            End If
            cmb_Fonts.Items.Clear()
            For I As Integer = 0 To Nb_Fonts
                If Fonts(I).name <> Nothing Then cmb_Fonts.Items.Add(Fonts(I).name)
            Next
            If Select_Font <> Nothing Then cmb_Fonts.SelectedIndex = cmb_Fonts.Items.IndexOf(Select_Font)

            Charger_Frames()
            Charger_Watermarks()
            Charger_Sources()
            Timer1.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            b_init = False
        End Try
    End Sub

    ''' <summary>
    ''' Every text of the form in Lang. Load calls it, and the language menu again.
    ''' </summary>
    Friend Sub Afficher_Textes()
        Dim init As Boolean = b_init
        b_init = True
        FichierToolStripMenuItem.Text = Lang_Form3_menu(0)
        QuitToolStripMenuItem.Text = Lang_Form3_menu(1)
        LanguageToolStripMenuItem1.Text = Lang_Form3_menu(2)
        EnglishToolStripMenuItem1.Text = Lang_Form3_menu(3)
        FrenchToolStripMenuItem1.Text = Lang_Form3_menu(4)
        ToolStripMenuItem1.Text = Lang_Form3_menu(5)
        AboutToolStripMenuItem.Text = Lang_Form3_menu(6)
        CheckUpdateToolStripMenuItem.Text = Lang_Form3_menu(8)
        DireToolStripMenuItem.Text = Lang_Form3_menu(9)
        WatermarkToolStripMenuItem.Text = Lang_Form3_menu(10)
        PicturesSourceToolStripMenuItem.Text = Lang_Form3_menu(11)
        SourceFormatToolStripMenuItem.Text = Lang_Form3_menu(11)
        OutputPictureToolStripMenuItem.Text = Lang_Form3_menu(12)
        FormatOutputToolStripMenuItem.Text = Lang_Form3_menu(12)
        HelpToolStripMenuItem.Text = Lang_Form3_menu(13)
        DeleteAllToolStripMenuItem.Text = Lang_Form3_menu(16)
        SourceOutputToolStripMenuItem.Text = Lang_Form3_menu(17)
        AllToolStripMenuItem.Text = Lang_Form3_menu(18)
        ModelsToolStripMenuItem.Text = Lang_Form3_menu(19)
        EditToolStripMenuItem.Text = Lang_Form3_menu(20)
        GenerateToolStripMenuItem.Text = Lang_Form3_menu(21)

        lbl_images.Text = Lang_Form1(0)
        lbl_directory_images_tag.Text = Lang_Form1(1)
        chk_all_images.Text = Lang_Form1(2)
        chk_dir_include.Text = Lang_Form1(3)
        TP_Picture.Text = Lang_Form1(4)
        TP_Text.Text = Lang_Form1(5)
        chk_watermark.Text = Lang_Form1(6)
        chk_frame_watermark.Text = Lang_Form1(7)
        TP_Frame.Text = Lang_Form1(7)
        TP_Image.Text = Lang_Form1(9)
        TP_Image_Tag.Text = Lang_Form1(10)
        Bouton_Logo.Text = Lang_Form1(12)
        chk_thumbnail.Text = Lang_Form1(13)
        lbl_size_thumbnail.Text = Lang_Form1(18)
        lbl_Tag_image_size.Text = Lang_Form1(24)
        SizeToolStripMenuItem.Text = Lang_Form1(25)
        chk_merge_dir.Text = Lang_Form1(28)

        Remplir_Combo(cmb_img_gravity, Lang_Form1_gravity, MODE_image_gravity)
        Remplir_Combo(cmb_txt_gravity, Lang_Form1_gravity, MODE_text_gravity)
        Remplir_Combo(cmb_choix_img, Lang_Picture_Mode, MODE_image)
        Remplir_Combo(cmb_choix_txt, Lang_Text_Mode, MODE_text)
        If cmb_frame.Items.Count > 0 Then cmb_frame.Items(0) = Lang_Form1(19)
        b_init = init
    End Sub

    Private Sub Remplir_Combo(ByVal cmb As ComboBox, ByVal textes() As String, ByVal index As Integer)
        cmb.Items.Clear()
        cmb.Items.AddRange(textes)
        cmb.SelectedIndex = index
    End Sub

    Private Sub Cocher_Menus()
        JPGToolStripMenuItem1.Checked = (Img_TYP_Source = ".jpg")
        PNGToolStripMenuItem1.Checked = (Img_TYP_Source = ".png")
        BMPToolStripMenuItem1.Checked = (Img_TYP_Source = ".bmp")
        AllToolStripMenuItem.Checked = (Img_TYP_Source = ".*")
        JPGToolStripMenuItem.Checked = (Img_TYP_Output = ".jpg")
        PNGToolStripMenuItem.Checked = (Img_TYP_Output = ".png")
        BMPToolStripMenuItem.Checked = (Img_TYP_Output = ".bmp")
        GIFToolStripMenuItem.Checked = (Img_TYP_Output = ".gif")
        OriginalToolStripMenuItem.Checked = (Output_Size = "")
        X1024ToolStripMenuItem.Checked = (Output_Size = "1280x1024")
        X768ToolStripMenuItem.Checked = (Output_Size = "1024x768")
        X600ToolStripMenuItem.Checked = (Output_Size = "800x600")
        X480ToolStripMenuItem.Checked = (Output_Size = "640x480")
    End Sub

    ' Listes des images

    ''' <summary>
    ''' The pictures of a folder, sorted, from index 1 (slot 0 stays empty); Img_TYP_Source filters
    ''' them when sous_repertoires is True, i.e. for the sources.
    ''' </summary>
    Private Function Lister_Images(ByVal ipath As String, ByVal sous_repertoires As Boolean, ByVal filtre As String) As String()
        Dim liste As New List(Of String)
        liste.Add(Nothing)
        If Directory.Exists(ipath) Then
            Dim option_recherche As SearchOption = SearchOption.TopDirectoryOnly
            If sous_repertoires Then option_recherche = SearchOption.AllDirectories
            Dim files() As String = Directory.GetFiles(ipath, "*", option_recherche)
            Array.Sort(files)
            For Each fichier As String In files
                If Extention_OK(fichier) And (filtre = ".*" Or LCase(Path.GetExtension(fichier)) = filtre) Then liste.Add(fichier)
            Next
        End If
        Return liste.ToArray()
    End Function

    Friend Sub Charger_Sources()
        F_Sources = Lister_Images(Source_directory, b_Source_sub_directory, Img_TYP_Source)
        NB_Sources = F_Sources.Length - 1
        VS_Sources.Minimum = 1
        VS_Sources.Maximum = Math.Max(NB_Sources, 1)
        VS_Sources.Value = 1
        Afficher_Source(1)
    End Sub

    Private Sub Afficher_Source(ByVal index As Integer)
        Watermark_src_index = index
        If index <= NB_Sources Then
            Afficher_Image(ptb_image, F_Sources(index))
            TSSL_Path.Text = F_Sources(index)
        Else
            Afficher_Image(ptb_image, Nothing)
            TSSL_Path.Text = Source_directory
        End If
    End Sub

    Friend Sub Charger_Watermarks()
        F_Watermark = Lister_Images(Watermark_directory, False, ".*")
        NB_Watermark = F_Watermark.Length - 1
        VS_Watermark.Minimum = 1
        VS_Watermark.Maximum = Math.Max(NB_Watermark, 1)
        VS_Watermark.Value = 1
        Afficher_Watermark(1)
    End Sub

    Private Sub Afficher_Watermark(ByVal index As Integer)
        Watermark_tag_index = index
        If index <= NB_Watermark Then
            Afficher_Image(ptb_Watermark, F_Watermark(index))
        Else
            Afficher_Image(ptb_Watermark, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Frames(0) is "None", with no file; then each picture of Frame_directory.
    ''' </summary>
    Friend Sub Charger_Frames()
        Dim liste() As String = Lister_Images(Frame_directory, False, ".*")
        nb_frames = liste.Length - 1
        ReDim Frames(nb_frames)
        cmb_frame.Items.Clear()
        cmb_frame.Items.Add(Lang_Form1(19))
        For I As Integer = 1 To nb_frames
            Frames(I).Fichier = liste(I)
            Frames(I).C = Mesurer_Cadre(liste(I))
            cmb_frame.Items.Add(Path.GetFileNameWithoutExtension(liste(I)))
        Next
        cmb_frame.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Twice the frame's border: the distance from the left edge to the first pure black pixel of
    ''' the middle row, where the photo shows through. 0 when the frame has no such pixel.
    ''' </summary>
    Friend Function Mesurer_Cadre(ByVal fichier As String) As Integer
        Using cadre As Bitmap = Charger_Image(fichier)
            Dim y As Integer = cadre.Height \ 2
            For x As Integer = 0 To cadre.Width - 1
                If cadre.GetPixel(x, y).ToArgb() = Color.Black.ToArgb() Then Return 2 * x
            Next
        End Using
        Return 0
    End Function

    ' Affichage sans verrouiller le fichier

    Private Function Charger_Image(ByVal fichier As String) As Bitmap
        Using fs As New FileStream(fichier, FileMode.Open, FileAccess.Read)
            Using img As Image = Image.FromStream(fs)
                Return New Bitmap(img)
            End Using
        End Using
    End Function

    Private Sub Afficher_Image(ByVal ptb As PictureBox, ByVal fichier As String)
        Dim ancienne As Image = ptb.Image
        ptb.Image = Nothing
        If ancienne IsNot Nothing Then ancienne.Dispose()
        Try
            If File.Exists(fichier) Then ptb.Image = Charger_Image(fichier)
        Catch ex As Exception
            ' A file that ImageMagick is still writing shows at the next call.
        End Try
    End Sub

    ''' <summary>
    ''' Shows a picture that ImageMagick wrote in the Preview tab.
    ''' </summary>
    Public Sub Afficher_Miniature_Image_Watermark(ByVal fichier As String)
        If File.Exists(fichier) Then
            last_picture_display = fichier
            Afficher_Image(ptb_image_tag, fichier)
            TC_Images.SelectedTab = TP_Image_Tag
        End If
    End Sub

    ' ImageMagick appelé tout de suite

    ''' <summary>
    ''' Runs the ImageMagick calls of action now, not through the queue, even between runs.
    ''' </summary>
    Private Sub Executer_ImageMagick(ByVal action As Action)
        Dim stop_avant As Boolean = b_stop
        Dim file_avant As Boolean = bb_imagemagick
        b_stop = False
        bb_imagemagick = False
        Try
            action()
        Finally
            b_stop = stop_avant
            bb_imagemagick = file_avant
        End Try
    End Sub

End Class
