Imports System.IO

Partial Class Form3

    ' Démarrage

    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs the main window. Load reads config.xml, or writes it when absent, and fills every
        ' control while b_init is set so that the change handlers leave the settings alone. It
        ' then lists the source, watermark and frame pictures into arrays used from index 1. After
        ' that, each control's change handler copies its value into a shared setting, and the
        ' scroll bars and frame combo choose which pictures Tatouer_Image uses. Go calls
        ' Tatouer_Image for each picture to queue ImageMagick calls, Timer1 drains that queue
        ' through exec_ImageMagick, and b_stop = False marks a run in progress. Preview buttons go
        ' through Executer_ImageMagick instead, and closing saves config.xml.
        Try
            ' Setting control values below raises their Changed events; with b_init True those
            ' handlers skip copying the control back into a setting that has not been fully loaded
            ' yet. Finally clears it even when loading throws.
            b_init = True
            REP_DEF()
            Fich_config = Dir_Data + "config.xml"
            ' On a first start the settings currently in memory are written out, so the file
            ' exists for later reads such as Site_Click.
            If File.Exists(Fich_config) Then
                Charger_Configuration_Utilisateur(Fich_config)
            Else
                Sauvegarder_Configuration_Utilisateur(Fich_config)
            End If
            ' For a String, = Nothing is true for both Nothing and "", so an unset or empty size
            ' becomes "20".
            If Tag_size = Nothing Then Tag_size = "20"

            Afficher_Textes()
            ' Adds the ten sizes "10", "20" … "100"; any other numeric value can still be typed
            ' into the combo.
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
            ' A backslash separator picks list_fontw.txt, and any other separator picks
            ' list_fontl.txt.
            If car_sep = "\" Then
                Charger_fonts(Dir_Temp + "list_fontw.txt")
            Else
                Charger_fonts(Dir_Temp + "list_fontl.txt")
            End If
            cmb_Fonts.Items.Clear()
            ' The bound is inclusive, and unnamed slots are skipped, so a combo index need not
            ' equal the index into Fonts.
            For I As Integer = 0 To Nb_Fonts
                If Fonts(I).name <> Nothing Then cmb_Fonts.Items.Add(Fonts(I).name)
            Next
            ' IndexOf gives -1 when the saved font is not in the list, and SelectedIndex = -1 then
            ' leaves nothing selected.
            If Select_Font <> Nothing Then cmb_Fonts.SelectedIndex = cmb_Fonts.Items.IndexOf(Select_Font)

            ' Afficher_Textes ran before cmb_frame had items, so its rename of item 0 did nothing;
            ' Charger_Frames adds that item with the current language text.
            Charger_Frames()
            Charger_Watermarks()
            Charger_Sources()
            ' The queue is drained only from Timer1, and only once everything above is loaded.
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
        ' Remplir_Combo resets SelectedIndex, which fires the gravity and mode handlers. Holding
        ' b_init True keeps them from rewriting the settings. The previous value is restored
        ' rather than False, so a call from Load stays inside Load's b_init = True.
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
        GroupBox_Dir.Text = Lang_Form3_menu(9)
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

        ' Each combo is refilled in the current language and reselects the stored index, so a
        ' language switch keeps the user's choice.
        Remplir_Combo(cmb_img_gravity, Lang_Form1_gravity, MODE_image_gravity)
        Remplir_Combo(cmb_txt_gravity, Lang_Form1_gravity, MODE_text_gravity)
        Remplir_Combo(cmb_choix_img, Lang_Picture_Mode, MODE_image)
        Remplir_Combo(cmb_choix_txt, Lang_Text_Mode, MODE_text)
        ' Item 0 is the "None" entry added by Charger_Frames; it is renamed in place so the frame
        ' list and selection are not rebuilt.
        If cmb_frame.Items.Count > 0 Then cmb_frame.Items(0) = Lang_Form1(19)
        b_init = init
    End Sub

    ''' <summary>
    ''' index must lie between -1 and textes.Length - 1, or setting SelectedIndex throws.
    ''' </summary>
    Private Sub Remplir_Combo(ByVal cmb As ComboBox, ByVal textes() As String, ByVal index As Integer)
        cmb.Items.Clear()
        cmb.Items.AddRange(textes)
        cmb.SelectedIndex = index
    End Sub

    ''' <summary>
    ''' Each item is checked only when the setting equals its exact string, so a value matching no
    ''' item leaves that whole group unchecked. Output_Size "" stands for the original size.
    ''' </summary>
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
    ''' The pictures of a folder, sorted, from index 1 (slot 0 stays empty); filtre, an extension
    ''' such as ".jpg" or ".*" for all, keeps only those.
    ''' </summary>
    Private Function Lister_Images(ByVal ipath As String, ByVal sous_repertoires As Boolean, ByVal filtre As String) As String()
        Dim liste As New List(Of String)
        ' The empty slot 0 makes picture n sit at index n, matching the scroll bars whose Minimum
        ' is 1. A missing or empty folder returns just this slot, giving a count of 0.
        liste.Add(Nothing)
        If Directory.Exists(ipath) Then
            Dim option_recherche As SearchOption = SearchOption.TopDirectoryOnly
            If sous_repertoires Then option_recherche = SearchOption.AllDirectories
            ' Every file is taken and filtered below, so filtering by extension does not depend on
            ' GetFiles patterns.
            Dim files() As String = Directory.GetFiles(ipath, "*", option_recherche)
            ' The list is sorted by full path, so pictures from subfolders sort by their folder
            ' part first.
            Array.Sort(files)
            For Each fichier As String In files
                ' The extension is lowercased before comparing: "IMG.JPG" passes with filtre
                ' ".jpg" and is dropped with ".png". Extention_OK must also accept the file.
                If Extention_OK(fichier) And (filtre = ".*" Or LCase(Path.GetExtension(fichier)) = filtre) Then liste.Add(fichier)
            Next
        End If
        Return liste.ToArray()
    End Function

    Friend Sub Charger_Sources()
        F_Sources = Lister_Images(Source_directory, b_Source_sub_directory, Img_TYP_Source)
        ' The count excludes the empty slot 0.
        NB_Sources = F_Sources.Length - 1
        VS_Sources.Minimum = 1
        ' A scroll bar cannot have Maximum below Minimum, so with no pictures it stays at 1 and
        ' Afficher_Source(1) finds 1 > 0 and shows nothing.
        VS_Sources.Maximum = Math.Max(NB_Sources, 1)
        ' Setting Value to the value it already has raises no ValueChanged, so the display is
        ' called directly in that case; otherwise the setter fires VS_Sources_ValueChanged, which
        ' displays picture 1.
        If VS_Sources.Value = 1 Then Afficher_Source(1) Else VS_Sources.Value = 1
    End Sub

    Private Sub Afficher_Source(ByVal index As Integer)
        ' Recorded even when there is no picture, so Bouton_Logo_Click and Go can tell by
        ' comparing with NB_Sources.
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
        ' Watermarks come only from the top folder, with every accepted extension.
        F_Watermark = Lister_Images(Watermark_directory, False, ".*")
        NB_Watermark = F_Watermark.Length - 1
        VS_Watermark.Minimum = 1
        VS_Watermark.Maximum = Math.Max(NB_Watermark, 1)
        If VS_Watermark.Value = 1 Then Afficher_Watermark(1) Else VS_Watermark.Value = 1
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
        ' nb_frames counts only the real frame files; ReDim gives nb_frames + 1 slots, and slot 0
        ' keeps its default, a Nothing file with C = 0, which is the "None" frame.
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
        ' Items were just cleared, so setting index 0 fires cmb_frame_SelectedIndexChanged.
        ' Reloading frames therefore always resets Choix_Frame to "None".
        cmb_frame.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Twice the frame's border: the distance from the left edge to the first pure black pixel of
    ''' the middle row, where the photo shows through. 0 when the frame has no such pixel.
    ''' </summary>
    Friend Function Mesurer_Cadre(ByVal fichier As String) As Integer
        ' Scans the middle row from the left. For a 600x400 frame whose first opaque pure black
        ' pixel on row 200 is at x = 25, the result is 50. Colours are compared as full ARGB
        ' values, so near-black or semi-transparent black pixels do not count.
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
        ' Image.FromStream needs its stream for the image's lifetime. The new Bitmap is a separate
        ' copy, so both the stream and the decoded image can be disposed before returning.
        Using fs As New FileStream(fichier, FileMode.Open, FileAccess.Read)
            Using img As Image = Image.FromStream(fs)
                Return New Bitmap(img)
            End Using
        End Using
    End Function

    Private Sub Afficher_Image(ByVal ptb As PictureBox, ByVal fichier As String)
        ' The box is emptied before the old image is disposed, so it never paints a disposed
        ' image. Passing Nothing or a missing path leaves it empty.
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
            ' last_picture_display changes only when the file exists, so it always names a picture
            ' that was shown.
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
        ' Both flags are saved, cleared for the call, and restored in Finally even if action
        ' throws. Go reads b_stop = False as "running", so leaving it False after an idle preview
        ' would make the next Go click act as Stop.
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

    ' Tatouage des images

    Private Sub Bouton_Go_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bouton_Go.Click
        If b_stop = False Then
            ' Stop : ce qui reste dans la file est abandonné.
            b_stop = True
            ' Setting the count to zero ends Timer1's drain loop and Go's wait loop; the array
            ' keeps one empty slot.
            nb_imagemagick = 0
            ReDim tb_imagemagick(0)
            Bouton_Go.ImageIndex = 0
            Exit Sub
        End If
        Try
            ' Only a warning; the run still goes on and writes into the source folder.
            If Output_directory = Source_directory Then MsgBox(Lang_Form1(17), MsgBoxStyle.Exclamation)
            b_stop = False
            Bouton_Go.ImageIndex = 1
            ' Default is the picture shown. For example, with 12 pictures and picture 5 shown, one
            ' picture runs (5 to 5, bar maximum 1); with all pictures it runs 1 to 12, bar maximum
            ' 12. With none, 1 to 0 runs nothing, and Max keeps the bar maximum at 1.
            Dim premier As Integer = Watermark_src_index
            Dim dernier As Integer = Watermark_src_index
            If chk_all_images.Checked Then
                premier = 1
                dernier = NB_Sources
            End If
            pgb_all_images.Minimum = 0
            pgb_all_images.Maximum = Math.Max(dernier - premier + 1, 1)
            pgb_all_images.Value = 0
            For I As Integer = premier To dernier
                ' Stops after a Stop click, or when the index has no picture, as with single mode
                ' on an empty list.
                If b_stop Or I > NB_Sources Then Exit For
                TSSL_Path.Text = Lang_Form1(26) + F_Sources(I)
                Tatouer_Image(I)
                ' Timer1 vide la file de cette image avant la suivante.
                Do While nb_imagemagick > 0 And b_stop = False
                    ' DoEvents lets Timer1 tick and lets a Stop click run while waiting; the 10 ms
                    ' sleep keeps the wait from spinning.
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(10)
                Loop
                pgb_all_images.Value = I - premier + 1
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Back to idle whether the run finished, was stopped or threw.
        b_stop = True
        Bouton_Go.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' Queues the ImageMagick calls for picture index of F_Sources: the logo or the text, the
    ''' frame and the thumbnail, into Output_directory.
    ''' </summary>
    Private Sub Tatouer_Image(ByVal index As Integer)
        ' Unless merging, the source subfolder is mirrored. With Source_directory D:\in\,
        ' dossier_source D:\in\trip\ and Output_directory E:\out\, the output goes to
        ' E:\out\trip\. StartsWith is case-sensitive, so a differently cased path falls back to
        ' Output_directory itself.
        Dim dossier As String = Output_directory
        Dim dossier_source As String = Good_DIR(Path.GetDirectoryName(F_Sources(index)))
        If b_fusionner_sub_directory = False And dossier_source.StartsWith(Source_directory) Then
            dossier = Output_directory + dossier_source.Substring(Source_directory.Length)
        End If
        Creation_repertoire(dossier)
        Fich_Sour = F_Sources(index)
        ' Keeps the base name and swaps the extension: a.jpg with ".png" becomes a.png. Sources
        ' with the same base name in the same destination folder map to one output file.
        Fich_Dest = dossier + Path.GetFileNameWithoutExtension(Fich_Sour) + Img_TYP_Output
        ' Choix_Frame 0 gives no frame file and C = 0.
        Dim cadre As String = Frames(Choix_Frame).Fichier
        Dim C As Integer = Frames(Choix_Frame).C
        ' Choix_watermark 0 is the picture tab, where MODE_image 1 selects the bumpmap call. The
        ' text tab uses the file that btn_text_maj_Click shows after its create_image calls, with
        ' MODE_text 3 going through tag_image_2.
        If Choix_watermark = 0 Then
            If MODE_image = 1 Then
                tag_image_bumpmap(F_Watermark(Watermark_tag_index), Magick_Gravity(MODE_image_gravity), Fich_Sour, Fich_Dest, POS_X, POS_Y, cadre, C)
            Else
                tag_image_1(F_Watermark(Watermark_tag_index), Magick_Gravity(MODE_image_gravity), Fich_Sour, Fich_Dest, POS_X, POS_Y, cadre, C)
            End If
        Else
            If MODE_text = 3 Then
                tag_image_2(Dir_Temp + DEF_TAG, Magick_Gravity(MODE_text_gravity), Fich_Sour, Fich_Dest, POS_X, POS_Y, cadre, C)
            Else
                tag_image_1(Dir_Temp + DEF_TAG, Magick_Gravity(MODE_text_gravity), Fich_Sour, Fich_Dest, POS_X, POS_Y, cadre, C)
            End If
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled while draining so the DoEvents inside cannot start a nested tick. The loop ends
        ' when exec_ImageMagick brings the count to 0 or a Stop click clears it.
        Timer1.Enabled = False
        Do While nb_imagemagick > 0
            exec_ImageMagick()
            Application.DoEvents()
        Loop
        ' Restores the Go icon after a Stop or the end of a run.
        If b_stop Then Bouton_Go.ImageIndex = 0
        Timer1.Enabled = True
    End Sub

    ' Options

    Private Sub chk_watermark_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_watermark.CheckedChanged
        ' Like the other option handlers here, it copies the control into its setting only outside
        ' b_init, so programmatic fills do not overwrite settings.
        If Not b_init Then b_Watermark = chk_watermark.Checked
    End Sub

    Private Sub chk_frame_watermark_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_frame_watermark.CheckedChanged
        If Not b_init Then b_frame = chk_frame_watermark.Checked
    End Sub

    Private Sub chk_thumbnail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_thumbnail.CheckedChanged
        If Not b_init Then b_Thumbnail = chk_thumbnail.Checked
    End Sub

    Private Sub chk_all_images_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_all_images.CheckedChanged
        If Not b_init Then b_All_Pictures = chk_all_images.Checked
    End Sub

    Private Sub chk_merge_dir_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_merge_dir.CheckedChanged
        If Not b_init Then b_fusionner_sub_directory = chk_merge_dir.Checked
    End Sub

    Private Sub chk_dir_include_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_dir_include.CheckedChanged
        If b_init Then Exit Sub
        ' The source list depends on this option, so it is reloaded at once; the other options
        ' only matter when Go runs.
        b_Source_sub_directory = chk_dir_include.Checked
        Charger_Sources()
    End Sub

    Private Sub cmb_tag_image_size_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_tag_image_size.TextChanged
        ' Only numeric text is stored, so typing "2a" keeps the previous Tag_size.
        If Not b_init And IsNumeric(cmb_tag_image_size.Text) Then Tag_size = cmb_tag_image_size.Text
    End Sub

    Private Sub cmb_thumbnail_size_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_thumbnail_size.TextChanged
        If Not b_init Then Thumbnail_size = cmb_thumbnail_size.Text
    End Sub

    Private Sub txt_Position_X_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Position_X.TextChanged
        ' Val reads the leading number: "15px" gives 15, and "abc" gives 0.
        If Not b_init Then POS_X = Val(txt_Position_X.Text)
    End Sub

    Private Sub txt_position_Y_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_position_Y.TextChanged
        If Not b_init Then POS_Y = Val(txt_position_Y.Text)
    End Sub

    Private Sub cmb_img_gravity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_img_gravity.SelectedIndexChanged
        If Not b_init Then MODE_image_gravity = cmb_img_gravity.SelectedIndex
    End Sub

    Private Sub cmb_txt_gravity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_txt_gravity.SelectedIndexChanged
        If Not b_init Then MODE_text_gravity = cmb_txt_gravity.SelectedIndex
    End Sub

    Private Sub cmb_choix_img_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_choix_img.SelectedIndexChanged
        If Not b_init Then MODE_image = cmb_choix_img.SelectedIndex
    End Sub

    Private Sub cmb_choix_txt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_choix_txt.SelectedIndexChanged
        If Not b_init Then MODE_text = cmb_choix_txt.SelectedIndex
    End Sub

    Private Sub TC_Watermark_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TC_Watermark.SelectedIndexChanged
        ' The Frame tab leaves the choice between logo and text as it was.
        If Not b_init And TC_Watermark.SelectedIndex < 2 Then Choix_watermark = TC_Watermark.SelectedIndex
    End Sub

    ' Fichier > Destination et Source

    Private Sub Format_Output_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JPGToolStripMenuItem.Click, PNGToolStripMenuItem.Click, BMPToolStripMenuItem.Click, GIFToolStripMenuItem.Click
        ' The menu text is lowercased after a dot, so an item reading JPG gives ".jpg", the same
        ' form Cocher_Menus checks for.
        Img_TYP_Output = "." + LCase(CType(sender, ToolStripMenuItem).Text)
        Cocher_Menus()
    End Sub

    Private Sub Size_Output_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OriginalToolStripMenuItem.Click, X1024ToolStripMenuItem.Click, X768ToolStripMenuItem.Click, X600ToolStripMenuItem.Click, X480ToolStripMenuItem.Click
        If sender Is OriginalToolStripMenuItem Then
            Output_Size = ""
        Else
            ' The size is the item's text verbatim, so it must read exactly as the strings
            ' Cocher_Menus compares.
            Output_Size = CType(sender, ToolStripMenuItem).Text
        End If
        Cocher_Menus()
    End Sub

    Private Sub Format_Source_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JPGToolStripMenuItem1.Click, PNGToolStripMenuItem1.Click, BMPToolStripMenuItem1.Click, AllToolStripMenuItem.Click
        If sender Is AllToolStripMenuItem Then
            Img_TYP_Source = ".*"
        Else
            Img_TYP_Source = "." + LCase(CType(sender, ToolStripMenuItem).Text)
        End If
        Cocher_Menus()
        ' The extension filter changes which files Lister_Images keeps, so the list is rebuilt.
        Charger_Sources()
    End Sub

    ' Répertoires

    Private Function Choisir_Repertoire(ByVal repertoire As String) As String
        Dia.SelectedPath = repertoire
        ' Cancel returns the path unchanged; a chosen path goes through Good_DIR like the other
        ' stored folders.
        If Dia.ShowDialog() = Windows.Forms.DialogResult.OK Then Return Good_DIR(Dia.SelectedPath)
        Return repertoire
    End Function

    Private Sub btn_images_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_images.Click, PicturesSourceToolStripMenuItem.Click
        Source_directory = Choisir_Repertoire(Source_directory)
        txt_directory_source.Text = Source_directory
        Charger_Sources()
    End Sub

    Private Sub btn_output_directory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_output_directory.Click, OutputPictureToolStripMenuItem.Click
        Output_directory = Choisir_Repertoire(Output_directory)
        txt_directory_output.Text = Output_directory
    End Sub

    Private Sub btn_Watermark_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Watermark.Click, WatermarkToolStripMenuItem.Click
        Watermark_directory = Choisir_Repertoire(Watermark_directory)
        txt_directory_watermark.Text = Watermark_directory
        Charger_Watermarks()
    End Sub

    Private Sub btn_Frame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Frame.Click
        Frame_directory = Choisir_Repertoire(Frame_directory)
        txt_directory_Frame.Text = Frame_directory
        Charger_Frames()
    End Sub

    Private Sub SourceOutputToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SourceOutputToolStripMenuItem.Click
        MsgBox(Lang_Form1(17), MsgBoxStyle.Exclamation)
        ' The warning only informs the user; the output folder is set to the source folder
        ' regardless.
        Output_directory = Source_directory
        txt_directory_output.Text = Output_directory
    End Sub

    ' Parcourir

    Private Sub VS_Sources_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VS_Sources.ValueChanged
        Afficher_Source(VS_Sources.Value)
    End Sub

    Private Sub VS_Watermark_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VS_Watermark.ValueChanged
        Afficher_Watermark(VS_Watermark.Value)
    End Sub

    Private Sub cmb_frame_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_frame.SelectedIndexChanged
        Choix_Frame = cmb_frame.SelectedIndex
        ' Clearing the items in Charger_Frames sets the index to -1, which is skipped here.
        If Choix_Frame >= 0 Then Afficher_Image(ptb_Frame, Frames(Choix_Frame).Fichier)
    End Sub

    ' Texte et logo

    Private Sub txt_text_Watermark_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_text_Watermark.TextChanged
        If Not b_init Then Watermark_txt = txt_text_Watermark.Text
    End Sub

    Private Sub cmb_Fonts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Fonts.SelectedIndexChanged
        If Not b_init Then Select_Font = cmb_Fonts.Text
    End Sub

    Private Sub btn_text_maj_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_text_maj.Click
        Try
            Select Case MODE_text
                ' Each lambda captures Watermark_txt, so Executer_ImageMagick runs the call with
                ' the text at click time.
                Case 0 : Executer_ImageMagick(Sub() create_image_1(Watermark_txt))
                Case 1 : Executer_ImageMagick(Sub() create_image_2(Watermark_txt))
                Case 2 : Executer_ImageMagick(Sub() create_image_3(Watermark_txt))
                Case 3
                    ' The tag that tag_image_2 writes: the output size in pixels.
                    Dim taille As String = Output_Size
                    ' For mode 3 the label is the chosen output size, or the shown picture's own
                    ' size when Original is chosen: 3000x2000 gives "3000x2000 Pixels". With
                    ' neither, only " Pixels" is rendered.
                    If taille = "" And ptb_image.Image IsNot Nothing Then taille = ptb_image.Image.Width & "x" & ptb_image.Image.Height
                    Executer_ImageMagick(Sub() create_image_2(taille & " Pixels"))
            End Select
            ' Refreshes the text preview from the file the call above produces.
            Afficher_Image(ptb_Watermark_text, Dir_Temp + DEF_TAG)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Bouton_Logo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bouton_Logo.Click
        Try
            If Watermark_src_index > NB_Sources Then Exit Sub
            ' The logo is named after the shown source with .png: cat.jpg gives
            ' Watermark_directory + "cat.png".
            Dim logo As String = Watermark_directory + Path.GetFileNameWithoutExtension(F_Sources(Watermark_src_index)) + ".png"
            Executer_ImageMagick(Sub() create_Logo(F_Sources(Watermark_src_index), logo))
            ' The list is reloaded so the new file appears. IndexOf needs an exact path match;
            ' when it returns -1, Max selects the first watermark instead.
            Charger_Watermarks()
            VS_Watermark.Value = Math.Max(Array.IndexOf(F_Watermark, logo), 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ' Menus

    Private Sub EnglishToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem1.Click
        Lang = "en"
        ' The language arrays are switched first, then every text is redrawn from them.
        Change_Langue()
        Afficher_Textes()
    End Sub

    Private Sub FrenchToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FrenchToolStripMenuItem1.Click
        Lang = "fr"
        Change_Langue()
        Afficher_Textes()
    End Sub

    Private Sub DebugToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DebugToolStripMenuItem.Click
        Form1.Show()
        Form1.BringToFront()
    End Sub

    Private Sub Site_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click, CheckUpdateToolStripMenuItem.Click
        Try
            Dim xmlf As New XMLFile()
            ' The site is read from config.xml on each click. A missing Site element throws inside
            ' GetElementValue and is shown here.
            xmlf.OpenFile(Fich_config)
            Dim site As String = xmlf.GetElementValue("xml", "Site", 0)
            xmlf.CloseFile()
            Acces_WEB(site)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        MsgBox(Lang_Form3_menu(7) + vbCrLf + vbCrLf + "Watermark Magick " + My.Application.Info.Version.ToString, MsgBoxStyle.Information, Lang_Form3_menu(6))
    End Sub

    Private Sub QuitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuitToolStripMenuItem.Click
        If MsgBox(Lang_Form2(16), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then Me.Close()
    End Sub

    Private Sub Form3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Setting b_stop ends Go's wait loop and the run; the settings are saved on every close.
        b_stop = True
        Sauvegarder_Configuration_Utilisateur(Fich_config)
    End Sub

    Private Sub DeleteAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteAllToolStripMenuItem.Click
        If MsgBox(Lang_Form1(15) + " ?" + vbCrLf + Output_directory, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then Vider_Output()
    End Sub

    Friend Sub Vider_Output()
        ' Releases the preview before deleting the folder that holds the pictures it may show,
        ' then recreates the folder so it exists empty.
        Afficher_Image(ptb_image_tag, Nothing)
        Effacer_repertorie(Output_directory)
        Creation_repertoire(Output_directory)
    End Sub

    Private Sub btn_Rep_Destination_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Rep_Destination.Click
        image_ouvrir(Output_directory)
    End Sub

    ' WebGalerie

    Private Sub ModelsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModelsToolStripMenuItem.Click
        ' Only changes the models folder; Form2 reads and writes the model files from it.
        HTML_Dir = Choisir_Repertoire(HTML_Dir)
    End Sub

    Private Sub EditToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        Form2.ShowDialog()
    End Sub

    Private Sub GenerateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GenerateToolStripMenuItem.Click
        ' The models are loaded before the album is generated.
        Charger_Model()
        Generate_Album_WEB()
    End Sub

End Class
