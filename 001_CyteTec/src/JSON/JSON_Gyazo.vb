' Gyazo upload result with the image id, urls and creation time. JSON_Gyazo_Eror holds only an
' error message.
Imports Newtonsoft.Json

Namespace JSON
Public Class JSON_Gyazo
    Property type As String
    Property thumb_url As String

    Property created_at As DateTime
    Property image_id As String

    Property permalink_url As String
    Property url As String
End Class


Public Class JSON_Gyazo_Eror
    Property message As String
End Class
End Namespace
