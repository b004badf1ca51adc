<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblToque = New System.Windows.Forms.Label()
        Me.txtToque = New System.Windows.Forms.TextBox()
        Me.cmdProcurar = New System.Windows.Forms.Button()
        Me.chkMemoria = New System.Windows.Forms.CheckBox()
        Me.lblEspessura = New System.Windows.Forms.Label()
        Me.nudEspessura = New System.Windows.Forms.NumericUpDown()
        Me.rbQuadrado = New System.Windows.Forms.RadioButton()
        Me.rbRedondo = New System.Windows.Forms.RadioButton()
        Me.lblMarcaDagua = New System.Windows.Forms.Label()
        Me.txtMarcaDagua = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.ofdToque = New System.Windows.Forms.OpenFileDialog()
        CType(Me.nudEspessura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblToque
        '
        Me.lblToque.AutoSize = True
        Me.lblToque.Location = New System.Drawing.Point(12, 15)
        Me.lblToque.Name = "lblToque"
        Me.lblToque.Text = "Som ao capturar:"
        '
        'txtToque
        '
        Me.txtToque.Location = New System.Drawing.Point(120, 12)
        Me.txtToque.Name = "txtToque"
        Me.txtToque.Size = New System.Drawing.Size(220, 20)
        Me.txtToque.TabIndex = 0
        '
        'cmdProcurar
        '
        Me.cmdProcurar.Location = New System.Drawing.Point(346, 10)
        Me.cmdProcurar.Name = "cmdProcurar"
        Me.cmdProcurar.Size = New System.Drawing.Size(30, 23)
        Me.cmdProcurar.TabIndex = 1
        Me.cmdProcurar.Text = "..."
        '
        'chkMemoria
        '
        Me.chkMemoria.AutoSize = True
        Me.chkMemoria.Location = New System.Drawing.Point(12, 42)
        Me.chkMemoria.Name = "chkMemoria"
        Me.chkMemoria.TabIndex = 2
        Me.chkMemoria.Text = "Copiar a captura para a área de transferência em vez de exibi-la"
        '
        'lblEspessura
        '
        Me.lblEspessura.AutoSize = True
        Me.lblEspessura.Location = New System.Drawing.Point(12, 73)
        Me.lblEspessura.Name = "lblEspessura"
        Me.lblEspessura.Text = "Marcador (pixels):"
        '
        'nudEspessura
        '
        Me.nudEspessura.Location = New System.Drawing.Point(120, 70)
        Me.nudEspessura.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudEspessura.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudEspessura.Name = "nudEspessura"
        Me.nudEspessura.Size = New System.Drawing.Size(50, 20)
        Me.nudEspessura.TabIndex = 3
        Me.nudEspessura.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'rbQuadrado
        '
        Me.rbQuadrado.AutoSize = True
        Me.rbQuadrado.Location = New System.Drawing.Point(190, 71)
        Me.rbQuadrado.Name = "rbQuadrado"
        Me.rbQuadrado.TabIndex = 4
        Me.rbQuadrado.Text = "Quadrado"
        '
        'rbRedondo
        '
        Me.rbRedondo.AutoSize = True
        Me.rbRedondo.Checked = True
        Me.rbRedondo.Location = New System.Drawing.Point(300, 71)
        Me.rbRedondo.Name = "rbRedondo"
        Me.rbRedondo.TabIndex = 5
        Me.rbRedondo.Text = "Redondo"
        '
        'lblMarcaDagua
        '
        Me.lblMarcaDagua.AutoSize = True
        Me.lblMarcaDagua.Location = New System.Drawing.Point(12, 103)
        Me.lblMarcaDagua.Name = "lblMarcaDagua"
        Me.lblMarcaDagua.Text = "Marca d'água:"
        '
        'txtMarcaDagua
        '
        Me.txtMarcaDagua.Location = New System.Drawing.Point(120, 100)
        Me.txtMarcaDagua.Name = "txtMarcaDagua"
        Me.txtMarcaDagua.Size = New System.Drawing.Size(256, 20)
        Me.txtMarcaDagua.TabIndex = 6
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(220, 135)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "OK"
        '
        'cmdCancelar
        '
        Me.cmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancelar.Location = New System.Drawing.Point(301, 135)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancelar.TabIndex = 8
        Me.cmdCancelar.Text = "Cancelar"
        '
        'ofdToque
        '
        Me.ofdToque.Filter = "Sons WAV|*.wav"
        '
        'Form3
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancelar
        Me.ClientSize = New System.Drawing.Size(390, 170)
        Me.Controls.Add(Me.lblToque)
        Me.Controls.Add(Me.txtToque)
        Me.Controls.Add(Me.cmdProcurar)
        Me.Controls.Add(Me.chkMemoria)
        Me.Controls.Add(Me.lblEspessura)
        Me.Controls.Add(Me.nudEspessura)
        Me.Controls.Add(Me.rbQuadrado)
        Me.Controls.Add(Me.rbRedondo)
        Me.Controls.Add(Me.lblMarcaDagua)
        Me.Controls.Add(Me.txtMarcaDagua)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form3"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configurações"
        CType(Me.nudEspessura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblToque As System.Windows.Forms.Label
    Friend WithEvents txtToque As System.Windows.Forms.TextBox
    Friend WithEvents cmdProcurar As System.Windows.Forms.Button
    Friend WithEvents chkMemoria As System.Windows.Forms.CheckBox
    Friend WithEvents lblEspessura As System.Windows.Forms.Label
    Friend WithEvents nudEspessura As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbQuadrado As System.Windows.Forms.RadioButton
    Friend WithEvents rbRedondo As System.Windows.Forms.RadioButton
    Friend WithEvents lblMarcaDagua As System.Windows.Forms.Label
    Friend WithEvents txtMarcaDagua As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents ofdToque As System.Windows.Forms.OpenFileDialog
End Class
