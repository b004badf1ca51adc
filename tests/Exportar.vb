''' <summary>Export of a capture: disk, clipboard, printer and e-mail.</summary>
<Collection("Programa")>
Public Class Exportar

    ''' <summary>Takes a capture with the test's overlay over it at 10,20.</summary>
    Shared Function ComSobreposicao() As Form1
        Dim f As Form1 = Principal()
        Capturar(1)
        Ui(Sub()
               ' Setting the labels directly places the overlay at 10,20 without the Open dialog,
               ' and the exporters combine it from these values.
               f.lblOutraImagem.Text = Sobreposicao()
               f.lblPosicaoX.Text = 10
               f.lblPosicaoY.Text = 20
           End Sub)
        Return f
    End Function

    ''' <summary>What the action writes to standard output (the Outlook stand-in writes there).</summary>
    Shared Function Escrito(ByVal acao As Action) As String
        Dim saida As New StringWriter
        ' The console is restored in Finally, so a failing action does not leave later output
        ' captured.
        Dim console As TextWriter = System.Console.Out
        System.Console.SetOut(saida)
        Try
            acao()
        Finally
            System.Console.SetOut(console)
        End Try
        Return saida.ToString()
    End Function

    <Fact>
    Sub SalvarEmDiscoGravaNoFormatoDaExtensaoComASobreposicao()
        Dim f As Form1 = ComSobreposicao()
        Dim pai As String = Path.GetDirectoryName(Pasta)
        ' Each file's first two bytes must match the format its extension names. The extension xyz
        ' must yield the same bytes as png.
        For Each formato In {("png", New Byte() {&H89, &H50}), ("jpg", New Byte() {&HFF, &HD8}), ("gif", New Byte() {&H47, &H49}), ("bmp", New Byte() {&H42, &H4D}), ("xyz", New Byte() {&H89, &H50})}
            Salvar(f, "salva." & formato.Item1)
            ' The typed names end up in the parent of Pasta.
            Assert.Equal(formato.Item2, File.ReadAllBytes(pai & "/salva." & formato.Item1).Take(2))
        Next
        Using salva As New Bitmap(pai & "/salva.png"), captura As New Bitmap(Ui(Function() f.lblArquivo.Text))
            ' The overlay's red pixel at 25,5 lands at 35,25 once it is offset by 10,20.
            Assert.Equal(Color.Red.ToArgb(), salva.GetPixel(10 + 25, 20 + 5).ToArgb())
            ' The pixel at 5,5 lies outside the overlay, so it must equal the capture file.
            Assert.Equal(captura.GetPixel(5, 5).ToArgb(), salva.GetPixel(5, 5).ToArgb())
        End Using
        ' A name in a missing folder must produce the error message, which is why the message is
        ' awaited here.
        Assert.Contains("Erro ao gravar!" & vbNewLine & "Verifique se está salvando sobre a mesma imagem (não é permitido)", Salvar(f, "nao/existe.png", True))
    End Sub

    ''' <summary>
    ''' Salvar em disco, answered Yes, with the file name typed and its creation allowed. Returns the
    ''' texts of the message that follows, where one is awaited.
    ''' </summary>
    Shared Function Salvar(ByVal f As Form1, ByVal nome As String, Optional ByVal mensagem As Boolean = False) As String
        ' The answers are called in the order the dialogs come: the Yes question, the Save dialog,
        ' the creation prompt, then the message.
        Dim pergunta As Func(Of String) = Responder("Yes")
        Dim criar, depois As Func(Of String)
        Dim dialogo As Func(Of String) = Responder("Save", Sub(d)
                                                              NomeDoArquivo(nome)(d)
                                                              ' Registered only once the Save dialog has been
                                                              ' answered. depois exists only when a message is
                                                              ' expected.
                                                              criar = Responder("OK", Sub() If mensagem Then depois = Responder("OK"), 3)
                                                          End Sub)
        Ui(Sub() f.SalvarEmDiscoToolStripMenuItem.PerformClick())
        pergunta()
        dialogo()
        criar()
        Return If(mensagem, depois(), Nothing)
    End Function

    <Fact>
    Sub CtrlSAbreOMenuSalvar()
        Dim f As Form1 = Principal()
        Evento(f, "OnKeyDown", New KeyEventArgs(Keys.S Or Keys.Control))
        ' Ctrl+S must drop down the Salvar menu. It is hidden again so that later tests do not
        ' start with it open.
        Assert.True(Ui(Function() f.cmdSalvar.DropDown.Visible))
        Ui(Sub() f.cmdSalvar.HideDropDown())
    End Sub

    <Fact>
    Sub CopiarECtrlCPoemAImagemNaAreaDeTransferencia()
        Dim f As Form1 = Principal()
        Capturar(1)
        For Each copiar As Action In {Sub() Ui(Sub() f.cmdCopiar.PerformClick()), Sub() Evento(f, "OnKeyDown", New KeyEventArgs(Keys.C Or Keys.Control))}
            ' Text goes in first, so the PIXMAP seen afterwards comes from this copy.
            Ui(Sub() Clipboard.SetDataObject("texto"))
            Assert.DoesNotContain("PIXMAP", AreaDeTransferencia())
            copiar()
            Assert.Contains("PIXMAP", AreaDeTransferencia())
        Next
    End Sub

    <Fact>
    Sub ImprimirECtrlPImprimemAImagemNumaPagina()
        Dim f As Form1 = Principal()
        Capturar(1)
        For Each imprimir As Action In {Sub() Ui(Sub() f.cmdImprimir.PerformClick()), Sub() Evento(f, "OnKeyDown", New KeyEventArgs(Keys.P Or Keys.Control))}
            ' Pages are rendered to images instead of a printer, and the print dialog is answered
            ' with OK.
            Dim previa As New PreviewPrintController
            Ui(Sub() f.prntDoc.PrintController = previa)
            Dim dialogo As Func(Of String) = Responder("OK")
            imprimir()
            dialogo()
            Dim paginas As PreviewPageInfo() = previa.GetPreviewPageInfo()
            Assert.Single(paginas)
            Dim pagina As Bitmap = paginas(0).Image
            ' The image starts at the page's corner and leaves the far corner white.
            Assert.NotEqual(Color.White.ToArgb(), pagina.GetPixel(0, 0).ToArgb())
            Assert.Equal(Color.White.ToArgb(), pagina.GetPixel(pagina.Width - 1, pagina.Height - 1).ToArgb())
        Next
    End Sub

    <Fact>
    Sub EmailRecebeAImagemComASobreposicaoEApagaOArquivo()
        For Each item As Func(Of Form1, ToolStripItem) In {Function(f As Form1) f.AnexarAoEmailToolStripMenuItem, Function(f As Form1) f.AnexarAoCorpoDoEmailToolStripMenuItem}
            Dim f As Form1 = ComSobreposicao()
            ' The Outlook class reports the message on standard output, which Escrito collects.
            Dim saida As String = Escrito(Sub() Ui(Sub() item(f).PerformClick()))
            Dim enviada As New MemoryStream
            Ui(Sub()
                   Assert.Equal(Color.Red.ToArgb(), CType(f.MinhaImagem.Image, Bitmap).GetPixel(10 + 25, 20 + 5).ToArgb())
                   ' Saved as PNG so that its length can be compared with the attachment's byte
                   ' count.
                   f.MinhaImagem.Image.Save(enviada, Imaging.ImageFormat.Png)
               End Sub)
            Dim anexo As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(saida, "Anexo: (.*) \((\d+) bytes\)")
            Dim corpo As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(saida, "Imagem do corpo: (.*) \(existe\)")
            ' Exactly one of the two lines must appear: the attachment or the body image.
            Assert.True(anexo.Success Xor corpo.Success, saida)
            If anexo.Success Then
                Assert.Equal(enviada.Length.ToString(), anexo.Groups(2).Value)
                Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(Pasta), anexo.Groups(1).Value)))
            Else
                Assert.StartsWith(Pasta & "\imagem", corpo.Groups(1).Value)
                ' The body image existed at Display but must be gone once the click has finished.
                Assert.False(File.Exists(corpo.Groups(1).Value))
            End If
        Next
    End Sub

    <Fact>
    Sub SemCapturaNadaSeExporta()
        Dim f As Form1 = Principal()
        Ui(Sub()
               f.ToolStripButton7.PerformClick()
               Clipboard.SetDataObject("texto")
           End Sub)
        ' Both waits must end empty, so no export may open a dialog.
        Dim dialogos As Func(Of String)() = {Responder("No", segundos:=3), Responder("Cancel", segundos:=3)}
        Dim saida As String = Escrito(Sub() Ui(Sub()
                                                  f.SalvarEmDiscoToolStripMenuItem.PerformClick()
                                                  f.cmdCopiar.PerformClick()
                                                  f.cmdImprimir.PerformClick()
                                                  f.AnexarAoEmailToolStripMenuItem.PerformClick()
                                                  f.AnexarAoCorpoDoEmailToolStripMenuItem.PerformClick()
                                                  f.LimparImagem.PerformClick()
                                              End Sub))
        Assert.All(dialogos, Sub(d) Assert.Null(d()))
        ' Empty output means no mail message was shown.
        Assert.Equal("", saida)
        Assert.DoesNotContain("PIXMAP", AreaDeTransferencia())
    End Sub
End Class
