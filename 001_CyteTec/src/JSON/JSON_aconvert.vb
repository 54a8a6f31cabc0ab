' Models for responses from the aconvert service, filled by Json.NET. Each model counts state
' "SUCCESS" as success. JSON_aconvert reads "result" into Url, and the other two build download
' URLs from server and filename.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace JSON
Public Class JSON_aconvert
    Public Property JSON As JToken
    <JsonProperty("result", NullValueHandling:=NullValueHandling.Ignore)> Public Property Url As String
    Public Property state As String

    Public ReadOnly Property Success As Boolean
        Get
            Return state = "SUCCESS"
        End Get
    End Property


    Public ReadOnly Property ErrorMessage As String
        Get
            ' On failure, the "result" text is returned as the error message.
            Return If(Success(), Nothing, Url)
        End Get
    End Property
End Class


Public Class JSON_VideoUrlConverter
    Public Property JSON As JToken
    Public Property filename As String
    Public Property ext As String
    Public Property server As String
    Public Property state As String

    Public ReadOnly Property Success As Boolean
        Get
            Return state = "SUCCESS"
        End Get
    End Property

    Public ReadOnly Property URL As String
        Get
            Return If(Success(), String.Format("https://s{0}.aconvert.com/convert/p3r68-cdx67/{1}", server, filename), Nothing)
        End Get
    End Property
End Class


Public Class JSON_html2jpg
    Public Property JSON As JToken
    Public Property filename As String
    Public Property ext As String
    Public Property server As String
    Public Property num As String
    Public Property state As String

    Public ReadOnly Property Success As Boolean
        Get
            Return state = "SUCCESS"
        End Get
    End Property

    Public ReadOnly Property URLs As List(Of String)
        Get
            Dim lst As New List(Of String)
            ' num is a string converted to Integer here, and "0" yields an empty list.
            For i As Integer = 1 To num
                Dim nu As String = String.Empty

                ' Pads the page index to three digits, so 7 becomes "007" and 42 becomes "042".
                ' Indexes above 999 leave nu empty.
                Select Case i
                    Case 0 To 9
                        nu = "00" & i
                    Case 10 To 99
                        nu = "0" & i
                    Case 100 To 999
                        nu = i
                End Select


                ' A failed state still adds one Nothing per page, so the count equals num. Page 3
                ' yields ".../filename-003" followed by ext.
                lst.Add(If(Success(), String.Format("https://s{0}.aconvert.com/convert/p3r68-cdx67/{1}-{2}{3}",
                                             server, filename, nu, ext), Nothing))
            Next

            Return lst
        End Get
    End Property
End Class


End Namespace
