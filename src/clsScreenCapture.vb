''' <summary>
''' Captures what the screen shows: the whole primary screen, the foreground window or a rectangle
''' of the desktop in screen coordinates. Each call returns a new Image.
''' </summary>
Public Class clsScreenCapture

    Private Structure RECT
        Public Left As Int32
        Public Top As Int32
        Public Right As Int32
        Public Bottom As Int32
    End Structure

    Private Declare Function GetForegroundWindow Lib "user32" () As IntPtr
    Private Declare Function GetWindowRect Lib "user32" ( _
      ByVal hwnd As IntPtr, ByRef lpRect As RECT _
      ) As Int32

    Public Function CaptureScreen() As Image
        Return CaptureDeskTopRectangle(Screen.PrimaryScreen.Bounds)
    End Function

    Public Function captureActiveWindow() As Image
        Dim janela As RECT
        GetWindowRect(GetForegroundWindow(), janela)
        Return CaptureDeskTopRectangle(Rectangle.FromLTRB(janela.Left, janela.Top, janela.Right, janela.Bottom))
    End Function

    Public Function CaptureDeskTopRectangle(ByVal rect As Rectangle) As Image
        Dim imagem As New Bitmap(rect.Width, rect.Height)
        Using g As Graphics = Graphics.FromImage(imagem)
            g.CopyFromScreen(rect.Location, Point.Empty, rect.Size)
        End Using
        Return imagem
    End Function
End Class
