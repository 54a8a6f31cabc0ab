Imports RenneLin.CheckBox
Imports RenneLin.GroupBox
Imports RenneLin.Indicator
Imports RenneLin.ProgressBar
Imports RenneLin.TextBox

''' <summary>
''' Rules of GroupBoxWithTitle, ProgressIndicator, RoundFlatCheckbox, TextboxWaterMaker,
''' SegmentProgressBar and GoogleMDProgressBar, one class per control family.
''' </summary>
Friend Module A2Paint
    ''' <summary>
    ''' DrawToBitmap paints the control at its own size without showing it on screen; the caller
    ''' disposes the returned bitmap.
    ''' </summary>
    Function Render(c As Control) As Bitmap
        Dim bmp As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
        Return bmp
    End Function

    ''' <summary>
    ''' Colours match when each of R, G and B differs by less than 8, which absorbs antialiasing;
    ''' alpha is ignored. For example (250, 5, 0) counts as red.
    ''' </summary>
    Function SameColor(a As Color, b As Color) As Boolean
        ' CInt widens the first byte, so a negative difference such as 5 - 250 is computed as an
        ' Integer instead of overflowing Byte arithmetic.
        Return Math.Abs(CInt(a.R) - b.R) < 8 AndAlso Math.Abs(CInt(a.G) - b.G) < 8 AndAlso Math.Abs(CInt(a.B) - b.B) < 8
    End Function

    ''' <summary>
    ''' Joins every pixel's ARGB value into one string, so two renders can be compared exactly in
    ''' one assertion.
    ''' </summary>
    Function Pixels(bmp As Bitmap) As String
        Dim sb As New Text.StringBuilder
        For y = 0 To bmp.Height - 1
            For x = 0 To bmp.Width - 1
                sb.Append(bmp.GetPixel(x, y).ToArgb()).Append(","c)
            Next
        Next
        Return sb.ToString
    End Function
End Module

Public Class A2ProgressBarTests
    <Fact>
    Public Sub SegmentProgressBar_KeepsValueWithinItsRange()
        Dim bar As New SegmentProgressBar With {.MinimumValue = 10, .MaximumValue = 50}
        ' Values outside 10..50 are clamped: 80 becomes 50 and -3 becomes 10.
        bar.Value = 80
        Assert.Equal(50.0, bar.Value)
        bar.Value = -3
        Assert.Equal(10.0, bar.Value)
        bar.Value = 40
        ' Lowering the maximum below the current value of 40 pulls the value down to 30.
        bar.MaximumValue = 30
        Assert.Equal(30.0, bar.Value)
        ' A minimum of 35, above the maximum of 30, lifts both the value and the maximum to 35, so
        ' minimum ≤ value ≤ maximum still holds.
        bar.MinimumValue = 35
        Assert.Equal(35.0, bar.Value)
        Assert.Equal(35.0, bar.MaximumValue)
    End Sub

    <Fact>
    Public Sub GoogleMDProgressBar_KeepsValueInRangeAndFillsItsShareInBGColor()
        ' BGColor takes a hex string; on a 100 px wide bar each unit of 0..100 is one pixel.
        Dim bar As New GoogleMDProgressBar With {.BGColor = "#ff0000", .Size = New Size(100, 4)}
        bar.Value = 140
        Assert.Equal(100, bar.Value)
        bar.Value = -1
        Assert.Equal(0, bar.Value)
        bar.Value = 40
        ' A minimum of 50, above the value of 40, lifts the value to 50.
        bar.MinimumValue = 50
        Assert.Equal(50, bar.Value)

        bar.MinimumValue = 0
        ' The minimum is reset first, so the value 40 is stored unchanged before drawing.
        bar.Value = 40
        Using bmp = Render(bar)
            ' 40 of 0..100 on 100 px fills to about x 40, so x 38 lies inside the fill and x 42
            ' lies outside it.
            Assert.True(SameColor(Color.Red, bmp.GetPixel(38, 2)))
            ' Past the filled part only the pale track shows.
            Assert.False(SameColor(Color.Red, bmp.GetPixel(42, 2)))
        End Using
    End Sub

    <Fact>
    Public Sub RoundFlatProgressBar_FillsTheShareOfValueWithinItsRangeAndNoFurther()
        Dim bar As New RoundFlatProgressBar With {.Size = New Size(200, 20), .ProgressColor = Color.Red,
                                                  .ProgressBackgroundColor = Color.Red, .MinimumValue = 50, .Value = 60}
        Using bmp = Render(bar)
            ' 60 of 50..100 fills a fifth of the bar.
            Assert.True(SameColor(Color.Red, bmp.GetPixel(20, 10)))
            ' (60 - 50) / (100 - 50) = 0.2 of 200 px gives about 40 px of fill, so x 20 is filled
            ' and x 60 is not.
            Assert.False(SameColor(Color.Red, bmp.GetPixel(60, 10)))
        End Using
        bar.MinimumValue = 0
        ' 150 is over the maximum of 100, so the fill stops at the full width.
        bar.Value = 150
        Using bmp = Render(bar)
            ' Past the maximum the fill ends at the bar's rounded right end.
            Assert.True(SameColor(Color.Red, bmp.GetPixel(190, 10)))
            ' (199, 1) is the top-right corner, outside the rounded end, so it stays unpainted.
            Assert.False(SameColor(Color.Red, bmp.GetPixel(199, 1)))
        End Using
        ' With minimum and maximum both 0 the range is empty, and the bar is expected to draw no
        ' fill at all.
        bar.MaximumValue = 0
        Using bmp = Render(bar)
            Assert.False(SameColor(Color.Red, bmp.GetPixel(20, 10)))
        End Using
    End Sub
