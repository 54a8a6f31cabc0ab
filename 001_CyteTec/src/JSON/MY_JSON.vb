' Data classes for responses from several image and file upload services and a link-checking
' service, filled by Newtonsoft.Json or, for upload_done, by XmlSerializer. Most are plain
' property bags. Two of them derive a value from deserialized fields: JSON_SavePice builds a page
' address from its redirect path unless its error flag is set, and JSON_UrlChecker turns its
' result and status pair into a status enum. JSON_Image and JSON_File have the same shape, with a
' success flag, a status code, a message, an untyped original value and a resulting address and
' name.
Imports System.Net.Http
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq


Namespace JSON
    ''' <summary>
    ''' RG
    ''' </summary>
    Public Class JSON_RGHostUploadKey
        Public Property upload_host As String
        Public Property authenticity_token As String
        ''' <summary>
        ''' upload_limit is an Integer, so the JSON value must fit the 32-bit signed range for
        ''' deserialization to succeed.
        ''' </summary>
        Public Property upload_limit As Integer
        Public Property premium As Boolean
    End Class

    Public Class JSON_RGHost
        Public Property Success As Boolean
        Public Property Url As String
    End Class


    Public Class JSON_SavePice
        Public Property [error] As Boolean
        Public Property redirect_path As String
        Public ReadOnly Property ImagePage As String
            Get
                ' When error is True, the result is Nothing. Otherwise the site root is joined to
                ' redirect_path with no separator added, so a path of /a1 gives the root followed
                ' by /a1, while a1 would run straight onto the host name. A Nothing path gives
                ' just the root.
                Return If([error], Nothing, "https://savepice.ru" & redirect_path)
            End Get
        End Property
    End Class

    Public Class JSON_Image
        Public Property Success As Boolean
        Public Property StatusCode As Integer
        Public Property ErrorMassage As String
        ''' <summary>
        ''' Typed Object, so it can hold any value a caller assigns, and nothing in this class
        ''' restricts it.
        ''' </summary>
        Public Property Original As Object
        Public Property ImageUrl As String
        Public Property ImageName As String
    End Class


    Public Class JSON_File
        Public Property Success As Boolean
        Public Property StatusCode As Integer
        Public Property ErrorMassage As String
        Public Property Original As Object
        Public Property FileUrl As String
        Public Property FileName As String
    End Class

    'IMGAA
    Public Class JSON_Imgaa
        Public Property width As Integer
        Public Property height As Integer
        Public Property filename As String
        Public Property storename As String
        Public Property extension As String
        Public Property size As Integer
        Public Property path As String
        Public Property hash As String
        ''' <summary>
        ''' timestamp, size and type are Integers, so their JSON values must fit the 32-bit signed
        ''' range.
        ''' </summary>
        Public Property timestamp As Integer
        Public Property type As Integer
        Public Property ip As String
        ''' <summary>
        ''' The nested thumb object maps to JSON_ImgaaThumb, and a missing thumb leaves this
        ''' Nothing.
        ''' </summary>
        Public Property thumb As JSON_ImgaaThumb
        Public Property imageurl As String
        Public Property deleteurl As String
        Public Property link As String
    End Class
    Public Class JSON_ImgaaThumb
        Public Property url As String
        Public Property width As Integer
        Public Property height As Integer
    End Class

    ''' <summary>
    ''' urlchecker.xyz
    ''' </summary>
    Public Class JSON_UrlChecker
        Public Property link As String
        ''' <summary>
        ''' The JSON value must name or number one of the two members. If the key is absent, result
        ''' keeps its default, Success, the first member, and FileStatus then depends on status
        ''' alone.
        ''' </summary>
        Public Property result As ResultEnum
        Enum ResultEnum
            Success
            [Error]
        End Enum
        ''' <summary>
        ''' Kept as raw text. StatusEnum is used only as the return type of FileStatus, which maps
        ''' this text.
        ''' </summary>
        Public Property status As String
        Enum StatusEnum
            Working
            Dead
            Unknown
        End Enum
        Public Property current_api_version As String
        ''' <summary>
        ''' Derived from result and status together. The status text is mapped only when result is
        ''' Success; any other result or status text gives Unknown.
        ''' </summary>
        Public ReadOnly Property FileStatus As StatusEnum
            Get
                If Me.result = ResultEnum.Success Then
                    ' Only the three lowercase values listed below reach an enum member. Any other
                    ' text matches no Case and gives Unknown below.
                    Select Case Me.status
                        Case "dead"
                            Return StatusEnum.Dead
                        Case "working"
                            Return StatusEnum.Working
                        Case "unknown"
                            Return StatusEnum.Unknown
                    End Select
                Else
                End If
                Return StatusEnum.Unknown
            End Get
        End Property
    End Class

    ''' <summary>
    ''' XmlSerializer reads this class from a root element named upload_done in no namespace, and
    ''' IsNullable False means that root cannot be written as nil. Each property corresponds to a
    ''' child element of the same name.
    ''' </summary>
    <System.SerializableAttribute(), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class upload_done
        ''' <summary>
        ''' Backing fields for the properties below. Each getter and setter only passes the value
        ''' through, with no checks.
        ''' </summary>
        Private statusField As String
        Private download_urlField As String
        Private delete_urlField As String
        Private file_idField As String
        Private file_nameField As String

        Public Property status() As String
            Get
                Return Me.statusField
            End Get
            Set(ByVal value As String)
                Me.statusField = value
            End Set
        End Property

        Public Property download_url() As String
            Get
                Return Me.download_urlField
            End Get
            Set(ByVal value As String)
                Me.download_urlField = value
            End Set
        End Property

        Public Property delete_url() As String
            Get
                Return Me.delete_urlField
            End Get
            Set(ByVal value As String)
                Me.delete_urlField = value
            End Set
        End Property

        Public Property file_id() As String
            Get
                Return Me.file_idField
            End Get
            Set(ByVal value As String)
                Me.file_idField = value
            End Set
        End Property

        Public Property file_name() As String
            Get
                Return Me.file_nameField
            End Get
            Set(ByVal value As String)
                Me.file_nameField = value
            End Set
        End Property
    End Class

End Namespace
