''' <summary>
''' Checks how Form3 picks its inputs, each test in a fresh world from Monde: which sources are
''' listed as the sub folder box and the format menu change, the text tag drawn in each of four
''' modes, a logo cut from the shown picture, and a frame's size read from its border. Each test
''' drives the form through its controls, then reads the module's shared state (NB_Sources,
''' F_Sources, Frames) to check it.
''' </summary>
Public Class ChoixTests

    <Fact>
    Public Sub Sources_are_listed_with_or_without_sub_folders_and_by_format()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde()
                   Directory.CreateDirectory(Source_directory + "sous")
                   Magick("-size 40x30 xc:blue """ + Source_directory + "sous/c.jpg""")
                   ' The text file must not count: with sub folders off only a.png and b.png are
                   ' expected, and with them on c.jpg makes three.
                   File.WriteAllText(Source_directory + "notes.txt", "")
                   f.chk_dir_include.Checked = False
                   Assert.Equal(2, NB_Sources)
                   f.chk_dir_include.Checked = True
                   Assert.Equal(3, NB_Sources)
                   f.JPGToolStripMenuItem1.PerformClick()
                   ' Skip(1) drops the first slot of F_Sources, whose pictures start at index 1;
                   ' under the JPG filter only c.jpg remains.
                   Assert.Equal({Source_directory + "sous/c.jpg"}, F_Sources.Skip(1).ToArray())
                   Assert.True(f.JPGToolStripMenuItem1.Checked And Not f.AllToolStripMenuItem.Checked)
                   f.AllToolStripMenuItem.PerformClick()
                   ' With All back, a.png, b.png and sous/c.jpg fill slots 1 to 3, so value 3
                   ' shows the 40 px wide c.jpg.
                   f.VS_Sources.Value = 3
                   Assert.Equal(3, Watermark_src_index)
                   Assert.Equal(Source_directory + "sous/c.jpg", f.TSSL_Path.Text)
                   Assert.Equal(40, f.ptb_image.Image.Width)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub The_text_tag_is_made_in_each_mode_on_a_transparent_background()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde()
                   f.TC_Watermark.SelectedIndex = 1
                   f.txt_text_Watermark.Text = "Photo"
                   ' One predicate per cmb_choix_txt index: 0 a light grey, 1 and 3 blue, 2 black,
                   ' each nearly opaque.
                   Dim couleurs() As Func(Of Color, Boolean) = {
                       Function(c) c.A > 200 And c.R > 150 And c.R < 210 And Math.Abs(CInt(c.R) - c.B) < 10,
                       AddressOf Est_Bleu,
                       Function(c) c.A > 200 And c.R < 40 And c.G < 40 And c.B < 40,
                       AddressOf Est_Bleu}
                   For mode As Integer = 0 To 3
                       ' Deleting the tag first means each mode's checks read a tag written for
                       ' that mode.
                       File.Delete(Dir_Temp + DEF_TAG)
                       f.cmb_choix_txt.SelectedIndex = mode
                       f.btn_text_maj.PerformClick()
                       Using tag As Bitmap = Lire_Image(Dir_Temp + DEF_TAG)
                           Assert.Equal(0, tag.GetPixel(0, 0).A)
                           Assert.True(Pixel_Dans(tag, New Rectangle(0, 0, tag.Width, tag.Height), couleurs(mode)), "mode " & mode)
                       End Using
                       Assert.NotNull(f.ptb_Watermark_text.Image)
                   Next
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Logo_makes_the_white_of_the_picture_shown_transparent()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde()
                   Magick("-size 60x40 xc:white -fill black -draw ""rectangle 20,10 39,29"" """ + Source_directory + "c.png""")
                   f.Charger_Sources()
                   f.VS_Sources.Value = 3
                   f.Bouton_Logo.PerformClick()
                   Dim logo As String = Watermark_directory + "c.png"
                   Using img As Bitmap = Lire_Image(logo)
                       ' (2,2) lies in the white margin and must turn transparent; (30,20) is
                       ' inside the black rectangle 20..39 by 10..29 and must stay black.
                       Assert.Equal(0, img.GetPixel(2, 2).A)
                       Assert.Equal(Color.Black.ToArgb(), img.GetPixel(30, 20).ToArgb())
                   End Using
                   ' The new logo joins rouge.png, making two, and becomes the selected one.
                   Assert.Equal(2, NB_Watermark)
                   Assert.Equal(logo, F_Watermark(Watermark_tag_index))
                   Assert.Equal(60, f.ptb_Watermark.Image.Width)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub A_frame_is_measured_from_its_border_and_shown()
        Sur_UI(Sub()
                   Dim f As Form3 = Monde()
                   Magick("-size 100x80 xc:black -bordercolor #c0a060 -border 25x5 """ + Frame_directory + "large.png""")
                   f.Charger_Frames()
                   ' None gives 0, blanc with its 10 px border 20, and large with its 25 px side
                   ' border 50: twice the left border width.
                   Assert.Equal({0, 20, 50}, Frames.Select(Function(c) c.C).ToArray())
                   Assert.Null(f.ptb_Frame.Image)
                   f.cmb_frame.SelectedIndex = 2
                   Assert.Equal(2, Choix_Frame)
                   ' 100 inside plus 25 on each side gives 150.
                   Assert.Equal(150, f.ptb_Frame.Image.Width)
                   f.Close()
               End Sub)
    End Sub

End Class
