' Builds a static HTML photo album from text templates. Lecture_Model loads Masque, WebGalerie,
' WebPicture and Part1 to Part8 into line arrays. Generate_Album_WEB then clears old pages,
' optionally copies the template images, writes one index page per group of nb_thumbnail pictures
' and writes one page per picture. Each page is assembled line by line in the shared buffer
' fich_html, where markers written as HTML comments are swapped for names, links and colours
' before the lines go to disk. Charger_Model must run first, since it fills the source list, the
' template arrays and nb_thumbnail.
Imports System.IO

Module Module4
    Public old_masque As String
    Public old_WebGalerie As String
    Public old_WebPicture As String
    Public old_Part1 As String
    Public old_Part2 As String
    Public old_Part3 As String
    Public old_Part4 As String
    Public old_Part5 As String
    Public old_Part6 As String
    Public old_Part7 As String
    Public old_Part8 As String

    ''' <summary>
    ''' Paths of the images to copy into the album, held at indexes 1 to NB_html_img; slot 0 stays
    ''' empty because the scan increments the count before storing each path.
    ''' </summary>
    Public F_html_img() As String
    Public NB_html_img As Integer
    ''' <summary>
    ''' Number of the index page that picture pages link back to; Generate_Album_WEB sets it to 0
    ''' and Generate_Picture_HTML advances it as pictures are written in ascending order.
    ''' </summary>
    Public index_page As Integer

    ''' <summary>
    ''' Colour components kept as text and joined into rgb(r, g, b) for the back-color and
    ''' font-color markers; with 255, 255 and 255 the marker becomes rgb(255, 255, 255).
    ''' </summary>
    Public back_color_r As String
    Public back_color_g As String
    Public back_color_b As String
    Public font_color_r As String
    Public font_color_g As String
    Public font_color_b As String

    ''' <summary>
    ''' Lines of the page being built, at indexes 1 to nb_ligne_html; both page writers reset them
    ''' before each file, so only one page can be under construction at a time.
    ''' </summary>
    Dim fich_html() As String
    Dim nb_ligne_html As Integer
    ''' <summary>
    ''' Thumbnails per index page, set by Read_WebGalerie from the thumbnail markers and starting at
    ''' 0, which makes Generate_WebAlbum refuse to build until a template with such markers has been
    ''' read.
    ''' </summary>
    Dim nb_thumbnail As Integer

    ' Générer album web
    Public Sub Generate_Album_WEB()

        ' With On Error Resume Next a failing statement is skipped and the next one runs. A failed
        ' copy or page still ends with page1 opened in the browser when b_Open_browser is True.
        On Error Resume Next

        ' Picture pages advance this as they go, so it must start at 0 for the first picture to
        ' link to page1.
        index_page = 0

        ' Masque.txt is the index page frame; without it nothing is deleted or written and only
        ' the error message appears. When it exists, old page files are removed first so pages
        ' numbered beyond the new count from an earlier run do not stay in the folder.
        If System.IO.File.Exists(HTML_Dir & "Masque.txt") Then

            ' On supprime les fichiers *.html
            Delete_Repertoire_html(Output_directory)

            ' On copie les images html s'il le faut
            If b_copy_image = True Then

                Dim dir_out As String
                Dim dir_in As String

                ' Images shipped with the templates under Dir_Data are collected into F_html_img,
                ' then copied flat by file name into a Pictures folder inside the output
                ' directory.
                dir_in = Good_DIR(Dir_Data & "WebGalerie" & car_sep & "Pictures")
                Charger_Repertoire_html_images(dir_in)

                dir_out = Good_DIR(Output_directory & "Pictures")
                Creation_repertoire(dir_out)

                ' An existing copy is deleted first because File.Copy without the overwrite
                ' argument throws when the target exists; under On Error Resume Next that throw
                ' would skip the copy and leave the older file in place.
                For i As Integer = 1 To NB_html_img
                    If Not System.IO.File.Exists(dir_out & System.IO.Path.GetFileName(F_html_img(i))) Then
                        System.IO.File.Copy(F_html_img(i), dir_out & System.IO.Path.GetFileName(F_html_img(i)))
                    Else
                        System.IO.File.Delete(dir_out & System.IO.Path.GetFileName(F_html_img(i)))
                        System.IO.File.Copy(F_html_img(i), dir_out & System.IO.Path.GetFileName(F_html_img(i)))
                    End If
                Next
            End If

            ' generation de l'Web Album.
            Generate_WebAlbum()
            ' Only the first index page is opened; page names are page1, page2 and so on, as
            ' written by Generate_WebAlbum.
            If b_Open_browser Then Ouvrir_Fichier(Output_directory & "page1" & F_html_ext)

        Else
            MsgBox(Lang_Form2(24), MsgBoxStyle.Critical)
        End If
        
    End Sub
    ' Ouvre dans le navigateur par defaut
    Private Sub Ouvrir_Fichier(ByVal fichier As String)
        ' Any failure to start the viewer is caught and ignored, so generation ends quietly even
        ' when no program can open the page.
        Try
            ' Process.Start with a document path opens it in the program registered for its type,
            ' since UseShellExecute defaults to True on .NET Framework; elsewhere Ouvrir_Avec hands
            ' it to xdg-open. Close only frees the handle and leaves the browser running.
            Dim proc As New System.Diagnostics.Process
            Ouvrir_Avec(proc, fichier)
            proc.Start()
            proc.Close()
        Catch ex As Exception

        End Try
    End Sub
    ' Suppression des fichiers d'un repertoire
    Public Sub Delete_Repertoire_html(ByVal ipath As String)
        ' Only the top folder of ipath is cleared; the pattern built from F_html_ext limits
        ' deletion to page files, so the Pictures subfolder and the images are left.
        Try
            ' suppression des fichiers HTML
            Delete_fichier_html(ipath, "*" & F_html_ext)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Files matching the pattern are deleted only when F_html.Contains also accepts their
    ''' extension; DoEvents lets the window repaint between deletions, and any exception ends the
    ''' loop without a message.
    ''' </summary>
    Private Sub Delete_fichier_html(ByVal ipath As String, ByVal ext As String)
        Try
            Dim fichier As String
            Dim option_recherche As SearchOption = SearchOption.TopDirectoryOnly
            Dim files() As String = System.IO.Directory.GetFiles(ipath, ext, option_recherche)

            For Each fichier In files
                If F_html.Contains(IO.Path.GetExtension(fichier)) Then
                    Application.DoEvents()
                    IO.File.Delete(fichier)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ' inventorier les images des fichiers HTML
    Public Sub Charger_Repertoire_html_images(ByVal ipath As String)
        ' Resetting the count and array first keeps a second call from appending the same images
        ' again.
        Try
            ' Pages HTML
            NB_html_img = 0
            ReDim F_html_img(NB_html_img)
            ' Scan fichiers HTML
            scan_fichier_html_images(ipath, "*")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Every file in the top folder is listed and Extention_OK decides which ones are images; each
    ''' accepted path grows F_html_img by one slot, so a folder of n images gives indexes 1 to n.
    ''' </summary>
    Private Sub scan_fichier_html_images(ByVal ipath As String, ByVal ext As String)

        Try
            Dim fichier As String
            Dim option_recherche As SearchOption = SearchOption.TopDirectoryOnly
            Dim files() As String = System.IO.Directory.GetFiles(ipath, ext, option_recherche)

            For Each fichier In files
                If Extention_OK(fichier) Then
                    Application.DoEvents()
                    NB_html_img = NB_html_img + 1
                    ReDim Preserve F_html_img(NB_html_img)
                    F_html_img(NB_html_img) = fichier
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ' Generation de l'Web Album
    Private Sub Generate_WebAlbum()
        ' Only whole pages are built. With 23 pictures and 6 thumbnails, NB_pages is Fix(3.83) = 3
        ' and NB_Sources_WebGalerie drops to 18, so pictures 19 to 23 get no page. The progress
        ' bar then spans 3 + 18 = 21 steps, index pages first, then picture pages.
        Dim compt_img As Integer
        Dim fichier As String

        ' Il faut lles miniatures sont differentes de 0 !
        If nb_thumbnail > 0 And NB_Sources_WebGalerie >= nb_thumbnail Then
            ' Nombre de pages
            NB_pages = Fix(NB_Sources_WebGalerie / nb_thumbnail)
            ' Arrondir le nombre de photos par pages
            NB_Sources_WebGalerie = NB_pages * nb_thumbnail

            ' On calcule le nombre de pages 
            Form3.pgb_all_images.Maximum = CInt(NB_pages) + NB_Sources_WebGalerie
            Form3.pgb_all_images.Minimum = 0
            Form3.pgb_all_images.Value = 0

            ' Pages montrant différentes vignettes avec nom de fichiers.
            For compt_img = 1 To CInt(NB_pages)
                ' The first loop writes page1 to pageN, passing False for b_vide so thumbnails and
                ' links are filled.
                Form3.pgb_all_images.Value = compt_img
                Application.DoEvents()
                fichier = Output_directory & "page" & CStr(compt_img) & F_html_ext
                Generate_Pages_HTML(fichier, compt_img, False)
            Next

            ' Picture pages are numbered across the whole album, IMG1 to IMG18 in the example
            ' above, matching the IMG links that Afficher_picture puts on the index pages.
            For compt_img = 1 To NB_Sources_WebGalerie
                Form3.pgb_all_images.Value = CInt(NB_pages) + compt_img
                Application.DoEvents()
                fichier = Output_directory & "IMG" & CStr(compt_img) & F_html_ext
                Generate_Picture_HTML(fichier, compt_img)
            Next

            Form3.pgb_all_images.Value = 0
        Else
            ' Shown when the template has no thumbnail marker or there are fewer pictures than fit
            ' on one index page.
            MsgBox(Lang_Form1(29), MsgBoxStyle.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Appends one line to fich_html, growing the array by one slot; callers reset nb_ligne_html to
    ''' 0 before each page.
    ''' </summary>
    Private Sub Ajouter_ligne_html(ByVal texte As String)
        nb_ligne_html = nb_ligne_html + 1
        ReDim Preserve fich_html(nb_ligne_html)
        fich_html(nb_ligne_html) = texte
    End Sub

    ' Ajouter une des parts du masque dans le fichier html
    Private Function Ajouter_part_html(ByVal masque As String, ByVal part() As String, ByVal num_part As Integer, ByVal nb_ligne As Integer, _
                                       ByVal page As String, ByVal num As Integer) As Boolean
        ' A line holding the PartN marker is replaced by three pieces: the text before the line's
        ' first <!--, every line of the part, and the text between its first --> and any later
        ' -->. InStr uses text compare, so case does not matter. Returning True tells the caller
        ' to stop trying other parts and the WebGalerie block for this line.
        Ajouter_part_html = False
        Dim part_ok As Boolean = False

        If InStr(masque, "<!-- Part" & num_part & " -->", CompareMethod.Text) Then
            Dim avant_masque() As String
            Dim arriere_masque() As String

            avant_masque = Split(masque, "<!--")
            arriere_masque = Split(masque, "-->")

            Ajouter_ligne_html(avant_masque(0))

            For i As Integer = 1 To nb_ligne
                part_ok = False
                ' A part line with the pagename marker keeps only what comes before its first
                ' <!--, followed by a quoted label. For page Page- and num 7 the label ends in
                ' Page-07, because Format pads to two digits and leaves 12 or 123 unchanged.
                If InStr(part(i), "<!-- pagename -->", CompareMethod.Text) Then
                    avant_masque = Split(part(i), "<!--")

                    Ajouter_ligne_html(avant_masque(0) & "'Galerie" & car_sep & GALERIE_Name & car_sep & page & Format(num, "00") & "' ;")
                    part_ok = True
                End If

                If Not part_ok Then Ajouter_ligne_html(part(i))

            Next

            Ajouter_ligne_html(arriere_masque(1))
            Ajouter_part_html = True
        End If
    End Function
    ''' <summary>
    ''' When the mask line holds the WebGalerie marker, the whole WebGalerie template is emitted in
    ''' its place, framed by the text before the first &lt;!-- and after the first --&gt;. Each
    ''' template line is tried as a name line, then as a thumbnail or file line for one of the
    ''' page's slots, then as a navigation line; the first match wins, otherwise the line is copied
    ''' as is.
    ''' </summary>
    Private Function Ajouter_webgalerie_html(ByVal masque As String, ByVal num_page As Integer, ByVal b_vide As Boolean) As Boolean
        Ajouter_webgalerie_html = False

        If InStr(masque, "<!-- WebGalerie -->", CompareMethod.Text) Then
            Dim test_html As Boolean
            Dim test_img As Boolean
            Dim avant_masque() As String
            Dim arriere_masque() As String
            Dim avant_masque_wg() As String
            Dim arriere_masque_wg() As String
            Dim txt_html As String
            Dim txt_img As String
            Dim txt_liens As String

            ' Supprimer -- wg --
            avant_masque = Split(masque, "<!--")
            arriere_masque = Split(masque, "-->")

            Ajouter_ligne_html(avant_masque(0))

            ' On insere tous les elements du model WebGalerie
            For j As Integer = 1 To nb_ligne_w
                ' Cleared for every template line so a result from the previous line is not
                ' written again.
                txt_liens = Nothing
                txt_html = Nothing
                txt_img = Nothing
                test_html = False
                test_img = False

                ' On cherche le nom de la galerie
                If InStr(WebGalerie(j), "<!-- Name -->", CompareMethod.Text) Then
                    ' The Name line keeps its text before the first <!-- and between the first and
                    ' second -->, with the gallery name placed between them.
                    avant_masque_wg = Split(WebGalerie(j), "<!--")
                    arriere_masque_wg = Split(WebGalerie(j), "-->")

                    Ajouter_ligne_html(avant_masque_wg(0) & GALERIE_Name & arriere_masque_wg(1))
                    test_html = True
                End If

                ' On cherche les miniatures
                For i As Integer = 1 To nb_thumbnail
                    ' Mode vignettes
                    If Not b_vide Then txt_html = Afficher_picture(j, num_page, CStr(i))
                    ' Slots are tried from 1 upward, and GoTo IMG leaves the loop at the first
                    ' slot that matches, so one template line produces at most one thumbnail or
                    ' file line. With b_vide True nothing is computed, and a Nothing string
                    ' compares equal to "" in Visual Basic, so the line falls through.
                    If txt_html <> "" Then
                        Ajouter_ligne_html(txt_html)
                        test_html = True
                        GoTo IMG
                    End If

                    ' Mode HTML
                    If Not b_vide Then txt_img = Afficher_fichier(j, num_page, CStr(i))
                    ' Afficher_fichier is tried only after Afficher_picture gave nothing for the
                    ' same slot.
                    If txt_img <> "" Then
                        Ajouter_ligne_html(txt_img)
                        test_img = True
                        GoTo IMG
                    End If

                    ' Suivant
                Next
IMG:
                ' Only lines that produced no name, thumbnail or file line reach the link step.
                ' Afficher_liens returns Nothing for lines without a page1 marker, the comparison
                ' with Nothing catches that, and the raw line is copied; with b_vide True every
                ' line except the Name line ends up copied this way.
                If test_html = False And test_img = False Then
                    ' On cherche les liens
                    If Not b_vide Then txt_liens = Afficher_liens(j, num_page)
                    If txt_liens = Nothing Then
                        Ajouter_ligne_html(WebGalerie(j))
                    Else
                        Ajouter_ligne_html(txt_liens)
                    End If
                End If
            Next

            ' The text after the WebGalerie marker closes the block.
            Ajouter_ligne_html(arriere_masque(1))
            Ajouter_webgalerie_html = True
        End If
    End Function

    ' Cette routine crée les pages HTML
    Sub Generate_Pages_HTML(ByVal fichier As String, ByVal num_page As Integer, ByVal b_vide As Boolean)
        ' Builds one index page. The file is created or overwritten in Encoding.Default, and each
        ' Masque line is expanded through the parts in order 1 to 8, then the WebGalerie block, or
        ' else copied. The three global markers are replaced last. A line with two Part markers
        ' expands only the lower-numbered one.
        Dim bresult As Boolean
        Dim Sortie As StreamWriter = New StreamWriter(fichier, False, System.Text.Encoding.Default)

        ' fich_html is shared with Generate_Picture_HTML, so it is emptied here before any line of
        ' this page is added.
        nb_ligne_html = 0
        ReDim fich_html(nb_ligne_html)

        For i As Integer = 1 To nb_ligne_m
            bresult = False
            If Not bresult Then bresult = Ajouter_part_html(masque(i), part1, 1, nb_ligne_p1, "Page-", num_page)
            If Not bresult Then bresult = Ajouter_part_html(masque(i), part2, 2, nb_ligne_p2, "Page-", num_page)
            If Not bresult Then bresult = Ajouter_part_html(masque(i), part3, 3, nb_ligne_p3, "Page-", num_page)
            If Not bresult Then bresult = Ajouter_part_html(masque(i), part4, 4, nb_ligne_p4, "Page-", num_page)
            If Not bresult Then bresult = Ajouter_part_html(masque(i), part5, 5, nb_ligne_p5, "Page-", num_page)
            If Not bresult Then bresult = Ajouter_part_html(masque(i), part6, 6, nb_ligne_p6, "Page-", num_page)
            If Not bresult Then bresult = Ajouter_part_html(masque(i), part7, 7, nb_ligne_p7, "Page-", num_page)
            If Not bresult Then bresult = Ajouter_part_html(masque(i), part8, 8, nb_ligne_p8, "Page-", num_page)

            If Not bresult Then bresult = Ajouter_webgalerie_html(masque(i), num_page, b_vide)
            If Not bresult Then Ajouter_ligne_html(masque(i))
        Next

        ' Remplacer les informations <!-- ... -->
        For i As Integer = 1 To nb_ligne_html
            ' Le nom, la couleur de fond et la couleur du texte
            fich_html(i) = Replace(fich_html(i), "<!-- Name -->", GALERIE_Name, 1, -1, CompareMethod.Binary)
            ' Replace uses binary compare here, so these three markers must match in case exactly,
            ' unlike the text-compare InStr checks used for the other markers; every occurrence on
            ' a line is replaced.
            fich_html(i) = Replace(fich_html(i), "<!-- back-color -->", "rgb(" & back_color_r & ", " & back_color_g & ", " & back_color_b & ")", 1, -1, CompareMethod.Binary)
            fich_html(i) = Replace(fich_html(i), "<!-- font-color -->", "rgb(" & font_color_r & ", " & font_color_g & ", " & font_color_b & ")", 1, -1, CompareMethod.Binary)

            Sortie.WriteLine(fich_html(i))
        Next

        ' Closing flushes the buffered text; the page is complete on disk only after this call.
        Sortie.Close()
    End Sub

    ' Afficher le lien vers le fichier et son nom
    Private Function Afficher_fichier(ByVal j As Integer, ByVal num_page As Integer, ByVal num_picture As String) As String
        ' Returns Nothing unless the template line has this slot's name marker; it is called only
        ' after Afficher_picture found no thumbnail marker for the slot.
        Afficher_fichier = Nothing
        Dim test As Boolean = False
        Dim avant_masque() As String
        Dim arriere_masque() As String
        Dim texte As String = Nothing
        Dim avant_masque_mini() As String
        Dim arriere_masque_mini() As String
        Dim texte_mini As String = Nothing
        Dim chemin As String
        Dim fichier As String
        Dim fichier_zip As String

        ' Slot numbers run from 1, so page 2 with 6 thumbnails and slot 3 reads picture (2 - 1) *
        ' 6 + 3 = 9.
        chemin = F_Sources_WebGalerie((num_page - 1) * nb_thumbnail + CInt(num_picture))
        fichier = System.IO.Path.GetFileNameWithoutExtension(chemin)
        fichier_zip = fichier & F_html_zip

        ' The fich marker becomes the quoted base name joined with F_html_zip, but this text is
        ' kept only when the same line also has the name marker.
        If InStr(WebGalerie(j), "<!-- fich" & num_picture & " -->", CompareMethod.Text) Then
            avant_masque = Split(WebGalerie(j), "<!-- fich" & num_picture)
            arriere_masque = Split(WebGalerie(j), "fich" & num_picture & " -->")

            texte = avant_masque(0) & Chr(34) & fichier_zip & Chr(34) & arriere_masque(1)
            test = True
        End If

        ' On cherche le nom du fichier
        If Not test Then
            If InStr(WebGalerie(j), "<!-- name" & num_picture & " -->", CompareMethod.Text) Then
                avant_masque_mini = Split(WebGalerie(j), "<!-- name" & num_picture)
                arriere_masque_mini = Split(WebGalerie(j), "name" & num_picture & " -->")

                texte_mini = avant_masque_mini(0) & fichier & arriere_masque_mini(1)
                Afficher_fichier = texte_mini
            End If
        Else
            ' The name replacement is applied to the already substituted texte, so both markers
            ' are filled on one line.
            If InStr(WebGalerie(j), "<!-- name" & num_picture & " -->", CompareMethod.Text) Then
                avant_masque_mini = Split(texte, "<!-- name" & num_picture)
                arriere_masque_mini = Split(texte, "name" & num_picture & " -->")

                texte_mini = avant_masque_mini(0) & fichier & arriere_masque_mini(1)
                Afficher_fichier = texte_mini
            End If
        End If
    End Function
    ''' <summary>
    ''' Builds the thumbnail line for one slot from the same picture index as Afficher_fichier, or
    ''' returns Nothing when the line has no thumbnail marker for that slot. A page1 or page2 marker
    ''' on a line without a thumbnail marker therefore falls through to Afficher_liens as a
    ''' navigation link.
    ''' </summary>
    Private Function Afficher_picture(ByVal j As Integer, ByVal num_page As Integer, ByVal num_picture As String) As String
        Afficher_picture = Nothing
        Dim test As Boolean = False
        Dim avant_masque() As String
        Dim arriere_masque() As String
        Dim texte As String = Nothing
        Dim avant_masque_mini() As String
        Dim arriere_masque_mini() As String
        Dim texte_mini As String = Nothing
        Dim str_F_Sources_WebGalerie() As String
        Dim source As String
        Dim vignettes As String
        Dim chemin As String
        Dim compt As String

        chemin = F_Sources_WebGalerie((num_page - 1) * nb_thumbnail + CInt(num_picture))
        compt = (num_page - 1) * nb_thumbnail + CInt(num_picture)

        ' Splitting on Output_directory leaves the path relative to it in piece 1. Sources come
        ' from a top-level scan of that folder, so for a.jpg the relative path has one piece after
        ' splitting on car_sep and gives thumbnail/a.jpg. Only with three or more pieces are the
        ' first two joined around /thumbnail/.
        str_F_Sources_WebGalerie = Split(chemin, Output_directory)
        source = str_F_Sources_WebGalerie(1)
        str_F_Sources_WebGalerie = Split(source, car_sep)

        If UBound(str_F_Sources_WebGalerie) - 1 > 0 Then
            vignettes = str_F_Sources_WebGalerie(0) & "/thumbnail/" & str_F_Sources_WebGalerie(1)
        Else
            vignettes = "thumbnail/" & str_F_Sources_WebGalerie(0)
        End If

        ' The picture marker gets the quoted relative path and the page marker gets the quoted
        ' picture page name, IMG9 plus the extension for picture 9. Each is built from the raw
        ' line, so when both are on one line texte keeps only the page substitution.
        If InStr(WebGalerie(j), "<!-- picture" & num_picture & " -->", CompareMethod.Text) Then
            avant_masque = Split(WebGalerie(j), "<!-- picture" & num_picture)
            arriere_masque = Split(WebGalerie(j), "picture" & num_picture & " -->")

            texte = avant_masque(0) & Chr(34) & source & Chr(34) & arriere_masque(1)
            test = True
        End If

        If InStr(WebGalerie(j), "<!-- page" & num_picture & " -->", CompareMethod.Text) Then
            avant_masque = Split(WebGalerie(j), "<!-- page" & num_picture)
            arriere_masque = Split(WebGalerie(j), "page" & num_picture & " -->")

            texte = avant_masque(0) & Chr(34) & "IMG" & compt & F_html_ext & Chr(34) & arriere_masque(1)
            test = True
        End If

        ' On cherche la miniature
        If Not test Then
            If InStr(WebGalerie(j), "<!-- thumbnail" & num_picture & " -->", CompareMethod.Text) Then
                avant_masque_mini = Split(WebGalerie(j), "<!-- thumbnail" & num_picture)
                arriere_masque_mini = Split(WebGalerie(j), "thumbnail" & num_picture & " -->")

                texte_mini = avant_masque_mini(0) & Chr(34) & vignettes & Chr(34) & arriere_masque_mini(1)
                Afficher_picture = texte_mini
            End If
        Else
            ' When picture or page was filled, the thumbnail marker is replaced inside that text
            ' so the link and its image share one line.
            If InStr(WebGalerie(j), "<!-- thumbnail" & num_picture & " -->", CompareMethod.Text) Then
                avant_masque_mini = Split(texte, "<!-- thumbnail" & num_picture)
                arriere_masque_mini = Split(texte, "thumbnail" & num_picture & " -->")

                texte_mini = avant_masque_mini(0) & Chr(34) & vignettes & Chr(34) & arriere_masque_mini(1)
                Afficher_picture = texte_mini
            End If
        End If
    End Function

    ' Afficher le lien page suivante/page precedante
    Private Function Afficher_liens(ByVal j As Integer, ByVal index As Integer) As String
        ' Fills the index page navigation for page index: page1 marks the previous link, num1 the
        ' current number, num2 the page count and page2 the next link, and the links wrap. With
        ' NB_pages = 3, page1 links back to page3 and on to page2, page2 to page1 and page3, and
        ' page3 to page2 and page1. Returns Nothing when the line lacks page1 or index fits no
        ' case.
        Dim avant_lien() As String
        Dim arriere_lien() As String
        Dim texte_lien As String

        ' Dans le cas de la premiere page, il n'y a pas de page precedente
        If index = 1 Then
            If InStr(WebGalerie(j), "<!-- page1 -->", CompareMethod.Text) Then
                avant_lien = Split(WebGalerie(j), "<!-- page1")
                arriere_lien = Split(WebGalerie(j), "page1 -->")

                texte_lien = avant_lien(0) & Chr(34) & "page" & NB_pages & F_html_ext & Chr(34) & arriere_lien(1)

                ' The checks are nested, so each later marker is filled only when the earlier ones
                ' are present: num2 needs num1, and page2 needs num2.
                If InStr(WebGalerie(j), "<!-- num1 -->", CompareMethod.Text) Then
                    avant_lien = Split(texte_lien, "<!-- num1")
                    arriere_lien = Split(texte_lien, "num1 -->")

                    texte_lien = avant_lien(0) & index & arriere_lien(1)

                    If InStr(WebGalerie(j), "<!-- num2 -->", CompareMethod.Text) Then
                        avant_lien = Split(texte_lien, "<!-- num2")
                        arriere_lien = Split(texte_lien, "num2 -->")

                        ' Int(NB_Sources_WebGalerie / nb_thumbnail) equals NB_pages here, because
                        ' Generate_WebAlbum first rounded the picture count down to whole pages;
                        ' 18 / 6 gives 3.
                        texte_lien = avant_lien(0) & Int(NB_Sources_WebGalerie / nb_thumbnail) & arriere_lien(1)

                        If InStr(WebGalerie(j), "<!-- page2 -->", CompareMethod.Text) Then
                            avant_lien = Split(texte_lien, "<!-- page2")
                            arriere_lien = Split(texte_lien, "page2 -->")

                            If NB_pages > 1 Then
                                ' Addition binds tighter than &, so this builds page2 for index 1.
                                texte_lien = avant_lien(0) & Chr(34) & "page" & index + 1 & F_html_ext & Chr(34) & arriere_lien(1)
                            Else
                                ' With a single page NB_pages is 1, so the next link also points
                                ' to page1.
                                texte_lien = avant_lien(0) & Chr(34) & "page" & NB_pages & F_html_ext & Chr(34) & arriere_lien(1)
                            End If
                        End If
                    End If
                End If

                Afficher_liens = texte_lien
            End If
        End If

        ' Middle pages link to their direct neighbours.
        If index > 1 And index < NB_pages Then
            If InStr(WebGalerie(j), "<!-- page1 -->", CompareMethod.Text) Then
                avant_lien = Split(WebGalerie(j), "<!-- page1")
                arriere_lien = Split(WebGalerie(j), "page1 -->")

                texte_lien = avant_lien(0) & Chr(34) & "page" & index - 1 & F_html_ext & Chr(34) & arriere_lien(1)

                If InStr(WebGalerie(j), "<!-- num1 -->", CompareMethod.Text) Then
                    avant_lien = Split(texte_lien, "<!-- num1")
                    arriere_lien = Split(texte_lien, "num1 -->")

                    texte_lien = avant_lien(0) & index & arriere_lien(1)

                    If InStr(WebGalerie(j), "<!-- num2 -->", CompareMethod.Text) Then
                        avant_lien = Split(texte_lien, "<!-- num2")
                        arriere_lien = Split(texte_lien, "num2 -->")

                        texte_lien = avant_lien(0) & Int(NB_Sources_WebGalerie / nb_thumbnail) & arriere_lien(1)

                        If InStr(WebGalerie(j), "<!-- page2 -->", CompareMethod.Text) Then
                            avant_lien = Split(texte_lien, "<!-- page2")
                            arriere_lien = Split(texte_lien, "page2 -->")

                            texte_lien = avant_lien(0) & Chr(34) & "page" & index + 1 & F_html_ext & Chr(34) & arriere_lien(1)
                        End If
                    End If
                End If

                Afficher_liens = texte_lien
            End If
        End If

        ' The last page links back one step and on to page1; requiring index > 1 leaves a one-page
        ' album to the first branch only.
        If index = NB_pages And index > 1 And NB_pages > 1 Then
            If InStr(WebGalerie(j), "<!-- page1 -->", CompareMethod.Text) Then
                avant_lien = Split(WebGalerie(j), "<!-- page1")
                arriere_lien = Split(WebGalerie(j), "page1 -->")

                texte_lien = avant_lien(0) & Chr(34) & "page" & index - 1 & F_html_ext & Chr(34) & arriere_lien(1)

                If InStr(WebGalerie(j), "<!-- num1 -->", CompareMethod.Text) Then
                    avant_lien = Split(texte_lien, "<!-- num1")
                    arriere_lien = Split(texte_lien, "num1 -->")

                    texte_lien = avant_lien(0) & index & arriere_lien(1)

                    If InStr(WebGalerie(j), "<!-- num2 -->", CompareMethod.Text) Then
                        avant_lien = Split(texte_lien, "<!-- num2")
                        arriere_lien = Split(texte_lien, "num2 -->")

                        texte_lien = avant_lien(0) & Int(NB_Sources_WebGalerie / nb_thumbnail) & arriere_lien(1)

                        If InStr(WebGalerie(j), "<!-- page2 -->", CompareMethod.Text) Then
                            avant_lien = Split(texte_lien, "<!-- page2")
                            arriere_lien = Split(texte_lien, "page2 -->")

                            texte_lien = avant_lien(0) & Chr(34) & "page1" & F_html_ext & Chr(34) & arriere_lien(1)
                        End If
                    End If
                End If

                Afficher_liens = texte_lien
            End If
        End If
    End Function
    ''' <summary>
    ''' Same scheme as Afficher_liens over the WebPicture template, counting pictures instead of
    ''' pages: num2 is the total picture count and the links name IMG pages. With 18 pictures, IMG1
    ''' links back to IMG18 and on to IMG2, and IMG18 links back to IMG17 and on to IMG1.
    ''' </summary>
    Private Function Afficher_liens_picture(ByVal j As Integer, ByVal index As Integer) As String
        Dim avant_lien() As String
        Dim arriere_lien() As String
        Dim texte_lien As String

        ' Dans le cas de la premiere page, il n'y a pas de page precedente
        If index = 1 Then
            If InStr(WebPicture(j), "<!-- page1 -->", CompareMethod.Text) Then
                avant_lien = Split(WebPicture(j), "<!-- page1")
                arriere_lien = Split(WebPicture(j), "page1 -->")

                texte_lien = avant_lien(0) & Chr(34) & "IMG" & NB_Sources_WebGalerie & F_html_ext & Chr(34) & arriere_lien(1)

                If InStr(WebPicture(j), "<!-- num1 -->", CompareMethod.Text) Then
                    avant_lien = Split(texte_lien, "<!-- num1")
                    arriere_lien = Split(texte_lien, "num1 -->")

                    texte_lien = avant_lien(0) & index & arriere_lien(1)

                    If InStr(WebPicture(j), "<!-- num2 -->", CompareMethod.Text) Then
                        avant_lien = Split(texte_lien, "<!-- num2")
                        arriere_lien = Split(texte_lien, "num2 -->")

                        texte_lien = avant_lien(0) & NB_Sources_WebGalerie & arriere_lien(1)

                        If InStr(WebPicture(j), "<!-- page2 -->", CompareMethod.Text) Then
                            avant_lien = Split(texte_lien, "<!-- page2")
                            arriere_lien = Split(texte_lien, "page2 -->")

                            ' With a single picture, both the previous and next links point to IMG1.
                            If NB_Sources_WebGalerie > 1 Then
                                texte_lien = avant_lien(0) & Chr(34) & "IMG" & index + 1 & F_html_ext & Chr(34) & arriere_lien(1)
                            Else
                                texte_lien = avant_lien(0) & Chr(34) & "IMG1" & F_html_ext & Chr(34) & arriere_lien(1)
                            End If
                        End If
                    End If
                End If

                Afficher_liens_picture = texte_lien
            End If
        End If

        ' Pictures strictly between the first and the last link to IMG index - 1 and IMG index +
        ' 1.
        If index > 1 And index < NB_Sources_WebGalerie Then
            If InStr(WebPicture(j), "<!-- page1 -->", CompareMethod.Text) Then
                avant_lien = Split(WebPicture(j), "<!-- page1")
                arriere_lien = Split(WebPicture(j), "page1 -->")

                texte_lien = avant_lien(0) & Chr(34) & "IMG" & index - 1 & F_html_ext & Chr(34) & arriere_lien(1)

                If InStr(WebPicture(j), "<!-- num1 -->", CompareMethod.Text) Then
                    avant_lien = Split(texte_lien, "<!-- num1")
                    arriere_lien = Split(texte_lien, "num1 -->")

                    texte_lien = avant_lien(0) & index & arriere_lien(1)

                    If InStr(WebPicture(j), "<!-- num2 -->", CompareMethod.Text) Then
                        avant_lien = Split(texte_lien, "<!-- num2")
                        arriere_lien = Split(texte_lien, "num2 -->")

                        texte_lien = avant_lien(0) & NB_Sources_WebGalerie & arriere_lien(1)

                        If InStr(WebPicture(j), "<!-- page2 -->", CompareMethod.Text) Then
                            avant_lien = Split(texte_lien, "<!-- page2")
                            arriere_lien = Split(texte_lien, "page2 -->")

                            texte_lien = avant_lien(0) & Chr(34) & "IMG" & index + 1 & F_html_ext & Chr(34) & arriere_lien(1)
                        End If
                    End If
                End If

                Afficher_liens_picture = texte_lien
            End If
        End If

        ' The last picture wraps its next link to IMG1; requiring index > 1 leaves a one-picture
        ' album to the first branch.
        If index = NB_Sources_WebGalerie And index > 1 Then
            If InStr(WebPicture(j), "<!-- page1 -->", CompareMethod.Text) Then
                avant_lien = Split(WebPicture(j), "<!-- page1")
                arriere_lien = Split(WebPicture(j), "page1 -->")

                texte_lien = avant_lien(0) & Chr(34) & "IMG" & index - 1 & F_html_ext & Chr(34) & arriere_lien(1)

                If InStr(WebPicture(j), "<!-- num1 -->", CompareMethod.Text) Then
                    avant_lien = Split(texte_lien, "<!-- num1")
                    arriere_lien = Split(texte_lien, "num1 -->")

                    texte_lien = avant_lien(0) & index & arriere_lien(1)

                    If InStr(WebPicture(j), "<!-- num2 -->", CompareMethod.Text) Then
                        avant_lien = Split(texte_lien, "<!-- num2")
                        arriere_lien = Split(texte_lien, "num2 -->")

                        texte_lien = avant_lien(0) & NB_Sources_WebGalerie & arriere_lien(1)

                        If InStr(WebPicture(j), "<!-- page2 -->", CompareMethod.Text) Then
                            avant_lien = Split(texte_lien, "<!-- page2")
                            arriere_lien = Split(texte_lien, "page2 -->")

                            texte_lien = avant_lien(0) & Chr(34) & "IMG1" & F_html_ext & Chr(34) & arriere_lien(1)
                        End If
                    End If
                End If

                Afficher_liens_picture = texte_lien
            End If
        End If
    End Function

    ' Affiche la photo
    Private Sub Generate_Picture_HTML(ByVal fichier As String, ByVal num_picture As Integer)
        ' Builds one picture page from WebPicture. Parts are expanded with the IMG- label prefix,
        ' a Picture line gets the source file name, a Galerie line gets the link back to its index
        ' page, and any other line goes through Afficher_liens_picture or is copied. It uses the
        ' same shared buffer and the same three global replacements as Generate_Pages_HTML.
        Dim bresult As Boolean
        Dim Sortie As StreamWriter = New StreamWriter(fichier, False, System.Text.Encoding.Default)

        nb_ligne_html = 0
        ReDim fich_html(nb_ligne_html)

        For i As Integer = 1 To nb_ligne_p
            bresult = False
            If Not bresult Then bresult = Ajouter_part_html(WebPicture(i), part1, 1, nb_ligne_p1, "IMG-", num_picture)
            If Not bresult Then bresult = Ajouter_part_html(WebPicture(i), part2, 2, nb_ligne_p2, "IMG-", num_picture)
            If Not bresult Then bresult = Ajouter_part_html(WebPicture(i), part3, 3, nb_ligne_p3, "IMG-", num_picture)
            If Not bresult Then bresult = Ajouter_part_html(WebPicture(i), part4, 4, nb_ligne_p4, "IMG-", num_picture)
            If Not bresult Then bresult = Ajouter_part_html(WebPicture(i), part5, 5, nb_ligne_p5, "IMG-", num_picture)
            If Not bresult Then bresult = Ajouter_part_html(WebPicture(i), part6, 6, nb_ligne_p6, "IMG-", num_picture)
            If Not bresult Then bresult = Ajouter_part_html(WebPicture(i), part7, 7, nb_ligne_p7, "IMG-", num_picture)
            If Not bresult Then bresult = Ajouter_part_html(WebPicture(i), part8, 8, nb_ligne_p8, "IMG-", num_picture)

            If Not bresult Then
                Dim texte As String
                Dim texte3 As String
                Dim avant_masque() As String
                Dim arriere_masque() As String

                If InStr(WebPicture(i), "<!-- Picture -->", CompareMethod.Text) Then
                    ' GetFileName keeps the extension, so a source named a.jpg inserts a.jpg; the
                    ' line keeps its text before the first <!-- and between its first and second
                    ' -->.
                    texte = System.IO.Path.GetFileName(F_Sources_WebGalerie(num_picture))

                    avant_masque = Split(WebPicture(i), "<!--")
                    arriere_masque = Split(WebPicture(i), "-->")

                    Ajouter_ligne_html(avant_masque(0) & texte & arriere_masque(1))

                    bresult = True
                End If

                If Not bresult Then
                    If InStr(WebPicture(i), "<!-- Galerie -->", CompareMethod.Text) Then
                        Dim test_modulo As Integer

                        ' index_page advances on pictures 1, 1 + nb_thumbnail and so on. With 6
                        ' thumbnails, pictures 1 and 7 advance it, so 1 to 6 link to page1 and 7
                        ' to 12 to page2. With one thumbnail Mod always gives 0, hence the extra
                        ' test. It advances once per Galerie line, so the count holds when
                        ' WebPicture has one such line and pictures are written from 1 upward.
                        test_modulo = num_picture Mod nb_thumbnail
                        If test_modulo = 1 Or nb_thumbnail = 1 Then
                            index_page = index_page + 1
                        End If


                        texte = "page" & CStr(index_page) & F_html_ext

                        avant_masque = Split(WebPicture(i), "<!--")
                        arriere_masque = Split(WebPicture(i), "-->")

                        Ajouter_ligne_html(avant_masque(0) & texte & arriere_masque(1))

                        bresult = True
                    End If
                End If

                If Not bresult Then
                    ' Lines with no Picture or Galerie marker take the previous and next picture
                    ' links, or are copied when Afficher_liens_picture returns Nothing.
                    texte3 = Afficher_liens_picture(i, num_picture)
                    If texte3 = Nothing Then
                        Ajouter_ligne_html(WebPicture(i))
                        bresult = True
                    Else
                        Ajouter_ligne_html(texte3)
                        bresult = True
                    End If
                End If
            End If

            If Not bresult Then Ajouter_ligne_html(WebPicture(i))
        Next

        ' Remplacer les informations <!-- ... -->
        For i As Integer = 1 To nb_ligne_html
            ' Le nom, la couleur de fond et la couleur du texte
            fich_html(i) = Replace(fich_html(i), "<!-- Name -->", GALERIE_Name, 1, -1, CompareMethod.Binary)
            fich_html(i) = Replace(fich_html(i), "<!-- back-color -->", "rgb(" & back_color_r & ", " & back_color_g & ", " & back_color_b & ")", 1, -1, CompareMethod.Binary)
            fich_html(i) = Replace(fich_html(i), "<!-- font-color -->", "rgb(" & font_color_r & ", " & font_color_g & ", " & font_color_b & ")", 1, -1, CompareMethod.Binary)

            Sortie.WriteLine(fich_html(i))
        Next

        ' Closing flushes and ends the file; each call overwrites any earlier page with the same
        ' number.
        Sortie.Close()

    End Sub

    ' Charger le modele
    Public Sub Charger_Model()
        ' J'ai besoin de connaitre le nombre de pages total, donc je charge les informations

        ' Scan Pictures.
        Charger_Repertoire_sources_WebGalerie(Output_directory)
        ' Scan fichiers html.
        Charger_Repertoire_html(Output_directory)

        ' The two scans above both read Output_directory. Pictures come from its top folder, so
        ' the images must already be there, and each existing page file adds one to NB_pages.
        ' Lecture_Model then reads the templates, which also sets nb_thumbnail.
        Lecture_Model()
    End Sub
    ''' <summary>
    ''' Count and array are reset so a new scan replaces the previous source list.
    ''' </summary>
    Private Sub Charger_Repertoire_sources_WebGalerie(ByVal ipath As String)
        Try
            ' Photos du repertoire
            NB_Sources_WebGalerie = 0
            ReDim F_Sources_WebGalerie(NB_Sources_WebGalerie)
            ' Scan fichiers images
            scan_fichier_sources_WebGalerie(ipath, "*")
        Catch ex As Exception

        End Try
    End Sub
    Private Sub scan_fichier_sources_WebGalerie(ByVal ipath As String, ByVal ext As String)
        Try
            Dim fichier As String
            Dim option_recherche As SearchOption = SearchOption.TopDirectoryOnly
            Dim files() As String = System.IO.Directory.GetFiles(ipath, ext, option_recherche)
            ' The gallery follows the names' order, which GetFiles gives only on some systems.
            Array.Sort(files)

            ' Array.Sort compares strings character by character, so img10.jpg comes before
            ' img2.jpg and gets the lower picture number; files that Extention_OK rejects are
            ' skipped, so numbering stays contiguous.
            For Each fichier In files
                If Extention_OK(fichier) Then
                    Application.DoEvents()
                    NB_Sources_WebGalerie = NB_Sources_WebGalerie + 1
                    ReDim Preserve F_Sources_WebGalerie(NB_Sources_WebGalerie)
                    F_Sources_WebGalerie(NB_Sources_WebGalerie) = fichier
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each page file found adds one to NB_pages, on top of whatever value it already holds.
    ''' </summary>
    Private Sub Charger_Repertoire_html(ByVal ipath As String)
        Try
            ' Scan fichiers HTML
            scan_fichier_html(ipath, "*" & F_html_ext)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub scan_fichier_html(ByVal ipath As String, ByVal ext As String)
        Try
            Dim fichier As String
            Dim option_recherche As SearchOption = SearchOption.TopDirectoryOnly
            Dim files() As String = System.IO.Directory.GetFiles(ipath, ext, option_recherche)

            For Each fichier In files
                ' A file counts only when F_html.Contains accepts its extension, as in
                ' Delete_fichier_html.
                If F_html.Contains(IO.Path.GetExtension(fichier)) Then
                    Application.DoEvents()
                    NB_pages = NB_pages + 1
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ' Lecture du Model
    Public Sub Lecture_Model()
        ' Masque, WebGalerie and WebPicture keep their previous contents when their file is
        ' missing, because they are reset inside the File.Exists test, while each Part is emptied
        ' before the test. A missing PartN.txt therefore leaves nb_ligne_pN at 0, and a PartN
        ' marker line expands to just the text around the marker.
        Read_Masque(HTML_Dir & "Masque.txt")
        Read_WebGalerie(HTML_Dir & "WebGalerie.txt")
        Read_WebPicture(HTML_Dir & "WebPicture.txt")
        Read_Part1(HTML_Dir & "Part1.txt")
        Read_Part2(HTML_Dir & "Part2.txt")
        Read_Part3(HTML_Dir & "Part3.txt")
        Read_Part4(HTML_Dir & "Part4.txt")
        Read_Part5(HTML_Dir & "Part5.txt")
        Read_Part6(HTML_Dir & "Part6.txt")
        Read_Part7(HTML_Dir & "Part7.txt")
        Read_Part8(HTML_Dir & "Part8.txt")
    End Sub
    ' Lecture du Masque
    Public Sub Read_Masque(ByVal fichier As String)

        ' Each ReadLine result is stored before the end test, so the Nothing returned at end of
        ' file is kept too. A 3-line file gives nb_ligne_m = 4 with masque(4) Nothing; InStr on
        ' Nothing returns 0, so that entry passes through as a final empty entry.
        Try
            If File.Exists(fichier) Then
                Dim f_masque As StreamReader = New StreamReader(fichier)
                Dim texte As String

                nb_ligne_m = 0
                ReDim masque(nb_ligne_m)
                Do
                    nb_ligne_m = nb_ligne_m + 1
                    ReDim Preserve masque(nb_ligne_m)
                    texte = f_masque.ReadLine()
                    masque(nb_ligne_m) = texte
                Loop Until texte Is Nothing

                f_masque.Close()
            End If
        Catch ex As Exception
            ' Read errors are shown to the user and the method returns; lines stored before the
            ' error stay in masque.
            MsgBox(ex.Message)
        End Try
    End Sub
    ' Lecture de la galerie d'images
    Public Sub Read_WebGalerie(ByVal fichier As String)

        Try
            If File.Exists(fichier) Then
                Dim f_galerie As StreamReader = New StreamReader(fichier)
                Dim texte As String

                nb_ligne_w = 0
                ReDim WebGalerie(nb_ligne_w)
                Do
                    nb_ligne_w = nb_ligne_w + 1
                    ReDim Preserve WebGalerie(nb_ligne_w)
                    texte = f_galerie.ReadLine()
                    WebGalerie(nb_ligne_w) = texte

                    ' The checks run from 1 to 9, so within one line the highest thumbnail number
                    ' present wins; a line with thumbnail1 to thumbnail6 gives 6. A later line
                    ' with any marker overrides an earlier one, and a file with none leaves
                    ' nb_thumbnail unchanged.
                    If InStr(texte, "<!-- thumbnail1 -->", CompareMethod.Text) <> 0 Then nb_thumbnail = 1
                    If InStr(texte, "<!-- thumbnail2 -->", CompareMethod.Text) <> 0 Then nb_thumbnail = 2
                    If InStr(texte, "<!-- thumbnail3 -->", CompareMethod.Text) <> 0 Then nb_thumbnail = 3
                    If InStr(texte, "<!-- thumbnail4 -->", CompareMethod.Text) <> 0 Then nb_thumbnail = 4
                    If InStr(texte, "<!-- thumbnail5 -->", CompareMethod.Text) <> 0 Then nb_thumbnail = 5
                    If InStr(texte, "<!-- thumbnail6 -->", CompareMethod.Text) <> 0 Then nb_thumbnail = 6
                    If InStr(texte, "<!-- thumbnail7 -->", CompareMethod.Text) <> 0 Then nb_thumbnail = 7
                    If InStr(texte, "<!-- thumbnail8 -->", CompareMethod.Text) <> 0 Then nb_thumbnail = 8
                    If InStr(texte, "<!-- thumbnail9 -->", CompareMethod.Text) <> 0 Then nb_thumbnail = 9

                Loop Until texte Is Nothing

                f_galerie.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ' Lecture de la page photo
    Public Sub Read_WebPicture(ByVal fichier As String)

        Try
            If File.Exists(fichier) Then
                Dim f_galerie As StreamReader = New StreamReader(fichier)
                Dim texte As String

                ' WebPicture keeps the same trailing Nothing entry, which Generate_Picture_HTML
                ' copies through as its last line.
                nb_ligne_p = 0
                ReDim WebPicture(nb_ligne_p)
                Do
                    nb_ligne_p = nb_ligne_p + 1
                    ReDim Preserve WebPicture(nb_ligne_p)
                    texte = f_galerie.ReadLine()
                    WebPicture(nb_ligne_p) = texte
                Loop Until texte Is Nothing

                f_galerie.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ' Lecture de la Part1
    Public Sub Read_Part1(ByVal fichier As String)

        ' Part1 is reset before the Try, so after a missing file it holds no lines, and after a
        ' read error it holds only the lines read before the error.
        nb_ligne_p1 = 0
        ReDim part1(nb_ligne_p1)
        Try
            If File.Exists(fichier) Then
                Dim f_masque As StreamReader = New StreamReader(fichier)
                Dim texte As String

                Do
                    nb_ligne_p1 = nb_ligne_p1 + 1
                    ReDim Preserve part1(nb_ligne_p1)
                    texte = f_masque.ReadLine()
                    part1(nb_ligne_p1) = texte
                Loop Until texte Is Nothing
                f_masque.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ' Lecture de la Part2
    Public Sub Read_Part2(ByVal fichier As String)

        ' Serves the Part2 marker with the same reset-then-read pattern as Read_Part1, including
        ' the trailing Nothing entry that Ajouter_part_html emits as a final empty line inside the
        ' block.
        nb_ligne_p2 = 0
        ReDim part2(nb_ligne_p2)
        Try
            If File.Exists(fichier) Then
                Dim f_masque As StreamReader = New StreamReader(fichier)
                Dim texte As String

                Do
                    nb_ligne_p2 = nb_ligne_p2 + 1
                    ReDim Preserve part2(nb_ligne_p2)
                    texte = f_masque.ReadLine()
                    part2(nb_ligne_p2) = texte
                Loop Until texte Is Nothing

                f_masque.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ' Lecture de la Part3
    Public Sub Read_Part3(ByVal fichier As String)

        ' Lines for the Part3 marker, used by both the Masque and the WebPicture templates.
        nb_ligne_p3 = 0
        ReDim part3(nb_ligne_p3)
        Try
            If File.Exists(fichier) Then
                Dim f_masque As StreamReader = New StreamReader(fichier)
                Dim texte As String

                Do
                    nb_ligne_p3 = nb_ligne_p3 + 1
                    ReDim Preserve part3(nb_ligne_p3)
                    texte = f_masque.ReadLine()
                    part3(nb_ligne_p3) = texte
                Loop Until texte Is Nothing
                f_masque.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ' Lecture de la Part4
    Public Sub Read_Part4(ByVal fichier As String)

        ' Lines for the Part4 marker; nb_ligne_p4 counts the trailing Nothing too, so a 2-line
        ' file gives 3.
        nb_ligne_p4 = 0
        ReDim part4(nb_ligne_p4)
        Try
            If File.Exists(fichier) Then
                Dim f_masque As StreamReader = New StreamReader(fichier)
                Dim texte As String

                Do
                    nb_ligne_p4 = nb_ligne_p4 + 1
                    ReDim Preserve part4(nb_ligne_p4)
                    texte = f_masque.ReadLine()
                    part4(nb_ligne_p4) = texte
                Loop Until texte Is Nothing
                f_masque.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ' Lecture de la Part5
    Public Sub Read_Part5(ByVal fichier As String)

        ' Lines for the Part5 marker; any pagename marker in them turns into the page or picture
        ' label with its two-digit number.
        nb_ligne_p5 = 0
        ReDim part5(nb_ligne_p5)
        Try
            If File.Exists(fichier) Then
                Dim f_masque As StreamReader = New StreamReader(fichier)
                Dim texte As String

                Do
                    nb_ligne_p5 = nb_ligne_p5 + 1
                    ReDim Preserve part5(nb_ligne_p5)
                    texte = f_masque.ReadLine()
                    part5(nb_ligne_p5) = texte
                Loop Until texte Is Nothing
                f_masque.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ' Lecture de la Part6
    Public Sub Read_Part6(ByVal fichier As String)

        ' Lines for the Part6 marker; a failed read shows the message and keeps the lines read so
        ' far.
        nb_ligne_p6 = 0
        ReDim part6(nb_ligne_p6)
        Try
            If File.Exists(fichier) Then
                Dim f_masque As StreamReader = New StreamReader(fichier)
                Dim texte As String

                Do
                    nb_ligne_p6 = nb_ligne_p6 + 1
                    ReDim Preserve part6(nb_ligne_p6)
                    texte = f_masque.ReadLine()
                    part6(nb_ligne_p6) = texte
                Loop Until texte Is Nothing
                f_masque.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ' Lecture de la Part7
    Public Sub Read_Part7(ByVal fichier As String)

        ' Lines for the Part7 marker, checked only when the Part1 to Part6 markers are absent from
        ' the same template line.
        nb_ligne_p7 = 0
        ReDim part7(nb_ligne_p7)
        Try
            If File.Exists(fichier) Then
                Dim f_masque As StreamReader = New StreamReader(fichier)
                Dim texte As String

                Do
                    nb_ligne_p7 = nb_ligne_p7 + 1
                    ReDim Preserve part7(nb_ligne_p7)
                    texte = f_masque.ReadLine()
                    part7(nb_ligne_p7) = texte
                Loop Until texte Is Nothing
                f_masque.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ' Lecture de la Part8
    Public Sub Read_Part8(ByVal fichier As String)

        ' Lines for the Part8 marker, the last part tried before the WebGalerie block on index
        ' pages and before the Picture and Galerie markers on picture pages.
        nb_ligne_p8 = 0
        ReDim part8(nb_ligne_p8)
        Try
            If File.Exists(fichier) Then
                Dim f_masque As StreamReader = New StreamReader(fichier)
                Dim texte As String

                Do
                    nb_ligne_p8 = nb_ligne_p8 + 1
                    ReDim Preserve part8(nb_ligne_p8)
                    texte = f_masque.ReadLine()
                    part8(nb_ligne_p8) = texte
                Loop Until texte Is Nothing
                f_masque.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Module
