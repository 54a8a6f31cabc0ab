''' <summary>
''' SDK error exception, created through ExceptionCls.CreateException, which forwards a message and
''' code; only the message reaches Exception.
''' </summary>
Public Class SharingSDKException
Inherits Exception
    Sub New(ByVal errorMessage As String, ByVal errorCode As String)
        MyBase.New(errorMessage)
    End Sub
End Class

Public Class ExceptionCls
    Public Shared Function CreateException(ByVal errorMesage As String, ByVal errorCode As String) As SharingSDKException
        Return New SharingSDKException(errorMesage, errorCode)
    End Function
End Class
