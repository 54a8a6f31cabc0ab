' Maps an upload reply, read with Newtonsoft.Json, onto properties; most keep their JSON key
' names, while two are renamed through attributes.
Imports Newtonsoft.Json

Namespace JSON
Public Class JSON_FramaPic_Msg
    Property created_at As Integer
    Property del_at_view As Boolean
    Property ext As String
    Property filename As String
    Property limit As String
    Property real_short As String
    ''' <summary>
    ''' The JSON key short lands in ID, and a null value is skipped instead of overwriting ID.
    ''' </summary>
    <JsonProperty("short", NullValueHandling:=NullValueHandling.Ignore)>
    Public Property ID As String
    Property thumb As String
    Property token As String
    <JsonProperty("msg", NullValueHandling:=NullValueHandling.Ignore)>
    Public Property _ErrorMassage As String
End Class
End Namespace
