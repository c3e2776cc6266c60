<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Form1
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
        Me.txt_debug = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txt_debug
        '
        Me.txt_debug.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_debug.Location = New System.Drawing.Point(0, 0)
        Me.txt_debug.Multiline = True
        Me.txt_debug.Name = "txt_debug"
        Me.txt_debug.ReadOnly = True
        Me.txt_debug.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_debug.Size = New System.Drawing.Size(684, 361)
        Me.txt_debug.TabIndex = 0
        Me.txt_debug.WordWrap = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 361)
        Me.Controls.Add(Me.txt_debug)
        Me.Name = "Form1"
        Me.Text = "Debug"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt_debug As System.Windows.Forms.TextBox
End Class
