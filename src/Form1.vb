' Runs a screen-capture tool that sits in the tray and registers Print Screen as a global hotkey.
' WndProc answers each press: it resets the form, minimizes it, captures according to
' My.Settings.scChoice through clsScreenCapture, and saves a PNG into the destination folder. The
' saved file is then either opened in mspaint or loaded into MinhaImagem, where it can be marked
' with brush strokes and overlaid with a second image held in PictureBox1. That image can then be
' saved, printed, copied, attached to an Outlook mail or put into a Word document. lblArquivo.Text
' holds the current capture's path and gates those actions, while lblOutraImagem, lblPosicaoX and
' lblPosicaoY hold the overlay's file and position. Capture mode and runPaint live in My.Settings;
' the other options are read and written with GetSetting/SaveSetting under section
' "Configuracoes".
Imports System.IO
Imports System.Media
Imports Microsoft.Office.Interop
Imports System.Configuration
Imports System.Drawing.Printing


Public Class Form1

    ''' <summary>
    ''' Last pointer location of the current stroke. MouseDown sets it and MouseUp clears it, and
    ''' MinhaImagem_MouseMove paints only while it has a value.
    ''' </summary>
    Private _Previous As Point?
    Dim SelectionBoxObj As Rectangle
    Dim IsMouseDown As Boolean
    Public SelectedObjPoint As Point
    Dim pen1 As Pen
    Dim g As Graphics
    ''' <summary>
    ''' WithEvents so that prntDoc_PrintPage draws each page; cmdImprimir_Click binds it to the
    ''' print dialog before printing.
    ''' </summary>
    Friend WithEvents prntDoc As New PrintDocument
    Dim InTarget As Boolean
    Dim Target As Rectangle

    Private oControlOffsetPoint As New Point

    Private WithEvents tmrTimer As Timer
    Private IsDraging As Boolean
    Private CurX As Integer
    Private CurY As Integer
    Dim oldX As Int16
    Dim oldY As Int16
    ''' <summary>
    ''' Go is True from a PictureBox1 mouse down until mouse up. LeftSet and TopSet record whether
    ''' the grab offset of the current drag has been taken yet, and MouseUp clears both.
    ''' </summary>
    Dim Go As Boolean
    Dim LeftSet As Boolean
    Dim TopSet As Boolean
    ''' <summary>
    ''' HoldLeft/HoldTop are the pointer's screen position minus the form's outer Left/Top.
    ''' OffLeft/OffTop are the distance from there to PictureBox1's corner, fixed at the first move
    ''' of a drag.
    ''' </summary>
    Dim HoldLeft As Integer
    Dim HoldTop As Integer
    Dim OffLeft As Integer
    Dim OffTop As Integer

    ''' <summary>
    ''' Pointer position in MinhaImagem client coordinates, used to derive the overlay position
    ''' shown in lblPosicaoX/lblPosicaoY.
    ''' </summary>
    Dim LocalMousePosition As Point

    ''' <summary>
    ''' Window message code that the system posts to the window owning a registered hotkey; WndProc
    ''' compares m.Msg against it.
    ''' </summary>
    Const WM_HOTKEY As Integer = &H312

    ''' <summary>
    ''' True until Form1_Load has restored the saved mode. It keeps the rb handlers from writing
    ''' scChoice and keeps Form1_Resize from changing Visible during start-up.
    ''' </summary>
    Dim loading As Boolean = True
    ''' <summary>
    ''' Capture helper. Each of its three capture methods used in WndProc returns an Image that is
    ''' saved to disk and then disposed by a Using block.
    ''' </summary>
    Dim sc As New clsScreenCapture
    ''' <summary>
    ''' Handle to the current user's Run key. Load opens it read-only; RunToolStripMenuItem_Click
    ''' closes it and reopens it writable before writing.
    ''' </summary>
    Public regShell As Microsoft.Win32.RegistryKey
    Public regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
    ''' <summary>
    ''' While True, closing the window only minimizes it. Only ExitToolStripMenuItem_Click sets it
    ''' False.
    ''' </summary>
    Dim ignoreClose As Boolean = True


    ''' <summary>
    ''' fsModifiers is a bitmask of modifier keys, and 0 means the key alone. The id passed here is
    ''' what UnregisterHotKey must later use with the same window handle.
    ''' </summary>
    Private Declare Function RegisterHotKey Lib "user32" ( _
      ByVal hwnd As IntPtr, ByVal id As Int32, ByVal fsModifiers As Int32, ByVal vk As Int32 _
      ) As Int32
    Private Declare Function UnregisterHotKey Lib "user32" ( _
      ByVal hwnd As IntPtr, ByVal id As Int32 _
      ) As Int32


    ''' <summary>
    ''' Puts the form into its compact, hidden start state, a 720 by 57 strip with no image.
    ''' ToolStripButton7_Click applies the same size at run time, so both must be changed together.
    ''' </summary>
    Private Sub TelaInicial()
        Me.Visible = False
        Me.WindowState = FormWindowState.Normal
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Width = 720
        Me.Height = 57
        Me.MinhaImagem.Image = Nothing
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub


    ''' <summary>
    ''' Keyboard shortcuts for the toolbar commands. Ctrl+N reuses the reset button. Delete removes
    ''' only the overlay and its position, so later exports stop merging it, while the capture
    ''' stays.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.S AndAlso e.Modifiers = Windows.Forms.Keys.Control Then
            Me.cmdSalvar.ShowDropDown()
        ElseIf e.KeyCode = Keys.C AndAlso e.Modifiers = Windows.Forms.Keys.Control Then
            Me.cmdCopiar.PerformClick()
        ElseIf e.KeyCode = Keys.N AndAlso e.Modifiers = Windows.Forms.Keys.Control Then
            Me.ToolStripButton7.PerformClick()
        ElseIf e.KeyCode = Keys.P AndAlso e.Modifiers = Windows.Forms.Keys.Control Then
            Me.cmdImprimir.PerformClick()
        ElseIf e.KeyCode = Keys.Delete Then
            Me.PictureBox1.Image = Nothing
            Me.PictureBox1.Visible = False
            Me.lblOutraImagem.Text = ""
            Me.lblPosicaoX.Text = 0
            Me.lblPosicaoY.Text = 0
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Application.ProductName & " v." & Application.ProductVersion
        Me.TelaInicial()
        ' After TelaInicial the form is 57 pixels high, so lblArquivo's Top becomes 57 plus its
        ' own height and the label sits below the visible area. It still holds the path of the
        ' current capture.
        lblArquivo.Top = Me.Height + lblArquivo.Height
        Application.DoEvents()

        ' Finds rb1, rb2 or rb3 by name among the form's direct controls. A stored scChoice with
        ' no matching control makes Controls.Item return Nothing, and setting Checked on it
        ' throws.
        DirectCast(Controls.Item("rb" & My.Settings.scChoice), RadioButton).Checked = True
        Me.CheckBox1.Checked = My.Settings.runPaint
        ' loading turns False here, so the rb and CheckBox1 assignments below fire their
        ' CheckedChanged handlers. Those handlers write scChoice and runPaint back to My.Settings,
        ' which means the registry values override what was read on the two lines above.
        loading = False

        ' Registers hotkey id 0 with no modifiers for the Print Screen key (VK_SNAPSHOT).
        ' The id must stay 0 to match both UnregisterHotKey calls in Form1_FormClosing. The hotkey
        ' belongs to this window handle, and WndProc receives it as WM_HOTKEY.
        RegisterHotKey(Me.Handle, 0, 0, Keys.PrintScreen)

        ' Read-only open; this handle is only kept so that the Run menu handler can close it
        ' before reopening.
        Me.regShell = Me.regKey.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", False)

        ' GetSetting returns the given default when the key is absent, and the stored text is
        ' converted implicitly to Boolean for the Checked properties below.
        Me.ToolStripTextBox1.Text = GetSetting(Application.ProductName, "Configuracoes", "Destino", Application.StartupPath)
        Me.ToolStripButton1.Checked = GetSetting(Application.ProductName, "Configuracoes", "TelaInteira", True)
        Me.ToolStripButton2.Checked = GetSetting(Application.ProductName, "Configuracoes", "TelaAtiva", False)
        Me.ToolStripButton3.Checked = GetSetting(Application.ProductName, "Configuracoes", "TelaSelecionada", False)
        Me.rb1.Checked = GetSetting(Application.ProductName, "Configuracoes", "TelaInteira", True)
        Me.rb2.Checked = GetSetting(Application.ProductName, "Configuracoes", "TelaAtiva", False)
        Me.rb3.Checked = GetSetting(Application.ProductName, "Configuracoes", "TelaSelecionada", False)
        Me.VisualizarEmTela.Checked = GetSetting(Application.ProductName, "Configuracoes", "Abrir", True)
        Me.ExibirComEditorPadrao.Checked = GetSetting(Application.ProductName, "Configuracoes", "Editor", False)
        ' CheckBox1 decides in WndProc whether a saved capture is opened at all. It is on when
        ' either display option is on, and its handler stores the result as runPaint.
        Me.CheckBox1.Checked = Me.VisualizarEmTela.Checked Or Me.ExibirComEditorPadrao.Checked

        ' Starts with the blue pencil as the MinhaImagem cursor and toolbar icon, the same pair
        ' PintarAzul_Click sets.
        Me.MinhaImagem.Cursor = New Cursor(My.Resources.lapisazul.GetHicon())
        Me.ToolStripButton8.Image = My.Resources.ResourceManager.GetObject("lapisazul")

    End Sub

    ''' <summary>
    ''' On Windows shutdown the hotkey is released and the close proceeds. Otherwise, while
    ''' ignoreClose holds, the close is cancelled and the form minimized; Form1_Resize then hides
    ''' it, leaving the tray icon.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.WindowsShutDown Then
            UnregisterHotKey(Me.Handle, 0)
            Return
        End If
        If Me.ignoreClose Then
            Me.WindowState = FormWindowState.Minimized
            e.Cancel = True
        Else
            UnregisterHotKey(Me.Handle, 0)
        End If


    End Sub

    ''' <summary>
    ''' Ties visibility to the window state, so a minimized form disappears from the taskbar and
    ''' comes back when restored. It is skipped while loading so that the hidden start state holds.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Not loading Then
            If Me.WindowState <> FormWindowState.Minimized Then
                Me.Visible = True
            Else
                Me.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores the mode that WndProc reads from My.Settings.scChoice. Only the button that becomes
    ''' checked writes, so the unchecking event of the previous button is ignored.
    ''' </summary>
    Private Sub rb2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb2.CheckedChanged
        If loading Then Return

        If rb2.Checked Then
            My.Settings.scChoice = 2
            My.Settings.Save()
        End If
    End Sub

    Private Sub rb1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb1.CheckedChanged
        If loading Then Return

        If rb1.Checked Then
            My.Settings.scChoice = 1
            My.Settings.Save()
        End If

    End Sub

    Private Sub rb3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb3.CheckedChanged
        If loading Then Return

        If rb3.Checked Then
            My.Settings.scChoice = 3
            My.Settings.Save()
        End If

    End Sub

    ''' <summary>
    ''' Not guarded by loading, so the assignments in Form1_Load also save runPaint.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        My.Settings.runPaint = CheckBox1.Checked
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Show comes first because Form1_Resize hid the form when it was minimized.
    ''' </summary>
    Private Sub RestoreToolStripMenuItem_Click(ByVal sender As Object, _
      ByVal e As System.EventArgs) Handles RestoreToolStripMenuItem.Click

        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub

    ''' <summary>
    ''' Clearing ignoreClose lets Form1_FormClosing release the hotkey instead of cancelling. The
    ''' tray icon is hidden before the application exits.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, _
      ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        Me.ignoreClose = False
        Me.ni1.Visible = False
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Toggles start at logon through a value named screencapture under the Run key. Checking
    ''' writes the executable path. Unchecking overwrites the value with the text &lt;NonRun&gt;
    ''' rather than removing it.
    ''' </summary>
    Private Sub RunToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunToolStripMenuItem.Click
        My.Application.DoEvents()
        ' The earlier handle is closed first. OpenSubKey is then called with True because SetValue
        ' needs a writable key.
        If Me.regShell IsNot Nothing Then Me.regShell.Close()
        If Me.RunToolStripMenuItem.Checked = False Then
            Me.RunToolStripMenuItem.Checked = True
            Me.regShell = Me.regKey.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            Me.regShell.SetValue("screencapture", Application.ExecutablePath)

        Else
            Me.RunToolStripMenuItem.Checked = False
            Me.regShell = Me.regKey.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            Me.regShell.SetValue("screencapture", "<NonRun>")
        End If
    End Sub
    ''' <summary>
    ''' Show is called first because a minimized form was hidden by Form1_Resize. A left
    ''' double-click then restores the form or brings it to the front.
    ''' </summary>
    Private Sub ni1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ni1.MouseDoubleClick
        Me.Show()
        If e.Button = MouseButtons.Left And _
        Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        ElseIf e.Button = MouseButtons.Left And _
        Me.WindowState = FormWindowState.Normal Then
            Me.Activate()
        End If
    End Sub


    ' Takes in the window system's answers while the form is shown, for at most the given seconds.
    Private Sub ReceberRespostas(ByVal segundos As Double)
        Dim espera As Date = Now.AddSeconds(segundos)
        ' Spins DoEvents without sleeping. It returns early once Form1_Resize has hidden the form,
        ' so the second call usually ends well before its one-second limit.
        Do While Me.Visible And Now < espera
            My.Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Handles only the hotkey message. Every message, the hotkey included, still reaches
    ''' MyBase.WndProc at the end. The sound, destination and display settings are re-read on each
    ''' press, so changes take effect without a restart.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = WM_HOTKEY Then
            Dim destino As String
            Dim nomeArquivoCaptura As String = ""
            Dim configAlerta As String
            Dim caminhoSom As String


            ' Path of a sound played on capture; it is played only when the file exists, so the
            ' empty default means silence.
            caminhoSom = GetSetting(Application.ProductName, "Configuracoes", "Toque", "")
            destino = GetSetting(Application.ProductName, "Configuracoes", "Destino", Application.StartupPath)
            ' Resets the form to its compact state and clears the previous image and overlay, so
            ' the capture below is taken after the form has been reset and hidden.
            Call Me.ToolStripButton7.PerformClick()
            ' The window system answers the reset and the minimize later. A shown form takes in the
            ' answers to the reset first: under Mono a size that comes once it is minimized is lost.
            Me.ReceberRespostas(0.2)
            Me.WindowState = FormWindowState.Minimized
            ' The answers to the minimize are then taken in until the form is hidden, for at most
            ' a second, so that none of them undoes the changes below.
            Me.ReceberRespostas(1)

            Select Case My.Settings.scChoice
                Case 1
                    ' The file name is the current time's text in the running culture, with "/"
                    ' and ":" removed and spaces turned into "_". A text shaped like "d/m/y h:m:s"
                    ' gives "imagemdmy_hms.png". Two presses within one second yield the same
                    ' name, and Save overwrites the first file.
                    nomeArquivoCaptura = destino & "\imagem" & Replace(Replace(Now.ToString.Replace("/", ""), ":", ""), " ", "_") & ".png"
                    ' In modes 1 and 2 the sound plays before the capture, and in mode 3 after the
                    ' file is saved.
                    If System.IO.File.Exists(caminhoSom) Then Me.Tocar(caminhoSom)
                    Using captura As Image = sc.CaptureScreen
                        captura.Save(nomeArquivoCaptura, Imaging.ImageFormat.Png)
                    End Using

                Case 2
                    ' The active-window name uses another pattern: "/" becomes "-", ":" becomes
                    ' "." and spaces stay. "d/m/y h:m:s" gives "imagemd-m-y h.m.s.png".
                    nomeArquivoCaptura = destino & "\imagem" & Replace(Now.ToString.Replace("/", "-"), ":", ".") & ".png"
                    If System.IO.File.Exists(caminhoSom) Then Me.Tocar(caminhoSom)
                    Using captura As Image = sc.captureActiveWindow
                        captura.Save(nomeArquivoCaptura, Imaging.ImageFormat.Png)
                    End Using

                Case 3
                    ' Region capture takes two presses. The first press opens Form2 so the user
                    ' can draw a rectangle. A second press, once Form2.regionDrawn is True,
                    ' captures Form2.boundsRect and closes Form2. If no region is drawn yet,
                    ' nothing is saved and nomeArquivoCaptura stays "".
                    If My.Application.OpenForms.Item("Form2") Is Nothing Then
                        ' Form2 here is the default instance. OpenForms.Item finds it by form name
                        ' while it is open, and after Close the next access gives a new instance
                        ' for the next region.
                        Form2.Show()
                    Else
                        If (Form2.regionDrawn = True) Then
                            nomeArquivoCaptura = destino & "\imagem" & Replace(Replace(Now.ToString.Replace("/", ""), ":", ""), " ", "_") & ".png"
                            Using captura As Image = sc.CaptureDeskTopRectangle(Form2.boundsRect)
                                captura.Save(nomeArquivoCaptura, Imaging.ImageFormat.Png)
                            End Using
                            If System.IO.File.Exists(caminhoSom) Then Me.Tocar(caminhoSom)
                            Form2.Close()
                        End If
                    End If

            End Select
            ' Value "Não" (the default) shows the form maximized with the capture. Any other value
            ' keeps it minimized and puts the image on the clipboard.
            configAlerta = GetSetting(Application.ProductName, "Configuracoes", "Memoria", "Não")
            ' nomeArquivoCaptura is non-empty only when a file was saved, so the first region
            ' press, which only opens Form2, opens nothing.
            If nomeArquivoCaptura <> "" And Me.CheckBox1.Checked Then
                Dim abrir As Boolean = GetSetting(Application.ProductName, "Configuracoes", "Abrir", True)
                Dim editor As Boolean = GetSetting(Application.ProductName, "Configuracoes", "Editor", False)

                If (editor) Then
                    ' The path is wrapped in quotes so that a destination containing spaces
                    ' reaches mspaint as one argument. The form is then reset, since the image is
                    ' not shown here.
                    System.Diagnostics.Process.Start("mspaint.exe", """" & nomeArquivoCaptura & """")
                    Me.ToolStripButton7.PerformClick()
                Else
                    ' Setting lblArquivo makes copy, print, save, mail and Word export available.
                    ' The image is loaded from the saved file, and brush strokes later draw into
                    ' this loaded bitmap.
                    lblArquivo.Text = nomeArquivoCaptura
                    Me.MinhaImagem.Load(nomeArquivoCaptura)
                    Me.StartPosition = FormStartPosition.Manual
                    Me.MaximizeBox = True
                    Me.FormBorderStyle = FormBorderStyle.Sizable
                    ' Raises the size cap to the largest trackable window so that the size set
                    ' below is not clamped. ToolStripButton7_Click sets it back to Size.Empty.
                    Me.MaximumSize = SystemInformation.MaxWindowTrackSize

                    ' The window state that the window system reports is taken in first, so that the
                    ' changes below start from the state the window is in.
                    My.Application.DoEvents()
                    ' Under Mono the style changes above drop the minimized state from what the window
                    ' system reports, so a window that is to come up is shown first; otherwise the
                    ' window system's answer to the maximize can still report it minimized and hide it.
                    If configAlerta = "Não" Then Me.Show()
                    Me.WindowState = FormWindowState.Maximized

                    If configAlerta = "Não" Then
                        ' The Restore item shows and activates the form and sets its state to
                        ' Normal, so the maximize above is followed by a Normal state.
                        Me.RestoreToolStripMenuItem.PerformClick()
                    Else
                        Me.StartPosition = FormStartPosition.CenterScreen
                        Me.WindowState = FormWindowState.Minimized
                        Clipboard.SetDataObject(MinhaImagem.Image)
                    End If


                    ' The window system's answers to the state changes above are taken in first, so
                    ' that they do not undo the size set below.
                    My.Application.DoEvents()
                    ' The bitmap is opened only to read its size and is disposed at once. The form
                    ' gets margins of 50 in width and 100 in height: a 1280 by 720 capture gives a
                    ' 1330 by 820 form.
                    Dim imagemPesar As Bitmap = New Bitmap(nomeArquivoCaptura)
                    Me.Height = imagemPesar.Height + 100
                    Me.Width = imagemPesar.Width + 50
                    imagemPesar.Dispose()
                End If
            End If
            ' Shown after every hotkey press; ToolStripButton7_Click hides it again.
            Me.cmdImprimir.Visible = True
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' The three mode buttons behave as one choice. Each one checks itself, clears the other two
    ''' and checks the matching radio button, whose handler stores scChoice. The registry copies are
    ''' what Form1_Load reads next time.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.ToolStripButton1.CheckState = CheckState.Checked
        Me.ToolStripButton2.CheckState = CheckState.Unchecked
        Me.ToolStripButton3.CheckState = CheckState.Unchecked
        Me.rb1.Checked = True
        ' CheckState.Checked is stored as its number text "1". When Form1_Load reads it back, it
        ' converts to Boolean True, and the "False" stored for the others converts to False.
        SaveSetting(Application.ProductName, "Configuracoes", "TelaInteira", Me.ToolStripButton1.CheckState)
        SaveSetting(Application.ProductName, "Configuracoes", "TelaAtiva", False)
        SaveSetting(Application.ProductName, "Configuracoes", "TelaSelecionada", False)
    End Sub

    ''' <summary>
    ''' Same pattern as ToolStripButton1_Click for the active-window mode.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Me.ToolStripButton1.CheckState = CheckState.Unchecked
        Me.ToolStripButton2.CheckState = CheckState.Checked
        Me.ToolStripButton3.CheckState = CheckState.Unchecked
        Me.rb2.Checked = True
        SaveSetting(Application.ProductName, "Configuracoes", "TelaInteira", False)
        SaveSetting(Application.ProductName, "Configuracoes", "TelaAtiva", Me.ToolStripButton2.CheckState)
        SaveSetting(Application.ProductName, "Configuracoes", "TelaSelecionada", False)
    End Sub

    ''' <summary>
    ''' Same pattern for the region mode, which needs two hotkey presses in WndProc.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Me.ToolStripButton1.CheckState = CheckState.Unchecked
        Me.ToolStripButton2.CheckState = CheckState.Unchecked
        Me.ToolStripButton3.CheckState = CheckState.Checked
        Me.rb3.Checked = True
        SaveSetting(Application.ProductName, "Configuracoes", "TelaInteira", False)
        SaveSetting(Application.ProductName, "Configuracoes", "TelaAtiva", False)
        SaveSetting(Application.ProductName, "Configuracoes", "TelaSelecionada", Me.ToolStripButton3.CheckState)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' With On Error Resume Next, a failing dialog or CreateDirectory only skips that
        ' statement, and the Directory.Exists check below decides whether the folder is stored.
        On Error Resume Next
        Dim strFolder As String
        Dim destino As String = ""
        If Me.sfd.ShowDialog = DialogResult.OK Then
            strFolder = Me.sfd.SelectedPath
            If strFolder <> "" Then
                ' A subfolder named after the product is always appended. Choosing C:\Pics makes
                ' captures go to C:\Pics\<ProductName>. If the dialog is cancelled or returns an
                ' empty path, or the subfolder cannot be made, the setting is left unchanged.
                destino = strFolder & "\" & Application.ProductName
                If Not IO.Directory.Exists(destino) Then
                    IO.Directory.CreateDirectory(destino)
                End If
                If IO.Directory.Exists(destino) Then
                    Me.ToolStripTextBox1.Text = destino
                    SaveSetting(Application.ProductName, "Configuracoes", "Destino", destino)
                End If
            End If

        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        MsgBox("Programa para captura de tela" & vbNewLine & "Para iniciar pressione a tecla PrtScr do seu teclado." & vbNewLine & "por Marcos Lima - contato@example.com", MsgBoxStyle.Question, "Sobre " & Me.Text)
    End Sub

    ''' <summary>
    ''' Resets the form to the compact strip and clears the capture, the overlay and its position.
    ''' Clearing lblArquivo turns the image commands into no-ops. It is used by Ctrl+N, by WndProc
    ''' before each capture and after opening mspaint.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Me.WindowState = FormWindowState.Normal
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MaximumSize = Size.Empty
        Me.Width = 720
        Me.Height = 57
        Me.MinhaImagem.Image = Nothing
        lblArquivo.Text = ""
        Me.PictureBox1.Image = Nothing
        Me.PictureBox1.Visible = False
        Me.lblOutraImagem.Text = ""
        Me.lblPosicaoX.Text = 0
        Me.lblPosicaoY.Text = 0
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.cmdImprimir.Visible = False

    End Sub

    ''' <summary>
    ''' Copies MinhaImagem.Image, which already holds any brush strokes because they are drawn into
    ''' that bitmap. The overlay in PictureBox1 is not part of it.
    ''' </summary>
    Private Sub cmdCopiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopiar.Click
        If lblArquivo.Text <> "" Then
            Try
                Clipboard.SetDataObject(MinhaImagem.Image)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


        End If

    End Sub



    ''' <summary>
    ''' Calling MouseMove right after setting _Previous makes a single click leave one mark.
    ''' </summary>
    Private Sub MinhaImagem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MinhaImagem.MouseDown
        _Previous = e.Location
        MinhaImagem_MouseMove(sender, e)

    End Sub
    ''' <summary>
    ''' Paints a mark under the pointer directly into the displayed bitmap, so copying, saving and
    ''' printing all include it. Thickness (Espessura, default 7) and shape (Tipo, default 0) are
    ''' read from the registry on every move event.
    ''' </summary>
    Private Sub MinhaImagem_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MinhaImagem.MouseMove
        Dim tipoPintura As Integer = 0
        Dim x, y As Integer


        ' The mark is placed 9 pixels left of the pointer with y unchanged, and control
        ' coordinates are used as image pixel coordinates without conversion.
        x = e.X - 9
        y = e.Y
        Dim espessura As Integer = GetSetting(Application.ProductName, "Configuracoes", "Espessura", 7)
        Dim tipo As Integer = GetSetting(Application.ProductName, "Configuracoes", "Tipo", 0)

        ' Maps the checked colour item to a brush number. With none checked, tipoPintura stays 0
        ' and Case Else runs.
        If PintarAzul.Checked Then
            tipoPintura = 4
        ElseIf PintarVermelho.Checked Then
            tipoPintura = 1
        ElseIf PintarAmarelo.Checked Then
            tipoPintura = 2
        ElseIf PintarVerde.Checked Then
            tipoPintura = 3
        ElseIf PintarPreto.Checked Then
            tipoPintura = 5
        End If


        If e.Button = MouseButtons.Left Then
            If Me._Previous.HasValue Then


                Select Case tipoPintura
                    Case 1
                        Using g As Graphics = Graphics.FromImage(MinhaImagem.Image)
                            ' Alpha 128 of 255 makes the colour about half transparent, so the
                            ' capture stays readable under the stroke.
                            Using br As New SolidBrush(Color.FromArgb(128, Color.Red))
                                ' Tipo 1 draws a square whose top-left is (x-1, y-1); any other
                                ' value draws a circle whose bounding box starts at (x, y). With
                                ' espessura 7 and the pointer at (50, 20), x is 41, so the square
                                ' spans 40 to 46 by 19 to 25.
                                If tipo = 1 Then
                                    g.FillRectangle(br, x - 1, y - 1, espessura, espessura)
                                Else
                                    g.FillEllipse(br, x, y, espessura, espessura)

                                End If
                            End Using
                        End Using
                    Case 2
                        Using g As Graphics = Graphics.FromImage(MinhaImagem.Image)
                            Using br As New SolidBrush(Color.FromArgb(128, Color.Yellow))
                                If tipo = 1 Then
                                    g.FillRectangle(br, x - 1, y - 1, espessura, espessura)
                                Else
                                    g.FillEllipse(br, x, y, espessura, espessura)
                                End If
                            End Using
                        End Using
                    Case 3
                        Using g As Graphics = Graphics.FromImage(MinhaImagem.Image)
                            Using br As New SolidBrush(Color.FromArgb(128, Color.LawnGreen))
                                If tipo = 1 Then
                                    g.FillRectangle(br, x - 1, y - 1, espessura, espessura)
                                Else
                                    g.FillEllipse(br, x, y, espessura, espessura)

                                End If
                            End Using
                        End Using
                    Case 4
                        Using g As Graphics = Graphics.FromImage(MinhaImagem.Image)
                            Using br As New SolidBrush(Color.FromArgb(128, Color.Blue))
                                If tipo = 1 Then
                                    g.FillRectangle(br, x - 1, y - 1, espessura, espessura)
                                Else
                                    g.FillEllipse(br, x, y, espessura, espessura)
                                End If

                            End Using
                        End Using
                    ' Black uses the opaque stock brush, unlike the half-transparent colours.
                    Case 5
                        Using g As Graphics = Graphics.FromImage(MinhaImagem.Image)

                            If tipo = 1 Then
                                g.FillRectangle(Brushes.Black, x - 1, y - 1, espessura, espessura)
                            Else
                                g.FillEllipse(Brushes.Black, x, y, espessura, espessura)

                            End If
                        End Using
                    Case 6
                        Using g As Graphics = Graphics.FromImage(MinhaImagem.Image)
                            Using br As New SolidBrush(Color.FromArgb(128, Color.Yellow))
                                If tipo = 1 Then
                                    g.FillRectangle(br, x - 1, y - 1, espessura, espessura)
                                Else

                                    g.FillEllipse(Brushes.Yellow, x, y, espessura, espessura)
                                End If
                            End Using
                        End Using

                    ' With no colour chosen, this message appears on each move event while the
                    ' left button is down.
                    Case Else
                        MsgBox("Select a marker") : Exit Select
                End Select

                ' Drawing into the bitmap does not repaint the control, so Invalidate is needed
                ' for the stroke to appear.
                MinhaImagem.Invalidate()
                _Previous = e.Location
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing it stops painting until the next MouseDown, even if the button is held again over
    ''' the control.
    ''' </summary>
    Private Sub MinhaImagem_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MinhaImagem.MouseUp
        _Previous = Nothing
    End Sub

    ''' <summary>
    ''' The five colour items act as one choice. Each click checks its own item, clears the other
    ''' four and sets the matching pencil cursor and toolbar icon, and MouseMove reads which item is
    ''' checked.
    ''' </summary>
    Private Sub PintarPreto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PintarPreto.Click
        PintarPreto.CheckState = CheckState.Checked
        PintarAzul.CheckState = CheckState.Unchecked
        PintarVermelho.CheckState = CheckState.Unchecked
        PintarAmarelo.CheckState = CheckState.Unchecked
        PintarVerde.CheckState = CheckState.Unchecked
        MinhaImagem.Cursor = New Cursor(My.Resources.lapispreto.GetHicon())
        ToolStripButton8.Image = My.Resources.ResourceManager.GetObject("lapispreto")
    End Sub

    Private Sub PintarVermelho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PintarVermelho.Click
        PintarPreto.CheckState = CheckState.Unchecked
        PintarAzul.CheckState = CheckState.Unchecked
        PintarVermelho.CheckState = CheckState.Checked
        PintarAmarelo.CheckState = CheckState.Unchecked
        PintarVerde.CheckState = CheckState.Unchecked
        MinhaImagem.Cursor = New Cursor(My.Resources.lapisvermelho.GetHicon())
        ToolStripButton8.Image = My.Resources.ResourceManager.GetObject("lapisvermelho")
    End Sub

    Private Sub PintarAzul_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PintarAzul.Click
        PintarPreto.CheckState = CheckState.Unchecked
        PintarAzul.CheckState = CheckState.Checked
        PintarVermelho.CheckState = CheckState.Unchecked
        PintarAmarelo.CheckState = CheckState.Unchecked
        PintarVerde.CheckState = CheckState.Unchecked
        MinhaImagem.Cursor = New Cursor(My.Resources.lapisazul.GetHicon())
        ToolStripButton8.Image = My.Resources.ResourceManager.GetObject("lapisazul")
    End Sub

    Private Sub PintarAmarelo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PintarAmarelo.Click
        PintarPreto.CheckState = CheckState.Unchecked
        PintarAzul.CheckState = CheckState.Unchecked
        PintarVermelho.CheckState = CheckState.Unchecked
        PintarAmarelo.CheckState = CheckState.Checked
        PintarVerde.CheckState = CheckState.Unchecked
        MinhaImagem.Cursor = New Cursor(My.Resources.lapisamarelo.GetHicon())
        ToolStripButton8.Image = My.Resources.ResourceManager.GetObject("lapisamarelo")
    End Sub

    Private Sub PintarVerde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PintarVerde.Click
        PintarPreto.CheckState = CheckState.Unchecked
        PintarAzul.CheckState = CheckState.Unchecked
        PintarVermelho.CheckState = CheckState.Unchecked
        PintarAmarelo.CheckState = CheckState.Unchecked
        PintarVerde.CheckState = CheckState.Checked
        MinhaImagem.Cursor = New Cursor(My.Resources.lapisverde.GetHicon())
        ToolStripButton8.Image = My.Resources.ResourceManager.GetObject("lapisverde")
    End Sub

    Private Sub MinhaImagem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinhaImagem.Click
        Dim pHit As Point = MinhaImagem.PointToClient(Cursor.Position)
        InTarget = Target.Contains(pHit)
        MinhaImagem.Refresh()
    End Sub

    Private Sub LimparImagem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimparImagem.Click
        Me.MinhaImagem.Image = Nothing
        ' Strokes exist only in memory, so reloading the saved capture from lblArquivo.Text
        ' restores the unmarked image. Without a capture there is nothing to reload.
        If lblArquivo.Text <> "" Then Me.MinhaImagem.Load(lblArquivo.Text)
    End Sub

    Private Sub prntDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles prntDoc.PrintPage
        ' Draws the capture with its strokes at the page's top-left corner on one page, since
        ' HasMorePages is never set. The overlay is not printed.
        e.Graphics.DrawImage(Me.MinhaImagem.Image, 0, 0)
    End Sub

    ''' <summary>
    ''' Binding prntDoc to the dialog makes the printer chosen there apply when Print runs. Errors
    ''' from the dialog or the printer are shown in a message box.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImprimir.Click
        If lblArquivo.Text <> "" Then
            Try
                Dim PrintDlg As New PrintDialog
                PrintDlg.Document = Me.prntDoc
                Dim rResult As DialogResult = PrintDlg.ShowDialog

                If rResult = Windows.Forms.DialogResult.OK Then
                    Me.prntDoc.Print()

                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Uses the Outlook.Application COM object through late binding, so a missing Outlook fails at
    ''' run time into the Catch. The image is written to a time-named PNG in the destination folder,
    ''' attached, shown, and the file is then deleted.
    ''' </summary>
    Private Sub AnexarAoEmailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnexarAoEmailToolStripMenuItem.Click
        Dim destino As String = GetSetting(Application.ProductName, "Configuracoes", "Destino", Application.StartupPath)
        If lblArquivo.Text <> "" Then
            Try
                Dim oApp As Object
                Dim ArquivoAnexar As String
                Dim objMsg As Object
                Dim g As Graphics
                Dim mascara As Bitmap
                Dim imagemMarca As Bitmap
                Dim mixImagem As Bitmap
                Dim posX As Integer
                Dim posY As Integer
                oApp = CreateObject("Outlook.Application")
                If Not oApp Is Nothing Then
                    objMsg = oApp.CreateItem(0)
                    ArquivoAnexar = destino & "\imagem" & Replace(Replace(Now.ToString.Replace("/", ""), ":", ""), " ", "_") & ".png"
                    ' Merges the overlay into the capture: the overlay is reloaded from its file
                    ' path, and the capture is drawn at the origin of a bitmap sized like the
                    ' MinhaImagem control. The overlay is then drawn at the position held in the
                    ' labels, for example (0, 0) after a reset. The merged bitmap replaces the
                    ' shown image.
                    If Not Me.lblOutraImagem.Text = "" Then
                        mascara = New Bitmap(Me.MinhaImagem.Image)
                        imagemMarca = New Bitmap(Me.lblOutraImagem.Text)
                        posX = lblPosicaoX.Text
                        posY = lblPosicaoY.Text
                        mixImagem = New Bitmap(Me.MinhaImagem.Width, Me.MinhaImagem.Height)
                        g = Graphics.FromImage(mixImagem)
                        g.DrawImage(mascara, New Point(0, 0))
                        g.DrawImage(imagemMarca, New Point(posX, posY))
                        g.Dispose()
                        g = Nothing
                        mascara.Dispose()
                        imagemMarca.Dispose()

                        Me.MinhaImagem.Image = mixImagem
                    End If
                    Me.MinhaImagem.Image.Save(ArquivoAnexar, Imaging.ImageFormat.Png)
                    objMsg.Attachments.Add(ArquivoAnexar)
                    objMsg.Display(True)
                    ' This check runs after Display returns, so the file stays on disk while the
                    ' mail is shown.
                    If System.IO.File.Exists(ArquivoAnexar) Then
                        System.IO.File.Delete(ArquivoAnexar)
                    End If
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same flow as AnexarAoEmailToolStripMenuItem_Click, but the image goes into the mail body as
    ''' an HTML img tag instead of an attachment.
    ''' </summary>
    Private Sub AnexarAoCorpoDoEmailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnexarAoCorpoDoEmailToolStripMenuItem.Click
        Dim destino As String = GetSetting(Application.ProductName, "Configuracoes", "Destino", Application.StartupPath)
        If lblArquivo.Text <> "" Then
            Try
                Dim oApp As Object
                Dim ArquivoAnexar As String
                Dim objMsg As Object
                Dim g As Graphics
                Dim mascara As Bitmap
                Dim imagemMarca As Bitmap
                Dim mixImagem As Bitmap
                Dim posX As Integer
                Dim posY As Integer
                oApp = CreateObject("Outlook.Application")
                If Not oApp Is Nothing Then
                    objMsg = oApp.CreateItem(0)
                    ArquivoAnexar = destino & "\imagem" & Replace(Replace(Now.ToString.Replace("/", ""), ":", ""), " ", "_") & ".png"
                    If Not Me.lblOutraImagem.Text = "" Then
                        mascara = New Bitmap(Me.MinhaImagem.Image)
                        imagemMarca = New Bitmap(Me.lblOutraImagem.Text)
                        posX = lblPosicaoX.Text
                        posY = lblPosicaoY.Text
                        mixImagem = New Bitmap(Me.MinhaImagem.Width, Me.MinhaImagem.Height)
                        g = Graphics.FromImage(mixImagem)
                        g.DrawImage(mascara, New Point(0, 0))
                        g.DrawImage(imagemMarca, New Point(posX, posY))
                        g.Dispose()
                        g = Nothing
                        mascara.Dispose()
                        imagemMarca.Dispose()

                        Me.MinhaImagem.Image = mixImagem
                    End If
                    Me.MinhaImagem.Image.Save(ArquivoAnexar, Imaging.ImageFormat.Png)
                    objMsg.HTMLBody = "<img id='_x0000_i1025' src=""file:///" & ArquivoAnexar & """>"
                    objMsg.Display(True)
                    If System.IO.File.Exists(ArquivoAnexar) Then
                        System.IO.File.Delete(ArquivoAnexar)
                    End If

                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub MarcaDagua(ByVal cTexto As String)
        If cTexto <> "" Then

            Dim bm As Image = MinhaImagem.Image
            Dim g As System.Drawing.Graphics = Graphics.FromImage(bm)

            g.DrawString(cTexto, New Font("Arial", 12, FontStyle.Regular), Brushes.Black, New PointF(0, 0))
            Me.MinhaImagem.Image = bm
            Me.MinhaImagem.Refresh()
        End If

    End Sub


    ''' <summary>
    ''' Writes the registry text MarcaDagua (default empty) in bold blue 18-point Arial into the
    ''' bitmap. The text is centred and word-wrapped in the fixed box from (150, 10) to (280, 150),
    ''' and the box is outlined in black. It needs MinhaImagem.Image to be set, because
    ''' Graphics.FromImage is called before the Try.
    ''' </summary>
    Private Sub InserirMarcaDagua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InserirMarcaDagua.Click
        Dim conteudo As String = GetSetting(Application.ProductName, "Configuracoes", "MarcaDagua", "")

        Dim gs As Graphics = Graphics.FromImage(MinhaImagem.Image)
        Dim fnt As New Font("Arial", 18, System.Drawing.FontStyle.Bold _
                            , GraphicsUnit.Point)

        Try

            Dim rectf As New Rectangle(150, 10, 130, 140)
            Dim tff As TextFormatFlags = TextFormatFlags.HorizontalCenter Or _
                TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak
            TextRenderer.DrawText(gs, conteudo, fnt, rectf, Color.Blue, tff)
            gs.DrawRectangle(System.Drawing.Pens.Black, rectf)

        Finally
            fnt.Dispose()
            gs.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' This item and ExibirComEditorPadrao form a pair: a click swaps which one is checked and
    ''' stores both Abrir and Editor, which WndProc reads. It also turns on CheckBox1, so the next
    ''' capture is opened.
    ''' </summary>
    Private Sub VisualizarEmTela_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualizarEmTela.Click
        Me.CheckBox1.Checked = True
        If VisualizarEmTela.Checked Then
            VisualizarEmTela.CheckState = CheckState.Unchecked
            ExibirComEditorPadrao.CheckState = CheckState.Checked
            SaveSetting(Application.ProductName, "Configuracoes", "Abrir", False)
            SaveSetting(Application.ProductName, "Configuracoes", "Editor", True)
        Else
            VisualizarEmTela.CheckState = CheckState.Checked
            ExibirComEditorPadrao.CheckState = CheckState.Unchecked
            SaveSetting(Application.ProductName, "Configuracoes", "Abrir", True)
            SaveSetting(Application.ProductName, "Configuracoes", "Editor", False)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of VisualizarEmTela_Click, with the roles of the two items swapped.
    ''' </summary>
    Private Sub ExibirComEditorPadrao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExibirComEditorPadrao.Click
        Me.CheckBox1.Checked = True
        If ExibirComEditorPadrao.Checked Then
            ExibirComEditorPadrao.CheckState = CheckState.Unchecked
            VisualizarEmTela.CheckState = CheckState.Checked
            SaveSetting(Application.ProductName, "Configuracoes", "Editor", False)
            SaveSetting(Application.ProductName, "Configuracoes", "Abrir", True)
        Else
            ExibirComEditorPadrao.CheckState = CheckState.Checked
            VisualizarEmTela.CheckState = CheckState.Unchecked
            SaveSetting(Application.ProductName, "Configuracoes", "Editor", True)
            SaveSetting(Application.ProductName, "Configuracoes", "Abrir", False)
        End If
    End Sub

    Private Sub MinhaImagem_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles MinhaImagem.GiveFeedback


    End Sub

    ''' <summary>
    ''' Loads a second image as the overlay, only when a capture is present. White pixels become
    ''' transparent, and the file path is kept in lblOutraImagem because the exports reload the
    ''' overlay from that path.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        If lblArquivo.Text <> "" Then
            Dim OutraImagem As Bitmap
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PictureBox1.Visible = True
                OutraImagem = Image.FromFile(OpenFileDialog1.FileName)
                OutraImagem.MakeTransparent(Color.White)
                PictureBox1.Image = OutraImagem
                lblOutraImagem.Text = OpenFileDialog1.FileName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes a .lnk named after the product into the user's pinned-taskbar folder under AppData,
    ''' through the WScript.Shell COM object. Pathname is a folder without a trailing backslash:
    ''' "C:\App" gives the target "C:\App\&lt;ProductName&gt;.exe".
    ''' </summary>
    Sub CreateShortcut(ByVal Pathname As String)

        Dim filename As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Microsoft\Internet Explorer\Quick Launch\User Pinned\TaskBar\"

        Dim objWS, objSC As Object
        Dim appname As String

        objWS = CreateObject("WScript.Shell")

        appname = Application.ProductName

        objSC = objWS.CreateShortcut(filename & appname & ".lnk")

        objSC.TargetPath = Pathname & "\" & appname & ".exe"

        objSC.Save()

    End Sub

    ''' <summary>
    ''' Asks for confirmation, merges the overlay as in the mail export and proposes a time-named
    ''' PNG in the destination folder. The format follows the chosen extension in lower case, so
    ''' "x.JPEG" saves as Jpeg and an unknown extension saves as PNG.
    ''' </summary>
    Private Sub SalvarEmDiscoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvarEmDiscoToolStripMenuItem.Click


        If Me.lblArquivo.Text <> "" Then


            Try

                If MsgBox("Deseja salvar a imagem?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Salvar como...") = MsgBoxResult.Yes Then
                    Dim destino As String = GetSetting(Application.ProductName, "Configuracoes", "Destino", Application.StartupPath)

                    If Not Me.lblOutraImagem.Text = "" Then
                        Dim mascara As Bitmap = New Bitmap(Me.MinhaImagem.Image)
                        Dim imagemMarca As Bitmap = New Bitmap(Me.lblOutraImagem.Text)
                        Dim posX As Integer = lblPosicaoX.Text
                        Dim posY As Integer = lblPosicaoY.Text
                        Dim mixImagem As Bitmap = New Bitmap(Me.MinhaImagem.Width, Me.MinhaImagem.Height)
                        Dim g As Graphics = Graphics.FromImage(mixImagem)
                        g.DrawImage(mascara, New Point(0, 0))
                        g.DrawImage(imagemMarca, New Point(posX, posY))
                        g.Dispose()
                        g = Nothing
                        mascara.Dispose()
                        imagemMarca.Dispose()

                        Me.MinhaImagem.Image = mixImagem
                    End If

                    Me.SaveFileDialog1.FileName = destino & "\imagem" & Replace(Replace(Now.ToString.Replace("/", ""), ":", ""), " ", "_") & ".png"

                    Try
                        If Me.SaveFileDialog1.ShowDialog = DialogResult.OK Then
                            Dim Extensao As String = System.IO.Path.GetExtension(Me.SaveFileDialog1.FileName).ToLower()
                            If Extensao = ".png" Then
                                Me.MinhaImagem.Image.Save(Me.SaveFileDialog1.FileName, Imaging.ImageFormat.Png)
                            ElseIf Extensao = ".gif" Then
                                Me.MinhaImagem.Image.Save(Me.SaveFileDialog1.FileName, Imaging.ImageFormat.Gif)
                            ElseIf Extensao = ".jpg" Or Extensao = ".jpeg" Then
                                Me.MinhaImagem.Image.Save(Me.SaveFileDialog1.FileName, Imaging.ImageFormat.Jpeg)
                            ElseIf Extensao = ".bmp" Then
                                Me.MinhaImagem.Image.Save(Me.SaveFileDialog1.FileName, Imaging.ImageFormat.Bmp)
                            Else
                                Me.MinhaImagem.Image.Save(Me.SaveFileDialog1.FileName, Imaging.ImageFormat.Png)
                            End If
                        End If
                    Catch ex As Exception
                        ' Errors from the dialog or the save are replaced here by a fixed message
                        ' about saving over the same image; other errors reach the outer Catch.
                        MsgBox("Erro ao gravar!" & vbNewLine & "Verifique se está salvando sobre a mesma imagem (não é permitido)")
                    End Try

                End If


            Catch ex As Exception
                MsgBox(ex.Message)

            End Try




        End If
    End Sub

    ''' <summary>
    ''' Merges the overlay, saves the image as a temporary PNG in the destination folder, opens a
    ''' visible Word instance with a new document and inserts the picture inline at the document's
    ''' range. The temporary PNG is deleted afterwards.
    ''' </summary>
    Private Sub SalvarEmWordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvarEmWordToolStripMenuItem.Click
        Dim destino As String = GetSetting(Application.ProductName, "Configuracoes", "Destino", Application.StartupPath)
        Dim pastaCache As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache)
        If Me.lblArquivo.Text <> "" Then
            Try
                Dim ArquivoTemporario As String = destino & "\imagem" & Replace(Replace(Now.ToString.Replace("/", ""), ":", ""), " ", "_") & ".png"
                Dim documentoDestino As String = pastaCache & "\documento" & Replace(Replace(Now.ToString.Replace("/", ""), ":", ""), " ", "_") & ".docx"
                Dim posX As Integer
                Dim posY As Integer
                If Me.lblOutraImagem.Text <> "" Then
                    Dim mascara As Bitmap = New Bitmap(Me.MinhaImagem.Image)
                    Dim imagemMarca As Bitmap = New Bitmap(Me.lblOutraImagem.Text)
                    posX = lblPosicaoX.Text
                    posY = lblPosicaoY.Text
                    Dim mixImagem As Bitmap = New Bitmap(Me.MinhaImagem.Width, Me.MinhaImagem.Height)
                    Dim g As Graphics = Graphics.FromImage(mixImagem)
                    g.DrawImage(mascara, New Point(0, 0))
                    g.DrawImage(imagemMarca, New Point(posX, posY))
                    g.Dispose()
                    g = Nothing
                    mascara.Dispose()
                    imagemMarca.Dispose()

                    Me.MinhaImagem.Image = mixImagem
                End If


                Me.MinhaImagem.Image.Save(ArquivoTemporario, Imaging.ImageFormat.Png)
                'Inclui um documento 
                Dim myguid As New Guid("000209FF-0000-0000-C000-000000000046")
                ' The class id is turned into a COM type and instantiated. When nothing is
                ' registered under it, the creation throws and the Catch shows the message.
                Dim app As Word.Application = CType(Activator.CreateInstance(Type.GetTypeFromCLSID(myguid)), Word.Application)
                app.Visible = True
                app.Documents.Add()

                app.ActiveDocument.Range.InlineShapes.AddPicture(ArquivoTemporario)

                If System.IO.File.Exists(ArquivoTemporario) Then
                    System.IO.File.Delete(ArquivoTemporario)
                End If
                If System.IO.File.Exists(documentoDestino) Then
                    System.IO.File.Delete(documentoDestino)
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PictureBox1.BorderStyle = BorderStyle.None
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim novoX As Integer = Me.RectangleToClient(New Rectangle(Cursor.Position.X - 30, Cursor.Position.Y - 50, 1, 1)).Left - oControlOffsetPoint.X
        Dim novoY As Integer = Me.RectangleToClient(New Rectangle(Cursor.Position.X - 30, Cursor.Position.Y - 50, 1, 1)).Top - oControlOffsetPoint.Y

        PictureBox1.BorderStyle = BorderStyle.FixedSingle
        If e.Button = Windows.Forms.MouseButtons.Left Then
            sender.Location = New Point(novoX, novoY)
            PictureBox1.Left = novoX
            PictureBox1.Top = novoY
            lblPosicaoX.Text = novoX
            lblPosicaoY.Text = novoY
        End If

    End Sub

    ''' <summary>
    ''' Flips the overlay bitmap itself left to right; Refresh redraws it, and the box size is
    ''' unchanged.
    ''' </summary>
    Private Sub RotacionarHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RotacionarHorizontalToolStripMenuItem.Click
        PictureBox1.Image.RotateFlip(RotateFlipType.RotateNoneFlipX)
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Zoom mode keeps the overlay's aspect ratio inside the box while its size doubles, so 100 by
    ''' 80 becomes 200 by 160.
    ''' </summary>
    Private Sub ZoomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomToolStripMenuItem.Click
        PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
        PictureBox1.Width = PictureBox1.Width * 2
        PictureBox1.Height = PictureBox1.Height * 2

    End Sub

    ''' <summary>
    ''' After a quarter turn the height is kept and the width follows the new aspect ratio. With
    ''' height 100 and a rotated image of 300 by 200, the width becomes 100 * 300 / 200 = 150.
    ''' </summary>
    Private Sub RToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RToolStripMenuItem.Click

        PictureBox1.Image.RotateFlip(RotateFlipType.Rotate90FlipNone)

        PictureBox1.Width = (PictureBox1.Height * PictureBox1.Image.Width) / PictureBox1.Image.Height

        PictureBox1.Refresh()

    End Sub

    Private Sub ZoomToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomToolStripMenuItem1.Click
        PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
        ' Integer division with / gives a Double that is rounded on assignment, to even at .5, so
        ' a width of 101 becomes 50.
        PictureBox1.Width = PictureBox1.Width / 2
        PictureBox1.Height = PictureBox1.Height / 2
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        PictureBox1.BorderStyle = BorderStyle.None

        PictureBox1.Cursor = Cursors.Default
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Left Then
            PictureBox1.BorderStyle = BorderStyle.FixedSingle

            PictureBox1.Cursor = Cursors.SizeAll
            oldX = e.X
            oldY = e.Y
        End If

    End Sub

    Private Sub tmrTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrTimer.Tick
        ' While the mouse button is down, update this form's position on the screen to follow the mouse pointer,
        ' maintaining its relative (CurX, CurY) position.

        Dim CurrentX As Integer
        Dim CurrentY As Integer
        If IsDraging Then
            CurrentX = Cursor.Position.X
            CurrentY = Cursor.Position.Y
            Me.SetDesktopLocation(CurrentX - CurX, CurrentY - CurY)
        End If

    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' A half turn followed by a horizontal flip amounts to flipping the overlay top to bottom.
        PictureBox1.Image.RotateFlip(RotateFlipType.Rotate180FlipX)
        PictureBox1.Refresh()
    End Sub

    Private Sub TrToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrToolStripMenuItem.Click
        ' Reuses ToolStripButton9, including its rule that a capture must be present.
        Call ToolStripButton9.PerformClick()
    End Sub

    Private Sub PictureBox1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        ' Opens form3 modally, so this form waits until it closes.
        form3.ShowDialog()
    End Sub

    Private Sub Tocar(ByVal Arquivo As String)
        ' Play loads and plays the sound without blocking, so the capture goes on while it plays.
        Dim MeuArquivo As New SoundPlayer(Arquivo)
        MeuArquivo.Play()
    End Sub

    Private Sub PictureBox1_MouseDown_1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' Starts an overlay drag for any mouse button; PictureBox1_MouseUp1 ends it.
        Go = True
    End Sub
    ''' <summary>
    ''' Moves the overlay with the pointer while keeping the grab offset. With the form's Left at
    ''' 100 and the pointer at 400, HoldLeft is 300; if the box is at 250, OffLeft becomes 50. When
    ''' the pointer reaches 420, the box moves to 270.
    ''' </summary>
    Private Sub PictureBox1_MouseMove1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        Dim PicX As Integer
        Dim PicY As Integer
        If Go = True Then
            HoldLeft = MousePosition.X - Me.Left
            HoldTop = MousePosition.Y - Me.Top
            If TopSet = False Then
                OffTop = HoldTop - sender.Top
                TopSet = True
            End If
            If LeftSet = False Then
                OffLeft = HoldLeft - sender.Left
                LeftSet = True
            End If
            sender.Left = HoldLeft - OffLeft
            sender.Top = HoldTop - OffTop

            ' The stored position is the pointer in MinhaImagem coordinates minus half the box
            ' size, that is, the overlay's corner as if grabbed at its centre. The exports draw
            ' the overlay at this point.
            LocalMousePosition = MinhaImagem.PointToClient(Cursor.Position)
            PicX = PictureBox1.Width
            PicY = PictureBox1.Height
            ' Assigning the Double back to an Integer rounds to even at .5, so a width of 81 gives
            ' 40.
            PicX = PicX / 2
            PicY = PicY / 2
            lblPosicaoX.Text = LocalMousePosition.X - PicX
            lblPosicaoY.Text = LocalMousePosition.Y - PicY

        End If
    End Sub

    ''' <summary>
    ''' Clearing LeftSet and TopSet makes the next drag take a fresh grab offset.
    ''' </summary>
    Private Sub PictureBox1_MouseUp1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        Go = False
        LeftSet = False
        TopSet = False
    End Sub


End Class
