''' <summary>
''' Interface that represents a video; HClient.Video hands it out, no video operation is here yet.
''' </summary>
Public Interface IVideo
End Interface

Public Class VideoClient
    Implements IVideo
End Class