End Class

Public Class A2IndicatorTests
    <Fact>
    Public Sub ProgressIndicator_SpinsOnlyBetweenStartAndStop()
        ' The indicator sits on a shown form so that its timer ticks while RunLoop pumps messages.
        Using f As New Form With {.ShowInTaskbar = False}, ind As New ProgressIndicator With {.Size = New Size(40, 40)}
            f.Controls.Add(ind)
            f.Show()
            ' The picture before Start is the idle picture that Stop must bring back.
            Dim idle = Pixels(Render(ind))

            ind.Start()
            Dim first = Pixels(Render(ind))
            ' 350 ms of message pumping gives the timer time to tick, so the drawing must change.
            RunLoop(350)
            Assert.NotEqual(first, Pixels(Render(ind)))

            ind.Stop()
            Dim stopped = Pixels(Render(ind))
            Assert.Equal(idle, stopped)
            RunLoop(300)
            ' Once stopped, further time must not change the drawing.
            Assert.Equal(stopped, Pixels(Render(ind)))
        End Using
    End Sub

    <Fact>
    Public Sub ProgressIndicator_KeepsPercentageWithin0To100()
        ' Percentage is clamped to 0..100: 130 becomes 100 and -5 becomes 0.
        Dim ind As New ProgressIndicator With {.Percentage = 130}
        Assert.Equal(100.0F, ind.Percentage)
        ind.Percentage = -5
        Assert.Equal(0.0F, ind.Percentage)
    End Sub
End Class

