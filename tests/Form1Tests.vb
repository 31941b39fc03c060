''' <summary>
''' Drives Form1 through its menu as a user would, with each test arming a timer through Passos
''' before making a blocking call (Main or a menu click that opens a modal dialog), so the timer's
''' ticks can act inside that call's message loop. Escolhe builds on this to find the opened dialog,
''' fill it in, click a button and read the picture the form then shows. Figura writes solid-colour
''' PNG files as input, and the camera test points CAMERA_SCENE at one of them.
''' </summary>
Public Class Form1Tests

    ' Runs acao on the ticks of a Windows Forms Timer, inside whatever modal loop is running, until it returns True.
    Private Shared Function Passos(ByVal acao As Func(Of Boolean)) As Timer
        ' A Windows Forms timer ticks only while some message loop runs, so ticks arrive inside
        ' the modal loop started after this; callers dispose it with Using.
        Dim relogio As New Timer With {.Interval = 200}
        AddHandler relogio.Tick, Sub() If acao() Then relogio.Stop()
        relogio.Start()
        Return relogio
    End Function

    Private Shared Function Todos(ByVal pai As Control) As IEnumerable(Of Control)
        ' Pre-order walk: each control comes before all its nested children.
        Return pai.Controls.Cast(Of Control).SelectMany(Function(c) Todos(c).Prepend(c))
    End Function

    ' Clicks menu item "item" and answers the dialog it opens as a user does: types texto into its
    ' file-name box (the editable plain ComboBox), if given, and clicks the button named botao.
    ' Returns the image then shown.
    Private Shared Function Escolhe(ByVal janela As Form1, ByVal item As Integer, ByVal botao As String, Optional ByVal texto As String = Nothing) As Image
        Using Passos(Function()
                         ' Returns False until a form other than janela exists, so ticks keep
                         ' polling until the dialog appears.
                         Dim dialogo As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f IsNot janela)
                         If dialogo Is Nothing Then Return False
                         ' The exact-type check skips ComboBox subclasses, and DropDown style
                         ' picks the editable box.
                         If texto IsNot Nothing Then Todos(dialogo).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = texto
                         CType(Todos(dialogo).First(Function(c) TypeOf c Is Button AndAlso c.Text = botao), Button).PerformClick()
                         Return True
                     End Function)
            ' Blocks until the timer's click closes the dialog.
            janela.Menu.MenuItems(0).MenuItems(item).PerformClick()
        End Using
        ' Expects the form's first control to be the PictureBox.
        Return CType(janela.Controls(0), PictureBox).Image
    End Function

    Private Shared Function Figura(ByVal largura As Integer, ByVal altura As Integer, ByVal cor As Color) As String
        Dim arquivo As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".png")
        Using imagem As New Bitmap(largura, altura), g As Graphics = Graphics.FromImage(imagem)
            g.Clear(cor)
            imagem.Save(arquivo, Imaging.ImageFormat.Png)
        End Using
        Return arquivo
    End Function

    <Fact>
    Public Sub MainMostraAJanelaComOMenu()
        Dim titulo As String = Nothing, itens As String = Nothing
        Using Passos(Function()
                         Dim janela As Form = Application.OpenForms(0)
                         titulo = janela.Text
                         ' Top-level items come first, then the first menu's items, all joined by
                         ' "|".
                         itens = String.Join("|", janela.Menu.MenuItems.Cast(Of MenuItem).Concat(janela.Menu.MenuItems(0).MenuItems.Cast(Of MenuItem)).Select(Function(m) m.Text))
                         janela.Close()
                         Return True
                     End Function)
            Form1.Main()
        End Using
        Assert.Equal("Tratando Imagens", titulo)
        Assert.Equal("Menu|Capturar  Imagem |Carregar Imagem|Sair", itens)
    End Sub

    <Fact>
    Public Sub SairEncerraOPrograma()
        Dim ticks As Integer = 0
        Using Passos(Function()
                         ticks += 1
                         ' A second tick means Sair left the program running: close it so the test ends.
                         If ticks > 1 Then Application.OpenForms(0).Close() : Return True
                         ' Index 2 is Sair in the order the first test checks.
                         Application.OpenForms(0).Menu.MenuItems(0).MenuItems(2).PerformClick()
                         Return False
                     End Function)
            Form1.Main()
        End Using
        ' A count of exactly 1 shows Main returned before any second tick.
        Assert.Equal(1, ticks)
    End Sub

    <Fact>
    Public Sub CarregarImagemMostraAFiguraEscolhidaECancelarAMantem()
        Using janela As New Form1()
            janela.Show()
            Dim escolhida As Image = Escolhe(janela, 1, "Open", Figura(120, 90, Color.Red))
            Assert.Equal(New Size(120, 90), escolhida.Size)
            ' Cancel must leave the very same Image object shown.
            Assert.Same(escolhida, Escolhe(janela, 1, "Cancel"))
        End Using
    End Sub

    <Fact>
    Public Sub CapturarImagemMostraACenaEmUmaFotoDe640x480ECancelarAMantem()
        ' The 200x150 blue scene is stretched over the whole frame, so the centre pixel at (320,
        ' 240) should be blue; the loose thresholds allow for JPEG colour shifts.
        Environment.SetEnvironmentVariable("CAMERA_SCENE", Figura(200, 150, Color.Blue))
        Using janela As New Form1()
            janela.Show()
            Dim foto As Bitmap = Escolhe(janela, 0, "OK")
            Assert.Equal(New Size(640, 480), foto.Size)
            Dim cor As Color = foto.GetPixel(320, 240)
            Assert.True(cor.B > 200 AndAlso cor.R < 50 AndAlso cor.G < 50, cor.ToString())
            Assert.Same(foto, Escolhe(janela, 0, "Cancel"))
        End Using
    End Sub

End Class
