''' <summary>
''' Settings dialog for the "Configuracoes" keys that the capture and the markers read: "Toque",
''' "Memoria", "Espessura", "Tipo" and "MarcaDagua". It opens with the saved values, with the
''' readers' defaults, and OK saves them. Cancel changes nothing.
''' </summary>
Public Class Form3

    Private Sub Form3_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Return
        Me.txtToque.Text = GetSetting(Application.ProductName, "Configuracoes", "Toque", "")
        ' "Não" shows the capture in the window. Any other value copies it to the clipboard.
        Me.chkMemoria.Checked = GetSetting(Application.ProductName, "Configuracoes", "Memoria", "Não") <> "Não"
        Me.nudEspessura.Value = GetSetting(Application.ProductName, "Configuracoes", "Espessura", 7)
        ' A "Tipo" of 1 draws square marks, and any other value round ones.
        Me.rbQuadrado.Checked = GetSetting(Application.ProductName, "Configuracoes", "Tipo", 0) = 1
        Me.rbRedondo.Checked = Not Me.rbQuadrado.Checked
        Me.txtMarcaDagua.Text = GetSetting(Application.ProductName, "Configuracoes", "MarcaDagua", "")
    End Sub

    Private Sub cmdProcurar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcurar.Click
        If Me.ofdToque.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtToque.Text = Me.ofdToque.FileName
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        SaveSetting(Application.ProductName, "Configuracoes", "Toque", Me.txtToque.Text)
        SaveSetting(Application.ProductName, "Configuracoes", "Memoria", If(Me.chkMemoria.Checked, "Sim", "Não"))
        SaveSetting(Application.ProductName, "Configuracoes", "Espessura", Me.nudEspessura.Value)
        SaveSetting(Application.ProductName, "Configuracoes", "Tipo", If(Me.rbQuadrado.Checked, 1, 0))
        SaveSetting(Application.ProductName, "Configuracoes", "MarcaDagua", Me.txtMarcaDagua.Text)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
