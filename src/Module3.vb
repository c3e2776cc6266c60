' Reads and writes the user configuration, which the rest of the program keeps in shared global
' variables. Charger_Configuration_Utilisateur pulls each setting from the xml/config element of
' an XML file, applies the language and repairs directory paths that no longer exist.
' Sauvegarder_Configuration_Utilisateur fills in default directories and then writes the same keys
' back. Both routines must use identical element names, because a key is read back only under the
' name it was written with. lireINI separately reads one value from an INI file through the
' Windows profile API.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices

Module Module3

    ''' <summary>
    ''' ANSI entry point of the Windows profile API. It copies the value of a key in one section of
    ''' an INI file into the buffer and returns the number of characters copied.
    ''' </summary>
    Private Declare Function GetPrivateProfileString _
                    Lib "kernel32" _
                    Alias "GetPrivateProfileStringA" _
                    (ByVal lpApplicationName As String, _
                    ByVal lpKeyName As String, _
                    ByVal lpDefault As String, _
                    ByVal lpReturnedString As StringBuilder, _
                    ByVal nSize As Integer, _
                    ByVal lpFileName As String) As Int32


    ''' <summary>
    ''' Returns the value of Variable under section Entete. The default passed to the API is
    ''' Nothing, so a missing key comes back as an empty string from the buffer, while an exception
    ''' from the call returns Nothing.
    ''' </summary>
    Public Function lireINI(ByVal fichier As String, _
               ByVal Entete As String, _
               ByVal Variable As String) As String

        Dim Defaut As String = Nothing
        Dim resultLength As Int32
        ' The buffer capacity and the nSize argument are both 32768, so a longer value is cut to
        ' fit.
        Dim Resultat As New StringBuilder(32768)
        Dim valeur As String

        Try
            resultLength = _
               GetPrivateProfileString _
                   (Entete, Variable, Defaut, _
                   Resultat, _
                   32768, _
                   fichier)
            valeur = Resultat.ToString
        Catch
            valeur = Defaut
        End Try
        Return valeur
    End Function


    ''' <summary>
    ''' Gives the tag of the installed OS UI culture, for example "fr-FR". The save routine uses
    ''' only its first part.
    ''' </summary>
    Private Function GetOSLanguage() As String
        GetOSLanguage = System.Globalization.CultureInfo.InstalledUICulture.IetfLanguageTag
    End Function


    ''' <summary>
    ''' Loads every setting into the globals. Each value comes back from the XML file and is
    ''' assigned directly, so any conversion to the global's type happens on assignment.
    ''' </summary>
    Public Sub Charger_Configuration_Utilisateur(ByVal fich As String)
        ' Any failing statement is skipped and execution continues with the next one. A failed
        ' read or conversion therefore leaves that global as it was instead of stopping the load.
        On Error Resume Next
        Dim dd1, dd2 As String
        Dim xmlf As New XMLFile()

        ' A missing file only triggers Acces_WEB with the site address, and the load still carries
        ' on afterwards.
        If Not File.Exists(fich) Then Acces_WEB("http://www.photo-tools.example")

        xmlf.OpenFile(fich)

        'Single value elements
        Lang = xmlf.GetElementValue("xml/config", "Lang", 0)
        ' The language is applied right after it is read, before any other setting is loaded.
        Change_Langue()
        Source_directory = Good_DIR(xmlf.GetElementValue("xml/config", "Source_directory", 0))
        Output_directory = Good_DIR(xmlf.GetElementValue("xml/config", "Output_directory", 0))
        Watermark_directory = Good_DIR(xmlf.GetElementValue("xml/config", "Watermark_directory", 0))
        Frame_directory = Good_DIR(xmlf.GetElementValue("xml/config", "Frame_directory", 0))

        ' Path repair runs only when Dir_Temp exists. For each stored directory that is missing,
        ' its drive root is swapped for the root of exedir: with the program on F:\, a stored
        ' E:\Photos\ becomes F:\Photos\. If that path is missing too, a default folder is used and
        ' created when absent.
        If Directory.Exists(Dir_Temp) = True Then
            dd1 = System.IO.Path.GetPathRoot(exedir)
            If Not Directory.Exists(Source_directory) Then
                dd2 = System.IO.Path.GetPathRoot(Source_directory)
                Dim tmp As String = Replace(Source_directory, dd2, dd1)
                If Directory.Exists(tmp) Then
                    Source_directory = tmp
                Else
                    ' For images, the fallback is the user's Pictures folder. It is created only
                    ' when that special folder itself does not exist.
                    Source_directory = Good_DIR(My.Computer.FileSystem.SpecialDirectories.MyPictures)
                    If Not Directory.Exists(My.Computer.FileSystem.SpecialDirectories.MyPictures) Then
                        'Creation du répertoire image utlisateur
                        Creation_repertoire(Source_directory)
                    End If
                End If
            End If
            If Not Directory.Exists(Output_directory) Then
                dd2 = System.IO.Path.GetPathRoot(Output_directory)
                Dim tmp As String = Replace(Output_directory, dd2, dd1)
                If Directory.Exists(tmp) Then
                    Output_directory = tmp
                Else
                    Output_directory = Good_DIR(Dir_Data & "out")
                    If Not Directory.Exists(Dir_Data & "out") Then
                        'Creation du répertoire image utlisateur
                        Creation_repertoire(Output_directory)
                    End If
                End If
            End If
            ' The watermark and frame fallbacks follow the same pattern, using DEF_LOGO and Frames
            ' under Dir_Data.
            If Not Directory.Exists(Watermark_directory) Then
                dd2 = System.IO.Path.GetPathRoot(Watermark_directory)
                Dim tmp As String = Replace(Watermark_directory, dd2, dd1)
                If Directory.Exists(tmp) Then
                    Watermark_directory = tmp
                Else
                    Watermark_directory = Good_DIR(Dir_Data & DEF_LOGO)
                    If Not Directory.Exists(Watermark_directory) Then
                        'Creation du répertoire image utlisateur
                        Creation_repertoire(Watermark_directory)
                    End If
                End If
            End If
            If Not Directory.Exists(Frame_directory) Then
                dd2 = System.IO.Path.GetPathRoot(Frame_directory)
                Dim tmp As String = Replace(Frame_directory, dd2, dd1)
                If Directory.Exists(tmp) Then
                    Frame_directory = tmp
                Else
                    Frame_directory = Good_DIR(Dir_Data & "Frames")
                    If Not Directory.Exists(Frame_directory) Then
                        'Creation du répertoire image utlisateur
                        Creation_repertoire(Frame_directory)
                    End If
                End If
            End If
        End If

        ' The remaining keys are stored values with no range checks, so positions, sizes and
        ' colour components are taken as read.
        b_All_Pictures = xmlf.GetElementValue("xml/config", "b_All_Pictures", 0)
        b_Source_sub_directory = xmlf.GetElementValue("xml/config", "b_Source_sub_directory", 0)
        b_fusionner_sub_directory = xmlf.GetElementValue("xml/config", "b_fusionner_sub_directory", 0)
        POS_X = xmlf.GetElementValue("xml/config", "POS_X", 0)
        POS_Y = xmlf.GetElementValue("xml/config", "POS_Y", 0)
        b_Watermark = xmlf.GetElementValue("xml/config", "b_Watermark", 0)
        Tag_size = xmlf.GetElementValue("xml/config", "Tag_size", 0)
        Watermark_txt = xmlf.GetElementValue("xml/config", "Watermark_txt", 0)
        Choix_watermark = xmlf.GetElementValue("xml/config", "Choix_watermark", 0)
        b_Thumbnail = xmlf.GetElementValue("xml/config", "b_Thumbnail", 0)
        Thumbnail_size = xmlf.GetElementValue("xml/config", "Thumbnail_size", 0)
        b_frame = xmlf.GetElementValue("xml/config", "b_frame", 0)
        MODE_image = xmlf.GetElementValue("xml/config", "MODE_image", 0)
        MODE_image_gravity = xmlf.GetElementValue("xml/config", "MODE_image_gravity", 0)
        MODE_text = xmlf.GetElementValue("xml/config", "MODE_text", 0)
        MODE_text_gravity = xmlf.GetElementValue("xml/config", "MODE_text_gravity", 0)
        Select_Font = xmlf.GetElementValue("xml/config", "Select_Font", 0)

        HTML_Dir = Good_DIR(xmlf.GetElementValue("xml/config", "HTML_Dir", 0))
        ' HTML_Dir gets only the drive-root swap and keeps its stored value when the swapped path
        ' is missing. Unlike the other directories, it has no default or folder creation here.
        If Directory.Exists(Dir_Temp) = True Then
            dd1 = System.IO.Path.GetPathRoot(exedir)
            dd2 = System.IO.Path.GetPathRoot(HTML_Dir)
            Dim tmp As String = Replace(HTML_Dir, dd2, dd1)
            If Directory.Exists(tmp) Then HTML_Dir = tmp
        End If

        GALERIE_Name = xmlf.GetElementValue("xml/config", "GALERIE_Name", 0)
        b_Open_browser = xmlf.GetElementValue("xml/config", "b_Open_browser", 0)
        b_copy_image = xmlf.GetElementValue("xml/config", "b_copy_image", 0)
        F_html_ext = xmlf.GetElementValue("xml/config", "F_html_ext", 0)
        F_html_zip = xmlf.GetElementValue("xml/config", "F_html_zip", 0)

        back_color_r = xmlf.GetElementValue("xml/config", "back_color_r", 0)
        back_color_g = xmlf.GetElementValue("xml/config", "back_color_g", 0)
        back_color_b = xmlf.GetElementValue("xml/config", "back_color_b", 0)
        font_color_r = xmlf.GetElementValue("xml/config", "font_color_r", 0)
        font_color_g = xmlf.GetElementValue("xml/config", "font_color_g", 0)
        font_color_b = xmlf.GetElementValue("xml/config", "font_color_b", 0)

        xmlf.CloseFile()
        xmlf = Nothing
    End Sub


    ''' <summary>
    ''' Builds a new XML document from the current globals and saves it to fich.
    ''' </summary>
    Public Sub Sauvegarder_Configuration_Utilisateur(ByVal fich As String)
        Dim v_version As String
        Dim tbdeb() As String
        Dim xmlf As XMLFile

        ' Any exception ends the save with its message, so the file may not be written.
        Try
            xmlf = New XMLFile()

            ' Only when no file exists yet is the language taken from the OS. "fr-CA" splits to
            ' "fr" and gives French, while "de-DE" or any other tag gives "en". When the file
            ' exists, the current Lang is kept.
            If File.Exists(fich) Then
            Else
                tbdeb = Strings.Split(GetOSLanguage(), "-")

                If tbdeb(0) = "fr" Then
                    Lang = "fr"
                Else
                    Lang = "en"
                End If
            End If

            ' Empty directory globals get defaults before writing. In Visual Basic, comparing a
            ' string with Nothing is also true when the string is empty, so "" is replaced as
            ' well.
            If Source_directory = Nothing Then Source_directory = Good_DIR(My.Computer.FileSystem.SpecialDirectories.MyPictures)
            If Output_directory = Nothing Then Output_directory = Good_DIR(Dir_Data & "out")
            If Watermark_directory = Nothing Then Watermark_directory = Good_DIR(Dir_Data & DEF_LOGO)
            If Frame_directory = Nothing Then Frame_directory = Good_DIR(Dir_Data & "Frames")
            If HTML_Dir = Nothing Then HTML_Dir = Good_DIR(Dir_Data & "WebGalerie" & car_sep & "Models" & car_sep & "1")

            'Root creation
            xmlf.CreateRoot("xml")
            xmlf.CreateAttribute("xml", "fr", "Watermark Magick", 0)

            'File description
            xmlf.CreateElement("xml", "Auteur", "Pierre Martin", 0)
            xmlf.CreateElement("xml", "Site", "http://www.photo-tools.example", 0)
            xmlf.CreateElement("xml", "about", Nothing, 0)
            ' Only the major and minor parts are kept, for example "2.3".
            v_version = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
            xmlf.CreateElement("xml/about", "Version", v_version, 0)
            ' TimeOfDay formats as hours, minutes and seconds, followed by fractions when present.
            ' The first eight characters give a value such as "14:03:27", so this element holds
            ' the time of day and not the calendar date.
            xmlf.CreateElement("xml/about", "Date", System.DateTime.Now.TimeOfDay.ToString.Substring(0, 8), 0)

            ' The config element has to exist before children are added under the xml/config path,
            ' which is the same path the loader reads.
            xmlf.CreateElement("xml", "config", Nothing, 0)
            xmlf.CreateElement("xml/config", "Lang", Lang, 0)
            ' Applying the language here lets a language chosen on a first save take effect at
            ' once.
            Change_Langue()

            xmlf.CreateElement("xml/config", "Source_directory", Source_directory, 0)
            xmlf.CreateElement("xml/config", "Output_directory", Output_directory, 0)
            xmlf.CreateElement("xml/config", "Watermark_directory", Watermark_directory, 0)
            xmlf.CreateElement("xml/config", "Frame_directory", Frame_directory, 0)
            xmlf.CreateElement("xml/config", "b_All_Pictures", b_All_Pictures, 0)
            xmlf.CreateElement("xml/config", "b_Source_sub_directory", b_Source_sub_directory, 0)
            xmlf.CreateElement("xml/config", "b_fusionner_sub_directory", b_fusionner_sub_directory, 0)
            xmlf.CreateElement("xml/config", "POS_X", POS_X, 0)
            xmlf.CreateElement("xml/config", "POS_Y", POS_Y, 0)
            xmlf.CreateElement("xml/config", "b_Watermark", b_Watermark, 0)
            xmlf.CreateElement("xml/config", "Tag_size", Tag_size, 0)
            xmlf.CreateElement("xml/config", "Watermark_txt", Watermark_txt, 0)
            xmlf.CreateElement("xml/config", "Choix_watermark", Choix_watermark, 0)
            xmlf.CreateElement("xml/config", "b_Thumbnail", b_Thumbnail, 0)
            xmlf.CreateElement("xml/config", "Thumbnail_size", Thumbnail_size, 0)
            xmlf.CreateElement("xml/config", "b_frame", b_frame, 0)
            xmlf.CreateElement("xml/config", "MODE_image", MODE_image, 0)
            xmlf.CreateElement("xml/config", "MODE_image_gravity", MODE_image_gravity, 0)
            xmlf.CreateElement("xml/config", "MODE_text", MODE_text, 0)
            xmlf.CreateElement("xml/config", "MODE_text_gravity", MODE_text_gravity, 0)
            xmlf.CreateElement("xml/config", "Select_Font", Select_Font, 0)

            xmlf.CreateElement("xml/config", "HTML_Dir", HTML_Dir, 0)
            xmlf.CreateElement("xml/config", "GALERIE_Name", GALERIE_Name, 0)
            xmlf.CreateElement("xml/config", "b_Open_browser", b_Open_browser, 0)
            xmlf.CreateElement("xml/config", "b_copy_image", b_copy_image, 0)

            xmlf.CreateElement("xml/config", "F_html_ext", F_html_ext, 0)
            xmlf.CreateElement("xml/config", "F_html_zip", F_html_zip, 0)

            xmlf.CreateElement("xml/config", "back_color_r", back_color_r, 0)
            xmlf.CreateElement("xml/config", "back_color_g", back_color_g, 0)
            xmlf.CreateElement("xml/config", "back_color_b", back_color_b, 0)
            xmlf.CreateElement("xml/config", "font_color_r", font_color_r, 0)
            xmlf.CreateElement("xml/config", "font_color_g", font_color_g, 0)
            xmlf.CreateElement("xml/config", "font_color_b", font_color_b, 0)

            xmlf.SaveFile(fich)
            xmlf.CloseFile()
            xmlf = Nothing

        Catch err As Exception
            MsgBox(err.Message)
        End Try

    End Sub

End Module
