''' <summary>The three Print Screen modes save the PNG and show it, open it in Paint or copy it.</summary>
<Collection("Programa")>
Public Class Captura

    ''' <summary>Whether the file name is one that the format gives for a time of the press.</summary>
    Shared Sub NomeDoMomento(ByVal arquivo As String, ByVal antes As Date, ByVal formato As Func(Of String, String))
        Dim nomes As New List(Of String)
        For segundo As Integer = -1 To CInt((Now - antes).TotalSeconds) + 1
            nomes.Add("destino\imagem" & formato(antes.AddSeconds(segundo).ToString) & ".png")
        Next
        Assert.Contains(Path.GetFileName(arquivo), nomes)
    End Sub

    <Fact>
    Sub TelaInteiraGravaAImagemEAMostraNaJanela()
        Dim f As Form1 = Principal()
        Dim antes As Date = Now
        Dim arquivo As String = Capturar(1)
        NomeDoMomento(arquivo, antes, Function(d) Replace(Replace(d.Replace("/", ""), ":", ""), " ", "_"))
        Using imagem As New Bitmap(arquivo)
            Assert.True(MostraDesenho(imagem, Screen.PrimaryScreen.Bounds))
            Assert.Equal(Pasta & "\" & Path.GetFileName(arquivo).Substring(8), Ui(Function() f.lblArquivo.Text))
            Assert.Equal(imagem.Size, Ui(Function() f.MinhaImagem.Image.Size))
        End Using
        ' The window grows to the capture, as far as the screen allows, and comes up active, at each
        ' capture again; Nova captura (Ctrl+N, typed into it) brings it back to the empty toolbar.
        Dim tela As Size = Screen.PrimaryScreen.Bounds.Size
        Dim grande As Func(Of Boolean) = Function()
                                             Dim janela As Size = NaTela(f)
                                             Return janela.Width > tela.Width * 0.9 AndAlso janela.Height > tela.Height * 0.9 AndAlso Ui(Function() Form.ActiveForm Is f)
                                         End Function
        For vez As Integer = 1 To 2
            Esperar(grande)
            Xdotool("key ctrl+n")
            Esperar(Function() NaTela(f).Height < 60)
            Ui(Sub()
                   Assert.Null(f.MinhaImagem.Image)
                   Assert.Equal("", f.lblArquivo.Text)
                   Assert.False(f.cmdImprimir.Available)
               End Sub)
            Capturar(1)
        Next
        Esperar(grande)
    End Sub

    ''' <summary>
    ''' From the tray, with another window focused by a click. Under Mono the program's own window
    ''' shows for a moment at the press (see README): it is brought back to the toolbar first, and
    ''' the other window stands away from it.
    ''' </summary>
    <Fact>
    Sub TelaAtivaGravaAJanelaEmFoco()
        Dim f As Form1 = Principal()
        Dim area As New Rectangle(40, 560, 320, 200)
        Dim janela As Form = Ui(Function() New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Bounds = area, .BackgroundImage = Desenho.Clone(area, Desenho.PixelFormat)})
        Ui(Sub()
               f.ToolStripButton7.PerformClick()
               janela.Show()
           End Sub)
        ' The answers to the reset come in before the window goes to the tray, as for a user: under
        ' Mono a size that comes once it is minimized is lost, and the window then shows at the
        ' press at its old size, over the other window (whose repaint waits for this thread).
        Thread.Sleep(300)
        Dim antes As Date = Now
        Dim arquivo As String = Pressionar(2, focar:=Sub() Xdotool("mousemove 200 660 click 1"))
        Ui(Sub() janela.Close())
        Assert.NotNull(arquivo)
        NomeDoMomento(arquivo, antes, Function(d) Replace(d.Replace("/", "-"), ":", "."))
        Using imagem As New Bitmap(arquivo)
            Assert.True(MostraDesenho(imagem, area))
        End Using
    End Sub

    <Fact>
    Sub SelecaoGravaORetanguloArrastadoNaSegundaTecla()
        Assert.Null(Capturar(3))
        Esperar(Function() Application.OpenForms("Form2") IsNot Nothing)
        Assert.Null(Pressionar(3, ativarTela:=False))
        Xdotool("mousemove 950 300 mousedown 1 mousemove 500 200 mousemove 100 150 mouseup 1")
        Dim arquivo As String = Pressionar(3, ativarTela:=False)
        Using imagem As New Bitmap(arquivo)
            Assert.True(MostraDesenho(imagem, New Rectangle(100, 150, 850, 150)))
        End Using
        Esperar(Function() Application.OpenForms("Form2") Is Nothing)
    End Sub

    <Fact>
    Sub MemoriaCopiaAImagemEMantemAJanelaNaBandeja()
        Dim f As Form1 = Principal()
        Ui(Sub() Clipboard.SetDataObject("texto"))
        Capturar(1, "Sim")
        Assert.Contains("PIXMAP", AreaDeTransferencia())
        Assert.Equal(FormStartPosition.CenterScreen, Ui(Function() f.StartPosition))
    End Sub

    <Fact>
    Sub EditorAbreOPaintComOCaminhoEntreAspasEVoltaAoInicio()
        Dim f As Form1 = Principal()
        Dim relato As String = Path.GetTempFileName()
        Dim destino As String = Path.GetDirectoryName(Pasta) & "/com espaço"
        Environment.SetEnvironmentVariable("MSPAINT_LOG", relato)
        SaveSetting(Produto, "Configuracoes", "Destino", destino)
        Ui(Sub()
               If f.ExibirComEditorPadrao.Checked Then f.ExibirComEditorPadrao.PerformClick()
               f.ExibirComEditorPadrao.PerformClick()
           End Sub)
        Pressionar(1)
        SaveSetting(Produto, "Configuracoes", "Destino", Pasta)
        Ui(Sub() f.VisualizarEmTela.PerformClick())
        Esperar(Function() File.ReadAllText(relato) <> "")
        Assert.Matches("^mspaint: " & Text.RegularExpressions.Regex.Escape(destino) & "\\imagem[^ ]+\.png \(\d+x\d+\)", File.ReadAllText(relato))
        Assert.Null(Ui(Function() f.MinhaImagem.Image))
        Assert.Equal("", Ui(Function() f.lblArquivo.Text))
    End Sub

    <Fact>
    Sub ToqueTocaOSom()
        Dim som As String = Path.GetTempFileName()
        Dim saida As String = som & ".raw"
        Using wav As New BinaryWriter(File.Create(som & ".wav"))
            wav.Write(Text.Encoding.ASCII.GetBytes("RIFF"))
            wav.Write(36 + 64000)
            wav.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            For Each valor As Integer In {16, &H10001, 8000, 16000, &H100002}
                wav.Write(valor)
            Next
            wav.Write(Text.Encoding.ASCII.GetBytes("data"))
            wav.Write(64000)
            wav.Write(Enumerable.Repeat(CByte(7), 64000).ToArray())
        End Using
        File.WriteAllText(som, "pcm.!default { type file slave.pcm { type null } file """ & saida & """ format ""raw"" }")
        Environment.SetEnvironmentVariable("ALSA_CONFIG_PATH", som)
        SaveSetting(Produto, "Configuracoes", "Toque", som & ".wav")
        Capturar(1)
        SaveSetting(Produto, "Configuracoes", "Toque", "")
        Esperar(Function() File.Exists(saida) AndAlso New FileInfo(saida).Length >= 32000)
        Assert.True(File.ReadAllBytes(saida).Take(32000).All(Function(b) b = 7))
    End Sub

    <Fact>
    Sub SemCheckBox1GravaENaoMostra()
        Dim f As Form1 = Principal()
        Ui(Sub() f.ToolStripButton7.PerformClick())
        SaveSetting(Produto, "Configuracoes", "Editor", False)
        Ui(Sub() f.CheckBox1.Checked = False)
        Assert.NotNull(Pressionar(1))
        Assert.Null(Ui(Function() f.MinhaImagem.Image))
        Assert.Equal("", Ui(Function() f.lblArquivo.Text))
    End Sub
End Class
