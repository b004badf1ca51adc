<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The tests share one running program, which Sair ends after the last of them.</summary>
<CollectionDefinition("Programa")>
Public Class Encerramento
    Implements ICollectionFixture(Of Encerramento), IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim f As Form1 = Principal()
        Ui(Sub() f.ExitToolStripMenuItem.PerformClick())
        Esperar(Function() f.IsDisposed)
    End Sub
End Class

''' <summary>
''' Starts the program as its start does (My.Application on a thread of its own, with Form1 as the
''' main form) and acts on it as a user would: keys and mouse through xdotool, dialogs answered by
''' clicking their buttons.
''' </summary>
Module Programa

    Private janela As Form1
    Private tela As Form
    ''' <summary>Captures go to Destino = Pasta, so their files stand in Pasta's parent.</summary>
    Public ReadOnly Pasta As String = Path.Combine(Path.GetTempPath(), "capturas" & Process.GetCurrentProcess().Id, "destino")
    Public ReadOnly Produto As String = Application.ProductName
    ''' <summary>What the test draws on the screen: each pixel's colour comes from its position.</summary>
    Public ReadOnly Desenho As Bitmap = Padrao(Screen.PrimaryScreen.Bounds.Size)

    Function Padrao(ByVal tamanho As Size) As Bitmap
        Dim imagem As New Bitmap(tamanho.Width, tamanho.Height)
        For x As Integer = 0 To tamanho.Width - 1
            For y As Integer = 0 To tamanho.Height - 1
                imagem.SetPixel(x, y, Color.FromArgb(x Mod 256, y Mod 256, ((x \ 256) * 40 + (y \ 256) * 7) Mod 256))
            Next
        Next
        Return imagem
    End Function

    ''' <summary>The program's main form, started again when a test has ended the program.</summary>
    Function Principal() As Form1
        If janela Is Nothing OrElse janela.IsDisposed Then
            Directory.CreateDirectory(Pasta)
            Directory.CreateDirectory(Environment.GetEnvironmentVariable("HOME") & "/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run")
            SaveSetting(Produto, "Configuracoes", "Destino", Pasta)
            Dim programa As New Thread(Sub() CapturaDeTela.My.MyProject.Application.Run(New String() {}))
            programa.SetApartmentState(ApartmentState.STA)
            programa.IsBackground = True
            programa.Start()
            Esperar(Function() Application.OpenForms("Form1") IsNot Nothing AndAlso Application.OpenForms("Form1").Visible)
            janela = Application.OpenForms("Form1")
            Ui(Sub()
                   tela = New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Bounds = Screen.PrimaryScreen.Bounds, .BackgroundImage = Desenho, .ShowInTaskbar = False}
                   tela.Show()
               End Sub)
        End If
        Return janela
    End Function

    Sub Ui(ByVal acao As Action)
        Principal().Invoke(acao)
    End Sub

    Function Ui(Of T)(ByVal funcao As Func(Of T)) As T
        Return CType(Principal().Invoke(funcao), T)
    End Function

    Sub Esperar(ByVal condicao As Func(Of Boolean), Optional ByVal segundos As Integer = 15)
        Dim fim As Date = Now.AddSeconds(segundos)
        While Not condicao()
            Assert.True(Now < fim, "timed out")
            Thread.Sleep(50)
        End While
    End Sub

    Sub Xdotool(ByVal args As String)
        Process.Start("xdotool", args).WaitForExit()
        Thread.Sleep(300)
    End Sub

    ''' <summary>The capture files in Destino.</summary>
    Function Capturas() As String()
        Return Directory.GetFiles(Path.GetDirectoryName(Pasta)).Where(Function(f) Path.GetFileName(f).StartsWith("destino\imagem")).ToArray()
    End Function

    ''' <summary>
    ''' Shows the capture in the window (the default choices) and takes one in the given mode.
    ''' Returns the capture file written, or Nothing.
    ''' </summary>
    Function Capturar(Optional ByVal modo As Integer = 1, Optional ByVal memoria As String = "Não") As String
        SaveSetting(Produto, "Configuracoes", "Memoria", memoria)
        SaveSetting(Produto, "Configuracoes", "Editor", False)
        Ui(Sub() Principal().CheckBox1.Checked = True)
        Return Pressionar(modo)
    End Function

    ''' <summary>
    ''' Hides the program to the tray, brings the test's screen up (or, where focar is given, does
    ''' that instead) and presses Print Screen.
    ''' </summary>
    Function Pressionar(Optional ByVal modo As Integer = 1, Optional ByVal ativarTela As Boolean = True, Optional ByVal focar As Action = Nothing) As String
        Dim f As Form1 = Principal()
        Ui(Sub()
               CapturaDeTela.My.Settings.scChoice = modo
               f.cmdImprimir.Visible = False
               f.WindowState = FormWindowState.Minimized
           End Sub)
        Esperar(Function() Not Ui(Function() f.Visible))
        If focar IsNot Nothing Then
            focar()
        ElseIf ativarTela Then
            Ui(Sub() tela.Activate())
        End If
        Thread.Sleep(500)
        Return TeclaPrint()
    End Function

    ''' <summary>
    ''' Clears Destino, presses Print Screen and waits until WndProc has handled it (it shows
    ''' cmdImprimir after every press). Returns the capture file written, or Nothing.
    ''' </summary>
    Function TeclaPrint() As String
        For Each anterior As String In Capturas()
            File.Delete(anterior)
        Next
        Xdotool("key Print")
        Esperar(Function() Ui(Function() Principal().cmdImprimir.Available))
        Return Capturas().SingleOrDefault()
    End Function

    ''' <summary>
    ''' Answers the next dialog that shows a button with this text: fills it as given and clicks the
    ''' button. Returns its title and the texts it holds, or Nothing where none came.
    ''' </summary>
    Function Responder(ByVal botao As String, Optional ByVal preencher As Action(Of Form) = Nothing, Optional ByVal segundos As Integer = 15) As Func(Of String)
        Dim textos As String = Nothing
        Dim resposta As New Thread(
            Sub()
                Dim fim As Date = Now.AddSeconds(segundos)
                While textos Is Nothing AndAlso Now < fim
                    Thread.Sleep(200)
                    Try
                        For Each dialogo As Form In Application.OpenForms.Cast(Of Form).ToArray()
                            Dim alvo As Button = Controles(dialogo).OfType(Of Button).FirstOrDefault(Function(b) b.Text = botao)
                            If alvo IsNot Nothing AndAlso dialogo.Visible Then
                                dialogo.Invoke(Sub()
                                                   If preencher IsNot Nothing Then preencher(dialogo)
                                                   textos = dialogo.Text & vbLf & String.Join(vbLf, dialogo.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(c) c.FieldType Is GetType(String)).Select(Function(c) c.GetValue(dialogo)))
                                                   alvo.PerformClick()
                                               End Sub)
                            End If
                        Next
                    Catch ex As InvalidOperationException
                        ' The forms changed while they were looked at: look again.
                    End Try
                End While
            End Sub)
        resposta.IsBackground = True
        resposta.Start()
        Return Function()
                   resposta.Join()
                   Return textos
               End Function
    End Function

    ''' <summary>Types the file name into a file dialog.</summary>
    Function NomeDoArquivo(ByVal arquivo As String) As Action(Of Form)
        Return Sub(dialogo)
                   Dim rotulo As Control = Controles(dialogo).First(Function(c) c.Text = "File name:")
                   Controles(dialogo).Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) Math.Abs(c.Top - rotulo.Top)).First().Text = arquivo
               End Sub
    End Function

    ''' <summary>Raises a mouse or key event on the control, as the pointer or the keyboard does.</summary>
    Sub Evento(ByVal controle As Control, ByVal nome As String, ByVal argumentos As EventArgs)
        Ui(Sub() controle.GetType().GetMethod(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {argumentos.GetType()}, Nothing).Invoke(controle, {argumentos}))
    End Sub

    Sub Mouse(ByVal controle As Control, ByVal nome As String, ByVal x As Integer, ByVal y As Integer, Optional ByVal botao As MouseButtons = MouseButtons.Left)
        Evento(controle, nome, New MouseEventArgs(botao, 1, x, y, 0))
    End Sub

    ''' <summary>
    ''' An overlay file of 40x20 in four quarters: white (top left), red, blue (bottom left), green.
    ''' </summary>
    Function Sobreposicao() As String
        Dim arquivo As String = Path.Combine(Path.GetDirectoryName(Pasta), "sobreposicao.png")
        Using imagem As New Bitmap(40, 20), g As Graphics = Graphics.FromImage(imagem)
            g.FillRectangle(Brushes.White, 0, 0, 20, 10)
            g.FillRectangle(Brushes.Red, 20, 0, 20, 10)
            g.FillRectangle(Brushes.Blue, 0, 10, 20, 10)
            g.FillRectangle(Brushes.Lime, 20, 10, 20, 10)
            imagem.Save(arquivo)
        End Using
        Return arquivo
    End Function

    Function Controles(ByVal pai As Control) As IEnumerable(Of Control)
        Return pai.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Controles(c)))
    End Function

    ''' <summary>
    ''' Whether the image holds the test's drawing of the screen at that rectangle, where nine in ten
    ''' of the pixels tried agree (under Mono the program's own window may flash into its capture).
    ''' </summary>
    Function MostraDesenho(ByVal imagem As Bitmap, ByVal area As Rectangle) As Boolean
        If imagem.Size <> area.Size Then Return False
        Dim iguais, todos As Integer
        For x As Integer = 0 To area.Width - 1 Step 7
            For y As Integer = 0 To area.Height - 1 Step 7
                todos += 1
                If imagem.GetPixel(x, y).ToArgb() = Desenho.GetPixel(area.X + x, area.Y + y).ToArgb() Then iguais += 1
            Next
        Next
        Return iguais >= todos * 0.9
    End Function

    Function Saida(ByVal programa As String, ByVal args As String) As String
        Dim processo As Process = Process.Start(New ProcessStartInfo(programa, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Return processo.StandardOutput.ReadToEnd()
    End Function

    ''' <summary>The formats that the clipboard offers to other programs.</summary>
    Function AreaDeTransferencia() As String
        Return Saida("xclip", "-selection clipboard -t TARGETS -o")
    End Function

    ''' <summary>The size of the form's window as the window manager shows it.</summary>
    Function NaTela(ByVal f As Form) As Size
        Dim xwininfo As String = Saida("xwininfo", "-id " & Ui(Function() f.Handle.ToInt64()))
        Return New Size(CInt(Text.RegularExpressions.Regex.Match(xwininfo, "Width: (\d+)").Groups(1).Value), CInt(Text.RegularExpressions.Regex.Match(xwininfo, "Height: (\d+)").Groups(1).Value))
    End Function
End Module
