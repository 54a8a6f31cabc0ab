' A TabControl that paints its own tab headers in configurable colors and fonts. The constructor
' switches the control to owner drawing, hooks the DrawItem handler and assigns default fonts and
' colors through the public properties. Every property setter stores its value and calls
' Invalidate, so a change shows on the next repaint. For each tab the handler picks the selected
' or unselected font and colors, fills the tab, draws its text, and then fills the strip to the
' right of the last tab.
Namespace TabControl

    Public Class HorizontalColoredTabControl
        Inherits System.Windows.Forms.TabControl

        Private ISfntTabSelectedColor_ As Color
        Private ISfntTabNotSelectedColor_ As Color
        Private IScontrlBackSelected_ As Color
        Private ISbshBackSelected_ As Color
        Private ISbshForeSelected_ As Color
        Private ISbshBackNotSelected_ As Color
        Private ISfntTabSelected_ As Font
        Private ISfntTabNotSelected_ As Font
        Private ISbshForeNotSelected_ As Color

        Public Sub New()

            ' OwnerDrawFixed makes the control raise DrawItem for each tab and give every tab the
            ' same size; without it tabControl1_DrawItem is never called and the colors below have
            ' no effect.
            DrawMode = Windows.Forms.TabDrawMode.OwnerDrawFixed
            AddHandler DrawItem, AddressOf tabControl1_DrawItem

            ' Both fonts must be set before the first paint, because DrawString throws when given
            ' a null font.
            ISfntTabSelected = New Font("Tahoma", 8, FontStyle.Regular)
            ISfntTabNotSelected = New Font("Tahoma", 8, FontStyle.Regular)


            ISbshBackNotSelected = Color.Green
            ISbshForeNotSelected = Color.LimeGreen
            ISbshBackSelected = Color.Aqua
            ISbshForeSelected = Color.Cornsilk
            IScontrlBackSelected = Color.Red
        End Sub

        ''' <summary>
        ''' Each setter below stores the value and calls Invalidate to queue a repaint; none of them
        ''' validates its input, so a null font is accepted here and only fails later, when a tab is
        ''' drawn.
        ''' </summary>
        Public Property ISfntTabSelectedColor As Color
            Get
                Return ISfntTabSelectedColor_
            End Get
            Set(value As Color)
                ISfntTabSelectedColor_ = value
                Invalidate()
            End Set
        End Property
        Public Property ISfntTabNotSelectedColor As Color
            Get
                Return ISfntTabNotSelectedColor_
            End Get
            Set(value As Color)
                ISfntTabNotSelectedColor_ = value
                Invalidate()
            End Set
        End Property
        Public Property IScontrlBackSelected As Color
            Get
                Return IScontrlBackSelected_
            End Get
            Set(value As Color)
                IScontrlBackSelected_ = value
                Invalidate()
            End Set
        End Property
        Public Property ISbshBackSelected As Color
            Get
                Return ISbshBackSelected_
            End Get
            Set(value As Color)
                ISbshBackSelected_ = value
                Invalidate()
            End Set
        End Property
        Public Property ISbshForeSelected As Color
            Get
                Return ISbshForeSelected_
            End Get
            Set(value As Color)
                ISbshForeSelected_ = value
                Invalidate()
            End Set
        End Property
        Public Property ISbshBackNotSelected As Color
            Get
                Return ISbshBackNotSelected_
            End Get
            Set(value As Color)
                ISbshBackNotSelected_ = value

                Invalidate()
            End Set
        End Property
        Public Property ISfntTabSelected As Font
            Get
                Return ISfntTabSelected_
            End Get
            Set(value As Font)
                ISfntTabSelected_ = value
                Invalidate()
            End Set
        End Property
        Public Property ISfntTabNotSelected As Font
            Get
                Return ISfntTabNotSelected_
            End Get
            Set(value As Font)
                ISfntTabNotSelected_ = value
                Invalidate()
            End Set
        End Property
        Public Property ISbshForeNotSelected As Color
            Get
                Return ISbshForeNotSelected_
            End Get
            Set(value As Color)
                ISbshForeNotSelected_ = value
                Invalidate()
            End Set
        End Property

        Private Sub tabControl1_DrawItem(sender As Object, e As DrawItemEventArgs)

            Dim _TabFont As Font
            Dim _TabBackBrush As Brush
            Dim _TabTextBrush As Brush

            ' Only the tab whose index equals SelectedIndex gets the selected font and colors;
            ' every other tab gets the unselected set.
            If e.Index = Me.SelectedIndex Then
                _TabFont = ISfntTabSelected
                _TabBackBrush = New SolidBrush(ISbshBackSelected)
                _TabTextBrush = New SolidBrush(ISbshForeSelected)
            Else
                _TabFont = ISfntTabNotSelected
                _TabBackBrush = New SolidBrush(ISbshBackNotSelected)
                _TabTextBrush = New SolidBrush(ISbshForeNotSelected)
            End If

            Dim _TabName As String = Me.TabPages(e.Index).Text

            Dim sft As New StringFormat

            e.Graphics.FillRectangle(_TabBackBrush, e.Bounds)

            Dim _TabBounds As Rectangle = e.Bounds
            ' The text box starts 4 pixels lower and is 4 pixels shorter, so its bottom edge stays
            ' where it was. For example, bounds with Y=2 and Height=20 become Y=6 and Height=16.
            _TabBounds = New Rectangle(_TabBounds.X, _TabBounds.Y + 4, _TabBounds.Width, _TabBounds.Height - 4)

            e.Graphics.DrawString(_TabName, _TabFont, _TabTextBrush, _TabBounds, sft)
            ' The brushes and StringFormat are created fresh on every call, so they are disposed
            ' here. The font is not disposed because it still belongs to the property.
            _TabBackBrush.Dispose() : _TabTextBrush.Dispose() : sft.Dispose()

            '//Optional sets a background fill color for tab space not covered by tabs
            Dim LastTabRect As Rectangle = GetTabRect(TabPages.Count - 1)
            ' The strip starts at the right edge of the last tab and 5 pixels above it, and
            ' reaches 5 pixels past the control's Width. For example, a last tab at X=100, Y=2,
            ' Width=60, Height=20 in a control 300 wide gives X=160, Y=-3, Width=145, Height=25.
            Dim ClientBack As New RectangleF(LastTabRect.X + LastTabRect.Width, LastTabRect.Y - 5, Width - (LastTabRect.X + LastTabRect.Width) + 5, LastTabRect.Height + 5)
            ' This fill runs inside every tab's DrawItem call, so the strip is repainted once per
            ' tab, in the IScontrlBackSelected color.
            Dim ClientBackBrush As New SolidBrush(IScontrlBackSelected)
            e.Graphics.FillRectangle(ClientBackBrush, ClientBack)
            ClientBackBrush.Dispose()
        End Sub
    End Class
End Namespace
