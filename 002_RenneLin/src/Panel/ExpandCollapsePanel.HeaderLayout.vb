Namespace Panel
Partial Public Class ExpandCollapsePanel

    ''' <summary>
    ''' Lays out the header from the outside in: the expander takes its side first, then the icon
    ''' takes its side next to it, and the text is placed by HeaderTextAlign in the space left
    ''' between them. Every item is centred on the header height, headerMargin pixels apart.
    ''' </summary>
    Private Sub calculateHeaderItemPositions(graphics As Graphics, shadowOffset As Integer)
        Dim leftX As Integer = headerMargin
        Dim rightX As Integer = Me.Width - shadowOffset - headerMargin

        hasExpander = _expander
        If hasExpander Then
            expanderRectangle = placeHeaderItem(If(_expanded, IconCollapse, IconExpand).Size, _expanderSide, leftX, rightX)
            expanderPos = expanderRectangle.Location
        Else
            expanderRectangle = Rectangle.Empty
        End If

        Dim icon As Image = getIconImage()
        hasIcon = icon IsNot Nothing
        If hasIcon Then
            iconRectangle = placeHeaderItem(icon.Size, _headerIconSide, leftX, rightX)
            iconPos = iconRectangle.Location
        End If

        hasText = Not String.IsNullOrEmpty(Me.HeaderText)
        If hasText Then
            Dim s As Size = Size.Ceiling(graphics.MeasureString(Me.HeaderText, Me.HeaderFont))
            Dim x As Integer = leftX
            If _headerTextAlign = Alignments.Right Then
                x = rightX - s.Width
            ElseIf _headerTextAlign = Alignments.Center Then
                x = leftX + (rightX - leftX - s.Width) \ 2
            End If
            textRectangle = New Rectangle(x, (headerHeight - s.Height) \ 2, s.Width, s.Height)
            textPos = textRectangle.Location
        End If
    End Sub

    ''' <summary>
    ''' Takes an item of size s from the left or right end of the free span and moves that end
    ''' past it.
    ''' </summary>
    Private Function placeHeaderItem(s As Size, side As Sides, ByRef leftX As Integer, ByRef rightX As Integer) As Rectangle
        Dim y As Integer = (headerHeight - s.Height) \ 2
        If side = Sides.Left Then
            leftX += s.Width + headerMargin
            Return New Rectangle(leftX - s.Width - headerMargin, y, s.Width, s.Height)
        End If
        rightX -= s.Width + headerMargin
        Return New Rectangle(rightX + headerMargin, y, s.Width, s.Height)
    End Function

End Class
End Namespace
