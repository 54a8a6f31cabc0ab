' Newtonsoft.Json data shapes for the JSON exchanged with image-hosting, image-to-PDF and PDF-link
' services. Response classes carry JsonProperty attributes that bind each JSON key to a property.
' JSON_ImagsToPDF has none, so its property names are the keys it is written with. PdfClient
' builds JSON_ImagsToPDF as a request body and reads JSON_SejdaUploadImageGetID and
' JSON_DirectPDFlink from responses.
Imports Newtonsoft.Json
Imports System
Imports System.Collections.Generic

Namespace JSON

    Public Class JSON_SelectImageHostingResult
        <JsonProperty("connect_sid")>
        Public Property connect_sid As String

        ''' <summary>
        ''' The brackets escape the VB keyword Error, while the attribute keeps the wire key as
        ''' "error".
        ''' </summary>
        <JsonProperty("error")>
        Public Property [error] As Boolean
        <JsonProperty("error_data")>
        Public Property error_data As String
        ''' <summary>
        ''' Typed String here, while the same key is Boolean in
        ''' JSON_SelectImageHostingImageUploadResult, so the two classes cannot be swapped for one
        ''' payload.
        ''' </summary>
        <JsonProperty("isuploaded")>
        Public Property isuploaded As String

    End Class

    ''' <summary>
    ''' One entry of the files array in an upload result; size and uploaded arrive as strings, not
    ''' numbers or flags.
    ''' </summary>
    Public Class files
        <JsonProperty("name")>
        Public Property name As String
        <JsonProperty("shortName")>
        Public Property shortName As String
        <JsonProperty("size")>
        Public Property size As String
        <JsonProperty("type")>
        Public Property type As String
        <JsonProperty("uploaded")>
        Public Property uploaded As String
        <JsonProperty("url_del")>
        Public Property url_del As String
        <JsonProperty("url_short")>
        Public Property url_short As String
        <JsonProperty("url_view")>
        Public Property url_view As String
    End Class

    Public Class JSON_SelectImageHostingImageUploadResult
        <JsonProperty("connect_sid")>
        Public Property connect_sid As String
        <JsonProperty("error")>
        Public Property [error] As Boolean
        <JsonProperty("error_data")>
        Public Property error_data As String
        ''' <summary>
        ''' Holds one files entry per uploaded item; stays Nothing when the key is absent from the
        ''' JSON.
        ''' </summary>
        <JsonProperty("files")>
        Public Property files As List(Of files)
        <JsonProperty("isuploaded")>
        Public Property isuploaded As Boolean
        <JsonProperty("title")>
        Public Property title As String
        <JsonProperty("url_del")>
        Public Property url_del As String
        <JsonProperty("url_view")>
        Public Property url_view As String
    End Class

    Public Class JSON_SejdaUploadImage

        <JsonProperty("success")>
        Public Property Success As Boolean

        <JsonProperty("name")>
        Public Property name As String

        <JsonProperty("size")>
        Public Property size As String


        <JsonProperty("mimeType")>
        Public Property mimeType As String

        <JsonProperty("id")>
        Public Property id As String
    End Class

    ''' <summary>
    ''' Same fields as JSON_SejdaUploadImage plus fileId; GetDirectUrl deserializes the task status
    ''' response into it.
    ''' </summary>
    Public Class JSON_SejdaUploadImageGetID

        <JsonProperty("success")>
        Public Property Success As Boolean

        <JsonProperty("name")>
        Public Property name As String

        <JsonProperty("size")>
        Public Property size As String

        <JsonProperty("mimeType")>
        Public Property mimeType As String

        <JsonProperty("id")>
        Public Property id As String

        <JsonProperty("fileId")>
        Public Property fileId As String
    End Class

    ''' <summary>
    ''' Request body for the image-to-PDF task; properties that SejdaCreatePDF does not set, such as
    ''' cvts and traceId, keep Nothing.
    ''' </summary>
    Public Class JSON_ImagsToPDF
        ''' <summary>
        ''' Upload ids of the images to merge, in the order SejdaCreatePDF collected them.
        ''' </summary>
        Public Property files As List(Of String)
        Public Property outputFilename As String
        Public Property pageMargin As Integer
        Public Property pageOrientation As String
        Public Property pageSize As String
        Public Property type As String
        Public Property userAgent As String
        Public Property cvts As String
        Public Property traceId As String
        Public Property www As String
    End Class

    ''' <summary>
    ''' Only the reference key is mapped; GetPDFConvertByUrlPdfhostIo returns it as its result.
    ''' </summary>
    Public Class JSON_DirectPDFlink
        <JsonProperty("reference")>
        Public Property reference As String
    End Class

End Namespace
