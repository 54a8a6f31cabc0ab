Imports RenneLin.Button
Imports RenneLin.Components
Imports RenneLin.ContextMenuStrip
Imports RenneLin.Panel
Imports RenneLin.Splitter

''' <summary>
''' Rules of the splitter, glass button, drag component, expand/collapse panel, property grid, text box
''' button and context menu renderer, one class per control family. Run under Xvfb (controls need a
''' display).
''' </summary>
Friend Module UI
    ''' <summary>Runs the message loop (timers included) for ms milliseconds.</summary>
    Sub RunLoop(ms As Integer)
        ' Pumps messages with DoEvents in 5 ms sleeps until the deadline, so timers and paints run
        ' on the test thread; ms is a minimum, not an exact time.
        Dim until = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
    End Sub

    ''' <summary>
    ''' Shows a 400×300 form at (50, 50) holding the controls and pumps 100 ms so layout and the
    ''' first paint finish; the caller disposes the form.
    ''' </summary>
    Function ShownForm(ParamArray controls As Control()) As Form
        Dim f As New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Point(50, 50), .Size = New Size(400, 300)}
        f.Controls.AddRange(controls)
        f.Show()
        RunLoop(100)
        Return f
    End Function
End Module

Public Class SplitterTests
    Private Class ClickableSplitter
        Inherits AnimatorSplitter
        Sub ClickAt(p As Point)
            ' A MouseDown followed by a MouseUp at the same point makes one click.
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
        End Sub
    End Class

    <Fact>
    Public Sub GripClickHidesControlAndShrinksFormThenRestoresBoth()
        Dim panel As New Windows.Forms.Panel With {.Dock = DockStyle.Top, .Height = 60}
        Dim s As New ClickableSplitter With {.Dock = DockStyle.Top, .ControlToHide = panel, .ExpandParentForm = True}
        Using f = ShownForm(panel, s)
            Dim formHeight = f.Height
            ' A click near the left end, away from the middle, must not collapse anything.
            s.ClickAt(New Point(5, 2))
            Assert.True(panel.Visible)
            s.ClickAt(New Point(s.Width \ 2, 2))
            Assert.True(s.IsCollapsed)
            Assert.False(panel.Visible)
            ' With ExpandParentForm the form shrinks by the hidden panel's 60 px.
            Assert.Equal(formHeight - 60, f.Height)
            ' ToggleState expands without a click, restoring both the panel's height and the
            ' form's height.
            s.ToggleState()
            Assert.True(panel.Visible)
            Assert.Equal(60, panel.Height)
            Assert.Equal(formHeight, f.Height)
        End Using
    End Sub

    <Fact>
    Public Sub AnimatedToggleShrinksInStepsAndTurnsRoundMidway()
        Dim panel As New Windows.Forms.Panel With {.Dock = DockStyle.Top, .Height = 100}
        ' 10 px every 50 ms takes a 100 px panel about ten steps, roughly 500 ms, to collapse.
        Dim s As New AnimatorSplitter With {.Dock = DockStyle.Top, .ControlToHide = panel, .UseAnimations = True, .AnimationStep = 10, .AnimationDelay = 50}
        Using f = ShownForm(panel, s)
            s.ToggleState()
            ' After 120 ms only a few steps have run, so the panel is still visible and partly
            ' shrunk.
            RunLoop(120)
            Assert.True(panel.Visible)
            Assert.InRange(panel.Height, 1, 99)
            ' Toggling mid-animation reverses it: the panel grows back to 100 and stays visible.
            s.ToggleState()
            RunLoop(1500)
            Assert.True(panel.Visible)
            Assert.Equal(100, panel.Height)
            ' Left to finish, the collapse hides the panel yet restores its height to 100, ready
            ' for the next expand.
            s.ToggleState()
            RunLoop(1500)
            Assert.False(panel.Visible)
            Assert.Equal(100, panel.Height)
        End Using
    End Sub
End Class

Public Class GlassButtonTests
    Private Class HoverButton
        Inherits GlassButton
        Sub Hover(inside As Boolean)
            If inside Then OnMouseEnter(EventArgs.Empty) Else OnMouseLeave(EventArgs.Empty)
        End Sub
    End Class

    <Fact>
    Public Sub GlowFadesInOnHoverAndOutOnLeave()
        Dim b As New HoverButton
        Using f = ShownForm(b)
            b.Hover(True)
            ' The glow starts at 0 and rises only while messages are pumped; 400 ms is enough to
            ' reach the full 255.
            Assert.Equal(0, b.GlowOpacity)
            RunLoop(400)
            Assert.Equal(255, b.GlowOpacity)
            b.Hover(False)
            RunLoop(400)
            Assert.Equal(0, b.GlowOpacity)
        End Using
    End Sub

    <Fact>
    Public Sub FocusGlowsOnlyWithFadeOnFocus()
        ' Left = 100 keeps the two buttons apart; only the second has FadeOnFocus set.
        Dim plain As New GlassButton, fading As New GlassButton With {.FadeOnFocus = True, .Left = 100}
        Using f = ShownForm(plain, fading)
            plain.Focus()
            RunLoop(300)
            ' Focus alone leaves the plain button's glow at 0.
            Assert.Equal(0, plain.GlowOpacity)
            fading.Focus()
            RunLoop(300)
            Assert.True(fading.Focused)
            Assert.Equal(255, fading.GlowOpacity)
        End Using
    End Sub
