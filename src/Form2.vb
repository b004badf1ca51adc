''' <summary>
''' Region picker of capture mode 3. It covers the whole screen with a still picture of what the
''' screen shows, and the user drags a rectangle with the left button. The outline is drawn just
''' outside the rectangle, so a capture of boundsRect holds only what the screen showed there.
''' </summary>
Public Class Form2

    ''' <summary>
    ''' True once a rectangle has been drawn. boundsRect is then that rectangle in screen
    ''' coordinates.
    ''' </summary>
    Public regionDrawn As Boolean
    Public boundsRect As Rectangle
    Dim inicio As Point
    Dim arrastando As Boolean

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lets the windows that Form1 uncovered repaint before the screen is taken.
        Application.DoEvents()
        Me.Bounds = Screen.PrimaryScreen.Bounds
        Me.BackgroundImage = New clsScreenCapture().CaptureScreen()
    End Sub

    Private Sub Form2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = MouseButtons.Left Then
            inicio = e.Location
            arrastando = True
        End If
    End Sub

    Private Sub Form2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If arrastando Then
            boundsRect = Me.RectangleToScreen(New Rectangle(Math.Min(inicio.X, e.X), Math.Min(inicio.Y, e.Y), Math.Abs(e.X - inicio.X), Math.Abs(e.Y - inicio.Y)))
            Me.Invalidate()
        End If
    End Sub

    Private Sub Form2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If arrastando Then
            Form2_MouseMove(sender, e)
            arrastando = False
            regionDrawn = boundsRect.Width > 0 AndAlso boundsRect.Height > 0
        End If
    End Sub

    Private Sub Form2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim area As Rectangle = Me.RectangleToClient(boundsRect)
        If area.Width > 0 AndAlso area.Height > 0 Then
            e.Graphics.DrawRectangle(Pens.Red, area.X - 1, area.Y - 1, area.Width + 1, area.Height + 1)
        End If
    End Sub
End Class
