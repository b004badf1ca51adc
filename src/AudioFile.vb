''' <summary>
''' Plays the sound file that the "Toque" setting names. System.Media.SoundPlayer plays WAV files.
''' </summary>
Public Class AudioFile

    Private ReadOnly arquivo As String

    Public Sub New(ByVal arquivo As String)
        Me.arquivo = arquivo
    End Sub

    Public Sub Play()
        Dim player As New System.Media.SoundPlayer(arquivo)
        player.Play()
    End Sub
End Class
