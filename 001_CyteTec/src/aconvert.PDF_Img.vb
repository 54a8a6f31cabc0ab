' Declares three option enumerations: how an input is supplied, the target video or GIF format,
' and an output frame size written as width x height.
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.IO
Imports System.Net.Http.Handlers

Public Class aconvert

    Public Enum SentType
        [file]
        memorystream
        ''' <summary>
        ''' The brackets let the keyword string serve as a member name.
        ''' </summary>
        [string]
        url
    End Enum
    Public Enum ConvertToType
        mp4
        avi
        mpg
        mkv
        wmv
        m2ts
        webm
        flv
        asf
        mov
        m4v
        rm
        vob
        ogv
        swf
        gif
    End Enum
    ''' <summary>
    ''' Values run from 0 to 22 in list order, and the leading underscore is needed because an
    ''' identifier cannot start with a digit.
    ''' </summary>
    Public Enum VideoSizeType
        _160x112 = 0
        _176x144 = 1
        _220x176 = 2
        _320x240 = 3
        _352x240 = 4
        _352x288 = 5
        _368x208 = 6
        _480x272 = 7
        _480x320 = 8
        _480x480 = 9
        _480x576 = 10
        _512x384 = 11
        _640x480 = 12
        _720x480 = 13
        _720x576 = 14
        _1080x720 = 15
        _1440x1080 = 16
        _1920x1080 = 17
        _1920x1200 = 18
        _2048x1536 = 19
        _2560x1440 = 20
        _2560x1600 = 21
        _3840x2160 = 22
    End Enum
End Class
