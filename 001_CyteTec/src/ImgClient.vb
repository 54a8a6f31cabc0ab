''' <summary>
''' The upload members are in ImgClient.Upload.vb.
''' </summary>
Partial Public Class ImgClient

    ''' <summary>
    ''' Tells ReadByteTo how to read the input object given to the upload methods.
    ''' </summary>
    Public Enum SentType
        file
        memorystream
        [string]
        url
    End Enum

    ''' <summary>
    ''' The Chevereto based image hosts CheveretoUpload can send to.
    ''' </summary>
    Public Enum CheveretoServersEnum
        freeimage_host
    End Enum
End Class
