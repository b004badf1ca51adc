''' <summary>Issue: the program builds, starts as a tray program and keeps its settings.</summary>
Public Class Inicio

    <Fact>
    Sub PrintScreenChegaAoWndProc()
        Dim f As Form1 = Principal()
        Assert.Equal(Pasta, Ui(Function() f.ToolStripTextBox1.Text))
        Assert.NotNull(Capturar())
    End Sub
End Class