End Class

Public Class DragControlTests
    Private Class TitleLabel
        Inherits Label
        Sub Mouse(kind As String)
            ' The event always carries point (0, 0), so the form is expected to follow
            ' Cursor.Position and not the event's coordinates.
            Dim e As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
            Select Case kind
                Case "down" : OnMouseDown(e)
                Case "move" : OnMouseMove(e)
                Case "up" : OnMouseUp(e)
                Case Else : OnDoubleClick(e)
            End Select
        End Sub
    End Class

    <Fact>
    Public Sub DraggingTheTargetMovesItsForm()
        Dim title As New TitleLabel
        Using f = ShownForm(title)
            Dim drag As New DragControl With {.TargetControl = title}
            Dim start = f.Location
            Cursor.Position = New Point(100, 100)
            title.Mouse("down")
            ' The cursor moves by (30, 20) between down and move, and the form is expected to move
            ' by the same amount.
            Cursor.Position = New Point(130, 120)
            title.Mouse("move")
            title.Mouse("up")
            Assert.Equal(New Point(start.X + 30, start.Y + 20), f.Location)
            Cursor.Position = New Point(160, 160)
            ' After the mouse-up, further moves must not move the form.
            title.Mouse("move")
            Assert.Equal(New Point(start.X + 30, start.Y + 20), f.Location)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickTogglesMaximisedOnlyWhenAsked()
        Dim title As New TitleLabel
        Using f = ShownForm(title)
            Dim drag As New DragControl With {.TargetControl = title}
            ' Without MaximiseOnDoubleClick a double-click leaves the window Normal.
            title.Mouse("double")
            Assert.Equal(FormWindowState.Normal, f.WindowState)
            Dim normal = f.Bounds
            drag.MaximiseOnDoubleClick = True
            title.Mouse("double")
            ' Either the Maximized state or bounds equal to the screen's working area counts as
            ' maximised.
            Assert.True(f.WindowState = FormWindowState.Maximized OrElse f.Bounds = Screen.FromControl(f).WorkingArea)
            title.Mouse("double")
            Assert.Equal(FormWindowState.Normal, f.WindowState)
            ' The second double-click must give back exactly the bounds from before.
            Assert.Equal(normal, f.Bounds)
        End Using
    End Sub
End Class

