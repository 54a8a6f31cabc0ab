Namespace VideoThumbnailer
Module Extensions
    Public Function FormatArguments(Argu As ArgumentSettingsCls) As String
        Dim SBArgs As New List(Of String)
        SBArgs.Add("-P")
        SBArgs.Add("-T ""add text above""")
        ' The enum value becomes the decimal digits, so 5 gives "-b 0.5".
        If Not Argu.BlankScreenDetection = BlankScreenDetectionEnum.None Then SBArgs.Add(String.Format("-b 0.{0}", CInt(Argu.BlankScreenDetection)))
        If Not Argu.BlurDetection = BlurDetectionEnum.None Then SBArgs.Add(String.Format("-D {0}", CInt(Argu.BlurDetection)))
        If Argu.TimmingNoTimeText Then SBArgs.Add("-t")
        If Argu.NoInfoText Then SBArgs.Add("-i")
        If Argu.SaveUsedShots Then SBArgs.Add("-I")
        If Argu.SaveUsedInfo Then SBArgs.Add("-N")
        If Not String.IsNullOrEmpty(Argu.OutputDir) Then SBArgs.Add(String.Format("-O {0}", QuoteArgument(Argu.OutputDir)))
        ' The timing font, fore, shadow and size fields are appended only when effects are on.
        SBArgs.Add(String.Format("-F {0}", QuoteArgument(String.Format("{0}:{1}{2}", HTML(Argu.MediaInfoForeColor), Argu.MediaInfoFontSize, If(Argu.TimmingApplyEffects = True, String.Format(":{0}:{1}:{2}:{3}", Argu.TimmingFontFilePath, HTML(Argu.TimmingForeColor), HTML(Argu.TimmingShadowColor), Argu.TimmingFontSize), String.Empty)))))
        SBArgs.Add(String.Format("-B {0}", Argu.IgnoreSecondsFromBeginning))
        SBArgs.Add(String.Format("-E {0}", Argu.IgnoreSecondsFromEnd))
        SBArgs.Add(String.Format("-h {0}", Argu.ShotHeight))
        SBArgs.Add(String.Format("-w {0}", Argu.OutputWidth))
        SBArgs.Add(String.Format("-c {0}", Argu.Columns))
        SBArgs.Add(String.Format("-r {0}", Argu.Rows))
        SBArgs.Add(String.Format("-g {0}", Argu.MarginSpace))
        SBArgs.Add(String.Format("-j {0}", Argu.OutputQuality))
        SBArgs.Add(String.Format("-s {0}", Argu.TimeBetweenEachShot))
        SBArgs.Add(String.Format("-L {0}:{1}", CInt(Argu.InfoTextLocation), CInt(Argu.TimmingTextLocation)))
        SBArgs.Add(String.Format("-k {0}", HTML(Argu.BackgroundColor)))
        SBArgs.Add(String.Format("-f {0}", QuoteArgument(Argu.MediaInfoFontFilePath)))
        SBArgs.Add(String.Format("-T {0}", QuoteArgument(Argu.LogoText)))
        SBArgs.Add(QuoteArgument(Argu.InputVideoPath))
        SBArgs.Add(String.Format("-o {0}", QuoteArgument(String.Format("{0}.{1}", Argu.OutputFilenamePrefix, Argu.OutputImageExtension.ToString))))
        Return String.Join(" ", SBArgs)
    End Function

    Public Function HTML(Colour As Color) As String
        ' Rebuilding with FromArgb drops named-colour identity, so ToHtml gives #RRGGBB rather
        ' than a name. Alpha is not written.
        Dim HtmlCode As String = ColorTranslator.ToHtml(Color.FromArgb(Colour.A, Colour.R, Colour.G, Colour.B))
        Return HtmlCode.Remove(0, 1)
    End Function

    ''' <summary>
    ''' Quotes for the Windows command-line parser. A backslash only needs escaping when it ends up
    ''' before a quote, so backslash runs are counted and written out only when the next character
    ''' is known.
    ''' </summary>
    Private Function QuoteArgument(Value As String) As String
        If Value Is Nothing Then Value = String.Empty
        Dim Escaped As New System.Text.StringBuilder("""")
        Dim Backslashes As Integer = 0
        For Each Ch As Char In Value
            If Ch = "\"c Then
                Backslashes += 1
            ElseIf Ch = """"c Then
                ' Backslashes before a quote are doubled, plus one more to escape the quote
                ' itself. For example, a\"b becomes "a\\\"b".
                Escaped.Append("\"c, Backslashes * 2 + 1)
                Escaped.Append(Ch)
                Backslashes = 0
            Else
                Escaped.Append("\"c, Backslashes)
                Escaped.Append(Ch)
                Backslashes = 0
            End If
        Next
        ' Trailing backslashes sit before the closing quote, so they are doubled. For example,
        ' C:\out\ becomes "C:\out\\".
        Escaped.Append("\"c, Backslashes * 2)
        Escaped.Append(""""c)
        Return Escaped.ToString
    End Function

End Module
End Namespace
