' Builds one command-line string for an external thumbnail tool from an ArgumentSettingsCls
' object. FormatArguments adds flags in a fixed order, turns colours into hex through HTML and
' wraps paths and text through QuoteArgument, then joins everything with single spaces. The input
' video path comes after the font and logo options and before the -o output name.
Namespace VideoThumbnailer
Module Extensions
    Public Function FormatArguments(settings As ArgumentSettingsCls) As String
        Dim args As New List(Of String)
        args.Add("-P")
        args.Add("-T ""add text above""")
        ' The enum's integer is written after "0.", so a value of 5 gives "-b 0.5" and 15 gives
        ' "-b 0.15".
        If Not settings.BlankScreenDetection = BlankScreenDetectionEnum.None Then args.Add(String.Format("-b 0.{0}", CInt(settings.BlankScreenDetection)))
        If Not settings.BlurDetection = BlurDetectionEnum.None Then args.Add(String.Format("-D {0}", CInt(settings.BlurDetection)))
        If settings.TimmingNoTimeText Then args.Add("-t")
        If settings.NoInfoText Then args.Add("-i")
        If settings.SaveUsedShots Then args.Add("-I")
        If settings.SaveUsedInfo Then args.Add("-N")
        If Not String.IsNullOrEmpty(settings.OutputDir) Then args.Add(String.Format("-O {0}", QuoteArgument(settings.OutputDir)))
        ' The value is "colour:size", for example "FF0000:12". When TimmingApplyEffects is set,
        ' ":fontpath:forecolour:shadowcolour:size" is added, and the whole value is quoted.
        args.Add(String.Format("-F {0}", QuoteArgument(String.Format("{0}:{1}{2}", HTML(settings.MediaInfoForeColor), settings.MediaInfoFontSize, If(settings.TimmingApplyEffects = True, String.Format(":{0}:{1}:{2}:{3}", settings.TimmingFontFilePath, HTML(settings.TimmingForeColor), HTML(settings.TimmingShadowColor), settings.TimmingFontSize), String.Empty)))))
        args.Add(String.Format("-B {0}", settings.IgnoreSecondsFromBeginning))
        args.Add(String.Format("-E {0}", settings.IgnoreSecondsFromEnd))
        args.Add(String.Format("-h {0}", settings.ShotHeight))
        args.Add(String.Format("-w {0}", settings.OutputWidth))
        args.Add(String.Format("-c {0}", settings.Columns))
        args.Add(String.Format("-r {0}", settings.Rows))
        args.Add(String.Format("-g {0}", settings.MarginSpace))
        args.Add(String.Format("-j {0}", settings.OutputQuality))
        args.Add(String.Format("-s {0}", settings.TimeBetweenEachShot))
        args.Add(String.Format("-L {0}:{1}", CInt(settings.InfoTextLocation), CInt(settings.TimmingTextLocation)))
        args.Add(String.Format("-k {0}", HTML(settings.BackgroundColor)))
        args.Add(String.Format("-f {0}", QuoteArgument(settings.MediaInfoFontFilePath)))
        args.Add(String.Format("-T {0}", QuoteArgument(settings.LogoText)))
        args.Add(QuoteArgument(settings.InputVideoPath))
        args.Add(String.Format("-o {0}", QuoteArgument(String.Format("{0}.{1}", settings.OutputFilenamePrefix, settings.OutputImageExtension.ToString))))
        Return String.Join(" ", args)
    End Function

    Public Function HTML(Colour As Color) As String
        ' Rebuilding the colour with FromArgb drops its known-colour identity, so ToHtml returns
        ' "#RRGGBB" rather than a name such as "Red". Alpha is not part of the result.
        Dim HtmlCode As String = ColorTranslator.ToHtml(Color.FromArgb(Colour.A, Colour.R, Colour.G, Colour.B))
        ' Removes the leading '#', so red becomes "FF0000".
        Return HtmlCode.Remove(0, 1)
    End Function

    Private Function QuoteArgument(Value As String) As String
        ' A null value becomes an empty quoted argument ("").
        If Value Is Nothing Then Value = String.Empty
        Dim Escaped As New System.Text.StringBuilder("""")
        Dim Backslashes As Integer = 0
        ' Backslashes are counted and written only when the next character is known, following
        ' Windows argument-parsing rules.
        For Each Ch As Char In Value
            If Ch = "\"c Then
                Backslashes += 1
            ElseIf Ch = """"c Then
                ' Backslashes before a quote are doubled and one more is added to escape the
                ' quote, so \" becomes \\\".
                Escaped.Append("\"c, Backslashes * 2 + 1)
                Escaped.Append(Ch)
                Backslashes = 0
            Else
                Escaped.Append("\"c, Backslashes)
                Escaped.Append(Ch)
                Backslashes = 0
            End If
        Next
        ' Trailing backslashes are doubled so the closing quote is not escaped, so C:\dir\ becomes
        ' "C:\dir\\".
        Escaped.Append("\"c, Backslashes * 2)
        Escaped.Append(""""c)
        Return Escaped.ToString
    End Function

End Module
End Namespace
