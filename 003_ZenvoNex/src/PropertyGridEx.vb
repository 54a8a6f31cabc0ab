Namespace PropertyGridEx
    ''' <summary>
    ''' Adds nothing of its own; exposes the theme library's property grid in this namespace, where
    ''' the designers name it PropertyGridEx.PropertyGridEx.
    ''' </summary>
    Public Class PropertyGridEx
        Inherits RenneLin.PropertyGridEx.PropertyGridEx
    End Class
End Namespace
