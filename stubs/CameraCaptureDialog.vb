' Stand-in for the device's camera: a MessageBox with OK and Cancel stands for the shutter. What the
' lens sees is the picture file named by the environment variable CAMERA_SCENE (unset: a blank frame);
' the still is that scene drawn at Resolution and saved as a new JPEG file in the temp folder.
Public Class CameraCaptureDialog
    Inherits System.ComponentModel.Component

    Public Mode As CameraCaptureMode
    Public StillQuality As CameraCaptureStillQuality
    Public Resolution As Size
    Public FileName As String

    Public Function ShowDialog() As DialogResult

        If MessageBox.Show("Capturar imagem?", "Camera", MessageBoxButtons.OKCancel) <> DialogResult.OK Then Return DialogResult.Cancel

        Dim cena As String = Environment.GetEnvironmentVariable("CAMERA_SCENE")
        Using foto As New Bitmap(Resolution.Width, Resolution.Height), g As Graphics = Graphics.FromImage(foto)
            g.Clear(Color.White)
            If Not String.IsNullOrEmpty(cena) Then
                Using imagem As Image = Image.FromFile(cena)
                    g.DrawImage(imagem, 0, 0, Resolution.Width, Resolution.Height)
                End Using
            End If
            Dim parametros As New EncoderParameters(1)
            parametros.Param(0) = New EncoderParameter(Encoder.Quality, CLng(StillQuality))
            FileName = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".jpg")
            foto.Save(FileName, ImageCodecInfo.GetImageEncoders().First(Function(c) c.MimeType = "image/jpeg"), parametros)
        End Using
        Return DialogResult.OK

    End Function

End Class

Public Enum CameraCaptureMode
    Still
End Enum

' Each value is the JPEG encoder's quality for it.
Public Enum CameraCaptureStillQuality
    High = 95
End Enum