Public Class PanelTests
    Private Class ClickablePanel
        Inherits ExpandCollapsePanel
        Sub ClickAt(x As Integer, y As Integer)
            OnMouseClick(New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        End Sub
    End Class

    <Fact>
    Public Sub ExpanderIconCollapsesToTheHeaderAndExpandsBack()
        Dim p As New ClickablePanel With {.Size = New Size(200, 120), .HeaderText = "Header"}
        Dim changes = 0
        AddHandler p.ExpandChanged, Sub() changes += 1
        Using f = ShownForm(p), bmp As New Bitmap(200, 120)
            p.DrawToBitmap(bmp, New Rectangle(0, 0, 200, 120))
            ' A click on the header away from the expander changes nothing.
            p.ClickAt(20, 12)
            Assert.True(p.Expanded)
            ' The expander sits on the right: 16 px wide, 5 px in from the edge.
            p.ClickAt(200 - 5 - 8, 12)
            Assert.False(p.Expanded)
            ' Collapsing leaves only the 25 px header.
            Assert.Equal(25, p.Height)
            p.DrawToBitmap(bmp, New Rectangle(0, 0, 200, 25))
            p.ClickAt(200 - 5 - 8, 12)
            Assert.True(p.Expanded)
            Assert.Equal(120, p.Height)
            ' ExpandChanged is raised once per change: one collapse and one expand.
            Assert.Equal(2, changes)
        End Using
    End Sub

    <Fact>
    Public Sub CollapsesToTheDefaultHeaderWhenNoHeaderSettingIsMade()
        Dim p As New ClickablePanel With {.Size = New Size(200, 120)}
        Using f = ShownForm(p)
            ' y 5 is still inside the 25 px header, so this click reaches the expander as well.
            p.ClickAt(200 - 5 - 8, 5)
            Assert.False(p.Expanded)
            Assert.Equal(25, p.Height)
        End Using
    End Sub
End Class

Public Class PropertyGridExTests
    <Fact>
    Public Sub ExposesTheGridsOwnHelpLabelsAndToolbar()
        Dim g As New RenneLin.PropertyGridEx.PropertyGridEx With {.DrawFlatToolbar = True}
        ' Assert.Same checks that these are the grid's own child controls, not copies.
        Assert.Same(g, g.ToolStrip.Parent)
        Assert.NotSame(g.DocCommentTitle, g.DocCommentDescription)
        Assert.Same(g.DocCommentTitle.Parent, g.DocCommentDescription.Parent)
        ' Both help labels share one parent, and that parent is a direct child of the grid.
        Assert.Same(g, g.DocCommentTitle.Parent.Parent)
        Assert.IsType(Of RenneLin.PropertyGridEx.Utils.FlatToolbarRenderer)(g.ToolStrip.Renderer)
    End Sub
End Class

Public Class ContextMenuTests
    <Fact>
    Public Sub RendererOutlinesTheMenuInStrokeColor()
        ' ThinklessColor is the outline colour checked below; TrackingColor is expected to come
        ' back as the renderer's SelectionColor.
        Using strip As New ColoredContextMenuStrip With {.ThinklessColor = Color.Red, .TrackingColor = Color.Blue}
            Dim r = Assert.IsType(Of MBMenuRendere)(strip.Renderer)
            Assert.Equal(Color.Blue, r.SelectionColor)
            Dim w = strip.Width, h = strip.Height
            Using bmp As New Bitmap(w, h), g = Graphics.FromImage(bmp)
                ' The border is drawn straight onto a blank, transparent bitmap, so only what this
                ' routine paints shows up.
                r.DrawToolStripBorder(New ToolStripRenderEventArgs(g, strip))
                For Each x In {0, w - 1}
                    Dim c = bmp.GetPixel(x, h \ 2)
                    ' Exact 255, 0, 0 is required, not SameColor's tolerance, on both the left and
                    ' right edge columns at mid-height.
                    Assert.True(c.A > 0 AndAlso c.R = 255 AndAlso c.G = 0 AndAlso c.B = 0, c.ToString())
                Next
                ' The centre stays fully transparent, so the border routine fills nothing inside
                ' the outline.
                Assert.Equal(0, bmp.GetPixel(w \ 2, h \ 2).A)
            End Using
        End Using
    End Sub
End Class

Public Class TextboxButtonTests
    Private Class TextReadsCounter : Inherits TextBox.TextboxButton
        ''' <summary>
        ''' Counts every read of Text, including reads made inside the base control.
        ''' </summary>
        Public TextReads As Integer
        Public Overrides Property Text As String
            Get
                TextReads += 1
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
            End Set
        End Property
    End Class

    <Fact>
    Public Sub ButtonStaysInsideTheBoxAfterFormScalingAndItsClickIsRaised()
        Dim t As New TextBox.TextboxButton With {.Size = New Size(200, 29)}
        Dim clicks = 0
        AddHandler t.BTNButtonClicked, Sub(s, e) clicks += 1
        Using f = ShownForm(t)
            ' Scaling by 1.25 resizes the box, and the button must still lie entirely inside it.
            f.Scale(New SizeF(1.25F, 1.25F))
            t.Refresh()
            ' Maps the button's client rectangle through screen coordinates into the box's client
            ' coordinates.
            Dim r = t.RectangleToClient(t.BTN.RectangleToScreen(t.BTN.ClientRectangle))
            Assert.True(t.ClientRectangle.Contains(r), r.ToString())
            ' PerformClick must raise BTNButtonClicked exactly once.
            t.BTN.PerformClick()
            Assert.Equal(1, clicks)
        End Using
    End Sub

    <Fact>
    Public Sub RepaintsAddNoFurtherHandlersToTheButton()
        Dim t As New TextReadsCounter With {.Size = New Size(200, 29)}
        Using ShownForm(t)
            ' If painting attached another mouse-leave handler each time, these three repaints
            ' would make one leave read Text several times.
            t.Refresh() : t.Refresh() : t.Refresh()
            ' Resetting after the repaints means only the reads caused by the leave are counted.
            t.TextReads = 0
            ' The mouse-leave handler reads Text once to pick the button's image.
            GetType(Control).GetMethod("OnMouseLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t.BTN, {EventArgs.Empty})
            ' A single read shows a single handler is attached.
            Assert.Equal(1, t.TextReads)
        End Using
    End Sub
End Class
