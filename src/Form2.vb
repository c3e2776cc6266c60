Imports System.IO

''' <summary>
''' The WebGalerie editor: the gallery's settings, and each model file of HTML_Dir, saved back on
''' closing when its text changed.
''' </summary>
Partial Class Form2
    ''' <summary>
    ''' Shows the gallery settings and the text of each model file of HTML_Dir for editing. Load
    ''' copies the shared settings into the controls and reads each model into its box, keeping the
    ''' loaded text in the matching old_ variable. FormClosing copies the controls back into the
    ''' shared settings and updates Form3's output folder box. It then writes a model file only when
    ''' its box no longer matches that kept text, so untouched models are never rewritten. A read or
    ''' write error shows a message for that file, and the other files are still handled.
    ''' Dossier_Modele is the folder the models were read from at Load, and every write goes back
    ''' there.
    ''' </summary>
    Private Dossier_Modele As String

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        TP_General.Text = Lang_Form2(0)
        TP_Masque.Text = Lang_Form2(1)
        TP_WebGalerie.Text = Lang_Form2(2)
        TP_WebPicture.Text = Lang_Form2(3)
        TP_Part1.Text = Lang_Form2(4)
        TP_Part2.Text = Lang_Form2(5)
        TP_Part3.Text = Lang_Form2(6)
        TP_Part4.Text = Lang_Form2(7)
        TP_Part5.Text = Lang_Form2(8)
        TP_Part6.Text = Lang_Form2(9)
        TP_Part7.Text = Lang_Form2(10)
        TP_Part8.Text = Lang_Form2(11)
        lbl_Name.Text = Lang_Form2(17)
        lbl_HTML_Dir.Text = Lang_Form2(13)
        lbl_Galerie.Text = Lang_Form2(14)
        chk_Open_browser.Text = Lang_Form2(15)
        chk_copy_image.Text = Lang_Form2(21)

        txt_Name.Text = GALERIE_Name
        txt_HTML_Dir.Text = HTML_Dir
        txt_Galerie.Text = Output_directory
        chk_Open_browser.Checked = b_Open_browser
        chk_copy_image.Checked = b_copy_image

        ' Taken once at Load. A folder typed in txt_HTML_Dir changes HTML_Dir at closing, but this
        ' form's writes still go to the folder the texts came from.
        Dossier_Modele = HTML_Dir
        ' Each old_ value is the baseline that Ecrire_Modele compares against at closing, so it
        ' must hold exactly what the box showed after loading.
        old_masque = Lire_Modele(txt_Masque, "Masque.txt")
        old_WebGalerie = Lire_Modele(txt_WebGalerie, "WebGalerie.txt")
        old_WebPicture = Lire_Modele(txt_WebPicture, "WebPicture.txt")
        old_Part1 = Lire_Modele(txt_Part1, "Part1.txt")
        old_Part2 = Lire_Modele(txt_Part2, "Part2.txt")
        old_Part3 = Lire_Modele(txt_Part3, "Part3.txt")
        old_Part4 = Lire_Modele(txt_Part4, "Part4.txt")
        old_Part5 = Lire_Modele(txt_Part5, "Part5.txt")
        old_Part6 = Lire_Modele(txt_Part6, "Part6.txt")
        old_Part7 = Lire_Modele(txt_Part7, "Part7.txt")
        old_Part8 = Lire_Modele(txt_Part8, "Part8.txt")
    End Sub

    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        GALERIE_Name = txt_Name.Text
        HTML_Dir = Good_DIR(txt_HTML_Dir.Text)
        Output_directory = Good_DIR(txt_Galerie.Text)
        ' Form3 keeps its own copy of the output folder in a text box, so a folder changed here
        ' must also be pushed there.
        Form3.txt_directory_output.Text = Output_directory
        b_Open_browser = chk_Open_browser.Checked
        b_copy_image = chk_copy_image.Checked

        ' The calls pair each box with the same file name and old_ variable used in Load; a
        ' mismatch would compare against the wrong baseline or write into the wrong file.
        Ecrire_Modele(txt_Masque, "Masque.txt", old_masque)
        Ecrire_Modele(txt_WebGalerie, "WebGalerie.txt", old_WebGalerie)
        Ecrire_Modele(txt_WebPicture, "WebPicture.txt", old_WebPicture)
        Ecrire_Modele(txt_Part1, "Part1.txt", old_Part1)
        Ecrire_Modele(txt_Part2, "Part2.txt", old_Part2)
        Ecrire_Modele(txt_Part3, "Part3.txt", old_Part3)
        Ecrire_Modele(txt_Part4, "Part4.txt", old_Part4)
        Ecrire_Modele(txt_Part5, "Part5.txt", old_Part5)
        Ecrire_Modele(txt_Part6, "Part6.txt", old_Part6)
        Ecrire_Modele(txt_Part7, "Part7.txt", old_Part7)
        Ecrire_Modele(txt_Part8, "Part8.txt", old_Part8)
    End Sub

    ''' <summary>
    ''' Shows a model file and returns the text shown; a missing file gives "".
    ''' </summary>
    Private Function Lire_Modele(ByVal txt As TextBox, ByVal fichier As String) As String
        Try
            ' The file name is appended to the folder by plain concatenation, so Dossier_Modele
            ' must end with a path separator. When the file is absent, the box keeps whatever it
            ' already held.
            If File.Exists(Dossier_Modele + fichier) Then txt.Text = File.ReadAllText(Dossier_Modele + fichier)
        Catch ex As Exception
            ' On a read error the box is left unchanged, and that text becomes the baseline
            ' returned below.
            MsgBox(Lang_Form2(19) + vbCrLf + ex.Message, MsgBoxStyle.Critical)
        End Try
        Return txt.Text
    End Function

    Private Sub Ecrire_Modele(ByVal txt As TextBox, ByVal fichier As String, ByVal ancien As String)
        Try
            ' If the text equals the baseline, nothing is written. A model that was absent at Load
            ' and is still empty at closing therefore stays absent.
            If txt.Text <> ancien Then File.WriteAllText(Dossier_Modele + fichier, txt.Text)
        Catch ex As Exception
            MsgBox(Lang_Form2(20) + vbCrLf + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
End Class
