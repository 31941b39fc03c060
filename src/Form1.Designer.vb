<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnu = New System.Windows.Forms.MenuItem
        Me.mnuCapturarImagem = New System.Windows.Forms.MenuItem
        Me.mnuCarregarImagem = New System.Windows.Forms.MenuItem
        Me.mnuSair = New System.Windows.Forms.MenuItem
        Me.picImagem = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.mnu)
        '
        'mnu
        '
        Me.mnu.MenuItems.Add(Me.mnuCapturarImagem)
        Me.mnu.MenuItems.Add(Me.mnuCarregarImagem)
        Me.mnu.MenuItems.Add(Me.mnuSair)
        Me.mnu.Text = "Menu"
        '
        'mnuCapturarImagem
        '
        Me.mnuCapturarImagem.Text = "Capturar  Imagem "
        '
        'mnuCarregarImagem
        '
        Me.mnuCarregarImagem.Text = "Carregar Imagem"
        '
        'mnuSair
        '
        Me.mnuSair.Text = "Sair"
        '
        'picImagem
        '
        Me.picImagem.Location = New System.Drawing.Point(0, 3)
        Me.picImagem.Name = "picImagem"
        Me.picImagem.Size = New System.Drawing.Size(237, 260)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(131.0!, 131.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(240, 266)
        Me.Controls.Add(Me.picImagem)
        Me.Menu = Me.mainMenu1
        Me.Name = "Form1"
        Me.Text = "Tratando Imagens"
        Me.ResumeLayout(False)

    End Sub
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCapturarImagem As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCarregarImagem As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSair As System.Windows.Forms.MenuItem
    Friend WithEvents picImagem As System.Windows.Forms.PictureBox

End Class
