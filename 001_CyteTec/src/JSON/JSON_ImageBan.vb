Imports Newtonsoft.Json

Namespace JSON
''' <summary>
''' Holds one upload response as a raw Newtonsoft token, a success flag and the list of returned
''' files.
''' </summary>
Public Class JSON_ImageBan

    Public Property JSON As Newtonsoft.Json.Linq.JToken
    Public Property Success As Boolean

    Public ReadOnly Property ImageMetadata As JSON_ImageBanFile
        Get
            ' Gives only the first file. Throws when files is Nothing and
            ' ArgumentOutOfRangeException when the list is empty.
            Return Me.files(0)
        End Get
    End Property

    ''' <summary>
    ''' ImageMetadata reads only index 0 of this list, so any later entries are reachable only
    ''' through it.
    ''' </summary>
    Public Property files As List(Of JSON_ImageBanFile)


End Class

''' <summary>
''' Every member is a String, so size and the links stay unparsed text.
''' </summary>
Public Class JSON_ImageBanFile
    Public Property key As String
    Public Property name As String
    Public Property size As String
    Public Property link As String
    Public Property stlink As String
    Public Property thumbs As String
    Public Property prew As String
    Public Property orig As String
    Public Property piclink As String
    Public Property markdown_full As String
    Public Property markdown_preview As String
    Public Property delete As String
End Class

End Namespace
