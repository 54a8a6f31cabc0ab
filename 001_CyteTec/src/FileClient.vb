''' <summary>
''' The upload members are in FileClient.Upload.vb.
''' </summary>
Partial Public Class FileClient

    ''' <summary>
    ''' Tells ReadByteTo how to read the input object given to the upload methods.
    ''' </summary>
    Public Enum FileSentType
        file
        memorystream
        [string]
        url
    End Enum

    ''' <summary>
    ''' What FileSharingChecker is given: one link, or a text holding links.
    ''' </summary>
    Public Enum InputTypeEnum
        url
        [text]
    End Enum
End Class
