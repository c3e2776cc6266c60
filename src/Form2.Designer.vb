<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TC_Modele = New System.Windows.Forms.TabControl
        Me.TP_General = New System.Windows.Forms.TabPage
        Me.lbl_Name = New System.Windows.Forms.Label
        Me.txt_Name = New System.Windows.Forms.TextBox
        Me.lbl_HTML_Dir = New System.Windows.Forms.Label
        Me.txt_HTML_Dir = New System.Windows.Forms.TextBox
        Me.lbl_Galerie = New System.Windows.Forms.Label
        Me.txt_Galerie = New System.Windows.Forms.TextBox
        Me.chk_Open_browser = New System.Windows.Forms.CheckBox
        Me.chk_copy_image = New System.Windows.Forms.CheckBox
        Me.TP_Masque = New System.Windows.Forms.TabPage
        Me.txt_Masque = New System.Windows.Forms.TextBox
        Me.TP_WebGalerie = New System.Windows.Forms.TabPage
        Me.txt_WebGalerie = New System.Windows.Forms.TextBox
        Me.TP_WebPicture = New System.Windows.Forms.TabPage
        Me.txt_WebPicture = New System.Windows.Forms.TextBox
        Me.TP_Part1 = New System.Windows.Forms.TabPage
        Me.txt_Part1 = New System.Windows.Forms.TextBox
        Me.TP_Part2 = New System.Windows.Forms.TabPage
        Me.txt_Part2 = New System.Windows.Forms.TextBox
        Me.TP_Part3 = New System.Windows.Forms.TabPage
        Me.txt_Part3 = New System.Windows.Forms.TextBox
        Me.TP_Part4 = New System.Windows.Forms.TabPage
        Me.txt_Part4 = New System.Windows.Forms.TextBox
        Me.TP_Part5 = New System.Windows.Forms.TabPage
        Me.txt_Part5 = New System.Windows.Forms.TextBox
        Me.TP_Part6 = New System.Windows.Forms.TabPage
        Me.txt_Part6 = New System.Windows.Forms.TextBox
        Me.TP_Part7 = New System.Windows.Forms.TabPage
        Me.txt_Part7 = New System.Windows.Forms.TextBox
        Me.TP_Part8 = New System.Windows.Forms.TabPage
        Me.txt_Part8 = New System.Windows.Forms.TextBox
        Me.TC_Modele.SuspendLayout()
        Me.TP_General.SuspendLayout()
        Me.TP_Masque.SuspendLayout()
        Me.TP_WebGalerie.SuspendLayout()
        Me.TP_WebPicture.SuspendLayout()
        Me.TP_Part1.SuspendLayout()
        Me.TP_Part2.SuspendLayout()
        Me.TP_Part3.SuspendLayout()
        Me.TP_Part4.SuspendLayout()
        Me.TP_Part5.SuspendLayout()
        Me.TP_Part6.SuspendLayout()
        Me.TP_Part7.SuspendLayout()
        Me.TP_Part8.SuspendLayout()
        Me.SuspendLayout()
        '
        'TC_Modele
        '
        Me.TC_Modele.Controls.Add(Me.TP_General)
        Me.TC_Modele.Controls.Add(Me.TP_Masque)
        Me.TC_Modele.Controls.Add(Me.TP_WebGalerie)
        Me.TC_Modele.Controls.Add(Me.TP_WebPicture)
        Me.TC_Modele.Controls.Add(Me.TP_Part1)
        Me.TC_Modele.Controls.Add(Me.TP_Part2)
        Me.TC_Modele.Controls.Add(Me.TP_Part3)
        Me.TC_Modele.Controls.Add(Me.TP_Part4)
        Me.TC_Modele.Controls.Add(Me.TP_Part5)
        Me.TC_Modele.Controls.Add(Me.TP_Part6)
        Me.TC_Modele.Controls.Add(Me.TP_Part7)
        Me.TC_Modele.Controls.Add(Me.TP_Part8)
        Me.TC_Modele.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TC_Modele.Location = New System.Drawing.Point(0, 0)
        Me.TC_Modele.Name = "TC_Modele"
        Me.TC_Modele.SelectedIndex = 0
        Me.TC_Modele.Size = New System.Drawing.Size(624, 441)
        Me.TC_Modele.TabIndex = 0
        '
        'TP_General
        '
        Me.TP_General.Controls.Add(Me.lbl_Name)
        Me.TP_General.Controls.Add(Me.txt_Name)
        Me.TP_General.Controls.Add(Me.lbl_HTML_Dir)
        Me.TP_General.Controls.Add(Me.txt_HTML_Dir)
        Me.TP_General.Controls.Add(Me.lbl_Galerie)
        Me.TP_General.Controls.Add(Me.txt_Galerie)
        Me.TP_General.Controls.Add(Me.chk_Open_browser)
        Me.TP_General.Controls.Add(Me.chk_copy_image)
        Me.TP_General.Location = New System.Drawing.Point(4, 22)
        Me.TP_General.Name = "TP_General"
        Me.TP_General.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_General.Size = New System.Drawing.Size(616, 415)
        Me.TP_General.TabIndex = 0
        Me.TP_General.Text = "General"
        Me.TP_General.UseVisualStyleBackColor = True
        '
        'lbl_Name
        '
        Me.lbl_Name.AutoSize = True
        Me.lbl_Name.Location = New System.Drawing.Point(8, 12)
        Me.lbl_Name.Name = "lbl_Name"
        Me.lbl_Name.TabIndex = 0
        Me.lbl_Name.Text = "Name"
        '
        'txt_Name
        '
        Me.txt_Name.Location = New System.Drawing.Point(8, 30)
        Me.txt_Name.Size = New System.Drawing.Size(600, 20)
        Me.txt_Name.Name = "txt_Name"
        Me.txt_Name.TabIndex = 1
        '
        'lbl_HTML_Dir
        '
        Me.lbl_HTML_Dir.AutoSize = True
        Me.lbl_HTML_Dir.Location = New System.Drawing.Point(8, 62)
        Me.lbl_HTML_Dir.Name = "lbl_HTML_Dir"
        Me.lbl_HTML_Dir.TabIndex = 2
        Me.lbl_HTML_Dir.Text = "HTML Dir"
        '
        'txt_HTML_Dir
        '
        Me.txt_HTML_Dir.Location = New System.Drawing.Point(8, 80)
        Me.txt_HTML_Dir.Size = New System.Drawing.Size(600, 20)
        Me.txt_HTML_Dir.Name = "txt_HTML_Dir"
        Me.txt_HTML_Dir.TabIndex = 3
        '
        'lbl_Galerie
        '
        Me.lbl_Galerie.AutoSize = True
        Me.lbl_Galerie.Location = New System.Drawing.Point(8, 112)
        Me.lbl_Galerie.Name = "lbl_Galerie"
        Me.lbl_Galerie.TabIndex = 4
        Me.lbl_Galerie.Text = "Galerie"
        '
        'txt_Galerie
        '
        Me.txt_Galerie.Location = New System.Drawing.Point(8, 130)
        Me.txt_Galerie.Size = New System.Drawing.Size(600, 20)
        Me.txt_Galerie.Name = "txt_Galerie"
        Me.txt_Galerie.TabIndex = 5
        '
        'chk_Open_browser
        '
        Me.chk_Open_browser.AutoSize = True
        Me.chk_Open_browser.Location = New System.Drawing.Point(8, 162)
        Me.chk_Open_browser.Name = "chk_Open_browser"
        Me.chk_Open_browser.TabIndex = 6
        Me.chk_Open_browser.Text = "Open browser"
        Me.chk_Open_browser.UseVisualStyleBackColor = True
        '
        'chk_copy_image
        '
        Me.chk_copy_image.AutoSize = True
        Me.chk_copy_image.Location = New System.Drawing.Point(8, 188)
        Me.chk_copy_image.Name = "chk_copy_image"
        Me.chk_copy_image.TabIndex = 7
        Me.chk_copy_image.Text = "copy image"
        Me.chk_copy_image.UseVisualStyleBackColor = True
        '
        'TP_Masque
        '
        Me.TP_Masque.Controls.Add(Me.txt_Masque)
        Me.TP_Masque.Location = New System.Drawing.Point(4, 22)
        Me.TP_Masque.Name = "TP_Masque"
        Me.TP_Masque.Size = New System.Drawing.Size(616, 415)
        Me.TP_Masque.TabIndex = 1
        Me.TP_Masque.Text = "Masque"
        Me.TP_Masque.UseVisualStyleBackColor = True
        '
        'txt_Masque
        '
        Me.txt_Masque.AcceptsTab = True
        Me.txt_Masque.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_Masque.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txt_Masque.Multiline = True
        Me.txt_Masque.Name = "txt_Masque"
        Me.txt_Masque.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Masque.TabIndex = 0
        Me.txt_Masque.WordWrap = False
        '
        'TP_WebGalerie
        '
        Me.TP_WebGalerie.Controls.Add(Me.txt_WebGalerie)
        Me.TP_WebGalerie.Location = New System.Drawing.Point(4, 22)
        Me.TP_WebGalerie.Name = "TP_WebGalerie"
        Me.TP_WebGalerie.Size = New System.Drawing.Size(616, 415)
        Me.TP_WebGalerie.TabIndex = 2
        Me.TP_WebGalerie.Text = "WebGalerie"
        Me.TP_WebGalerie.UseVisualStyleBackColor = True
        '
        'txt_WebGalerie
        '
        Me.txt_WebGalerie.AcceptsTab = True
        Me.txt_WebGalerie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_WebGalerie.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txt_WebGalerie.Multiline = True
        Me.txt_WebGalerie.Name = "txt_WebGalerie"
        Me.txt_WebGalerie.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_WebGalerie.TabIndex = 0
        Me.txt_WebGalerie.WordWrap = False
        '
        'TP_WebPicture
        '
        Me.TP_WebPicture.Controls.Add(Me.txt_WebPicture)
        Me.TP_WebPicture.Location = New System.Drawing.Point(4, 22)
        Me.TP_WebPicture.Name = "TP_WebPicture"
        Me.TP_WebPicture.Size = New System.Drawing.Size(616, 415)
        Me.TP_WebPicture.TabIndex = 3
        Me.TP_WebPicture.Text = "WebPicture"
        Me.TP_WebPicture.UseVisualStyleBackColor = True
        '
        'txt_WebPicture
        '
        Me.txt_WebPicture.AcceptsTab = True
        Me.txt_WebPicture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_WebPicture.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txt_WebPicture.Multiline = True
        Me.txt_WebPicture.Name = "txt_WebPicture"
        Me.txt_WebPicture.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_WebPicture.TabIndex = 0
        Me.txt_WebPicture.WordWrap = False
        '
        'TP_Part1
        '
        Me.TP_Part1.Controls.Add(Me.txt_Part1)
        Me.TP_Part1.Location = New System.Drawing.Point(4, 22)
        Me.TP_Part1.Name = "TP_Part1"
        Me.TP_Part1.Size = New System.Drawing.Size(616, 415)
        Me.TP_Part1.TabIndex = 4
        Me.TP_Part1.Text = "Part1"
        Me.TP_Part1.UseVisualStyleBackColor = True
        '
        'txt_Part1
        '
        Me.txt_Part1.AcceptsTab = True
        Me.txt_Part1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_Part1.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txt_Part1.Multiline = True
        Me.txt_Part1.Name = "txt_Part1"
        Me.txt_Part1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Part1.TabIndex = 0
        Me.txt_Part1.WordWrap = False
        '
        'TP_Part2
        '
        Me.TP_Part2.Controls.Add(Me.txt_Part2)
        Me.TP_Part2.Location = New System.Drawing.Point(4, 22)
        Me.TP_Part2.Name = "TP_Part2"
        Me.TP_Part2.Size = New System.Drawing.Size(616, 415)
        Me.TP_Part2.TabIndex = 5
        Me.TP_Part2.Text = "Part2"
        Me.TP_Part2.UseVisualStyleBackColor = True
        '
        'txt_Part2
        '
        Me.txt_Part2.AcceptsTab = True
        Me.txt_Part2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_Part2.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txt_Part2.Multiline = True
        Me.txt_Part2.Name = "txt_Part2"
        Me.txt_Part2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Part2.TabIndex = 0
        Me.txt_Part2.WordWrap = False
        '
        'TP_Part3
        '
        Me.TP_Part3.Controls.Add(Me.txt_Part3)
        Me.TP_Part3.Location = New System.Drawing.Point(4, 22)
        Me.TP_Part3.Name = "TP_Part3"
        Me.TP_Part3.Size = New System.Drawing.Size(616, 415)
        Me.TP_Part3.TabIndex = 6
        Me.TP_Part3.Text = "Part3"
        Me.TP_Part3.UseVisualStyleBackColor = True
        '
        'txt_Part3
        '
        Me.txt_Part3.AcceptsTab = True
        Me.txt_Part3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_Part3.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txt_Part3.Multiline = True
        Me.txt_Part3.Name = "txt_Part3"
        Me.txt_Part3.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Part3.TabIndex = 0
        Me.txt_Part3.WordWrap = False
        '
        'TP_Part4
        '
        Me.TP_Part4.Controls.Add(Me.txt_Part4)
        Me.TP_Part4.Location = New System.Drawing.Point(4, 22)
        Me.TP_Part4.Name = "TP_Part4"
        Me.TP_Part4.Size = New System.Drawing.Size(616, 415)
        Me.TP_Part4.TabIndex = 7
        Me.TP_Part4.Text = "Part4"
        Me.TP_Part4.UseVisualStyleBackColor = True
        '
        'txt_Part4
        '
        Me.txt_Part4.AcceptsTab = True
        Me.txt_Part4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_Part4.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txt_Part4.Multiline = True
        Me.txt_Part4.Name = "txt_Part4"
        Me.txt_Part4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Part4.TabIndex = 0
        Me.txt_Part4.WordWrap = False
        '
        'TP_Part5
        '
        Me.TP_Part5.Controls.Add(Me.txt_Part5)
        Me.TP_Part5.Location = New System.Drawing.Point(4, 22)
        Me.TP_Part5.Name = "TP_Part5"
        Me.TP_Part5.Size = New System.Drawing.Size(616, 415)
        Me.TP_Part5.TabIndex = 8
        Me.TP_Part5.Text = "Part5"
        Me.TP_Part5.UseVisualStyleBackColor = True
        '
        'txt_Part5
        '
        Me.txt_Part5.AcceptsTab = True
        Me.txt_Part5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_Part5.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txt_Part5.Multiline = True
        Me.txt_Part5.Name = "txt_Part5"
        Me.txt_Part5.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Part5.TabIndex = 0
        Me.txt_Part5.WordWrap = False
        '
        'TP_Part6
        '
        Me.TP_Part6.Controls.Add(Me.txt_Part6)
        Me.TP_Part6.Location = New System.Drawing.Point(4, 22)
        Me.TP_Part6.Name = "TP_Part6"
        Me.TP_Part6.Size = New System.Drawing.Size(616, 415)
        Me.TP_Part6.TabIndex = 9
        Me.TP_Part6.Text = "Part6"
        Me.TP_Part6.UseVisualStyleBackColor = True
        '
        'txt_Part6
        '
        Me.txt_Part6.AcceptsTab = True
        Me.txt_Part6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_Part6.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txt_Part6.Multiline = True
        Me.txt_Part6.Name = "txt_Part6"
        Me.txt_Part6.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Part6.TabIndex = 0
        Me.txt_Part6.WordWrap = False
        '
        'TP_Part7
        '
        Me.TP_Part7.Controls.Add(Me.txt_Part7)
        Me.TP_Part7.Location = New System.Drawing.Point(4, 22)
        Me.TP_Part7.Name = "TP_Part7"
        Me.TP_Part7.Size = New System.Drawing.Size(616, 415)
        Me.TP_Part7.TabIndex = 10
        Me.TP_Part7.Text = "Part7"
        Me.TP_Part7.UseVisualStyleBackColor = True
        '
        'txt_Part7
        '
        Me.txt_Part7.AcceptsTab = True
        Me.txt_Part7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_Part7.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txt_Part7.Multiline = True
        Me.txt_Part7.Name = "txt_Part7"
        Me.txt_Part7.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Part7.TabIndex = 0
        Me.txt_Part7.WordWrap = False
        '
        'TP_Part8
        '
        Me.TP_Part8.Controls.Add(Me.txt_Part8)
        Me.TP_Part8.Location = New System.Drawing.Point(4, 22)
        Me.TP_Part8.Name = "TP_Part8"
        Me.TP_Part8.Size = New System.Drawing.Size(616, 415)
        Me.TP_Part8.TabIndex = 11
        Me.TP_Part8.Text = "Part8"
        Me.TP_Part8.UseVisualStyleBackColor = True
        '
        'txt_Part8
        '
        Me.txt_Part8.AcceptsTab = True
        Me.txt_Part8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_Part8.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txt_Part8.Multiline = True
        Me.txt_Part8.Name = "txt_Part8"
        Me.txt_Part8.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Part8.TabIndex = 0
        Me.txt_Part8.WordWrap = False
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 441)
        Me.Controls.Add(Me.TC_Modele)
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WebGalerie"
        Me.TC_Modele.ResumeLayout(False)
        Me.TP_General.ResumeLayout(False)
        Me.TP_General.PerformLayout()
        Me.TP_Masque.ResumeLayout(False)
        Me.TP_Masque.PerformLayout()
        Me.TP_WebGalerie.ResumeLayout(False)
        Me.TP_WebGalerie.PerformLayout()
        Me.TP_WebPicture.ResumeLayout(False)
        Me.TP_WebPicture.PerformLayout()
        Me.TP_Part1.ResumeLayout(False)
        Me.TP_Part1.PerformLayout()
        Me.TP_Part2.ResumeLayout(False)
        Me.TP_Part2.PerformLayout()
        Me.TP_Part3.ResumeLayout(False)
        Me.TP_Part3.PerformLayout()
        Me.TP_Part4.ResumeLayout(False)
        Me.TP_Part4.PerformLayout()
        Me.TP_Part5.ResumeLayout(False)
        Me.TP_Part5.PerformLayout()
        Me.TP_Part6.ResumeLayout(False)
        Me.TP_Part6.PerformLayout()
        Me.TP_Part7.ResumeLayout(False)
        Me.TP_Part7.PerformLayout()
        Me.TP_Part8.ResumeLayout(False)
        Me.TP_Part8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TC_Modele As System.Windows.Forms.TabControl
    Friend WithEvents TP_General As System.Windows.Forms.TabPage
    Friend WithEvents lbl_Name As System.Windows.Forms.Label
    Friend WithEvents txt_Name As System.Windows.Forms.TextBox
    Friend WithEvents lbl_HTML_Dir As System.Windows.Forms.Label
    Friend WithEvents txt_HTML_Dir As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Galerie As System.Windows.Forms.Label
    Friend WithEvents txt_Galerie As System.Windows.Forms.TextBox
    Friend WithEvents chk_Open_browser As System.Windows.Forms.CheckBox
    Friend WithEvents chk_copy_image As System.Windows.Forms.CheckBox
    Friend WithEvents TP_Masque As System.Windows.Forms.TabPage
    Friend WithEvents txt_Masque As System.Windows.Forms.TextBox
    Friend WithEvents TP_WebGalerie As System.Windows.Forms.TabPage
    Friend WithEvents txt_WebGalerie As System.Windows.Forms.TextBox
    Friend WithEvents TP_WebPicture As System.Windows.Forms.TabPage
    Friend WithEvents txt_WebPicture As System.Windows.Forms.TextBox
    Friend WithEvents TP_Part1 As System.Windows.Forms.TabPage
    Friend WithEvents txt_Part1 As System.Windows.Forms.TextBox
    Friend WithEvents TP_Part2 As System.Windows.Forms.TabPage
    Friend WithEvents txt_Part2 As System.Windows.Forms.TextBox
    Friend WithEvents TP_Part3 As System.Windows.Forms.TabPage
    Friend WithEvents txt_Part3 As System.Windows.Forms.TextBox
    Friend WithEvents TP_Part4 As System.Windows.Forms.TabPage
    Friend WithEvents txt_Part4 As System.Windows.Forms.TextBox
    Friend WithEvents TP_Part5 As System.Windows.Forms.TabPage
    Friend WithEvents txt_Part5 As System.Windows.Forms.TextBox
    Friend WithEvents TP_Part6 As System.Windows.Forms.TabPage
    Friend WithEvents txt_Part6 As System.Windows.Forms.TextBox
    Friend WithEvents TP_Part7 As System.Windows.Forms.TabPage
    Friend WithEvents txt_Part7 As System.Windows.Forms.TextBox
    Friend WithEvents TP_Part8 As System.Windows.Forms.TabPage
    Friend WithEvents txt_Part8 As System.Windows.Forms.TextBox
End Class
