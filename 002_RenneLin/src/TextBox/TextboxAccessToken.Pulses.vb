Namespace TextBox
Partial Public Class TextboxAccessToken

    Partial Public Class RoundedFlashingButton

        ''' <summary>
        ''' The centre shape is the client area less PulseWidth on every side; the pulses live in
        ''' that ring. They start spread evenly across it, so with three pulses of width 10 they sit
        ''' 0, 3.3 and 6.7 pixels outside the centre.
        ''' </summary>
        Private Sub ArrangePulses()
            _centerRect = New RectangleF(_pulseWidth, _pulseWidth, Math.Max(0, Width - 2 * _pulseWidth), Math.Max(0, Height - 2 * _pulseWidth))
            For i = 0 To _pulses.Length - 1
                Dim d As Single = CSng(_pulseWidth * i / _pulses.Length)
                _pulses(i) = _centerRect
                _pulses(i).Inflate(d, d)
                _pulseColors(i) = PulseColorAt(d)
            Next
        End Sub

        ''' <summary>
        ''' One animation frame: each pulse grows by PulseSpeed and fades as it goes; one that has
        ''' crossed the ring starts again at the centre.
        ''' </summary>
        Private Sub InflatePulses()
            For i = 0 To _pulses.Length - 1
                _pulses(i).Inflate(_pulseSpeed, _pulseSpeed)
                Dim d As Single = (_pulses(i).Width - _centerRect.Width) / 2
                If d > _pulseWidth Then
                    _pulses(i) = _centerRect
                    d = 0
                End If
                _pulseColors(i) = PulseColorAt(d)
            Next
        End Sub

        ''' <summary>
        ''' PulseColor, fully opaque at the centre's edge and transparent at the ring's outer edge.
        ''' </summary>
        Private Function PulseColorAt(distance As Single) As Color
            If _pulseWidth <= 0 Then Return Color.Transparent
            Dim alpha As Integer = CInt(255 * (1 - distance / _pulseWidth))
            Return Color.FromArgb(Math.Max(0, Math.Min(255, alpha)), PulseColor)
        End Function

    End Class

End Class
End Namespace
