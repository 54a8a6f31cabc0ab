' The reply's loaded_pics array holds entries that each carry a texts object of link and embed
' strings. IMG is a shortcut to the first entry's texts.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Namespace JSON
Public Class JSON_PicABox
    Public Property success As Boolean
    Public Property JSON As JToken
    Public Property loaded_pics As List(Of JSON_PicABoxLoaded_Pics)
    Public ReadOnly Property IMG As JSON_PicABoxTexts
        Get
            ' This throws if loaded_pics is Nothing or empty, so read it only after a parse that
            ' returned at least one picture.
            Return loaded_pics(0).texts
        End Get
    End Property
End Class
Public Class JSON_PicABoxLoaded_Pics
    Public Property texts As JSON_PicABoxTexts
End Class
Public Class JSON_PicABoxTexts
    ''' <summary>
    ''' The fileName key binds here; a null value is skipped, leaving Nothing.
    ''' </summary>
    <JsonProperty("fileName", NullValueHandling:=NullValueHandling.Ignore)>
    Public Property DirectUrl As String
    Public Property image As String
    Public Property image_small As String
    Public Property save As String
    Public Property url As String
    Public Property url_full As String
    Public Property html_mini As String
    Public Property bbCode As String
    Public Property bbCodeSmall As String
    Public Property html As String
    Public Property url_image_small As String
End Class
End Namespace
