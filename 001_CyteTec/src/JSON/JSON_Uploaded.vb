' Response shape for a completed upload: a success flag and a list of uploaded file entries, with
' Result giving the first entry.
Imports System.ComponentModel

Namespace JSON
Public Class JSON_UptoboxUpload
    Public Property Success As Boolean
    ''' <summary>
    ''' These attributes hide files from designers, property grids and editor listings.
    ''' </summary>
    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Bindable(False)>
    Public Property files As List(Of JSON_UptoboxUploadFile)
    Public ReadOnly Property Result As JSON_UptoboxUploadFile
        Get
            ' An empty list throws ArgumentOutOfRangeException, and a missing list throws
            ' NullReferenceException.
            Return files(0)
        End Get
    End Property
End Class

Public Class JSON_UptoboxUploadFile
    Public Property name As String
    Public Property size As Integer
    Public Property url As String
    Public Property deleteUrl As String

End Class
End Namespace
