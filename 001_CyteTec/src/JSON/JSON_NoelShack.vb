Imports Newtonsoft.Json

Namespace JSON
Public Class JSON_NoelShack
    ''' <summary>
    ''' Names are the service's own French keys, so renaming one stops it from being filled.
    ''' </summary>
    Property erreurs As String

    Property nb As Integer
    Property chats As String 'propagations
    Property forums As String 'propagations
    Property blogs As String 'propagations
    Property url As String ' lien de l'image (ne pas considerer comme un URL)
    Property nom As String 'nom de l'image
    Property mini As String 'compression de lmage
End Class
End Namespace
