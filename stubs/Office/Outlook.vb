' Stand-in for Outlook, a host program that is not rebuilt here: the class that
' CreateObject("Outlook.Application") makes, with only the members the program calls. Display
' writes what the message holds to standard output.
Namespace Outlook

    <System.Runtime.InteropServices.ProgId("Outlook.Application")> _
    Public Class Application

        Public Function CreateItem(ByVal ItemType As Integer) As MailItem
            Return New MailItem()
        End Function
    End Class

    Public Class MailItem

        Public Property HTMLBody() As String = ""

        Public ReadOnly Property Attachments() As New Attachments()

        Public Sub Display(ByVal Modal As Boolean)
            For Each anexo As KeyValuePair(Of String, Byte()) In Attachments.Itens
                Console.WriteLine("Anexo: {0} ({1} bytes)", anexo.Key, anexo.Value.Length)
            Next
            Console.WriteLine("Corpo: " & HTMLBody)
            Dim imagem As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(HTMLBody, "src=""file:///([^""]*)""")
            If imagem.Success Then
                Console.WriteLine("Imagem do corpo: {0} ({1})", imagem.Groups(1).Value, If(File.Exists(imagem.Groups(1).Value), "existe", "não existe"))
            End If
        End Sub
    End Class

    Public Class Attachments

        Friend ReadOnly Itens As New List(Of KeyValuePair(Of String, Byte()))

        ''' <summary>
        ''' Takes the file's bytes at once, as the caller deletes the file after Display.
        ''' </summary>
        Public Sub Add(ByVal Source As String)
            Itens.Add(New KeyValuePair(Of String, Byte())(Path.GetFileName(Source), File.ReadAllBytes(Source)))
        End Sub
    End Class
End Namespace
