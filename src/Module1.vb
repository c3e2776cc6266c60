' Holds the application's shared state as public module fields and drives ImageMagick's convert,
' composite and mogrify tools to watermark, frame, shadow and thumbnail pictures. REP_DEF and
' Change_Langue fill in the working directories, the localized UI strings and the gravity
' keywords. The tag_image_* routines then resize each source into its destination, may frame it,
' lay a resized tag image over it and make a thumbnail. The picture steps go through
' image_convert, image_composite or image_mogrify. These run the tool at once or, when
' bb_imagemagick is True, add it to the tb_imagemagick queue, which exec_ImageMagick drains one
' entry per call. A backslash in car_sep selects the Windows branches with the .exe tools in
' Dir_Appl; any other separator selects tools called by name and xdg-open.
Imports System.Runtime.InteropServices

Module Module1
    ''' <summary>
    ''' Platform test used throughout. A backslash selects the Windows branches: tools as .exe files
    ''' in Dir_Appl, hidden windows and batch files. Any other separator selects the branches that
    ''' use xdg-open, chmod, a bash script and tools called by name.
    ''' </summary>
    Public car_sep As Char = System.IO.Path.DirectorySeparatorChar
    Public Lang As String = "fr"            ''Initialize language
    Public INIT_Appli As Boolean = False
    Public MODE_image As Integer = 0
    ''' <summary>
    ''' MODE_image_gravity and MODE_text_gravity are indexes into Magick_Gravity and
    ''' Lang_Form1_gravity; the default 6 is "Southeast", labelled bottom right.
    ''' </summary>
    Public MODE_image_gravity As Integer = 6
    Public MODE_text As Integer = 0
    Public MODE_text_gravity As Integer = 6
    Public TXT_Mode1 As String = "www.photo-gallery.example"
    Public TXT_Mode2 As String = "www.photo-gallery.example"
    Public TXT_Mode3 As String = "www.photo-gallery.example"
    Public Img_TYP_Source As String = ".*"
    ''' <summary>
    ''' Extension given to thumbnail files by the tag_image_* routines, so a.png gets the thumbnail
    ''' thumbnail\a.jpg.
    ''' </summary>
    Public Img_TYP_Output As String = ".jpg"
    Public DEF_LOGO As String = "Logo"
    ''' <summary>
    ''' File names under Dir_Temp that the create_image_* routines write the rendered text tag to:
    ''' the PNG first, then a GIF copy made from it.
    ''' </summary>
    Public DEF_TAG As String = "Watermark_text.png"
    Public DEF_TAG_GIF As String = "Watermark_text.gif"
    Public Choix_watermark As Integer = 0
    Public Watermark_txt As String = "www.photo-gallery.example"
    Public b_Source_sub_directory As Boolean = True
    Public b_fusionner_sub_directory As Boolean = False
    Public b_All_Pictures As Boolean = False
    ''' <summary>
    ''' ImageMagick gravity keywords, filled only by Change_Langue. Entry i names the same position
    ''' as Lang_Form1_gravity(i), so one index picks both the label and the keyword.
    ''' </summary>
    Public Magick_Gravity(8) As String
    Public b_Watermark As Boolean = True
    Public b_Thumbnail As Boolean = False
    ''' <summary>
    ''' Sizes are "WIDTHxHEIGHT" strings. They go straight into ImageMagick -resize, which fits the
    ''' picture inside that box and keeps its aspect ratio, and they are split on "x" when a frame
    ''' or tag is sized. An empty Output_Size keeps the source's own size.
    ''' </summary>
    Public Thumbnail_size As String = "320x240"
    Public Output_Size As String = "1280x1024"
    ''' <summary>
    ''' While b_stop is True, image_convert, image_composite and image_mogrify return at once
    ''' without running or queuing anything. It starts True, so no ImageMagick step happens until
    ''' something sets it to False.
    ''' </summary>
    Public b_stop As Boolean = True
    Public b_stop_en_cours As Boolean = False
    Public POS_X As Integer = 0
    Public POS_Y As Integer = 0
    ''' <summary>
    ''' True: the image_* routines only add commands to tb_imagemagick for exec_ImageMagick. False:
    ''' they run each tool and wait for it to finish.
    ''' </summary>
    Public bb_imagemagick As Boolean = True
    ''' <summary>
    ''' Copied into each queued command as Fich_SRC and Fich_DST at the moment it is queued, so they
    ''' must be set before the image_* call for that picture.
    ''' </summary>
    Public Fich_Sour As String = Nothing
    Public Fich_Dest As String = Nothing
    Public b_frame As Boolean = False
    Public GALERIE_Name As String = "Wallpapers Galerie"
    Public F_html As String = ".html.php"
    Public F_html_ext As String = ".html"
    Public F_html_zip As String = ".zip"
    Public b_Open_browser As Boolean = True
    Public b_copy_image As Boolean = True
    ''' <summary>
    ''' Localized UI strings filled by Change_Langue; each upper bound must cover the highest index
    ''' it writes (30, 21, 8, 1, 3 and 24).
    ''' </summary>
    Public Lang_Form1(30) As String
    Public Lang_Form3_menu(21) As String
    Public Lang_Form1_gravity(8) As String
    Public Lang_Picture_Mode(1) As String
    Public Lang_Text_Mode(3) As String
    Public Lang_Form2(24) As String

    ''' <summary>
    ''' Must run before any gravity keyword or localized string is read, and again after Lang
    ''' changes, because it rewrites every entry of the six arrays. Magick_Gravity gets the same
    ''' values in both languages, since ImageMagick keywords are not translated.
    ''' </summary>
    Sub Change_Langue()
        Magick_Gravity(0) = "Northwest"
        Magick_Gravity(1) = "North"
        Magick_Gravity(2) = "Northeast"
        Magick_Gravity(3) = "Center"
        Magick_Gravity(4) = "Southwest"
        Magick_Gravity(5) = "South"
        Magick_Gravity(6) = "Southeast"
        Magick_Gravity(7) = "West"
        Magick_Gravity(8) = "East"
        ' "fr" selects French. Any other value of Lang, Nothing included, falls to the English
        ' strings, so a new language needs a new Case that sets every index.
        Select Case Lang
            Case "fr"
                'Form3 Menu
                Lang_Form3_menu(0) = "Fichiers"
                Lang_Form3_menu(1) = "Quitter"
                Lang_Form3_menu(2) = "Langue"
                Lang_Form3_menu(3) = "Anglais"
                Lang_Form3_menu(4) = "Français"
                Lang_Form3_menu(5) = "?"
                Lang_Form3_menu(6) = "A propos"
                Lang_Form3_menu(7) = "Le tatouage numérique ou watermarking est une technique permettant d'ajouter des informations de copyright ou d'autres messages de vérification à une image"
                Lang_Form3_menu(8) = "Vérifier mise à jour"
                Lang_Form3_menu(9) = "Répertoires"
                Lang_Form3_menu(10) = "Filigrane"
                Lang_Form3_menu(11) = "Source"
                Lang_Form3_menu(12) = "Destination"
                Lang_Form3_menu(13) = "Aide"
                Lang_Form3_menu(14) = Nothing
                Lang_Form3_menu(15) = "Ouvrir"
                Lang_Form3_menu(16) = "Effacer toutes les images"
                Lang_Form3_menu(17) = "Source = Destination"
                Lang_Form3_menu(18) = "Tous"
                Lang_Form3_menu(19) = "Modèles"
                Lang_Form3_menu(20) = "Edition"
                Lang_Form3_menu(21) = "Générer"
                'Form1
                Lang_Form1(0) = "Source"
                Lang_Form1(1) = "Destination"
                Lang_Form1(2) = "Toutes les images"
                Lang_Form1(3) = "Sous répertoires inclus"
                Lang_Form1(4) = "Image"
                Lang_Form1(5) = "Texte"
                Lang_Form1(6) = "Filigrane (Image ou Texte)"
                Lang_Form1(7) = "Cadre"
                Lang_Form1(8) = "Image"
                Lang_Form1(9) = "Images originales"
                Lang_Form1(10) = "Prévisualisation"
                Lang_Form1(11) = "Stop"
                Lang_Form1(12) = "Créer logo (Blanc=Transparent)"
                Lang_Form1(13) = "Miniatures"
                Lang_Form1(14) = "Fichier introuvable"
                Lang_Form1(15) = "êtes vous sur"
                Lang_Form1(16) = "Format d'image incompatible !"
                Lang_Form1(17) = "Attention, répertoire Destination = Source"
                Lang_Form1(18) = "Miniature(s)"
                Lang_Form1(19) = "Aucun"
                Lang_Form1(20) = "Tatoué par Watermark Magick"
                Lang_Form1(21) = "Afficher"
                Lang_Form1(22) = "Publicité"
                Lang_Form1(23) = "non enregistré"
                Lang_Form1(24) = "Taille Tag %"
                Lang_Form1(25) = "Taille"
                Lang_Form1(26) = "Traitement en cours : "
                Lang_Form1(27) = "Calcul du nombre d'opérations à réaliser : "
                Lang_Form1(28) = "Fusionner sous répertoires"
                Lang_Form1(29) = "Le nombre de miniatures ne permet pas la création d'un album photo !!!"
                Lang_Form1(30) = "Images miniatures"
                Lang_Form1_gravity(0) = "En haut à gauche"
                Lang_Form1_gravity(1) = "En haut, centré"
                Lang_Form1_gravity(2) = "En haut à droite"
                Lang_Form1_gravity(3) = "Centre absolu"
                Lang_Form1_gravity(4) = "En bas à gauche"
                Lang_Form1_gravity(5) = "En bas, centré"
                Lang_Form1_gravity(6) = "En bas à droite"
                Lang_Form1_gravity(7) = "A gauche, centré"
                Lang_Form1_gravity(8) = "A droite, centré"
                Lang_Picture_Mode(0) = "Normal"
                Lang_Picture_Mode(1) = "Relief"
                Lang_Text_Mode(0) = "Transparent"
                Lang_Text_Mode(1) = "Blanc & bleu"
                Lang_Text_Mode(2) = "Blanc & noir"
                Lang_Text_Mode(3) = "Pixels"
                'From2
                Lang_Form2(0) = "Général"
                Lang_Form2(1) = "Masque"
                Lang_Form2(2) = "WebGalerie"
                Lang_Form2(3) = "WebPicture"
                Lang_Form2(4) = "Part1"
                Lang_Form2(5) = "Part2"
                Lang_Form2(6) = "Part3"
                Lang_Form2(7) = "Part4"
                Lang_Form2(8) = "Part5"
                Lang_Form2(9) = "Part6"
                Lang_Form2(10) = "Part7"
                Lang_Form2(11) = "Part8"
                Lang_Form2(12) = "Pages"
                Lang_Form2(13) = "Répertoire Modèles"
                Lang_Form2(14) = "Répertoire Galerie"
                Lang_Form2(15) = "Ouverture automatique du navigateur Web après la génération"
                Lang_Form2(16) = "Voulez-vous quitter Watermark Magick ?"
                Lang_Form2(17) = "Nom de la WebGalerie"
                Lang_Form2(18) = "Affichage"
                Lang_Form2(19) = "Une erreur est survenue au cours de la lecture !"
                Lang_Form2(20) = "Une erreur est survenue au cours de l'enregistrement !"
                Lang_Form2(21) = "Copier les images du model dans le répertoire de la galerie"
                Lang_Form2(22) = "Il n'y a pas de miniatures de crée, voullez vous ouvrir WebGalerie ?"
                Lang_Form2(23) = "Voulez-vous traiter le répertoire destination de Watermark (Non, celui traité précédemment) ?"
                Lang_Form2(24) = "Génération impossible sans le Masque !"
            ' Same indexes as the French branch; the two branches must stay aligned index for
            ' index, because the arrays are read by position.
            Case Else
                'Form3 Menu
                Lang_Form3_menu(0) = "Files"
                Lang_Form3_menu(1) = "Exit"
                Lang_Form3_menu(2) = "Language"
                Lang_Form3_menu(3) = "English"
                Lang_Form3_menu(4) = "French"
                Lang_Form3_menu(5) = "?"
                Lang_Form3_menu(6) = "About"
                Lang_Form3_menu(7) = "Watermarking digital watermarking is a technique for adding copyright information or other verification messages to an image"
                Lang_Form3_menu(8) = "Check for updates"
                Lang_Form3_menu(9) = "Directories"
                Lang_Form3_menu(10) = "Watermark"
                Lang_Form3_menu(11) = "Source"
                Lang_Form3_menu(12) = "Destination"
                Lang_Form3_menu(13) = "Help"
                Lang_Form3_menu(14) = Nothing
                Lang_Form3_menu(15) = "Open"
                Lang_Form3_menu(16) = "Delete All Images"
                Lang_Form3_menu(17) = "Source = Destination"
                Lang_Form3_menu(18) = "All"
                Lang_Form3_menu(19) = "Modeles"
                Lang_Form3_menu(20) = "Edit"
                Lang_Form3_menu(21) = "Generate"
                'Form1
                Lang_Form1(0) = "Source"
                Lang_Form1(1) = "Destination"
                Lang_Form1(2) = "All pictures"
                Lang_Form1(3) = "Sub directories included"
                Lang_Form1(4) = "Picture"
                Lang_Form1(5) = "Text"
                Lang_Form1(6) = "Watermark (Picture or Text)"
                Lang_Form1(7) = "Frame"
                Lang_Form1(8) = "Image"
                Lang_Form1(9) = "Original Images"
                Lang_Form1(10) = "Images with watermarks"
                Lang_Form1(11) = "Stop"
                Lang_Form1(12) = "Create Logo (White = Clear)"
                Lang_Form1(13) = "Thumbnails"
                Lang_Form1(14) = "File Not Found"
                Lang_Form1(15) = "Are you on"
                Lang_Form1(16) = "image format incompatible!"
                Lang_Form1(17) = "Warning, Source = Destination Directory"
                Lang_Form1(18) = "Thumbnails"
                Lang_Form1(19) = "None"
                Lang_Form1(20) = "Tattooed by Watermark Magick"
                Lang_Form1(21) = "Show"
                Lang_Form1(22) = "Advertising"
                Lang_Form1(23) = "unregistered"
                Lang_Form1(24) = "Size Tag%"
                Lang_Form1(25) = "Size"
                Lang_Form1(26) = "Processing : "
                Lang_Form1(27) = "Calculating the number of operations to be performed : "
                Lang_Form1(28) = "Merge subdirectories"
                Lang_Form1(29) = "The number of miniatures does not create a photo album !!!"
                Lang_Form1(30) = "Thumbnails"
                Lang_Form1_gravity(0) = "Top Left"
                Lang_Form1_gravity(1) = "Top center"
                Lang_Form1_gravity(2) = "Top Right"
                Lang_Form1_gravity(3) = "Absolute center"
                Lang_Form1_gravity(4) = "Bottom Left"
                Lang_Form1_gravity(5) = "Bottom center"
                Lang_Form1_gravity(6) = "Bottom Right"
                Lang_Form1_gravity(7) = "Left center"
                Lang_Form1_gravity(8) = "Right center"
                Lang_Picture_Mode(0) = "Normal"
                Lang_Picture_Mode(1) = "Relief"
                Lang_Text_Mode(0) = "Transparent"
                Lang_Text_Mode(1) = "White & Blue"
                Lang_Text_Mode(2) = "White & Black"
                Lang_Text_Mode(3) = "Pixels"
                'From2
                Lang_Form2(0) = "General"
                Lang_Form2(1) = "Mask"
                Lang_Form2(2) = "WebGalerie"
                Lang_Form2(3) = "webpicture"
                Lang_Form2(4) = "Part1"
                Lang_Form2(5) = "Part2"
                Lang_Form2(6) = "Part3"
                Lang_Form2(7) = "Part4"
                Lang_Form2(8) = "Part5"
                Lang_Form2(9) = "Part6"
                Lang_Form2(10) = "Part7"
                Lang_Form2(11) = "Part8"
                Lang_Form2(12) = "Pages"
                Lang_Form2(13) = "Directory Templates"
                Lang_Form2(14) = "Directory Gallery"
                Lang_Form2(15) = "Automatically open the Web browser after generation"
                Lang_Form2(16) = "Would you leave Watermark Magick ?"
                Lang_Form2(17) = "Name WebGalerie"
                Lang_Form2(18) = "View"
                Lang_Form2(19) = "An error occurred during reading!"
                Lang_Form2(20) = "An error occurred during the recording !"
                Lang_Form2(21) = "Copy pictures of the model in the directory of the gallery"
                Lang_Form2(22) = "There are no miniatures creates voullez WebGalerie you open ?"
                Lang_Form2(23) = "Would you treat the destination directory Watermarks (No, that dealt with previously) ?"
                Lang_Form2(24) = "Generating impossible without the mask !"
        End Select
    End Sub
    Public Fich_config As String
    ''' <summary>
    ''' The directories set by REP_DEF pass through Good_DIR and end with a separator, so file names
    ''' are appended directly, as in Dir_Temp + "list_font.bat".
    ''' </summary>
    Public Dir_Temp As String
    Public Dir_Appl As String
    Public Dir_Data As String
    Public IMG_Wartermark_txt As String
    Public size_x As String
    Public size_y As String
    Public exedir As String                 'Filemanager Temp directory
    Public Source_directory As String       ''Directory of the source pictures 
    Public Watermark_directory As String    ''Directory of the watermark pictures
    Public Frame_directory As String        ''Directory of the Frame picture
    Public Output_directory As String       ''Directory of the destination pictures
    Public Output_directory_temp As String  ''Temp Directory of working pictures
    Public Font_Size_text As String
    Public F_Sources() As String            ' Files list of pictures in the source directory
    Public NB_Sources As Integer            ' Number of pictures in the source directory
    Public F_Sources_WebGalerie() As String            ' Files list of pictures in the source directory
    Public NB_Sources_WebGalerie As Integer            ' Number of pictures in the source directory
    Public F_Watermark() As String          ' Files list of watermark pictures
    Public NB_Watermark As Integer          ' Number of watermark pictures
    Public Watermark_tag_index As Integer           'Index of text as watermark
    Public F_thumbnail() As String          ' Files list of thumbnail pictures
    Public NB_thumbnail As Integer          ' Number of thumbnail pictures
    Public F_Output() As String             ' Files list of pictures in the destination directory
    Public NB_Output As Integer             ' Number of pictures in the destination directory
    Public Watermark_src_index As Integer
    Public Watermark_out_index As Integer
    Public Thumbnail_out_index As Integer
    Public Tag_size As String
    Public Tag_image_size As String
    Public Tag_texte_size As String

    'Imagemagick variable
    Structure commande
        Dim prog As String
        Dim arguments As String
        ''' <summary>
        ''' Fich_SRC and Fich_DST keep Fich_Sour and Fich_Dest as they were at queue time;
        ''' exec_ImageMagick hands Fich_DST to Form3 once the command has run.
        ''' </summary>
        Dim Fich_SRC As String
        Dim Fich_DST As String
    End Structure
    ''' <summary>
    ''' Queue of pending ImageMagick commands, 1-based. Each image_* call first increments
    ''' nb_imagemagick and then writes that slot, so slot 0 is never filled by them;
    ''' exec_ImageMagick takes slot 1 and shifts the rest down.
    ''' </summary>
    Public tb_imagemagick() As commande
    ''' <summary>
    ''' Number of queued commands, which is also the array's upper bound after each ReDim Preserve.
    ''' </summary>
    Public nb_imagemagick As Integer
    Public nb_imagemagick_max As Integer

    'Image Frames
    Structure Frame
        Dim Fichier As String
        ''' <summary>
        ''' C is the number of pixels subtracted from each dimension of the picture before this
        ''' frame is laid over it. For example, 1280x1024 with C = 40 puts a 1240x984 picture inside
        ''' a 1280x1024 canvas.
        ''' </summary>
        Dim C As Integer
    End Structure
    Public Frames() As Frame
    Public nb_frames As Integer
    ''' <summary>
    ''' Index into Frames; the tag_image_* routines read Frames(Choix_Frame) when they make a
    ''' thumbnail.
    ''' </summary>
    Public Choix_Frame As Integer

    ' HTML
    ' Définition
    Public HTML_Dir As String
    ''' <summary>
    ''' Each line array in this group is paired with the count field that follows it.
    ''' </summary>
    Public masque() As String
    Public nb_ligne_m As Integer
    Public WebGalerie() As String
    Public nb_ligne_w As Integer
    Public NB_pages As Double
    Public index_result_page As Integer
    Public WebPicture() As String
    Public nb_ligne_p As Integer
    Public part1() As String
    Public nb_ligne_p1 As Integer
    Public part2() As String
    Public nb_ligne_p2 As Integer
    Public part3() As String
    Public nb_ligne_p3 As Integer
    Public part4() As String
    Public nb_ligne_p4 As Integer
    Public part5() As String
    Public nb_ligne_p5 As Integer
    Public part6() As String
    Public nb_ligne_p6 As Integer
    Public part7() As String
    Public nb_ligne_p7 As Integer
    Public part8() As String
    Public nb_ligne_p8 As Integer

    ''' <summary>
    ''' Sets every working directory and creates any that are missing; run it before anything builds
    ''' paths from Dir_Temp, Dir_Appl or Dir_Data. A Temp folder beside the executable selects the
    ''' local layout, with App, Data and Temp next to it. Without one, data moves under the
    ''' all-users application data folder and Dir_Temp becomes the same folder as Dir_Data.
    ''' </summary>
    Public Sub REP_DEF()
        ' GetCommandLineArgs(0) is the executable's path, so exedir is its folder with a trailing
        ' separator. C:\Prog\ gives C:\Prog\App\ as the place for the ImageMagick tools.
        exedir = Good_DIR((System.IO.Path.GetDirectoryName(System.Environment.GetCommandLineArgs(0))))
        Dir_Appl = Good_DIR(exedir + "App")
        Dir_Data = Good_DIR(exedir + "Data")
        Dir_Temp = Good_DIR(exedir + "Temp")
        If System.IO.Directory.Exists(Dir_Temp) = True Then
            Dir_Data = Good_DIR(exedir + "Data")
            Dir_Temp = Good_DIR(exedir + "Temp")
        Else
            DataFolder_DEF()
            Dir_Temp = Dir_Data
        End If
        ' The source defaults to the user's Pictures folder, which is created when absent.
        Source_directory = Good_DIR(My.Computer.FileSystem.SpecialDirectories.MyPictures)
        If System.IO.Directory.Exists(My.Computer.FileSystem.SpecialDirectories.MyPictures) = False Then
            Creation_repertoire(Source_directory)
        End If
        ' The out, Logo and Frames folders sit under Dir_Data, whichever layout was chosen above.
        Output_directory = Good_DIR(Dir_Data + "out")
        If System.IO.Directory.Exists(Dir_Data + "out") = False Then
            Creation_repertoire(Output_directory)
        End If
        Watermark_directory = Good_DIR(Dir_Data + DEF_LOGO)
        If System.IO.Directory.Exists(Watermark_directory) = False Then
            Creation_repertoire(Watermark_directory)
        End If
        Frame_directory = Good_DIR(Dir_Data + "Frames")
        If System.IO.Directory.Exists(Frame_directory) = False Then
            Creation_repertoire(Frame_directory)
        End If
    End Sub

    ''' <summary>
    ''' Deletes ipath and everything under it. A missing path is skipped silently, and any failure,
    ''' such as a locked file or missing rights, only shows a message box.
    ''' </summary>
    Public Sub Effacer_repertorie(ByVal ipath As String)
        Try
            If System.IO.Directory.Exists(ipath) Then
                System.IO.Directory.Delete(ipath, True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Derives Dir_Data from the all-users application data path, which ends with the application
    ''' version. Splitting on the version string and keeping the part before it gives the parent
    ''' folder without the version. The version folder itself is then deleted and the parent
    ''' created; any error shows a message box.
    ''' </summary>
    Private Sub DataFolder_DEF()
        Try
            Dim Sep As String
            Sep = My.Application.Info.Version.ToString
            Dim Fich() As String
            Fich = Split(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData, Sep)
            Dir_Data = Good_DIR(Fich(0))
            Effacer_repertorie(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData)
            Creation_repertoire(Dir_Data)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a URL or file with its default handler through Ouvrir_Avec and does not wait. Close
    ''' only releases the Process object; the opened program keeps running.
    ''' </summary>
    Public Sub Acces_WEB(ByVal adresse As String)
        Try
            Dim p As New Process
            p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            Ouvrir_Avec(p, adresse)
            p.Start()
            p.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets p to open adresse, a URL, a file or a folder, with its default handler: the shell on
    ''' Windows; elsewhere, where the shell does not open documents, xdg-open.
    ''' </summary>
    Public Sub Ouvrir_Avec(ByVal p As Process, ByVal adresse As String)
        If car_sep = "\" Then
            p.StartInfo.FileName = adresse
        Else
            p.StartInfo.UseShellExecute = False
            p.StartInfo.FileName = "xdg-open"
            p.StartInfo.Arguments = """" + adresse + """"
        End If
    End Sub

    ' Imagemagick utilities

    Private Sub EcritureFichier_Fonts()
        ' Writes a one-line script into Dir_Temp that lists ImageMagick's fonts into
        ' list_fontw.txt on Windows or list_fontl.txt elsewhere. The output name is relative, so
        ' the list lands in the working directory the script runs in; MAJ_Fonts sets that to
        ' Dir_Temp.
        Try
            If car_sep = "\" Then
                'Dans le cas ou nous pouvons ecrire dans le répertoire de travail
                Dim FichierEcriture_bat As New System.IO.StreamWriter(Dir_Temp + "list_font.bat")
                ' The convert.exe path is quoted so that an App folder path with spaces still
                ' works as one argument.
                FichierEcriture_bat.WriteLine("""" + Dir_Appl + "convert.exe"" -list font > list_fontw.txt")
                FichierEcriture_bat.Close()
            Else
                'Dans le cas ou nous ne pouvons pas ecrire dans le répertoire de travail (Système linux)
                Dim FichierEcriture_bash As New System.IO.StreamWriter(Dir_Temp + "list_font.sh")
                FichierEcriture_bash.WriteLine("#! /bin/bash")
                FichierEcriture_bash.WriteLine("convert -list font > list_fontl.txt")
                FichierEcriture_bash.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Regenerates the font list by writing the script and running it. It waits until the script
    ''' ends, so the list file is complete when this returns.
    ''' </summary>
    Public Sub MAJ_Fonts()
        Try

            EcritureFichier_Fonts()

            ' On Windows the batch file is named relative to Dir_Temp, the working directory, and
            ' runs with a hidden window.
            If car_sep = "\" Then
                EcritureFichier_Fonts()

                Dim MAJ As New Process
                MAJ.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                MAJ.StartInfo.WorkingDirectory = Dir_Temp
                MAJ.StartInfo.FileName = "list_font.bat"
                MAJ.Start()
                MAJ.WaitForExit()
                MAJ.Close()
            Else
                ' Outside Windows the script needs execute permission first. chmod 755 runs and
                ' finishes before the script itself is started by its full path.
                Dim Modifier As New Process
                Modifier.StartInfo.WorkingDirectory = Dir_Temp
                Modifier.StartInfo.FileName = "chmod"
                Modifier.StartInfo.Arguments = "755 """ + Dir_Temp + "list_font.sh"""
                Modifier.Start()
                Modifier.WaitForExit()
                Modifier.Close()
                Modifier.StartInfo.WorkingDirectory = Dir_Temp
                Modifier.StartInfo.FileName = Dir_Temp + "list_font.sh"
                Modifier.Start()
                Modifier.WaitForExit()
                Modifier.Close()
            End If

        Catch ex As Exception
            MsgBox("MAJ_Fonts" + ex.Message)
        End Try
    End Sub

    ' Imagemagick ligne commande

    Private Sub image_convert(ByVal arguments As String)
        ' Runs or queues one ImageMagick convert call; the caller has already quoted the paths in
        ' arguments. On Windows nothing happens unless convert.exe is in Dir_Appl; elsewhere
        ' "convert" is found on the PATH. Each branch that runs or queues adds the command line to
        ' Form1.txt_debug, and errors end in a message box instead of reaching the caller.
        Try
            Dim txt As TextBox
            If b_stop = True Then
                Exit Sub
            End If

            ' Only the Windows branches call convert.exe in Dir_Appl, so only they need it there.
            ' Elsewhere "convert" is called by name and found on the PATH.
            If car_sep <> "\" Or System.IO.File.Exists(Dir_Appl + "convert.exe") Then
                If bb_imagemagick = True Then
                    nb_imagemagick = nb_imagemagick + 1
                    ' ReDim Preserve grows the array by one, so the new slot's index equals the
                    ' new count.
                    ReDim Preserve tb_imagemagick(nb_imagemagick)

                    If car_sep = "\" Then
                        tb_imagemagick(nb_imagemagick).prog = Dir_Appl + "convert.exe"
                    Else
                        tb_imagemagick(nb_imagemagick).prog = "convert"
                    End If
                    tb_imagemagick(nb_imagemagick).arguments = arguments
                    tb_imagemagick(nb_imagemagick).Fich_SRC = Fich_Sour
                    tb_imagemagick(nb_imagemagick).Fich_DST = Fich_Dest
                    txt = Form1.txt_debug
                    txt.Text = txt.Text + vbCrLf + tb_imagemagick(nb_imagemagick).prog + " " + tb_imagemagick(nb_imagemagick).arguments
                Else
                    If car_sep = "\" Then
                        ' Direct mode blocks on WaitForExit, so the next step of a chain such as
                        ' create_image_1 finds this step's output file already written.
                        Dim p As New Process
                        p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                        p.StartInfo.FileName = Dir_Appl + "convert.exe"
                        p.StartInfo.Arguments = arguments
                        p.Start()
                        p.WaitForExit()
                        p.Close()
                        txt = Form1.txt_debug
                        txt.Text = txt.Text + vbCrLf + Dir_Appl + "convert.exe " + arguments
                    Else
                        Dim p As New Process
                        p.StartInfo.FileName = "convert"
                        p.StartInfo.Arguments = arguments
                        p.Start()
                        p.WaitForExit()
                        p.Close()
                        txt = Form1.txt_debug
                        txt.Text = txt.Text + vbCrLf + "convert " + arguments
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same run-or-queue logic as image_convert, for ImageMagick's composite tool, which lays one
    ''' picture over another.
    ''' </summary>
    Private Sub image_composite(ByVal arguments As String)
        Try
            Dim txt As TextBox
            If b_stop = True Then
                Exit Sub
            End If
            If car_sep <> "\" Or System.IO.File.Exists(Dir_Appl + "composite.exe") Then
                If bb_imagemagick = True Then
                    nb_imagemagick = nb_imagemagick + 1
                    ReDim Preserve tb_imagemagick(nb_imagemagick)

                    If car_sep = "\" Then
                        tb_imagemagick(nb_imagemagick).prog = Dir_Appl + "composite.exe"
                    Else
                        tb_imagemagick(nb_imagemagick).prog = "composite"
                    End If
                    tb_imagemagick(nb_imagemagick).arguments = arguments
                    tb_imagemagick(nb_imagemagick).Fich_SRC = Fich_Sour
                    tb_imagemagick(nb_imagemagick).Fich_DST = Fich_Dest
                    txt = Form1.txt_debug
                    txt.Text = txt.Text + vbCrLf + tb_imagemagick(nb_imagemagick).prog + " " + tb_imagemagick(nb_imagemagick).arguments
                Else
                    If car_sep = "\" Then
                        Dim p As New Process
                        p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                        p.StartInfo.FileName = Dir_Appl + "composite.exe"
                        p.StartInfo.Arguments = arguments
                        p.Start()
                        p.WaitForExit()
                        p.Close()
                        txt = Form1.txt_debug
                        txt.Text = txt.Text + vbCrLf + Dir_Appl + "composite.exe " + arguments
                    Else
                        Dim p As New Process
                        p.StartInfo.FileName = "composite"
                        p.StartInfo.Arguments = arguments
                        p.Start()
                        p.WaitForExit()
                        p.Close()
                        txt = Form1.txt_debug
                        txt.Text = txt.Text + vbCrLf + "composite " + arguments
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same run-or-queue logic as image_convert, for mogrify, which edits the named file in place.
    ''' </summary>
    Private Sub image_mogrify(ByVal arguments As String)
        Try
            Dim txt As TextBox
            If b_stop = True Then
                Exit Sub
            End If
            If car_sep <> "\" Or System.IO.File.Exists(Dir_Appl + "mogrify.exe") Then
                If bb_imagemagick = True Then
                    nb_imagemagick = nb_imagemagick + 1
                    ReDim Preserve tb_imagemagick(nb_imagemagick)

                    If car_sep = "\" Then
                        tb_imagemagick(nb_imagemagick).prog = Dir_Appl + "mogrify.exe"
                    Else
                        tb_imagemagick(nb_imagemagick).prog = "mogrify"
                    End If
                    tb_imagemagick(nb_imagemagick).arguments = arguments
                    tb_imagemagick(nb_imagemagick).Fich_SRC = Fich_Sour
                    tb_imagemagick(nb_imagemagick).Fich_DST = Fich_Dest
                    txt = Form1.txt_debug
                    txt.Text = txt.Text + vbCrLf + tb_imagemagick(nb_imagemagick).prog + " " + tb_imagemagick(nb_imagemagick).arguments
                Else
                    If car_sep = "\" Then
                        Dim p As New Process
                        p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                        p.StartInfo.FileName = Dir_Appl + "mogrify.exe"
                        p.StartInfo.Arguments = arguments
                        p.Start()
                        p.WaitForExit()
                        p.Close()
                        txt = Form1.txt_debug
                        txt.Text = txt.Text + vbCrLf + Dir_Appl + "mogrify.exe " + arguments
                    Else
                        Dim p As New Process
                        p.StartInfo.FileName = "mogrify"
                        p.StartInfo.Arguments = arguments
                        p.Start()
                        p.WaitForExit()
                        p.Close()
                        txt = Form1.txt_debug
                        txt.Text = txt.Text + vbCrLf + "mogrify " + arguments
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a picture, or any path, in its default viewer, the same way as Acces_WEB.
    ''' </summary>
    Public Sub image_ouvrir(ByVal arguments As String)
        Try
            Dim p As New Process
            p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            Ouvrir_Avec(p, arguments)
            p.Start()
            p.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ' général utilities

    Public Function Extention_OK(ByVal ipath As String) As Boolean
        ' Accepts a path whose extension, compared without regard to case, is one of the listed
        ' picture formats. "Photo.JPG" is accepted; "notes.txt" and a name with no extension are
        ' not.
        Dim S As String
        S = System.IO.Path.GetExtension(ipath)
        S = LCase(S)
        Select Case S
            Case ".bmp" : Return True
            Case ".gif" : Return True
            Case ".jpe" : Return True
            Case ".jpg" : Return True
            Case ".jpeg" : Return True
            Case ".jfif" : Return True
            Case ".tif" : Return True
            Case ".tiff" : Return True
            Case ".png" : Return True
            Case ".tga" : Return True
            Case Else : Return False
        End Select
    End Function

    ''' <summary>
    ''' Same test as Extention_OK, but .gif is not accepted.
    ''' </summary>
    Public Function Extention_OK_sans_GIF(ByVal ipath As String) As Boolean
        Dim S As String
        S = System.IO.Path.GetExtension(ipath)
        S = LCase(S)
        Select Case S
            Case ".bmp" : Return True
            Case ".jpe" : Return True
            Case ".jpg" : Return True
            Case ".jpeg" : Return True
            Case ".jfif" : Return True
            Case ".tif" : Return True
            Case ".tiff" : Return True
            Case ".png" : Return True
            Case ".tga" : Return True
            Case Else : Return False
        End Select
    End Function

    ' Gestion de répertoire

    Public Sub Creation_repertoire(ByVal ipath As String)
        ' Creates ipath along with any missing parent folders. Nothing or an empty string does
        ' nothing, because VB treats an empty string as equal to Nothing.
        Try
            If ipath <> Nothing Then
                If System.IO.Directory.Exists(ipath) Then
                Else
                    Good_DIR(ipath)
                    'create the specified folder
                    System.IO.Directory.CreateDirectory(ipath)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Turns both kinds of separator into car_sep and adds a trailing one if it is missing. On
    ''' Windows "C:/a\b" gives "C:\a\b\"; elsewhere "Data\out" gives "Data/out/". A path that
    ''' already ends with a separator gets only the swap, and Nothing throws at Replace.
    ''' </summary>
    Public Function Good_DIR(ByVal ipath As String) As String
        ipath = ipath.Replace("\", car_sep)
        ipath = ipath.Replace("/", car_sep)
        If ipath.EndsWith(car_sep) = False Then
            Return ipath + car_sep
        Else
            Return ipath
        End If
    End Function

    ''' <summary>
    ''' Adds a drop shadow. A black copy becomes a 40% opaque shadow blurred by 3 and offset by
    ''' 20,20; it is swapped behind the picture and flattened onto the background colour. Any
    ''' back_color channel that is still empty is set to 255 and keeps that value, so the default
    ''' background is white.
    ''' </summary>
    Public Sub Ombre_image(ByVal Source_path As String, ByVal Destination_path As String)
        Dim Couleur As String
        'Attention il ne faut pas de shadow dans le canal Alpha
        If back_color_r = Nothing Then back_color_r = "255"
        If back_color_g = Nothing Then back_color_g = "255"
        If back_color_b = Nothing Then back_color_b = "255"
        Couleur = "rgb(" + back_color_r + "," + back_color_g + "," + back_color_b + ")"
        image_convert("""" + Source_path + """ ( +clone -background black -shadow 40x3+20+20 ) +swap -background " + Couleur + " -mosaic """ + Destination_path + """")
    End Sub

    ''' <summary>
    ''' ImageMagick picks the output format from the destination's extension, so this converts the
    ''' source to whatever type destination names.
    ''' </summary>
    Public Sub create_PNG(ByVal source As String, ByVal destination As String)
        image_convert("""" + source + """ """ + destination + """")
    End Sub

    ''' <summary>
    ''' A logo from a picture, with pure white (#FFFFFF) made transparent. The destination should
    ''' be a PNG so that the transparency is kept.
    ''' </summary>
    Public Sub create_Logo(ByVal source As String, ByVal destination As String)
        image_convert("""" + source + """ -transparent ""#FFFFFF"" """ + destination + """")
    End Sub

    ''' <summary>
    ''' Renders tag as embossed grey text. It builds a grey70-on-grey30 foreground and a black mask
    ''' with the text drawn in white at +1,+1 and 0,0 and in black at -1,-1; CopyOpacity then turns
    ''' the mask into the foreground's alpha. The result is trimmed, set to 8-bit depth and saved as
    ''' DEF_TAG in Dir_Temp with a GIF copy. Each step reads the file the step before it wrote, so
    ''' the order here matters.
    ''' </summary>
    Public Sub create_image_1(ByVal tag As String)
        Try
            Dim H As Integer    'Les dimentions de l'image
            Dim L As Integer
            Dim P As Integer    'Taille des polices
            P = 80
            ' Canvas size comes from the text length at an 80-point font, so "abc" gives 240x80;
            ' the later trim cuts off the unused margin.
            L = tag.Length * P
            H = P
            If Select_Font <> Nothing Then
                image_convert("-size " & L & "x" & H & " xc:grey30 -font " + Select_Font + " -pointsize " & P & " -gravity center -draw ""fill grey70  text 0,0  '" + tag & "'"" """ + Dir_Temp + "Watermark_fgnd.png""")
                image_convert("-size " & L & "x" & H & " xc:black -font " + Select_Font + " -pointsize " & P & " -gravity center -draw ""fill white  text  1,1  '" + tag & "' text  0,0  '" + tag & "' fill black  text -1,-1 '" + tag & "'"" +matte """ + Dir_Temp + "Watermark_mask.png""")
            Else
                image_convert("-size " & L & "x" & H & " xc:grey30 -pointsize " & P & " -gravity center -draw ""fill grey70  text 0,0  '" + tag & "'"" """ + Dir_Temp + "Watermark_fgnd.png""")
                image_convert("-size " & L & "x" & H & " xc:black -pointsize " & P & " -gravity center -draw ""fill white  text  1,1  '" + tag & "' text  0,0  '" + tag & "' fill black  text -1,-1 '" + tag & "'"" +matte """ + Dir_Temp + "Watermark_mask.png""")
            End If
            image_composite("-compose CopyOpacity """ & Dir_Temp + "Watermark_mask.png"" """ & Dir_Temp + "Watermark_fgnd.png"" """ & Dir_Temp + DEF_TAG & """")
            ' +repage after -trim resets the page offset, so later compositing places the tag by
            ' its trimmed size and not by its old canvas position.
            image_mogrify("-trim +repage """ + Dir_Temp + DEF_TAG & """")
            image_convert("""" + Dir_Temp + DEF_TAG & """ -depth 8 """ + Dir_Temp + DEF_TAG & """")
            image_convert("""" + Dir_Temp + DEF_TAG & """ """ + Dir_Temp & DEF_TAG_GIF + """")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Renders tag as blue text with a white 2-pixel outline on a transparent background, using
    ''' ImageMagick's label:, which fits the text to the given box. It then writes the 8-bit PNG and
    ''' the GIF copy as create_image_1 does. An empty tag goes to create_image_1.
    ''' </summary>
    Public Sub create_image_2(ByVal tag As String)
        Try
            Dim H As Integer    'Les dimentions de l'image
            Dim L As Integer
            ' The box grows with the text length: "abc" gives 180x45.
            L = tag.Length * 60
            H = tag.Length * 15
            If tag <> Nothing Then
                If Select_Font <> Nothing Then
                    image_convert("-font " + Select_Font + " -background none -fill blue -strokewidth 2 -stroke white -undercolor none -size " & L & "x" & H & " -gravity center label:""" + tag & """ " & """" + Dir_Temp & DEF_TAG & """")
                Else
                    image_convert("-background none -fill blue -strokewidth 2 -stroke white -undercolor none -size " & L & "x" & H & " -gravity center label:""" + tag & """ " & """" + Dir_Temp & DEF_TAG & """")
                End If
                image_convert("""" + Dir_Temp + DEF_TAG & """ -depth 8 """ + Dir_Temp + DEF_TAG & """")
                image_convert("""" + Dir_Temp + DEF_TAG & """ " & """" + Dir_Temp & DEF_TAG_GIF + """")
            Else
                create_image_1(tag)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as create_image_2, but the text is filled black.
    ''' </summary>
    Public Sub create_image_3(ByVal tag As String)
        Try
            Dim H As Integer    'Les dimentions de l'image
            Dim L As Integer
            L = tag.Length * 60
            H = tag.Length * 15
            If tag <> Nothing Then
                If Select_Font <> Nothing Then
                    image_convert("-font " + Select_Font + " -background none -fill black -strokewidth 2 -stroke white -undercolor none -size " & L & "x" & H & " -gravity center label:""" + tag & """ " & """" + Dir_Temp & DEF_TAG & """")
                Else
                    image_convert("-background none -fill black -strokewidth 2 -stroke white -undercolor none -size " & L & "x" & H & " -gravity center label:""" + tag & """ " & """" + Dir_Temp & DEF_TAG & """")
                End If
                image_convert("""" + Dir_Temp + DEF_TAG & """ -depth 8 """ + Dir_Temp + DEF_TAG & """")
                image_convert("""" + Dir_Temp + DEF_TAG & """ """ + Dir_Temp & DEF_TAG_GIF + """")
            Else
                create_image_1(tag)
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one output picture in four steps. It resizes the source into destination, may shrink
    ''' it inside a frame, lays the tag image over it at the given gravity and offset, then makes a
    ''' thumbnail. Each later step reads and rewrites destination, so the order matters. Sizes come
    ''' from Output_Size when it is set, otherwise from Size_Image measuring the source.
    ''' </summary>
    Public Sub tag_image_1(ByVal tag As String, ByVal Gravity As String, ByVal source As String, ByVal destination As String, ByVal pos_X As String, ByVal pos_Y As String, ByVal frame As String, ByVal C As Integer)

        Try
            Dim H, L As Integer
            Dim Dim_source As String
            Dim Dim_destination As String
            Dim TAG_newsize As String
            Dim TAG_new As String
            Dim tab() As String
            Dim V1, V2 As Integer

            Dim_source = Size_Image(source)
            ' In VB string comparison, Output_Size = "" and Output_Size = Nothing are the same
            ' test, so both keep the source's own size.
            If Output_Size <> "" Then
                image_convert("""" + source + """ -resize " + Output_Size + " """ + destination + """")
            Else
                image_convert("""" + source + """ -resize " + Dim_source + " """ + destination + """")
            End If

            ' Framing happens only when b_frame is on and the frame file exists; otherwise
            ' destination keeps the size from the resize above.
            If b_frame = True And System.IO.File.Exists(frame) = True Then
                If Output_Size = Nothing Then
                    Dim_source = Size_Image(source)
                Else
                    Dim_source = Output_Size
                End If
                tab = Split(Dim_source, "x")
                ' C comes off each dimension. With 1280x1024 and C = 40, the picture fits within
                ' 1240x984, and -extent pads it back to 1280x1024, leaving a band for the frame.
                V1 = CInt(tab(0)) - C
                L = V1
                V2 = CInt(tab(1)) - C
                H = V2
                image_convert("""" + destination + """ -resize " & V1 & "x" & V2 & " -gravity center -extent " & tab(0) & "x" & tab(1) & " """ + destination + """")
                If b_frame = True And System.IO.File.Exists(frame) = True Then
                    Encadrer_Image(destination, Dim_source, frame, Dir_Temp + "Cadre-resize-1.png")
                End If
            End If

            If b_Watermark = True Then
                Dim_destination = Size_Image(tag)
                tab = Split(Dim_destination, "x")
                V2 = tab(0)
                L = V2
                V2 = tab(1)
                H = V2
                If Output_Size = Nothing Then
                    Dim_destination = Size_Image(source)
                Else
                    Dim_destination = Output_Size
                End If
                tab = Split(Dim_destination, "x")
                V1 = tab(0)
                V2 = tab(1)

                ' The tag box is Tag_size percent of the output size. 1280x1024 at 20 gives 256 by
                ' 204.8, which the Integer stores as 205, so TAG_newsize is "256x205". Tag_size
                ' must hold a number; otherwise CInt throws and the Catch shows the message.
                V1 = V1 * CInt(Tag_size) / 100
                V2 = V2 * CInt(Tag_size) / 100
                TAG_newsize = V1 & "x" & V2

                ' The resized tag is written to Dir_Temp as a PNG under the tag's own base name,
                ' so its transparency is kept whatever the source format.
                TAG_new = Dir_Temp + System.IO.Path.GetFileNameWithoutExtension(tag) + ".png" 'Dés que l'on change format des photos

                image_convert("""" + tag + """ -resize " + TAG_newsize + " """ + TAG_new + """")
                ' Composite lays TAG_new over destination at Gravity, shifted by +pos_X+pos_Y from
                ' that edge, and writes the result back over destination.
                image_composite("""" + TAG_new + """ -gravity " + Gravity + " -geometry +" + pos_X + "+" + pos_Y + " """ + destination + """ """ + destination + """")
            End If
            If b_Thumbnail = True Then
                ' Frames(Choix_Frame) is read even when framing is off. With no
                ' frame selected (index -1), the lookup throws and the Catch reports it. Example
                ' path: "C:\out\a.png" gives "C:\out\thumbnail\a.jpg" when Img_TYP_Output is
                ' ".jpg".
                create_thumbnail(Thumbnail_size, destination, Good_DIR(System.IO.Path.GetDirectoryName(destination)) + "thumbnail" + car_sep + System.IO.Path.GetFileNameWithoutExtension(destination) + Img_TYP_Output, Frames(Choix_Frame).Fichier, Frames(Choix_Frame).C)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as tag_image_1, but the tag is applied with the bumpmap compose, so it shows as
    ''' relief in the photo instead of being pasted over it.
    ''' </summary>
    Public Sub tag_image_bumpmap(ByVal tag As String, ByVal Gravity As String, ByVal source As String, ByVal destination As String, ByVal pos_X As String, ByVal pos_Y As String, ByVal frame As String, ByVal C As Integer)
        ' On utilise le canal Alpha du Watermark comme masque pour creer un relief dans la photo
        Try
            Dim H, L As Integer
            Dim Dim_source As String
            Dim Dim_destination As String
            Dim TAG_newsize As String
            Dim TAG_new As String
            Dim Destination_newsize As String
            Dim tab() As String
            Dim V1, V2 As Integer

            Dim_source = Size_Image(source)
            If Output_Size <> "" Then
                image_convert("""" + source + """ -resize " + Output_Size + " """ + destination + """")
            Else
                image_convert("""" + source + """ -resize " + Dim_source + " """ + destination + """")
            End If

            If b_frame = True And System.IO.File.Exists(frame) = True Then
                If Output_Size = Nothing Then
                    Dim_source = Size_Image(source)
                Else
                    Dim_source = Output_Size
                End If
                tab = Split(Dim_source, "x")
                V1 = CInt(tab(0)) - C
                L = V1
                V2 = CInt(tab(1)) - C
                H = V2
                ' Unlike tag_image_1, there is no -extent here. The picture is only shrunk to
                ' Destination_newsize, and Encadrer_Image then pads it to Dim_source before laying
                ' the frame over it.
                Destination_newsize = V1 & "x" & V2
                image_convert("""" + destination + """ -resize " + Destination_newsize + " """ + destination + """")
                If b_frame = True And System.IO.File.Exists(frame) = True Then
                    Encadrer_Image(destination, Dim_source, frame, Dir_Temp + "Cadre-resize-bumpmap.png")
                End If
            End If

            If b_Watermark = True Then
                Dim_destination = Size_Image(tag)
                tab = Split(Dim_destination, "x")
                V2 = tab(0)
                L = V2
                V2 = tab(1)
                H = V2
                If Output_Size = Nothing Then
                    Dim_destination = Size_Image(source)
                Else
                    Dim_destination = Output_Size
                End If
                tab = Split(Dim_destination, "x")
                V1 = tab(0)
                V2 = tab(1)

                V1 = V1 * CInt(Tag_size) / 100
                V2 = V2 * CInt(Tag_size) / 100
                TAG_newsize = V1 & "x" & V2

                TAG_new = Dir_Temp + System.IO.Path.GetFileNameWithoutExtension(tag) + ".png" 'Dés que l'on change format des photos

                image_convert("""" + tag + """ -resize " + TAG_newsize + " """ + TAG_new + """")
                image_composite("""" + TAG_new + """ -compose bumpmap -gravity " + Gravity + " -geometry +" + pos_X + "+" + pos_Y + " """ + destination + """ """ + destination + """")
            End If
            If b_Thumbnail = True Then
                create_thumbnail(Thumbnail_size, destination, Good_DIR(System.IO.Path.GetDirectoryName(destination)) + "thumbnail" + car_sep + System.IO.Path.GetFileNameWithoutExtension(destination) + Img_TYP_Output, Frames(Choix_Frame).Fichier, Frames(Choix_Frame).C)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as tag_image_1, except that create_image_2 re-renders the text tag in Dir_Temp
    ''' with the output size before the tag is resized.
    ''' </summary>
    Public Sub tag_image_2(ByVal tag As String, ByVal Gravity As String, ByVal source As String, ByVal destination As String, ByVal pos_X As String, ByVal pos_Y As String, ByVal frame As String, ByVal C As Integer)
        Try
            Dim H, L As Integer
            Dim Dim_source As String
            Dim Dim_destination As String
            Dim TAG_newsize As String
            Dim TAG_new As String
            Dim tab() As String
            Dim V1, V2 As Integer

            Dim_source = Size_Image(source)

            If Output_Size <> "" Then
                image_convert("""" + source + """ -resize " + Output_Size + " """ + destination + """")
            Else
                image_convert("""" + source + """ -resize " + Dim_source + " """ + destination + """")
            End If
            If b_frame = True And System.IO.File.Exists(frame) = True Then
                If Output_Size = Nothing Then
                    Dim_source = Size_Image(source)
                Else
                    Dim_source = Output_Size
                End If
                tab = Split(Dim_source, "x")
                V1 = CInt(tab(0)) - C
                L = V1
                V2 = CInt(tab(1)) - C
                H = V2
                image_convert("""" + destination + """ -resize " & V1 & "x" & V2 & " -gravity center -extent " & tab(0) & "x" & tab(1) & " """ + destination + """")
                If b_frame = True And System.IO.File.Exists(frame) = True Then
                    Encadrer_Image(destination, Dim_source, frame, Dir_Temp + "Cadre-resize-2.png")
                End If
            End If
            If b_Watermark = True Then
                Dim_destination = Size_Image(tag)
                tab = Split(Dim_destination, "x")
                V2 = tab(0)
                L = V2
                V2 = tab(1)
                H = V2
                If Output_Size = Nothing Then
                    Dim_destination = Size_Image(source)
                Else
                    Dim_destination = Output_Size
                End If
                tab = Split(Dim_destination, "x")
                V1 = tab(0)
                V2 = tab(1)

                V1 = V1 * CInt(Tag_size) / 100
                V2 = V2 * CInt(Tag_size) / 100
                TAG_newsize = V1 & "x" & V2

                ' With Output_Size "1280x1024", the text rendered is "1280x1024 Pixels".
                create_image_2(tab(0) & "x" & tab(1) & " Pixels")

                TAG_new = Dir_Temp + System.IO.Path.GetFileNameWithoutExtension(tag) + ".png" 'Dés que l'on change format des photos

                image_convert("""" + tag + """ -resize " + TAG_newsize + " """ + TAG_new + """")
                image_composite("""" + TAG_new + """ -gravity " + Gravity + " -geometry +" + pos_X + "+" + pos_Y + " """ + destination + """ """ + destination + """")
            End If
            If b_Thumbnail = True Then
                create_thumbnail(Thumbnail_size, destination, Good_DIR(System.IO.Path.GetDirectoryName(destination)) + "thumbnail" + car_sep + System.IO.Path.GetFileNameWithoutExtension(destination) + Img_TYP_Output, Frames(Choix_Frame).Fichier, Frames(Choix_Frame).C)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the thumbnail folder if needed and resizes source to fit size. It frames the result
    ''' when the frame file exists, without checking b_frame, then adds the drop shadow in place.
    ''' Because the shadow is offset, the final file ends up larger than size.
    ''' </summary>
    Public Sub create_thumbnail(ByVal size As String, ByVal source As String, ByVal destination As String, ByVal frame As String, ByVal C As Integer)
        Try
            Dim Directory As String
            Directory = System.IO.Path.GetDirectoryName(destination)
            Creation_repertoire(Directory)

            image_convert("""" + source + """ -resize " + size + " """ + destination + """")

            If System.IO.File.Exists(frame) = True Then
                Encadrer_Image_thumbnail(destination, size, frame, Dir_Temp + "Cadre-thumbnail.png")
            End If
            Ombre_image(destination, destination)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the "WIDTHxHEIGHT" of a picture file, such as "1920x1080", by loading it into
    ''' Form4.PictureBox1. Any load failure returns Nothing.
    ''' </summary>
    Private Function Size_Image(ByVal FichierSource As String) As String
        Try
            Dim X%, Y%, Desc$
            Form4.PictureBox1.Visible = False

            Form4.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
            Form4.PictureBox1.Image = System.Drawing.Image.FromFile(FichierSource)

            X = Form4.PictureBox1.Image.Width
            Y = Form4.PictureBox1.Image.Height
            Desc = X & "x" & Y
            ' Disposing releases the file lock that Image.FromFile holds, so ImageMagick can later
            ' overwrite the same file.
            Form4.PictureBox1.Image.Dispose()

            Return Desc
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Stretches FichierSource to exactly the Size "WxH" with GDI+, ignoring its aspect ratio, then
    ''' shows it in Form4.PictureBox2 and saves it to FichierDestination. Both pictures are disposed
    ''' at the end, so their files are not left locked.
    ''' </summary>
    Private Sub InitializePictureBox(ByVal FichierSource As String, ByVal Size As String, ByVal FichierDestination As String)
        Try
            Dim Image0 As Bitmap
            Dim Image2 As Bitmap
            Dim MaGraphics As Graphics

            Form4.PictureBox1.Visible = False

            Form4.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
            Form4.PictureBox1.Image = System.Drawing.Image.FromFile(FichierSource)

            Dim H As Integer
            Dim L As Integer
            Dim tab() As String
            ' Size must be "WxH" with whole numbers; anything else throws and ends in the message
            ' box.
            tab = Split(Size, "x")
            L = tab(0)
            H = tab(1)

            Image0 = New Bitmap(Form4.PictureBox1.Image)
            Image2 = New Bitmap(L, H)
            MaGraphics = Graphics.FromImage(Image2)
            MaGraphics.DrawImage(Image0, 0, 0, L, H)
            MaGraphics.Dispose()

            Form4.PictureBox2.Left = 5
            Form4.PictureBox2.Top = 5
            Form4.PictureBox2.SizeMode = PictureBoxSizeMode.StretchImage
            Form4.PictureBox2.Width = L
            Form4.PictureBox2.Height = H
            Form4.PictureBox2.Image = Image2

            ' Saved as PNG data whatever extension FichierDestination has.
            Form4.PictureBox2.Image.Save(FichierDestination, System.Drawing.Imaging.ImageFormat.Png)

            Image0.Dispose()
            Image0 = Nothing
            Image2 = Nothing

            Form4.PictureBox1.Image.Dispose()
            Form4.PictureBox2.Image.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' fin and TAB are ByRef. fin drops by one for each empty or Nothing entry found from deb to
    ''' fin-1, and TAB is shrunk to that new upper bound. The entries after an empty one, up to
    ''' fin, move up to fill its place, keeping their order.
    ''' </summary>
    Public Sub Suppression_ligne_vide(ByVal deb As Integer, ByRef fin As Integer, ByRef TAB() As String)
        Dim I As Integer
        Dim NT As Integer
        NT = deb
        ' Example: deb = 0, fin = 3 and TAB = {"a", "", "b", "c"}. "a" stays at 0, the empty entry
        ' is skipped, "b" moves to 1 and "c" to 2, so fin becomes 2 and TAB becomes {"a", "b",
        ' "c"}. The entry at fin is always kept, even when it is empty, and entries before deb are
        ' left as they are.
        For I = deb To fin
            If TAB(I) <> Nothing Or I = fin Then
                TAB(NT) = TAB(I)
                NT = NT + 1
            End If
        Next
        NT = NT - 1
        fin = NT
        ReDim Preserve TAB(NT)
    End Sub

    ''' <summary>
    ''' Rewrites destination in place with pure black (#000000) made transparent, so the black areas
    ''' of a frame let the picture underneath show through once it is composited.
    ''' </summary>
    Public Sub create_image_GIF_frame(ByVal source As String, ByVal destination As String)
        image_convert(" -transparent ""#000000"" """ + destination + """ """ + destination + """")
    End Sub

    ''' <summary>
    ''' Stretches a frame picture to Size, saves it as PNG to path_destination, then makes its black
    ''' transparent. The transparency step goes through image_convert, so with queuing on it runs
    ''' only when exec_ImageMagick reaches it, and it does not run while b_stop is True.
    ''' </summary>
    Public Sub Redimentionner_Cadre(ByVal path_source As String, ByVal Size As String, ByVal path_destination As String)
        InitializePictureBox(path_source, Size, path_destination)
        create_image_GIF_frame(path_destination, path_destination)
    End Sub

    ''' <summary>
    ''' Lays a frame over Source_path. The frame is stretched to Image_Size, the picture is fitted
    ''' and padded to exactly that size so the two line up, and the frame is composited centred on
    ''' top, rewriting Source_path.
    ''' </summary>
    Private Sub Encadrer_Image(ByVal Source_path As String, ByVal Image_Size As String, ByVal cadre As String, ByVal fich_cadre_new_size As String)

        Try

            Redimentionner_Cadre(cadre, Image_Size, fich_cadre_new_size)
            Dim tab() As String
            Dim V1, V2 As Integer
            tab = Split(Image_Size, "x")
            V1 = tab(0)
            V2 = tab(1)

            image_convert("""" + Source_path + """ -resize " & V1 & "x" & V2 & " -gravity center -extent " & tab(0) & "x" & tab(1) & " """ + Source_path + """")
            image_composite("-gravity center """ + fich_cadre_new_size + """ """ + Source_path + """ """ + Source_path + """")

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as Encadrer_Image, used by create_thumbnail.
    ''' </summary>
    Private Sub Encadrer_Image_thumbnail(ByVal Source_path As String, ByVal Image_Size As String, ByVal cadre As String, ByVal fich_cadre_new_size As String)

        Try
            Redimentionner_Cadre(cadre, Image_Size, fich_cadre_new_size)
            Dim tab() As String
            Dim V1, V2 As Integer
            tab = Split(Image_Size, "x")
            V1 = tab(0)
            V2 = tab(1)

            image_convert("""" + Source_path + """ -resize " & V1 & "x" & V2 & " -gravity center -extent " & tab(0) & "x" & tab(1) & " """ + Source_path + """")
            image_composite("-gravity center """ + fich_cadre_new_size + """ """ + Source_path + """ """ + Source_path + """")

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the oldest queued command, slot 1, and waits for it, so commands run in the order they
    ''' were queued. It adds the command to Form1.txt_debug, shows its Fich_DST through Form3, then
    ''' shifts the queue down and drops one slot. Each call handles one command, so the queue is
    ''' drained by calling this until nb_imagemagick reaches 0.
    ''' </summary>
    Public Sub exec_ImageMagick() ' Pour la couche bas niveau
        Try
            If nb_imagemagick > 0 Then
                If tb_imagemagick(nb_imagemagick).prog <> Nothing Then
                    Dim p As New Process
                    p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                    p.StartInfo.FileName = tb_imagemagick(1).prog
                    p.StartInfo.Arguments = tb_imagemagick(1).arguments
                    p.Start()
                    p.WaitForExit()
                    p.Close()
                    Dim txt As TextBox
                    txt = Form1.txt_debug
                    txt.Text = txt.Text + vbCrLf + tb_imagemagick(1).prog + " " + tb_imagemagick(1).arguments
                    Form3.Afficher_Miniature_Image_Watermark(tb_imagemagick(1).Fich_DST)
                    Dim I As Integer
                    ' Example: with 3 commands queued, slot 2 moves to 1 and slot 3 to 2;
                    ' nb_imagemagick then becomes 2 and the ReDim trims slot 3.
                    For I = 1 To nb_imagemagick - 1
                        tb_imagemagick(I) = tb_imagemagick(I + 1)
                    Next I
                Else
                    MsgBox("Error : " + tb_imagemagick(1).prog)
                End If
                nb_imagemagick = nb_imagemagick - 1
                ReDim Preserve tb_imagemagick(nb_imagemagick)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ' Vidage de la mémoire physique

    Private Declare Auto Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal procHandle As IntPtr, ByVal min As Integer, ByVal max As Integer) As Boolean

    ''' <summary>
    ''' Asks Windows to trim this process's working set; passing -1 for both sizes requests the
    ''' trim. Any failure, such as the call being unavailable off Windows, is ignored.
    ''' </summary>
    Public Sub SetProcessWorkingSetSize()
        Try
            Dim p As Process = Process.GetCurrentProcess
            SetProcessWorkingSetSize(p.Handle, -1, -1)
        Catch ex As Exception
        End Try
    End Sub

    ' Test d'exécution

    Public Sub Attendre_fin_processus(ByVal Nom_Processus As String)
        ' Keeps killing every process with this name, given without ".exe", until none is found.
        ' It calls DoEvents on each pass so the UI keeps responding, and On Error Resume Next
        ' ignores failures such as a process that has already exited.
        On Error Resume Next
        Dim p() As Process
        p = Process.GetProcessesByName(Nom_Processus)
        ' The list is refreshed before each kill, so the loop ends on the first pass that finds no
        ' such process.
        Do While p.Length > 0
            p = Process.GetProcessesByName(Nom_Processus)
            Tuer_processus(Nom_Processus)
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Kills each process with that name that is running at this moment; errors are ignored.
    ''' </summary>
    Public Sub Tuer_processus(ByVal Nom_Processus As String)
        On Error Resume Next
        Dim p() As Process
        Dim I As Integer
        p = Process.GetProcessesByName(Nom_Processus)
        For I = 0 To p.Length - 1
            p(I).Kill()
            System.Windows.Forms.Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Number of running processes with this name, or 0 if the lookup fails.
    ''' </summary>
    Public Function nb_processus(ByVal Nom_Processus As String) As Integer
        Try
            Dim p() As Process
            p = Process.GetProcessesByName(Nom_Processus)
            Return p.Length

        Catch ex As Exception
            Return 0
        End Try
    End Function

End Module