Public Class A2CheckBoxTests
    ''' <summary>
    ''' The subclass exposes the protected OnMouseUp, so a click can be simulated without a window
    ''' or a real mouse.
    ''' </summary>
    Private Class ClickableCheckbox : Inherits RoundFlatCheckbox
        Sub ClickIt()
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        End Sub
    End Class

    <Fact>
    Public Sub RoundFlatCheckbox_ClickTogglesAndRaisesCheckedChangedOnlyWhileEnabled()
        Dim cb As New ClickableCheckbox
        Dim raised = 0
        AddHandler cb.CheckedChanged, Sub(s, e) raised += 1

        cb.ClickIt()
        Assert.True(cb.Checked)
        cb.ClickIt()
        Assert.False(cb.Checked)
        ' Each of the two clicks raised CheckedChanged once.
        Assert.Equal(2, raised)

        ' Setting Checked in code does not raise the event.
        cb.Checked = True
        Assert.Equal(2, raised)

        ' EnabledCalc, not Enabled, is what blocks clicks here: Checked stays True and no event is
        ' raised.
        cb.EnabledCalc = False
        cb.ClickIt()
        Assert.True(cb.Checked)
        Assert.Equal(2, raised)
    End Sub

    Private Class ClickableRadio : Inherits ascRadioBox
        Sub ClickIt()
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        End Sub
    End Class

    <Fact>
    Public Sub ascRadioBox_ClickSelectsItAloneAndRaisesCheckedChangedOnSelecting()
        ' Both radios share one Panel parent, which is what lets selecting one clear the other.
        Dim a As New ClickableRadio, b As New ClickableRadio
        Dim host As New Windows.Forms.Panel
        host.Controls.AddRange({a, b})
        Dim raised As New List(Of Object)
        ' This CheckedChanged handler takes only the sender, unlike the checkbox's (sender, e)
        ' handler.
        AddHandler a.CheckedChanged, Sub(s) raised.Add(s)
        AddHandler b.CheckedChanged, Sub(s) raised.Add(s)

        a.ClickIt()
        b.ClickIt()
        b.ClickIt()
        Assert.False(a.Checked)
        Assert.True(b.Checked)
        ' Only selections raise the event: b's second click while already checked, and a being
        ' cleared, add nothing, so the list is exactly {a, b}.
        Assert.Equal(New Object() {a, b}, raised)
    End Sub

    <Fact>
    Public Sub RoundFlatCheckbox_DrawsTheBase64CheckImageOnlyWhenChecked()
        ' A 12×12 solid red PNG, encoded as base64 because CheckImage takes a string.
        Dim png As String
        Using img As New Bitmap(12, 12), g = Graphics.FromImage(img), ms As New IO.MemoryStream
            g.Clear(Color.Red)
            img.Save(ms, Imaging.ImageFormat.Png)
            png = Convert.ToBase64String(ms.ToArray)
        End Using
        Dim cb As New RoundFlatCheckbox With {.Size = New Size(100, 18), .CheckImage = png}

        Using bmp = Render(cb)
            ' Pixel (8, 8) lies where the check image is drawn; while unchecked it must not be
            ' red.
            Assert.False(SameColor(Color.Red, bmp.GetPixel(8, 8)))
        End Using
        cb.Checked = True
        Using bmp = Render(cb)
            Assert.True(SameColor(Color.Red, bmp.GetPixel(8, 8)))
        End Using
    End Sub
End Class

Public Class A2TextBoxTests
    <Fact>
    Public Sub TextboxWaterMaker_ShowsTheWaterMarkOnlyWhileEmpty()
        ' The form is placed at 0,0 with a known size, so the text box's area is on screen for
        ' CopyFromScreen.
        Using f As New Form With {.ShowInTaskbar = False, .StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .Size = New Size(300, 200)},
            tb As New TextboxWaterMaker With {.Multiline = True, .Dock = DockStyle.Fill, .WaterMarkColor = Color.Red,
                                              .WaterMarkText = "WWWWWWWW", .Font = New Font(FontFamily.GenericSansSerif, 20)}
            f.Controls.Add(tb)
            f.Show()
            ' Refreshes, pumps 200 ms so the paint has happened, then counts red pixels copied
            ' from the screen over the box's client area.
            Dim redPixels = Function() As Integer
                                tb.Refresh()
                                RunLoop(200)
                                Dim r = tb.RectangleToScreen(tb.ClientRectangle)
                                Using bmp As New Bitmap(r.Width, r.Height), g = Graphics.FromImage(bmp)
                                    g.CopyFromScreen(r.Location, Point.Empty, r.Size)
                                    ' Index i maps to x = i Mod width and y = i \ width, scanning
                                    ' row by row.
                                    Return Enumerable.Range(0, r.Width * r.Height).Count(Function(i) SameColor(Color.Red, bmp.GetPixel(i Mod r.Width, i \ r.Width)))
                                End Using
                            End Function

            ' Eight W's at 20 pt cover far more than 20 red pixels, so the threshold only needs to
            ' rule out stray ones.
            Assert.True(redPixels() > 20)
            tb.Text = "url"
            Assert.Equal(0, redPixels())
            ' Emptying through Lines, a different setter from Text, must bring the watermark back
            ' too.
            tb.Lines = {}
            Assert.True(redPixels() > 20)
        End Using
    End Sub

    <Fact>
    Public Sub TextBoxWrappers_DisabledAlsoDisableTheBoxTypedInto()
        Dim rounded As New RoundedTextbox With {.Enabled = False}
        Dim token As New TextboxAccessToken With {.Enabled = False}
        Dim withButton As New TextboxButton With {.Enabled = False}
        For Each wrapper As Control In {rounded, token, withButton}
            ' Single requires exactly one inner TextBox in each wrapper; the wrapper's type name
            ' becomes the failure message.
            Dim inner = wrapper.Controls.OfType(Of Windows.Forms.TextBox)().Single()
            Assert.False(inner.Enabled, wrapper.GetType().Name)
        Next
    End Sub
