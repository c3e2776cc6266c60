''' <summary>
''' Checks the menus and closing: the language menu must retranslate every text and keep the chosen
''' list items, closing the form must save what it changed so that a new Form3 starts with it, and
''' Delete all must empty the output folder without removing it.
''' </summary>
Public Class MenusTests

    <Fact>
    Public Sub The_language_menu_changes_every_text_both_ways()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde("en")
                   ' Index 2 is top right; it must stay selected through each language change,
                   ' only its text changing.
                   f.cmb_txt_gravity.SelectedIndex = 2
                   f.FrenchToolStripMenuItem1.PerformClick()
                   Assert.Equal("Fichiers", f.FichierToolStripMenuItem.Text)
                   Assert.Equal("Fusionner sous répertoires", f.chk_merge_dir.Text)
                   Assert.Equal("En haut à droite", f.cmb_txt_gravity.Text)
                   Assert.Equal("Aucun", f.cmb_frame.Items(0))
                   ' Changing language leaves the setting itself at 2.
                   Assert.Equal(2, MODE_text_gravity)
                   f.EnglishToolStripMenuItem1.PerformClick()
                   Assert.Equal("Files", f.FichierToolStripMenuItem.Text)
                   Assert.Equal("Top Right", f.cmb_txt_gravity.Text)
                   Assert.Equal("None", f.cmb_frame.Items(0))
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Closing_saves_what_the_form_changed_for_the_next_start()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde("fr")
                   f.txt_text_Watermark.Text = "© Studio"
                   f.chk_thumbnail.Checked = True
                   f.cmb_choix_txt.SelectedIndex = 2
                   f.cmb_tag_image_size.Text = "40"
                   f.txt_Position_X.Text = "15"
                   f.TC_Watermark.SelectedIndex = 1
                   f.cmb_Fonts.SelectedIndex = 1
                   Dim police As String = f.cmb_Fonts.Text
                   f.Close()

                   ' Each setting is cleared after closing, so the new form can only get its
                   ' values from the file written at close.
                   Watermark_txt = Nothing
                   b_Thumbnail = False
                   MODE_text = 0
                   Tag_size = Nothing
                   POS_X = 0
                   Choix_watermark = 0
                   f = Charger_Form3()
                   Assert.Equal("Fichiers", f.FichierToolStripMenuItem.Text)
                   Assert.Equal("© Studio", f.txt_text_Watermark.Text)
                   Assert.True(f.chk_thumbnail.Checked)
                   ' Index 2 reads "Blanc & noir" in French.
                   Assert.Equal("Blanc & noir", f.cmb_choix_txt.Text)
                   Assert.Equal("40", f.cmb_tag_image_size.Text)
                   Assert.Equal("15", f.txt_Position_X.Text)
                   Assert.Equal(1, f.TC_Watermark.SelectedIndex)
                   ' The font name is taken before closing, since the list is rebuilt on load.
                   Assert.Equal(police, f.cmb_Fonts.Text)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Delete_all_empties_the_output_folder()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde()
                   ' A nested folder with a file checks that Vider_Output removes sub folders too.
                   Directory.CreateDirectory(Output_directory + "thumbnail")
                   File.WriteAllText(Output_directory + "thumbnail/a.jpg", "")
                   File.WriteAllText(Output_directory + "a.jpg", "")
                   f.Vider_Output()
                   Assert.True(Directory.Exists(Output_directory))
                   Assert.Empty(Directory.GetFileSystemEntries(Output_directory))
                   f.Close()
               End Sub)
    End Sub

End Class
