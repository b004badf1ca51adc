''' <summary>The program starts as a tray program, keeps its settings and ends only by Sair.</summary>
<Collection("Programa")>
Public Class Inicio

    ''' <summary>
    ''' Principal starts the program with Destino set to Pasta, so the text box shows Pasta.
    ''' Capturar presses Print Screen with the program hidden and returns the one capture file
    ''' written, or Nothing.
    ''' </summary>
    <Fact>
    Sub PrintScreenChegaAoWndProc()
        Dim f As Form1 = Principal()
        Assert.Equal(Pasta, Ui(Function() f.ToolStripTextBox1.Text))
        Assert.NotNull(Capturar())
    End Sub

    <Fact>
    Sub SairEncerraEOProgramaIniciaComAsConfiguracoesGuardadas()
        Dim f As Form1 = Principal()
        ' Esperar polls every 50 ms for up to 15 seconds, so the program has 15 seconds to dispose
        ' its form after Sair.
        Ui(Sub() f.ExitToolStripMenuItem.PerformClick())
        Esperar(Function() f.IsDisposed)
        Assert.False(f.ni1.Visible, "Sair leaves the tray icon to the finalizer, where under Mono the end can hang")
        ' These settings are written while no program is running, so the next Principal starts a
        ' fresh program that reads them at start: mode TelaAtiva (2), editor on, viewer off.
        SaveSetting(Produto, "Configuracoes", "TelaInteira", False)
        SaveSetting(Produto, "Configuracoes", "TelaAtiva", True)
        SaveSetting(Produto, "Configuracoes", "Abrir", False)
        SaveSetting(Produto, "Configuracoes", "Editor", True)
        f = Principal()
        Ui(Sub()
               Assert.True(f.rb2.Checked AndAlso f.ToolStripButton2.Checked AndAlso Not f.ToolStripButton1.Checked)
               Assert.Equal(2, CapturaDeTela.My.Settings.scChoice)
               Assert.True(f.ExibirComEditorPadrao.Checked AndAlso Not f.VisualizarEmTela.Checked AndAlso f.CheckBox1.Checked)
               ' Returning to mode 1 and the viewer gives the later tests the defaults they
               ' assume.
               f.ToolStripButton1.PerformClick()
               f.VisualizarEmTela.PerformClick()
           End Sub)
        Assert.Equal(Pasta, Ui(Function() f.ToolStripTextBox1.Text))
    End Sub

    <Fact>
    Sub BotoesDeModoGuardamAEscolha()
        Dim f As Form1 = Principal()
        ' Each tuple is the button, the scChoice number it sets and its settings key; the number
        ' also names the radio button, so 2 looks up rb2.
        For Each modo In {(f.ToolStripButton1, 1, "TelaInteira"), (f.ToolStripButton2, 2, "TelaAtiva"), (f.ToolStripButton3, 3, "TelaSelecionada")}
            Ui(Sub() modo.Item1.PerformClick())
            Assert.Equal(modo.Item2, CapturaDeTela.My.Settings.scChoice)
            Assert.True(Ui(Function() modo.Item1.Checked AndAlso CType(f.Controls("rb" & modo.Item2), RadioButton).Checked))
            For Each chave As String In {"TelaInteira", "TelaAtiva", "TelaSelecionada"}
                ' Exactly one key holds True, for example only TelaAtiva after ToolStripButton2.
                Assert.Equal(chave = modo.Item3, CBool(GetSetting(Produto, "Configuracoes", chave)))
            Next
        Next
        ' Puts mode 1 back for the later tests.
        Ui(Sub() f.ToolStripButton1.PerformClick())
    End Sub

    <Fact>
    Sub PastaDeDestinoGanhaASubpastaDoProduto()
        Dim f As Form1 = Principal()
        Dim escolhida As String = Path.GetDirectoryName(Pasta) & "/escolhida"
        Directory.CreateDirectory(escolhida)
        Ui(Sub() f.sfd.SelectedPath = escolhida)
        ' The responder must start before the click, because Invoke does not return while the
        ' click's modal dialog is open.
        Dim respondido As Func(Of String) = Responder("OK")
        Ui(Sub() f.ToolStripButton4.PerformClick())
        respondido()
        ' The product subfolder is joined with a backslash.
        Dim destino As String = escolhida & "\" & Produto
        Assert.True(Directory.Exists(destino))
        Assert.Equal(destino, Ui(Function() f.ToolStripTextBox1.Text))
        Assert.Equal(destino, GetSetting(Produto, "Configuracoes", "Destino"))
        ' Puts Destino back to Pasta for the later tests.
        SaveSetting(Produto, "Configuracoes", "Destino", Pasta)
    End Sub

    <Fact>
    Sub VisualizarEEditorFicamOpostos()
        Dim f As Form1 = Principal()
        ' Each item is clicked twice, so a second click on an item that is already chosen must
        ' still leave the pair opposite.
        For Each item As ToolStripMenuItem In {f.ExibirComEditorPadrao, f.ExibirComEditorPadrao, f.VisualizarEmTela, f.VisualizarEmTela}
            Ui(Sub() item.PerformClick())
            Dim visualizar As Boolean = Ui(Function() f.VisualizarEmTela.Checked)
            Assert.NotEqual(visualizar, Ui(Function() f.ExibirComEditorPadrao.Checked))
            Assert.True(Ui(Function() f.CheckBox1.Checked), "either choice opens the capture")
            Assert.Equal(visualizar, CBool(GetSetting(Produto, "Configuracoes", "Abrir")))
            Assert.Equal(Not visualizar, CBool(GetSetting(Produto, "Configuracoes", "Editor")))
        Next
    End Sub

    <Fact>
    Sub ExecutarAoIniciarGravaAChaveRun()
        Dim f As Form1 = Principal()
        For Each ligado As Boolean In {True, False}
            ' Each pass starts from the opposite state, so the click is expected to end at ligado:
            ' on, then off.
            Ui(Sub() f.RunToolStripMenuItem.Checked = Not ligado)
            Ui(Sub() f.RunToolStripMenuItem.PerformClick())
            ' The value is the executable path while on and "<NonRun>" while off; Principal
            ' creates the Mono registry folder this key needs.
            Dim valor As Object = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue("screencapture")
            Assert.Equal(If(ligado, Application.ExecutablePath, "<NonRun>"), valor)
        Next
    End Sub

    <Fact>
    Sub FecharEscondeNaBandejaEExibirTelaOuCliqueDuploTrazDeVolta()
        Dim f As Form1 = Principal()
        ' The second way back invokes the private tray double-click handler through reflection,
        ' with a left button and a click count of 2.
        Dim voltar As Action() = {Sub() f.RestoreToolStripMenuItem.PerformClick(),
                                  Sub() f.GetType().GetMethod("ni1_MouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.ni1, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})}
        For Each acao As Action In voltar
            ' Closing must only hide the form to the tray, since the same form is restored
            ' afterwards.
            Ui(Sub() f.Close())
            Assert.False(f.IsDisposed)
            Esperar(Function() Not Ui(Function() f.Visible))
            Ui(acao)
            Esperar(Function() Ui(Function() f.Visible AndAlso f.WindowState = FormWindowState.Normal))
        Next
    End Sub

    <Fact>
    Sub SobreMostraAMensagem()
        Dim f As Form1 = Principal()
        Dim respondido As Func(Of String) = Responder("OK")
        Ui(Sub() f.ToolStripButton6.PerformClick())
        ' The answer is the dialog title, a line feed, then its private string fields; a second
        ' call to respondido returns the same text at once.
        Assert.StartsWith("Sobre " & Ui(Function() f.Text) & vbLf, respondido())
        Assert.Contains("Para iniciar pressione a tecla PrtScr do seu teclado.", respondido())
    End Sub
End Class
