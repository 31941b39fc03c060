' Stand-in for Windows Mobile's picture picker: hands on to Windows Forms' own OpenFileDialog,
' filtered to picture files.
Public Class SelectPictureDialog
    Inherits System.ComponentModel.Component

    Private ReadOnly dialogo As New OpenFileDialog With {.Filter = "Imagens|*.bmp;*.gif;*.jpg;*.jpeg;*.png"}

    Public Function ShowDialog() As DialogResult
        Return dialogo.ShowDialog()
    End Function

    Public ReadOnly Property FileName() As String
        Get
            Return dialogo.FileName
        End Get
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then dialogo.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
