' Defines three nested classes for XmlSerializer that read an XML reply shaped as a collection
' element holding one object element, whose children give an image path, id, session, status,
' error, view links, thumb path and session link. The root UploadSettingsCollection exposes
' collection, which exposes object, which carries the fields. Each property simply reads or writes
' its own private backing field. Element names come straight from the property names, since no
' attribute renames them.
Imports System
Imports System.Xml.Serialization
Imports System.Collections.ObjectModel

Namespace JSON

''' <summary>
''' The root element takes the class name UploadSettingsCollection in no namespace, and IsNullable
''' False means a Nothing root is not written as a nil element.
''' </summary>
<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
Public Class UploadSettingsCollection

    ''' <summary>
    ''' Stays Nothing until the serializer or a caller sets collection; XML without a collection
    ''' element leaves it Nothing.
    ''' </summary>
    Private collectionField As UploadSettingsCollectionCollection


    ''' <remarks/>
    Public Property collection() As UploadSettingsCollectionCollection
        Get
            Return collectionField
        End Get
        Set
            collectionField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class UploadSettingsCollectionCollection

    ''' <summary>
    ''' The property over this field is written [object] because Object is a VB keyword; the XML
    ''' element is still named object. Only a single object is held, not a list.
    ''' </summary>
    Private objectField As UploadSettingsCollectionCollectionObject


    ''' <remarks/>
    Public Property [object]() As UploadSettingsCollectionCollectionObject
        Get
            Return objectField
        End Get
        Set
            objectField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class UploadSettingsCollectionCollectionObject

    Private imagepathField As String

    Private imageidField As String

    Private sessionField As String

    Private statusField As String

    ''' <summary>
    ''' Typed Object rather than String, so its content is not limited to text and callers must
    ''' check its runtime type; the property is written [error] because Error is a VB keyword.
    ''' </summary>
    Private errorField As Object

    Private viewurlField As String

    Private viewfullurlField As String

    Private thumbpathField As String

    Private sessionurlField As String


    ''' <remarks/>
    Public Property imagepath() As String
        Get
            Return imagepathField
        End Get
        Set
            imagepathField = value
        End Set
    End Property


    ''' <remarks/>
    Public Property imageid() As String
        Get
            Return imageidField
        End Get
        Set
            imageidField = value
        End Set
    End Property


    ''' <remarks/>
    Public Property session() As String
        Get
            Return sessionField
        End Get
        Set
            sessionField = value
        End Set
    End Property


    ''' <remarks/>
    Public Property status() As String
        Get
            Return statusField
        End Get
        Set
            statusField = value
        End Set
    End Property


    ''' <remarks/>
    Public Property [error]() As Object
        Get
            Return errorField
        End Get
        Set
            errorField = value
        End Set
    End Property


    ''' <remarks/>
    Public Property viewurl() As String
        Get
            Return viewurlField
        End Get
        Set
            viewurlField = value
        End Set
    End Property


    ''' <remarks/>
    Public Property viewfullurl() As String
        Get
            Return viewfullurlField
        End Get
        Set
            viewfullurlField = value
        End Set
    End Property


    ''' <remarks/>
    Public Property thumbpath() As String
        Get
            Return thumbpathField
        End Get
        Set
            thumbpathField = value
        End Set
    End Property


    ''' <remarks/>
    Public Property sessionurl() As String
        Get
            Return sessionurlField
        End Get
        Set
            sessionurlField = value
        End Set
    End Property
End Class

End Namespace
