' Groups the client's upload areas, with one read-only provider each for images, files, webpages,
' text, PDFs and video.
Imports System.IO
Imports Newtonsoft.Json
Imports CyteTec.StrExt
Imports System.Net.Http.Handlers
Imports System.Net.Http
Imports System.Net.Http.Formatting
Imports System.Web

Public Interface IClient
    ReadOnly Property Img As IImg
    ReadOnly Property File As IFile
    ReadOnly Property Webpage As IWebpage
    ReadOnly Property Txt As ITxt
    ReadOnly Property Pdf As IPdf
    ReadOnly Property Video As IVideo
End Interface
