Imports System.ComponentModel

Namespace PropertyGridEx
    ''' <summary>
    ''' A PropertyGrid that exposes the parts of its help pane (DocCommentTitle,
    ''' DocCommentDescription and an optional DocCommentImage) and its ToolStrip, draws the toolbar
    ''' flat with DrawFlatToolbar, and keeps the border and disabled-item colours itself so they
    ''' work on runtimes whose PropertyGrid lacks them. It edits SelectedObject like any grid.
    ''' </summary>
    Public Class PropertyGridEx
        Inherits Windows.Forms.PropertyGrid

        Private ReadOnly _docPane As Control
        Private ReadOnly _docTitle As Label
        Private ReadOnly _docDescription As Label
        Private ReadOnly _toolStrip As Windows.Forms.ToolStrip
        Private ReadOnly _viewHolder As Control

        Sub New()
            ' The help pane is the child holding the two labels; its title is the bold (or
            ' "title"-named) one. Runtimes that build it differently get free-standing labels.
            For Each c As Control In Controls
                Dim labels = c.Controls.OfType(Of Label)().ToList()
                If labels.Count >= 2 AndAlso _docPane Is Nothing Then
                    _docPane = c
                    _docTitle = If(labels.FirstOrDefault(Function(l) l.Name.ToLower().Contains("title") OrElse l.Font.Bold), labels(0))
                    _docDescription = labels.First(Function(l) l IsNot _docTitle)
                ElseIf TypeOf c Is Windows.Forms.ToolStrip Then
                    _toolStrip = DirectCast(c, Windows.Forms.ToolStrip)
                ElseIf c.Controls.Count = 1 AndAlso _viewHolder Is Nothing Then
                    _viewHolder = c
                End If
            Next
            If _docTitle Is Nothing Then _docTitle = New Label
            If _docDescription Is Nothing Then _docDescription = New Label
            If _toolStrip Is Nothing Then _toolStrip = New Windows.Forms.ToolStrip
            If _docPane IsNot Nothing Then AddHandler _docPane.Paint, AddressOf DocPane_Paint
        End Sub

        <Category("Appearance"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property DocCommentTitle As Label
            Get
                Return _docTitle
            End Get
        End Property

        <Category("Appearance"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property DocCommentDescription As Label
            Get
                Return _docDescription
            End Get
        End Property

        <Category("Appearance"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ToolStrip As Windows.Forms.ToolStrip
            Get
                Return _toolStrip
            End Get
        End Property

        Private _docCommentImage As Image
        ''' <summary>Drawn at the right end of the help pane, behind its labels.</summary>
        <Category("Appearance"), DefaultValue(GetType(Image), Nothing)>
        Public Property DocCommentImage As Image
            Get
                Return _docCommentImage
            End Get
            Set(value As Image)
                _docCommentImage = value
                If _docPane IsNot Nothing Then _docPane.Invalidate()
            End Set
        End Property

        Private _drawFlatToolbar As Boolean
        ''' <summary>True draws the toolbar in one flat colour (its BackColor) without a border.</summary>
        <Category("Appearance"), DefaultValue(False)>
        Public Shadows Property DrawFlatToolbar As Boolean
            Get
                Return _drawFlatToolbar
            End Get
            Set(value As Boolean)
                _drawFlatToolbar = value
                _toolStrip.Renderer = If(value, New Utils.FlatToolbarRenderer(), New ToolStripProfessionalRenderer())
            End Set
        End Property

        ''' <summary>
        ''' Whether the grid shows the properties its SelectedObject describes for itself (its type
        ''' descriptor and converters) as they are; kept for the designer, the grid always does.
        ''' </summary>
        <Category("Behavior"), DefaultValue(False)>
        Public Property ShowCustomProperties As Boolean

        Private _helpBorderColor As Color = SystemColors.ControlDark
        <Category("Appearance")>
        Public Shadows Property HelpBorderColor As Color
            Get
                Return _helpBorderColor
            End Get
            Set(value As Color)
                _helpBorderColor = value
                SetBaseColor("HelpBorderColor", value)
                If _docPane IsNot Nothing Then _docPane.Invalidate()
            End Set
        End Property

        Private _viewBorderColor As Color = SystemColors.ControlDark
        ''' <summary>Where the grid view sits in a one-pixel holder, that holder shows this colour.</summary>
        <Category("Appearance")>
        Public Shadows Property ViewBorderColor As Color
            Get
                Return _viewBorderColor
            End Get
            Set(value As Color)
                _viewBorderColor = value
                If Not SetBaseColor("ViewBorderColor", value) AndAlso _viewHolder IsNot Nothing Then _viewHolder.BackColor = value
            End Set
        End Property

        Private _commandsBorderColor As Color = SystemColors.ControlDark
        <Category("Appearance")>
        Public Shadows Property CommandsBorderColor As Color
            Get
                Return _commandsBorderColor
            End Get
            Set(value As Color)
                _commandsBorderColor = value
                SetBaseColor("CommandsBorderColor", value)
            End Set
        End Property

        Private _disabledItemForeColor As Color = SystemColors.GrayText
        <Category("Appearance")>
        Public Shadows Property DisabledItemForeColor As Color
            Get
                Return _disabledItemForeColor
            End Get
            Set(value As Color)
                _disabledItemForeColor = value
                SetBaseColor("DisabledItemForeColor", value)
            End Set
        End Property

        ''' <summary>
        ''' Hands a colour to the base grid when this runtime's PropertyGrid has that property
        ''' (.NET 4.7.1 and later); returns False where it does not.
        ''' </summary>
        Private Function SetBaseColor(name As String, value As Color) As Boolean
            Dim p = GetType(Windows.Forms.PropertyGrid).GetProperty(name)
            If p Is Nothing Then Return False
            p.SetValue(Me, value)
            Return True
        End Function

        Private Sub DocPane_Paint(sender As Object, e As PaintEventArgs)
            If _docCommentImage IsNot Nothing Then
                e.Graphics.DrawImage(_docCommentImage, _docPane.Width - _docCommentImage.Width - 3, (_docPane.Height - _docCommentImage.Height) \ 2, _docCommentImage.Width, _docCommentImage.Height)
            End If
            If GetType(Windows.Forms.PropertyGrid).GetProperty("HelpBorderColor") Is Nothing Then
                Using p As New Pen(_helpBorderColor)
                    e.Graphics.DrawRectangle(p, 0, 0, _docPane.Width - 1, _docPane.Height - 1)
                End Using
            End If
        End Sub

    End Class
End Namespace

Namespace PropertyGridEx.Utils
    ''' <summary>Paints a tool strip in its BackColor only: no gradient, no border.</summary>
    Public Class FlatToolbarRenderer
        Inherits ToolStripProfessionalRenderer

        Protected Overrides Sub OnRenderToolStripBackground(e As ToolStripRenderEventArgs)
            Using b As New SolidBrush(e.ToolStrip.BackColor)
                e.Graphics.FillRectangle(b, e.AffectedBounds)
            End Using
        End Sub

        Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
        End Sub
    End Class
End Namespace