End Class

Public Class A2GroupBoxTests
    <Fact>
    Public Sub GroupBoxWithTitle_HoldsChildrenBelowItsTitleBox()
        Using gb As New GroupBoxWithTitle With {.Size = New Size(200, 120), .Text = "Title",
                                                .TitleboxBackgroundColor = Color.Red, .GroupboxBorderColor = Color.Blue}
            Dim child As New Label With {.Dock = DockStyle.Fill, .BackColor = Color.Lime}
            gb.Controls.Add(child)
            ' A child docked to Fill must start at y 26 or lower down, below the title box.
            Assert.True(child.Top >= 26)

            Using bmp = Render(gb)
                ' Title box left edge area and the outer border.
                Assert.True(SameColor(Color.Red, bmp.GetPixel(12, 15)))
                Assert.True(SameColor(Color.Blue, bmp.GetPixel(0, 60)))
            End Using
        End Using
    End Sub
End Class

Public Class A2TrackBarTests
    Private Class DraggableTrackBar : Inherits TrackBar.FlatTrackBar
        Sub Mouse(kind As String, x As Integer)
            ' Only x varies; y 11 is fixed on the track's line.
            Dim e As New MouseEventArgs(MouseButtons.Left, 1, x, 11, 0)
            Select Case kind
                Case "down" : OnMouseDown(e)
                Case "move" : OnMouseMove(e)
                Case Else : OnMouseUp(e)
            End Select
        End Sub
    End Class

    <Fact>
    Public Sub FlatTrackBar_DrawsTheHandleAtItsValueAndFollowsADragFromIt()
        ' With 100 px of travel on a 118 px bar, the handle is 18 px wide, so value 5 of 0..10
        ' puts it at x 50..67.
        Dim bar As New DraggableTrackBar With {.Width = 118, .Value = 5, .BallUpColor = Color.Red, .BallDownColor = Color.Red}
        Using bmp = Render(bar)
            ' The handle's 100 px of travel put Value 5 of 0..10 at x 50..67.
            Assert.True(SameColor(Color.Red, bmp.GetPixel(59, 11)))
            Assert.False(SameColor(Color.Red, bmp.GetPixel(100, 11)))
        End Using
        ' Pressing at x 100, off the handle, and moving does not drag, so the value stays 5.
        bar.Mouse("down", 100)
        bar.Mouse("move", 20)
        Assert.Equal(5, bar.Value)
        bar.Mouse("up", 20)
        ' Pressing on the handle and moving by 47 px puts its left edge at 97 of 100, which the
        ' test expects to give 9.
        bar.Mouse("down", 59)
        bar.Mouse("move", 106)
        bar.Mouse("up", 106)
        Assert.Equal(9, bar.Value)
        ' With JumpToMouse a press off the handle sets the value straight from the press point: x
        ' 24 is expected to give 2.
        bar.JumpToMouse = True
        bar.Mouse("down", 24)
        Assert.Equal(2, bar.Value)
    End Sub
End Class

Public Class A2ListViewTests
    <Fact>
    Public Sub ListViewEmbeddedControls_PlacesTheControlOnItsCellAtFirstShow()
        Dim list As New ListView.ListViewEmbeddedControls With {.View = View.Details, .Size = New Size(200, 80)}
        list.Columns.Add("Name", 100) : list.Columns.Add("Progress", 90) : list.Items.Add("item")
        Dim bar As New RoundFlatProgressBar
        ' Places the bar in column 1 of row 0.
        list.AddEmbeddedControl(bar, 1, 0)
        Using ShownForm(list)
            Dim cell = list.Items(0).GetBounds(ItemBoundsPortion.Entire)
            ' Column 1 starts 100 px in, after column 0's width, and is 90 px wide; the bar must
            ' fill exactly that cell.
            Assert.Equal(New Rectangle(cell.X + 100, cell.Y, 90, cell.Height), bar.Bounds)
        End Using
    End Sub
End Class
