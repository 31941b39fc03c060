''' <summary>
''' Fills a picture box with either a new 640x480 high-quality still photo from the camera or a
''' picture chosen from the device, and a menu item exits the application. Each menu handler runs a
''' dialog helper, which returns the file path on OK or Nothing otherwise, and then passes that path
''' to atualizaImagem.
''' </summary>
Public Class Form1

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Runs the message loop on the default Form1 instance.
    ''' </summary>
    Public Shared Sub Main()
        Application.Run(My.Forms.Form1)
    End Sub

#End Region

    Private Sub mnuCapturarImagem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCapturarImagem.Click

        atualizaImagem(obtemImagem)

    End Sub

    Private Sub atualizaImagem(ByVal nomeArquivo As String)

        ' Nothing means the dialog was cancelled, so the current picture stays on screen.
        If nomeArquivo Is Nothing Then Return

        ' The old bitmap is disposed only after the new one is assigned. If loading the file
        ' throws, the box keeps its previous image.
        Dim imagemAnterior As Image = picImagem.Image
        picImagem.Image = New Bitmap(nomeArquivo)
        If imagemAnterior IsNot Nothing Then imagemAnterior.Dispose()

    End Sub

    Private Function obtemImagem() As String

        Dim capturarImagem As Microsoft.WindowsMobile.Forms.CameraCaptureDialog
        Dim nomeArquivo As String = Nothing

        capturarImagem = New Microsoft.WindowsMobile.Forms.CameraCaptureDialog
        capturarImagem.Mode = Microsoft.WindowsMobile.Forms.CameraCaptureMode.Still
        capturarImagem.StillQuality = Microsoft.WindowsMobile.Forms.CameraCaptureStillQuality.High
        capturarImagem.Resolution = New Size(640, 480)
        If capturarImagem.ShowDialog = DialogResult.OK Then nomeArquivo = capturarImagem.FileName

        Me.Show()
        capturarImagem.Dispose()

        Return nomeArquivo

    End Function

    Private Sub mnuCarregarImagem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCarregarImagem.Click

        atualizaImagem(carregaImagem)

    End Sub

    Private Function carregaImagem() As String

        Dim selecionarImagem As Microsoft.WindowsMobile.Forms.SelectPictureDialog
        Dim nomeArquivo As String = Nothing

        selecionarImagem = New Microsoft.WindowsMobile.Forms.SelectPictureDialog

        If selecionarImagem.ShowDialog = DialogResult.OK Then nomeArquivo = selecionarImagem.FileName

        Me.Show()
        selecionarImagem.Dispose()

        Return nomeArquivo

    End Function

    Private Sub mnuSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSair.Click

        Application.Exit()

    End Sub

End Class
