' Loads a text description of fonts into the shared Fonts array. Charger_fonts checks that the
' file exists. ReadByLine then fills the shared Lignes list with the file's lines.
' Lecture_Nom_Fonts scans Lignes to build one Font record per style line and sets Nb_Fonts.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports Watermark.Module2

Module Module2

    ''' <summary>
    ''' One parsed font entry. The parser in this module sets only name, family and style, so the
    ''' other fields stay Nothing here.
    ''' </summary>
    Public Structure Font
        Dim name As String
        Dim family As String
        Dim style As String
        Dim stretch As String
        Dim weight As String
        Dim glyphs As String
    End Structure

    Public Fonts() As Font
    Public NomFichier As String
    Public Lignes As ArrayList = New ArrayList()
    Public nbcol As Integer
    Public Nb_Fonts As Integer
    Public Select_Font As String

    ''' <summary>
    ''' Returns the lines in file order. On a read error it shows the message and returns the lines
    ''' read so far, which may be none.
    ''' </summary>
    Public Function ReadByLine(ByVal path As String) As ArrayList

        Dim oList As New ArrayList
        Dim objReader As StreamReader = Nothing

        Try
            objReader = New StreamReader(path, System.Text.Encoding.Default)
            With objReader
                .BaseStream.Seek(0, SeekOrigin.Begin)
                ' Peek returns -1 at the end of the stream, which ends the loop. DoEvents keeps
                ' the window responsive while a long file is read.
                Do While .Peek > 0
                    Application.DoEvents()
                    oList.Add(.ReadLine())
                Loop
            End With

        Catch err As Exception
            MsgBox(err.Message)
        Finally
            If objReader IsNot Nothing Then objReader.Close()
        End Try

        Return oList
    End Function


    ''' <summary>
    ''' A missing file only shows a message with the path, and Fonts, Lignes and Nb_Fonts keep their
    ''' previous values.
    ''' </summary>
    Public Sub Charger_fonts(ByVal ipath As String)

        Try
            If File.Exists(ipath) Then
                Lignes = ReadByLine(ipath)
                Lecture_Nom_Fonts()
            Else
                MsgBox(Lang_Form1(14) & " !" & vbCrLf & ipath, MsgBoxStyle.Critical)
            End If

        Catch err As Exception
            MsgBox(err.Message)
        End Try

    End Sub


    Private Sub Lecture_Nom_Fonts()

        Dim s As String
        Dim t() As String
        Dim n As Integer
        Dim i As Integer

        Try

            n = 0
            s = ":"

            ReDim Fonts(n)

            For i = 0 To Lignes.Count - 1
                Application.DoEvents()

                ' The value is the text between the first and second colon with every space
                ' removed, so a line "Font: Arial Bold" gives "ArialBold".
                If InStr(Lignes(i), "Font:") <> 0 Then
                    t = Split(Lignes(i), s)
                    t(1) = Replace(t(1), " ", "")
                    Fonts(n).name = t(1)
                End If

                If InStr(Lignes(i), "family:") <> 0 Then
                    t = Split(Lignes(i), s)
                    t(1) = Replace(t(1), " ", "")
                    Fonts(n).family = t(1)
                End If

                ' A style line closes the current record: n moves on and the array grows, so the
                ' next Font line fills a new slot.
                If InStr(Lignes(i), "style:") <> 0 Then
                    t = Split(Lignes(i), s)
                    t(1) = Replace(t(1), " ", "")
                    Fonts(n).style = t(1)
                    n += 1
                    ReDim Preserve Fonts(n)
                End If

            Next i

            ' The loop leaves one empty slot after the last record, and this step drops it. With
            ' three style lines, n ends at 3, Fonts is cut to indices 0 to 2 and Nb_Fonts becomes
            ' 2, the last index rather than a count.
            If n > 0 Then
                n -= 1
                ReDim Preserve Fonts(n)
            End If

            Nb_Fonts = n

        Catch err As Exception
            MsgBox(err.Message)
        End Try

    End Sub


End Module
