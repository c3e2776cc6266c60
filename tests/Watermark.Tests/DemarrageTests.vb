''' <summary>
''' Checks start-up and the settings file: Form3's Load must fill its texts, lists and pictures from
''' the file that Monde writes, the save and load pair must round-trip the module's settings, and
''' the font list must be parsed from ImageMagick's font listing. The load and save tests run on the
''' forms' thread; the font test needs no form.
''' </summary>
Public Class DemarrageTests

    <Fact>
    Public Sub Load_fills_the_window_from_the_settings_file()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde("fr")
                   Assert.Equal("Fichiers", f.FichierToolStripMenuItem.Text)
                   Assert.Equal("Toutes les images", f.chk_all_images.Text)
                   ' MODE_image_gravity 6 in the file is shown as bottom right in French.
                   Assert.Equal("En bas à droite", f.cmb_img_gravity.Text)
                   Assert.Equal("Normal", f.cmb_choix_img.Text)
                   Assert.Equal("Transparent", f.cmb_choix_txt.Text)
                   Assert.Equal("20", f.cmb_tag_image_size.Text)
                   Assert.Equal("160x120", f.cmb_thumbnail_size.Text)
                   Assert.True(f.cmb_Fonts.Items.Count > 0)
                   ' The frame list holds None and then each frame file by its name without
                   ' extension.
                   Assert.Equal({"Aucun", "blanc"}, f.cmb_frame.Items.Cast(Of String)().ToArray())
                   Assert.Equal(2, NB_Sources)
                   ' Status text shows the first source, at index 1.
                   Assert.Equal(F_Sources(1), f.TSSL_Path.Text)
                   Assert.NotNull(f.ptb_image.Image)
                   Assert.Equal(1, NB_Watermark)
                   Assert.NotNull(f.ptb_Watermark.Image)
                   Assert.True(f.Timer1.Enabled)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Settings_saved_are_read_back_and_a_missing_one_keeps_its_value()
        Sur_UI(Sub()
                   Dim fichier As String = Nouveau_Dossier() + "config.xml"
                   Lang = "fr"
                   Watermark_txt = "© Moi"
                   MODE_text_gravity = 2
                   b_Thumbnail = True
                   Tag_size = "30"
                   ' The file exists with an empty root before the settings are saved into it.
                   File.WriteAllText(fichier, "<xml/>")
                   Sauvegarder_Configuration_Utilisateur(fichier)
                   ' Each setting is changed after saving, so only the load can bring the saved
                   ' values back.
                   Lang = "en"
                   Watermark_txt = "x"
                   MODE_text_gravity = 0
                   b_Thumbnail = False
                   Charger_Configuration_Utilisateur(fichier)
                   Assert.Equal("fr", Lang)
                   Assert.Equal("Fichiers", Lang_Form3_menu(0))
                   Assert.Equal("© Moi", Watermark_txt)
                   Assert.Equal(2, MODE_text_gravity)
                   Assert.True(b_Thumbnail)

                   ' Removing the Tag_size element shows that a missing setting leaves the value
                   ' already in memory, here 50.
                   File.WriteAllText(fichier, File.ReadAllText(fichier).Replace("<Tag_size>30</Tag_size>", ""))
                   Tag_size = "50"
                   Charger_Configuration_Utilisateur(fichier)
                   Assert.Equal("50", Tag_size)
               End Sub)
    End Sub

    <Fact>
    Public Sub Charger_fonts_reads_the_names_of_convert_list_font()
        Dim fichier As String = Nouveau_Dossier() + "list_fontl.txt"
        ' Two fonts in the listing's layout: a Font line gives the name, a family line the family.
        File.WriteAllText(fichier, "Path: /etc/ImageMagick-6/type.xml" + vbLf +
            "  Font: DejaVu-Sans" + vbLf + "    family: DejaVu Sans" + vbLf + "    style: Normal" + vbLf + "    glyphs: /usr/share/fonts/DejaVuSans.ttf" + vbLf +
            "  Font: DejaVu-Serif-Bold" + vbLf + "    family: DejaVu Serif" + vbLf + "    style: Normal" + vbLf + "    weight: 700" + vbLf)
        Charger_fonts(fichier)
        ' With two fonts read, Nb_Fonts is expected to be 1, the index of the last one.
        Assert.Equal(1, Nb_Fonts)
        Assert.Equal("DejaVu-Sans", Fonts(0).name)
        ' The family "DejaVu Serif" is expected without its space.
        Assert.Equal("DejaVuSerif", Fonts(1).family)
        Assert.Equal("DejaVu-Serif-Bold", Fonts(1).name)
    End Sub

End Class
