''' <summary>The settings dialog and the highlighting of a capture: markers, eraser, overlay image.</summary>
<Collection("Programa")>
Public Class Destaque

    ''' <summary>
    ''' With none of the five keys saved, the dialog must open on the readers' defaults. OK then
    ''' saves every edited field. A second opening must show the saved values, and Cancel after
    ''' further edits must leave the stored values as they were.
    ''' </summary>
    <Fact>
    Sub ConfiguracoesGuardaNoOkECancelarNaoMuda()
        Dim f As Form1 = Principal()
        ' The order matches the fields joined by mostrados and the values in guardados, so the
        ' arrays compare position by position.
        Dim chaves As String() = {"Toque", "Memoria", "Espessura", "Tipo", "MarcaDagua"}
        ' With nothing saved this gives "" | False | 7 | False | "", because Memoria falls back to
        ' "Não", Espessura to 7 and Tipo to 0.
        Dim mostrados As Func(Of Form3, String) = Function(c) String.Join("|", c.txtToque.Text, c.chkMemoria.Checked, c.nudEspessura.Value, c.rbQuadrado.Checked, c.txtMarcaDagua.Text)
        For Each chave As String In chaves
            Try
                ' DeleteSetting throws ArgumentException for a key that is not saved, and the
                ' catch ignores it, so the test starts from the same state whether or not a key
                ' exists.
                DeleteSetting(Produto, "Configuracoes", chave)
            Catch ex As ArgumentException
            End Try
        Next
        ' Set inside the dialog's handler and read by the asserts after respondido returns.
        Dim abertos As String = Nothing
        ' The handler records what the dialog opened with before changing any field, so the
        ' snapshot shows the loaded values and not the edits.
        Dim respondido As Func(Of String) = Responder("OK", Sub(d)
                                                                Dim c As Form3 = d
                                                                abertos = mostrados(c)
                                                                c.txtToque.Text = "/tmp/som.wav"
                                                                c.chkMemoria.Checked = True
                                                                c.nudEspessura.Value = 12
                                                                c.rbQuadrado.Checked = True
                                                                c.txtMarcaDagua.Text = "marca"
                                                            End Sub)
        Ui(Sub() f.ToolStripButton10.PerformClick())
        ' Called after the click, so the dialog has been answered before the stored settings are
        ' read.
        respondido()
        Assert.Equal("|False|7|False|", abertos)
        ' What OK writes: a checked Memoria becomes "Sim", 12 stays "12", and a checked Quadrado
        ' is stored as 1. GetSetting hands all of them back as strings.
        Dim guardados As String() = {"/tmp/som.wav", "Sim", "12", "1", "marca"}
        ' Reads the keys in the order of chaves. GetSetting without a default returns an empty
        ' string for a missing key.
        Dim lidos As Func(Of String()) = Function() chaves.Select(Function(c) GetSetting(Produto, "Configuracoes", c)).ToArray()
        Assert.Equal(guardados, lidos())
        respondido = Responder("Cancelar", Sub(d)
                                               Dim c As Form3 = d
                                               abertos = mostrados(c)
                                               c.nudEspessura.Value = 3
                                               c.rbRedondo.Checked = True
                                           End Sub)
        Ui(Sub() f.ToolStripButton10.PerformClick())
        respondido()
        ' The reopened dialog shows the values saved by OK, so the dialog reloads the settings
        ' each time it is shown.
        Assert.Equal("/tmp/som.wav|True|12|True|marca", abertos)
        Assert.Equal(guardados, lidos())
        ' Clears Toque so that the path saved above does not stay set for the tests that follow.
        SaveSetting(Produto, "Configuracoes", "Toque", "")
    End Sub

    ''' <summary>A half transparent colour over the pixel, as a marker leaves it.</summary>
    Shared Function Mistura(ByVal fundo As Color, ByVal cor As Color, ByVal alfa As Integer) As Integer()
        ' Each channel is fundo·(255−alfa)/255 + cor·alfa/255. For example, a background red of
        ' 200 under yellow at 128 gives 99.6 + 128 = 227.6, which becomes 228 when the array of
        ' Integer is built. At alfa 255 the colour is returned unchanged.
        Return {fundo.R * (255 - alfa) / 255 + cor.R * alfa / 255, fundo.G * (255 - alfa) / 255 + cor.G * alfa / 255, fundo.B * (255 - alfa) / 255 + cor.B * alfa / 255}
    End Function

    ''' <summary>
    ''' Each of the five markers paints one stroke on the cleared capture at Espessura 10. The
    ''' square and round shapes alternate, and each stroke is checked for its colour, its extent and
    ''' its corners.
    ''' </summary>
    <Fact>
    Sub MarcadoresPintamNaCorNoTamanhoENoFormatoEscolhidos()
        Dim f As Form1 = Principal()
        Capturar(1)
        SaveSetting(Produto, "Configuracoes", "Espessura", 10)
        ' Black is opaque (255), so its expected pixel is plain black. The other markers blend at
        ' 128.
        Dim marcadores = {(f.PintarAmarelo, Color.Yellow, 128), (f.PintarAzul, Color.Blue, 128), (f.PintarPreto, Color.Black, 255), (f.PintarVerde, Color.LawnGreen, 128), (f.PintarVermelho, Color.Red, 128)}
        For i As Integer = 0 To 4
            Dim marcador = marcadores(i)
            ' Odd indexes, PintarAzul and PintarVerde, are square. Tipo is saved before the click
            ' so that the marker reads it.
            Dim quadrado As Boolean = i Mod 2 = 1
            SaveSetting(Produto, "Configuracoes", "Tipo", If(quadrado, 1, 0))
            Dim icone As Image = Ui(Function() f.ToolStripButton8.Image)
            Dim cursor As Cursor = Ui(Function() f.MinhaImagem.Cursor)
            Ui(Sub()
                   marcador.Item1.PerformClick()
                   ' Clearing after the choice gives each marker the bare capture, so earlier
                   ' strokes cannot alter the pixels compared.
                   f.LimparImagem.PerformClick()
               End Sub)
            ' Exactly one marker is checked, the one just clicked.
            Assert.Equal({marcador.Item1}, marcadores.Select(Function(m) m.Item1).Where(Function(m) Ui(Function() m.Checked)))
            ' The icon and cursor taken before the click must be replaced, whatever the marker.
            Assert.NotSame(icone, Ui(Function() f.ToolStripButton8.Image))
            Assert.NotSame(cursor, Ui(Function() f.MinhaImagem.Cursor))
            ' Copied into a new Bitmap, so painting on the shown image cannot change the
            ' reference.
            Dim limpa As New Bitmap(Ui(Function() f.MinhaImagem.Image))
            Mouse(f.MinhaImagem, "OnMouseMove", 104, 99)
            ' A move without a press must paint nothing.
            Assert.Equal(limpa.GetPixel(99, 103), Ui(Function() CType(f.MinhaImagem.Image, Bitmap).GetPixel(99, 103)))
            Mouse(f.MinhaImagem, "OnMouseDown", 104, 99)
            Mouse(f.MinhaImagem, "OnMouseUp", 104, 99)
            ' This move comes after the release, and the unchanged pixel at 99,124 below shows
            ' that the release ended the stroke.
            Mouse(f.MinhaImagem, "OnMouseMove", 104, 120)
            Dim pintada As New Bitmap(Ui(Function() f.MinhaImagem.Image))
            Dim esperada As Integer() = Mistura(limpa.GetPixel(99, 103), marcador.Item2, marcador.Item3)
            Dim obtida As Color = pintada.GetPixel(99, 103)
            ' Every channel must be within 2 of the blend, which absorbs rounding. The colour
            ' obtained is the failure message.
            Assert.True({obtida.R, obtida.G, obtida.B}.Zip(esperada, Function(a, b) Math.Abs(a - b) <= 2).All(Function(igual) igual), obtida.ToString)
            ' The corner pixel changes exactly when the mark is square.
            Assert.Equal(quadrado, limpa.GetPixel(95, 99) <> pintada.GetPixel(95, 99))
            Assert.NotEqual(limpa.GetPixel(102, 103), pintada.GetPixel(102, 103))
            ' The pixel at 102 is painted and the one at 106 is not, which bounds the stroke's
            ' reach for Espessura 10.
            Assert.Equal(limpa.GetPixel(106, 103), pintada.GetPixel(106, 103))
            Assert.Equal(limpa.GetPixel(99, 124), pintada.GetPixel(99, 124))
        Next
        ' Puts back the defaults that the dialog shows when nothing is saved.
        SaveSetting(Produto, "Configuracoes", "Espessura", 7)
        SaveSetting(Produto, "Configuracoes", "Tipo", 0)
    End Sub

    <Fact>
    Sub LimparRecarregaACapturaSemMarcas()
        Dim f As Form1 = Principal()
        Dim arquivo As String = Capturar(1)
        Mouse(f.MinhaImagem, "OnMouseDown", 50, 50)
        Mouse(f.MinhaImagem, "OnMouseUp", 50, 50)
        Ui(Sub() f.LimparImagem.PerformClick())
        Using original As New Bitmap(arquivo)
            ' The pixel must match the saved capture file, so clearing brings back the file's
            ' content without the mark made above.
            Assert.Equal(original.GetPixel(44, 53), Ui(Function() CType(f.MinhaImagem.Image, Bitmap).GetPixel(44, 53)))
        End Using
    End Sub

    <Fact>
    Sub OutraImagemEntraComOBrancoTransparenteSoComCaptura()
        Dim f As Form1 = Principal()
        Dim arquivo As String = Sobreposicao()
        Ui(Sub() f.ToolStripButton7.PerformClick())
        ' With no capture, ToolStripButton9 must open no dialog within 2 seconds. A Null answer is
        ' what shows that.
        Dim respondido As Func(Of String) = Responder("Cancel", segundos:=2)
        Ui(Sub() f.ToolStripButton9.PerformClick())
        Assert.Null(respondido())
        Capturar(1)
        For Each item As ToolStripItem In {f.ToolStripButton9, f.TrToolStripMenuItem}
            ' Emptied first, so the asserts see the image loaded by this item and not by the
            ' previous one.
            Ui(Sub() f.PictureBox1.Image = Nothing)
            respondido = Responder("Open", NomeDoArquivo(arquivo))
            Ui(Sub() item.PerformClick())
            respondido()
            Ui(Sub()
                   Assert.True(f.PictureBox1.Visible)
                   Assert.Equal(arquivo, f.lblOutraImagem.Text)
                   ' The white corner comes in fully transparent, while the red area keeps its
                   ' colour.
                   Assert.Equal(0, CType(f.PictureBox1.Image, Bitmap).GetPixel(5, 5).A)
                   Assert.Equal(Color.Red.ToArgb(), CType(f.PictureBox1.Image, Bitmap).GetPixel(25, 5).ToArgb())
               End Sub)
        Next
    End Sub

    <Fact>
    Sub SobreposicaoArrastaGiraAmpliaESaiComDelete()
        Dim f As Form1 = Principal()
        Capturar(1)
        Dim respondido As Func(Of String) = Responder("Open", NomeDoArquivo(Sobreposicao()))
        Ui(Sub() f.ToolStripButton9.PerformClick())
        respondido()
        Dim inicio As Point = Ui(Function() f.PictureBox1.Location)
        Xdotool("mousemove 400 300")
        ' Every event carries 1,1, but the expected move equals the pointer's 30,20 travel, so the
        ' drag follows the screen pointer.
        Mouse(f.PictureBox1, "OnMouseDown", 1, 1)
        Mouse(f.PictureBox1, "OnMouseMove", 1, 1)
        Xdotool("mousemove 430 320")
        Mouse(f.PictureBox1, "OnMouseMove", 1, 1)
        Mouse(f.PictureBox1, "OnMouseUp", 1, 1)
        Ui(Sub()
               Assert.Equal(New Point(inicio.X + 30, inicio.Y + 20), f.PictureBox1.Location)
               Dim ponteiro As Point = f.MinhaImagem.PointToClient(New Point(430, 320))
               ' The labels hold the pointer's position in MinhaImagem less 20 and 10.
               Assert.Equal({ponteiro.X - 20, ponteiro.Y - 10}, {CInt(f.lblPosicaoX.Text), CInt(f.lblPosicaoY.Text)})
           End Sub)
        ' Virar Horizontal and Virar Vertical leave no mark to check here: libgdiplus does not turn
        ' the pixels of an image made transparent.
        ' Under Mono the box takes each size it went through back from the window system's answers,
        ' a moment later, so its size is read, and the next item clicked, once they have come in.
        Ui(Sub() f.RToolStripMenuItem.PerformClick())
        Thread.Sleep(500)
        Ui(Sub()
               ' After the turn the image is 20 by 40, and the box keeps that proportion by
               ' integer division.
               Assert.Equal(New Size(20, 40), f.PictureBox1.Image.Size)
               Assert.Equal(f.PictureBox1.Height * 20 \ 40, f.PictureBox1.Width)
           End Sub)
        Ui(Sub() f.ZoomToolStripMenuItem.PerformClick())
        Thread.Sleep(500)
        Assert.Equal(PictureBoxSizeMode.Zoom, Ui(Function() f.PictureBox1.SizeMode))
        Dim ampliada As Size = Ui(Function() f.PictureBox1.Size)
        Ui(Sub() f.ZoomToolStripMenuItem1.PerformClick())
        Thread.Sleep(500)
        ' Halving a Double is rounded when Size is built, so an odd 45 becomes 22.
        Assert.Equal(New Size(ampliada.Width / 2, ampliada.Height / 2), Ui(Function() f.PictureBox1.Size))
        ' Delete removes the overlay, hides the box and resets the name and the position labels.
        Evento(f, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Ui(Sub()
               Assert.Null(f.PictureBox1.Image)
               Assert.False(f.PictureBox1.Visible)
               Assert.Equal({"", "0", "0"}, {f.lblOutraImagem.Text, f.lblPosicaoX.Text, f.lblPosicaoY.Text})
           End Sub)
    End Sub
End Class
