''' <summary>
''' Checks the watermark run: Go must write each output picture through the ImageMagick queue with
''' the chosen logo or text, mode, size, format, frame, thumbnail and folder layout, and pressing it
''' during a run must stop it. Monde's world gives two 800x600 olive sources and a red 100x100 logo,
''' with output at 640x480 JPG unless a test changes it.
''' </summary>
Public Class TatouageTests

    ''' <summary>
    ''' Presses Go on the picture shown (or all of them) and waits, as the button does, for
    ''' Timer1 to run the queue.
    ''' </summary>
    Private Sub Go(ByVal f As Form3)
        f.Bouton_Go.PerformClick()
        ' Both must be back at idle when the click returns: an empty queue and the button's first
        ' image.
        Assert.Equal(0, nb_imagemagick)
        Assert.Equal(0, f.Bouton_Go.ImageIndex)
    End Sub

    <Fact>
    Public Sub Go_writes_the_logo_watermark_with_a_frame_and_a_thumbnail()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde()
                   Dir_Appl = Nouveau_Dossier()
                   ' The blanc frame, 10 px border, reads as 20.
                   Assert.Equal(20, Frames(1).C)
                   f.chk_frame_watermark.Checked = True
                   f.chk_thumbnail.Checked = True
                   f.cmb_frame.SelectedIndex = 1
                   Go(f)
                   Dim sortie As String = Output_directory + "a.jpg"
                   Using img As Bitmap = Lire_Image(sortie)
                       Assert.Equal(New Size(640, 480), img.Size)
                       ' Gravity 6 from the settings puts the red logo in the bottom right corner,
                       ' not the top left.
                       Assert.True(Est_Rouge(img.GetPixel(630, 470)))
                       Assert.False(Est_Rouge(img.GetPixel(10, 10)))
                       ' High red and blue at the left edge is the white of the frame border.
                       Assert.True(img.GetPixel(5, 240).R > 200 And img.GetPixel(5, 240).B > 200)
                   End Using
                   Assert.True(File.Exists(Output_directory + "thumbnail/a.jpg"))
                   ' Only the shown picture is done when All pictures is off.
                   Assert.False(File.Exists(Output_directory + "b.jpg"))
                   Assert.Same(f.TP_Image_Tag, f.TC_Images.SelectedTab)
                   Assert.NotNull(f.ptb_image_tag.Image)
                   Assert.Contains("composite", Global.Watermark.My.MyProject.Forms.Form1.txt_debug.Text)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Text_in_Pixels_mode_writes_the_output_size_in_blue()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde()
                   f.TC_Watermark.SelectedIndex = 1
                   f.cmb_choix_txt.SelectedIndex = 3
                   f.btn_text_maj.PerformClick()
                   Go(f)
                   Using img As Bitmap = Lire_Image(Output_directory + "a.jpg")
                       ' The bottom right eighth of 640x480 starts at 512,384 and must hold blue
                       ' text; the top left eighth must not.
                       Assert.True(Pixel_Dans(img, New Rectangle(512, 384, 128, 96), AddressOf Est_Bleu))
                       Assert.False(Pixel_Dans(img, New Rectangle(0, 0, 128, 96), AddressOf Est_Bleu))
                   End Using
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Relief_shades_the_photo_with_the_logo_instead_of_pasting_it()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde()
                   f.cmb_choix_img.SelectedIndex = 1
                   Go(f)
                   Using img As Bitmap = Lire_Image(Output_directory + "a.jpg")
                       Dim coin As Color = img.GetPixel(630, 470)
                       Assert.False(Est_Rouge(coin))
                       ' Olive's red is 96, so the corner must be shaded below about 66 and show
                       ' no pasted red.
                       Assert.True(coin.R < img.GetPixel(320, 240).R - 30)
                   End Using
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Original_size_and_format_keep_the_pictures_size()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde()
                   f.OriginalToolStripMenuItem.PerformClick()
                   f.PNGToolStripMenuItem.PerformClick()
                   Assert.True(f.OriginalToolStripMenuItem.Checked And Not f.X1024ToolStripMenuItem.Checked)
                   Go(f)
                   Using img As Bitmap = Lire_Image(Output_directory + "a.png")
                       ' Original keeps 800x600, and PNG changes the output extension.
                       Assert.Equal(New Size(800, 600), img.Size)
                       Assert.True(Est_Rouge(img.GetPixel(790, 590)))
                   End Using
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Sub_folders_are_kept_or_merged_for_all_pictures()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde()
                   Directory.CreateDirectory(Source_directory + "sous")
                   File.Move(Source_directory + "b.png", Source_directory + "sous/b.png")
                   ' Sub folders are already on from the settings; turning the box off and on
                   ' again makes it change and re-read the sources with b.png now in sous.
                   f.chk_dir_include.Checked = False
                   f.chk_dir_include.Checked = True
                   f.chk_all_images.Checked = True
                   Go(f)
                   Assert.True(File.Exists(Output_directory + "a.jpg"))
                   Assert.True(File.Exists(Output_directory + "sous/b.jpg"))
                   ' Two pictures done, so the progress bar ends at 2.
                   Assert.Equal(2, f.pgb_all_images.Value)

                   f.Vider_Output()
                   ' Merging flattens sous/b.png into the output root, with no sous folder made.
                   f.chk_merge_dir.Checked = True
                   Go(f)
                   Assert.True(File.Exists(Output_directory + "b.jpg"))
                   Assert.False(Directory.Exists(Output_directory + "sous"))
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Stop_drops_the_queue_and_what_is_asked_after_it()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde()
                   ' With Timer1 off the queue is not consumed, so it stays filled.
                   f.Timer1.Enabled = False
                   b_stop = False
                   ' b_stop False and image 1 put the form in its running state, so the click acts
                   ' as Stop.
                   f.Bouton_Go.ImageIndex = 1
                   tag_image_1(F_Watermark(1), "Southeast", F_Sources(1), Output_directory + "a.jpg", 0, 0, Nothing, 0)
                   Assert.True(nb_imagemagick > 0)
                   f.Bouton_Go.PerformClick()
                   Assert.Equal(0, nb_imagemagick)
                   Assert.True(b_stop)
                   Assert.Equal(0, f.Bouton_Go.ImageIndex)
                   ' Once stopped, a new request queues nothing.
                   tag_image_1(F_Watermark(1), "Southeast", F_Sources(1), Output_directory + "a.jpg", 0, 0, Nothing, 0)
                   Assert.Equal(0, nb_imagemagick)
                   f.Close()
               End Sub)
    End Sub

End Class
