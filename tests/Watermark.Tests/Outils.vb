Imports System.Collections.Concurrent
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: one thread for every form, as the program has; folders and pictures
''' made with ImageMagick; a settings file; Form3 loaded as the program loads it.
''' </summary>
Friend Module Outils
    Private ReadOnly Actions As New BlockingCollection(Of Action)
    Private Thread_UI As Thread

    ''' <summary>
    ''' Runs action on the forms' thread. A test that reaches a MsgBox fails here after two minutes
    ''' instead of hanging.
    ''' </summary>
    Sub Sur_UI(ByVal action As Action)
        If Thread_UI Is Nothing Then
            Thread_UI = New Thread(Sub()
                                       For Each a As Action In Actions.GetConsumingEnumerable()
                                           a()
                                       Next
                                   End Sub)
            Thread_UI.IsBackground = True
            Thread_UI.SetApartmentState(ApartmentState.STA)
            Thread_UI.Start()
        End If
        Dim erreur As Exception = Nothing
        Dim fini As New ManualResetEventSlim()
        Actions.Add(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            erreur = ex
                        End Try
                        fini.Set()
                    End Sub)
        If Not fini.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("The forms' thread is blocked (a MsgBox?)")
        If erreur IsNot Nothing Then Throw New Exception(erreur.Message, erreur)
    End Sub

    Function Nouveau_Dossier() As String
        Dim dossier As String = Path.Combine(Path.GetTempPath(), "wm-test-" + Guid.NewGuid().ToString("N")) + "/"
        Directory.CreateDirectory(dossier)
        Return dossier
    End Function

    ''' <summary>
    ''' Runs ImageMagick's convert with these arguments, e.g. a picture: "-size 80x60 xc:grey a.png".
    ''' </summary>
    Sub Magick(ByVal arguments As String)
        Using p As Process = Process.Start(New ProcessStartInfo("convert", arguments) With {.UseShellExecute = False})
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception("convert " + arguments)
        End Using
    End Sub

    Function Lire_Image(ByVal fichier As String) As Bitmap
        Using fs As New FileStream(fichier, FileMode.Open, FileAccess.Read)
            Return New Bitmap(Image.FromStream(fs))
        End Using
    End Function

    ''' <summary>
    ''' True when a pixel of the rectangle fits the test.
    ''' </summary>
    Function Pixel_Dans(ByVal img As Bitmap, ByVal zone As Rectangle, ByVal test As Func(Of Color, Boolean)) As Boolean
        For x As Integer = zone.Left To zone.Right - 1
            For y As Integer = zone.Top To zone.Bottom - 1
                If test(img.GetPixel(x, y)) Then Return True
            Next
        Next
        Return False
    End Function

    Function Est_Rouge(ByVal c As Color) As Boolean
        Return c.R > 200 And c.G < 60 And c.B < 60
    End Function

    Function Est_Bleu(ByVal c As Color) As Boolean
        Return c.A > 200 And c.B > 150 And c.R < 80 And c.G < 80
    End Function

    ''' <summary>
    ''' The settings file that Form3's Load reads, with the folders given.
    ''' </summary>
    Sub Ecrire_Config(ByVal lang As String, ByVal source As String, ByVal output As String, ByVal logos As String, ByVal cadres As String)
        Dim xml As String = "<xml><config><Lang>" + lang + "</Lang>" +
            "<Source_directory>" + source + "</Source_directory><Output_directory>" + output + "</Output_directory>" +
            "<Watermark_directory>" + logos + "</Watermark_directory><Frame_directory>" + cadres + "</Frame_directory>" +
            "<b_Source_sub_directory>True</b_Source_sub_directory><b_fusionner_sub_directory>False</b_fusionner_sub_directory>" +
            "<b_Watermark>True</b_Watermark><b_frame>False</b_frame><b_Thumbnail>False</b_Thumbnail><b_All_Pictures>False</b_All_Pictures>" +
            "<POS_X>0</POS_X><POS_Y>0</POS_Y><Tag_size>20</Tag_size><Choix_watermark>0</Choix_watermark>" +
            "<MODE_image>0</MODE_image><MODE_image_gravity>6</MODE_image_gravity><MODE_text>0</MODE_text><MODE_text_gravity>6</MODE_text_gravity>" +
            "<Thumbnail_size>160x120</Thumbnail_size><Select_Font></Select_Font></config></xml>"
        REP_DEF()
        File.WriteAllText(Dir_Data + "config.xml", xml)
    End Sub

    ''' <summary>
    ''' A world for a run: a source folder with two 800x600 olive pictures, a red 100x100 logo, a
    ''' frame whose border is 10 px on a 200x150 black inside, and an empty output folder; then
    ''' Form3 shown as the program shows it. Call on the forms' thread.
    ''' </summary>
    Function Monde(Optional ByVal lang As String = "en") As Form3
        Dim racine As String = Nouveau_Dossier()
        For Each d As String In {"src", "out", "logo", "cadres"}
            Directory.CreateDirectory(racine + d)
        Next
        Magick("-size 800x600 xc:#608040 """ + racine + "src/a.png""")
        Magick("-size 800x600 xc:#608040 """ + racine + "src/b.png""")
        Magick("-size 100x100 xc:red """ + racine + "logo/rouge.png""")
        Magick("-size 180x130 xc:black -bordercolor white -border 10 """ + racine + "cadres/blanc.png""")
        Ecrire_Config(lang, racine + "src/", racine + "out/", racine + "logo/", racine + "cadres/")
        Return Charger_Form3()
    End Function

    ''' <summary>
    ''' A new Form3 default instance, shown, with the module settings that the file does not hold
    ''' back at the program's defaults.
    ''' </summary>
    Function Charger_Form3() As Form3
        Global.Watermark.My.MyProject.Forms.Form3 = Nothing
        Img_TYP_Source = ".*"
        Img_TYP_Output = ".jpg"
        Output_Size = "640x480"
        b_stop = True
        bb_imagemagick = True
        nb_imagemagick = 0
        Dim f As Form3 = Global.Watermark.My.MyProject.Forms.Form3
        f.Show()
        Application.DoEvents()
        Return f
    End Function
End Module
