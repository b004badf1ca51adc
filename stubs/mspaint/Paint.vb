' Stand-in for Paint, a host program that is not rebuilt here. It opens the image it was given
' and reports the file and its size on standard output, and also in the file that the
' environment variable MSPAINT_LOG names, where one is set.
Module Paint

    Sub Main(ByVal args() As String)
        Dim arquivo As String = If(args.Length > 0, args(0), "")
        Dim relato As String = "mspaint: " & arquivo
        If File.Exists(arquivo) Then
            Using imagem As New Drawing.Bitmap(arquivo)
                relato &= String.Format(" ({0}x{1})", imagem.Width, imagem.Height)
            End Using
        End If
        Console.WriteLine(relato)
        If Environment.GetEnvironmentVariable("MSPAINT_LOG") <> "" Then
            File.AppendAllText(Environment.GetEnvironmentVariable("MSPAINT_LOG"), relato & Environment.NewLine)
        End If
    End Sub
End Module
