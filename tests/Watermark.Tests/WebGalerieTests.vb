''' <summary>
''' Checks the web gallery built from an output folder: Generate_Album_WEB must write thumbnail
''' pages and one page per picture with their links, fill part files where their markers stand, and
''' drop empty lines; Form2 must save only the model files edited and the gallery name. Galerie sets
''' the folders and settings that Charger_Model and Generate_Album_WEB read, and it must run first.
''' </summary>
Public Class WebGalerieTests

    ''' <summary>
    ''' An output folder with eight pictures p1 to p8 and their thumbnails, as a run with
    ''' thumbnails leaves it, and a copy of the shipped model.
    ''' </summary>
    Private Sub Galerie()
        REP_DEF()
        Output_directory = Nouveau_Dossier()
        Directory.CreateDirectory(Output_directory + "thumbnail")
        For i As Integer = 1 To 8
            ' Each picture doubles as its own thumbnail, as a run with thumbnails leaves them.
            Magick("-size 80x60 xc:olive """ + Output_directory + "p" & i & ".jpg""")
            File.Copy(Output_directory + "p" & i & ".jpg", Output_directory + "thumbnail/p" & i & ".jpg")
        Next
        ' The model is copied to a fresh folder, since the tests edit its files.
        HTML_Dir = Nouveau_Dossier()
        For Each fichier As String In Directory.GetFiles(Dir_Data + "WebGalerie/Models/1")
            File.Copy(fichier, HTML_Dir + Path.GetFileName(fichier))
        Next
        GALERIE_Name = "Vacances"
        F_html_ext = ".html"
        b_Open_browser = False
        b_copy_image = False
    End Sub

    <Fact>
    Public Sub Generate_writes_the_thumbnail_pages_and_the_picture_pages_with_their_links()
        Sur_UI(Sub()
                   Galerie()
                   Charger_Model()
                   Generate_Album_WEB()
                   Dim page1 As String = File.ReadAllText(Output_directory + "page1.html")
                   Dim page2 As String = File.ReadAllText(Output_directory + "page2.html")
                   ' Four thumbnails per page: p1 to p4 on page 1, p5 to p8 on page 2, so no page
                   ' 3.
                   Assert.False(File.Exists(Output_directory + "page3.html"))
                   Assert.Contains("<title>Vacances</title>", page1)
                   Assert.Contains("<a href=""IMG1.html""><img src=""thumbnail/p1.jpg""", page1)
                   Assert.Contains("<a href=""IMG4.html""><img src=""thumbnail/p4.jpg""", page1)
                   Assert.Contains("<a href=""IMG5.html""><img src=""thumbnail/p5.jpg""", page2)
                   ' With two pages, back and next both wrap to the other page.
                   Assert.Contains("<a href=""page2.html"">&lt;</a> 1 / 2 <a href=""page2.html"">&gt;</a>", page1)
                   Assert.Contains("<a href=""page1.html"">&lt;</a> 2 / 2 <a href=""page1.html"">&gt;</a>", page2)

                   Dim img5 As String = File.ReadAllText(Output_directory + "IMG5.html")
                   Assert.False(File.Exists(Output_directory + "IMG9.html"))
                   Assert.Contains("<img src=""p5.jpg""", img5)
                   Assert.Contains("<a href=""page2.html"">Galerie</a>", img5)
                   ' Picture 5 sits on page 2, so its gallery link goes there; its neighbours are
                   ' 4 and 6 of 8.
                   Assert.Contains("<a href=""IMG4.html"">&lt;</a> 5 / 8 <a href=""IMG6.html"">&gt;</a>", img5)
                   Assert.Contains("<a href=""page1.html"">", File.ReadAllText(Output_directory + "IMG4.html"))
               End Sub)
    End Sub

    <Fact>
    Public Sub A_part_file_lands_where_its_marker_stands()
        Sur_UI(Sub()
                   Galerie()
                   ' The pagename marker inside the part must be filled too.
                   File.WriteAllText(HTML_Dir + "Part1.txt", "<script>var page = <!-- pagename -->" + vbLf + "</script>" + vbLf + "<footer>pied</footer>")
                   ' Wrapping the marker in a div shows the part's lines landing between the div's
                   ' opening and closing on their own lines.
                   File.WriteAllText(HTML_Dir + "Masque.txt", File.ReadAllText(HTML_Dir + "Masque.txt").Replace("<!-- Part1 -->", "<div><!-- Part1 --></div>"))
                   Charger_Model()
                   Generate_Album_WEB()
                   Dim lignes() As String = File.ReadAllLines(Output_directory + "page1.html").Where(Function(l) l <> "").ToArray()
                   Dim i As Integer = Array.IndexOf(lignes, "<footer>pied</footer>")
                   Assert.True(Array.IndexOf(lignes, "</table>") < i And i < Array.IndexOf(lignes, "</body>"))
                   ' The pagename marker becomes 'Galerie/Vacances/Page-01' ; for page 1.
                   Assert.Equal({"<div>", "<script>var page = 'Galerie/Vacances/Page-01' ;", "</script>", "<footer>pied</footer>", "</div>"}, lignes.Skip(i - 3).Take(5).ToArray())
                   Assert.Contains("<footer>pied</footer>", File.ReadAllText(Output_directory + "IMG8.html"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Empty_lines_are_removed_and_the_lines_after_them_move_up()
        Dim lignes() As String = {"<p>", "", Nothing, "a", "", "b", "</p>"}
        ' fin is the last index, 6 for seven lines.
        Dim fin As Integer = 6
        Suppression_ligne_vide(0, fin, lignes)
        ' Four lines kept, Nothing counted as empty, so the last index drops to 3.
        Assert.Equal(3, fin)
        Assert.Equal({"<p>", "a", "b", "</p>"}, lignes)
    End Sub

    <Fact>
    Public Sub Form2_saves_an_edited_model_file_and_the_gallery_name()
        Sur_UI(Sub()
                   Galerie()
                   Dim masque As String = File.ReadAllText(HTML_Dir + "Masque.txt")
                   ' An old write time shows whether closing rewrites a model file left unedited.
                   File.SetLastWriteTime(HTML_Dir + "Masque.txt", New DateTime(2000, 1, 1))
                   Global.Watermark.My.MyProject.Forms.Form2 = Nothing
                   Dim f As Form2 = Global.Watermark.My.MyProject.Forms.Form2
                   f.Show()
                   Assert.Equal("Vacances", f.txt_Name.Text)
                   Assert.Contains("<!-- WebGalerie -->", f.txt_Masque.Text)
                   Assert.Equal("<p><small>Watermark Magick</small></p>", f.txt_Part1.Text.Trim())
                   f.txt_Name.Text = "Montagne"
                   f.txt_Part1.Text = "<p>édité</p>"
                   f.Close()
                   Assert.Equal("Montagne", GALERIE_Name)
                   Assert.Equal("<p>édité</p>", File.ReadAllText(HTML_Dir + "Part1.txt"))
                   Assert.Equal(New DateTime(2000, 1, 1), File.GetLastWriteTime(HTML_Dir + "Masque.txt"))
                   ' Closing must not create a part file that the copied model lacks.
                   Assert.False(File.Exists(HTML_Dir + "Part2.txt"))
               End Sub)
    End Sub

End Class
