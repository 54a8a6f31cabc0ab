' Holds the nested data object of the reply: its id, several links, title, time, and the nested
' image and thumb parts.
Imports Newtonsoft.Json

Namespace JSON
Public Class JSON_imgbb_Data
    Property id As String
    Property url_viewer As String
    Property url As String
    Property display_url As String
    Property title As String
    Property time As String
    Property image As JSON_imgbb_Image
    Property thumb As JSON_imgbb_Thumb
    Property delete_url As String
End Class
End Namespace
