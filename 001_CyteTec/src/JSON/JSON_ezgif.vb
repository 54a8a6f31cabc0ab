' Plain result holders for the upload and cut steps, filled from scraped page text.
Namespace JSON
Public Class JSON_ezgifUploadVideo
    Public Property UploadedVideoUrl As String
    Public Property Token As String
End Class
Public Class JSON_ezgifVideoCutter
    Public Property ConvertedVideoUrl As String
    Public Property Size As String
End Class
End Namespace
