' A Details-view list box that can host child controls inside individual cells and custom-paints
' selection highlights and grid lines. Each hosted control is recorded with its column, row, dock
' style and the item it belongs to. On every paint message, each control's bounds are recomputed
' from the cell it sits in. Clicking a hosted control selects its row. The owner-draw handlers
' paint selected rows in configurable colors. A hosted control is only visible in Details view.
Option Explicit On
Imports System
Imports System.Collections.Generic
Imports System.Windows.Forms
Namespace ListView
Public Class ListViewEmbeddedControls
    Inherits System.Windows.Forms.ListView

#Region " Member Variables and Constructor "

    ''' <summary>
    ''' Holds EmbeddedControl values; it is the single registry read by painting, click handling and
    ''' the lookup methods.
    ''' </summary>
    Private _embeddedControls As New ArrayList

    Private Structure EmbeddedControl
        Dim Control As Control
        Dim Column As Integer
        Dim Row As Integer
        Dim Dock As DockStyle
        ''' <summary>
        ''' Kept alongside Row so bounds follow the item object itself, while Row stays the index
        ''' captured when the control was added.
        ''' </summary>
        Dim Item As ListViewItem
    End Structure

    ' windows messages
    Private Const LVM_FIRST As Integer = &H1000
    Private Const LVM_GETCOLUMNORDERARRAY As Integer = (LVM_FIRST + 59)

    Private Const WM_PAINT As Integer = &HF


    ''' <summary>
    ''' The defaults here match the DefaultValue attributes on the public color properties, so the
    ''' designer treats these values as unchanged.
    ''' </summary>
    Private _gridLineColor As Color = Color.FromArgb(64, 64, 64)
    Private _itemHighlightColor As Color = Color.FromArgb(191, 216, 252)
    Private _itemNotFocusedHighlighColor As Color = Color.FromArgb(240, 240, 240)
    Private _gridLines As Boolean = False
    Private _useDefaultGridLines As Boolean = False

    Sub New()
        MyBase.New()
        ' The custom painting fills e.Bounds when full-row selection is on, so the whole row gets
        ' the highlight.
        FullRowSelect = True
    End Sub

#End Region

#Region " Override Functionality "

    ' The order of columnheaders in ListView collection is NOT the order in which
    ' the are displayed. This is important esp. with embedding controls.
    Protected Function GetColumnOrder() As Integer()
        ' Maps display position to collection index. For example, DisplayIndex values 2, 0, 1 for
        ' columns 0, 1, 2 give {1, 2, 0}. With no columns the array is empty.
        Dim order(Me.Columns.Count - 1) As Integer
        For i As Integer = 0 To Me.Columns.Count - 1
            order(Me.Columns.Item(i).DisplayIndex) = i
        Next
        Return order
    End Function

    ''' <summary>
    ''' Computes a cell rectangle by starting at the item's left edge and adding the widths of every
    ''' column displayed before the target column. For example, with displayed widths 50 and 80
    ''' ahead of it, the cell starts 130 pixels right of the item's left edge.
    ''' </summary>
    Protected Function GetSubItemBounds( _
        ByVal Item As ListViewItem, ByVal SubItem As Int32 _
        ) As Rectangle

        Dim Subitems() As Int32
        Dim col As ColumnHeader
        Dim ColBounds As Rectangle

        ' Make sure a listviewitem was passed
        If Item Is Nothing Then Throw New ArgumentNullException("Item")

        Subitems = Me.GetColumnOrder()
        ' An empty column order means there is no column to measure, so no bounds exist.
        If Subitems Is Nothing OrElse Subitems.Length = 0 Then Return Rectangle.Empty

        ' Validate the requested subitem is within the range
        ' of the listview's number of columns
        If SubItem >= Subitems.Length Then
            Throw New IndexOutOfRangeException("SubItem " & SubItem & " out of range")
        End If

        ' Retrieve the bounds of the entire ListViewItem (all subitems)
        ColBounds = Item.GetBounds(ItemBoundsPortion.Entire)

        Dim ColOffset As Int32
        ColOffset = ColBounds.Left
        Dim i As Int32
        For i = 0 To Subitems.Length - 1
            ' Iterates in display order, so columns the user reordered are measured where they
            ' actually appear.
            col = Columns(Subitems(i))
            If col.Index = SubItem Then
                ' We found the col.Index of the subitem
                Exit For
            Else
                ColOffset += col.Width
            End If
        Next

        ' Calculate the bounds of the subitem
        Return New Rectangle(ColOffset, ColBounds.Top, Columns(Subitems(i)).Width, ColBounds.Height)
    End Function

    Public Sub AddEmbeddedControl(ByVal c As Control, ByVal col As Integer, ByVal row As Integer)
        ' Fill makes the control cover the whole cell.
        AddEmbeddedControl(c, col, row, DockStyle.Fill)
    End Sub

    Public Sub AddEmbeddedControl(ByVal c As Control, ByVal col As Integer, ByVal row As Integer, ByVal dock As DockStyle)
        If c Is Nothing Then Throw New ArgumentNullException
        ' Only the upper bounds are checked here; a negative row fails in the Items lookup just
        ' below.
        If col >= Me.Columns.Count OrElse row >= Me.Items.Count Then Throw New ArgumentOutOfRangeException

        Dim ec As New EmbeddedControl
        ec.Control = c
        ec.Column = col
        ec.Row = row
        ec.Dock = dock
        ' Items are looked up by current index, so row must already exist when the control is
        ' added.
        ec.Item = Me.Items(row)

        _embeddedControls.Add(ec)

        ' transfer the click event from underlying listview to the embedded control
        AddHandler c.Click, AddressOf _embeddedControl_Click
        ' Adding the control as a child is what makes it draw over the list; its position is set
        ' later by WndProc.
        Me.Controls.Add(c)
    End Sub

    Public Sub RemoveEmbeddedControl(ByVal c As Control)
        If c Is Nothing Then Throw New ArgumentNullException
        Dim eControl As EmbeddedControl
        ' Only the first matching entry is removed, together with its click handler and its
        ' child-control link; a control that was never added raises an exception.
        For i As Integer = 0 To _embeddedControls.Count - 1
            eControl = CType(_embeddedControls.Item(i), EmbeddedControl)
            If eControl.Control Is c Then
                RemoveHandler c.Click, AddressOf _embeddedControl_Click
                Me.Controls.Remove(c)
                _embeddedControls.RemoveAt(i)
                Return
            End If
        Next i
        Throw New Exception("Control not found!")
    End Sub

    Public Function GetEmbeddedControl(ByVal col As Integer, ByVal row As Integer) As Control
        Dim eControl As EmbeddedControl

        ' Matches on the column and row given at add time and returns the first hit, or Nothing
        ' when no control sits in that cell.
        For Each ec As EmbeddedControl In _embeddedControls
            eControl = ec
            If eControl.Row = row AndAlso eControl.Column = col _
                Then Return eControl.Control
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Shadowing lets the setter hide or show hosted controls before the base view changes, since
    ''' cells exist only in Details view.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0)> _
    Public Shadows Property View As View
        Get
            Return MyBase.View
        End Get
        Set(value As View)
            Dim eControl As EmbeddedControl
            For Each ec As EmbeddedControl In _embeddedControls
                eControl = ec
                eControl.Control.Visible = value = View.Details
            Next

            MyBase.View = value
        End Set
    End Property

    ''' <summary>
    ''' Before the base class paints, each hosted control is moved onto its cell, so scrolling and
    ''' column resizing are tracked on every repaint.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim eControl As EmbeddedControl
        Select Case m.Msg
            Case WM_PAINT : 'sometimes the listview window body gets painted in this, why we need a draw.
                If Me.View <> Windows.Forms.View.Details Then Exit Select
                For Each ec As EmbeddedControl In _embeddedControls
                    eControl = ec
                    Dim rect As Rectangle = Me.GetSubItemBounds(eControl.Item, eControl.Column)

                    ' With a header visible, a cell whose top lies within one font height of the
                    ' client top is treated as under the header, and its control is hidden.
                    If Me.HeaderStyle <> Windows.Forms.ColumnHeaderStyle.None AndAlso rect.Top < Me.Font.Height Then
                        'Scrolled Out of view
                        eControl.Control.Visible = False

                    Else
                        eControl.Control.Visible = True
                        ' Dock trims the cell rectangle. For example, with Bottom, a 20-pixel-high
                        ' cell and a 14-pixel control, the rectangle moves down 6 and becomes 14
                        ' high. None keeps the cell's top-left corner and the control's own size.
                        Select Case eControl.Dock
                            Case DockStyle.Fill : 'nothing
                            Case DockStyle.Top : rect.Height = eControl.Control.Height
                            Case DockStyle.Left : rect.Width = eControl.Control.Width
                            Case DockStyle.Bottom : rect.Offset(0, rect.Height - eControl.Control.Height) : rect.Height = eControl.Control.Height
                            Case DockStyle.Right : rect.Offset(rect.Width - eControl.Control.Width, 0) : rect.Width = eControl.Control.Width
                            Case DockStyle.None : rect.Size = eControl.Control.Size
                        End Select
                        eControl.Control.Bounds = rect
                    End If
                Next
        End Select

        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Under Mono the first show sends the list no WM_PAINT of its own, so this asks for one.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        Invalidate()
    End Sub

#End Region

#Region "utility methods"

    ''' <summary>
    ''' Makes a click on a hosted control behave like a click on its row: the current selection is
    ''' cleared and the owning item is selected.
    ''' </summary>
    Private Sub _embeddedControl_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim eControl As EmbeddedControl
        For Each ec As EmbeddedControl In _embeddedControls
            eControl = ec
            ' find the embedded control that is being clicked
            If eControl.Control Is CType(sender, Control) _
                Then ' select the listviewitem that is associated with the 
                SelectedItems.Clear()
                eControl.Item.Selected = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the item captured when the control was added, or Nothing for a control that is not
    ''' hosted here.
    ''' </summary>
    Public Function GetListViewItem(ByVal control As Control) As ListViewItem
        For Each ec As EmbeddedControl In _embeddedControls
            Dim eControl As EmbeddedControl = ec
            If eControl.Control Is control Then Return eControl.Item
        Next

        Return Nothing ' control clicked is not an embedded control
    End Function

    Public Function GetEmbeddedControlRowIndex(ByVal control As Control) As Integer
        For Each ec As EmbeddedControl In _embeddedControls
            Dim eControl As EmbeddedControl = ec
            If control Is eControl.Control Then Return eControl.Row
        Next

        Return Nothing ' control clicked is not an embedded control
    End Function


    ''' <summary>
    ''' Unhooks the click handlers first, then empties the whole child-control collection, not only
    ''' the hosted entries, and then the registry.
    ''' </summary>
    Public Sub ClearEmbeddedControls()
        Dim eControl As EmbeddedControl
        For i As Integer = 0 To _embeddedControls.Count - 1
            eControl = DirectCast(_embeddedControls.Item(i), EmbeddedControl)
            RemoveHandler eControl.Control.Click, AddressOf _embeddedControl_Click
        Next

        Me.Controls.Clear()
        Me._embeddedControls.Clear()

    End Sub

#End Region

    <System.ComponentModel.Category("Colors"), System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "64, 64, 64"), System.ComponentModel.Description("color in which to draw the grid lines")>
    Public Property GridLineColor As Color
        Get
            Return _gridLineColor
        End Get
        Set(value As Color)
            If value <> _gridLineColor Then
                _gridLineColor = value
                ' The grid color is only painted when grid lines are on, so a repaint is skipped
                ' otherwise.
                If _gridLines Then Invalidate()
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "191, 216, 252"), System.ComponentModel.Category("Colors"), System.ComponentModel.Description("color to use to highlight selected items")>
    Public Property ItemHighlightColor As Color
        Get
            Return _itemHighlightColor
        End Get
        Set(value As Color)
            If value <> _itemHighlightColor Then
                _itemHighlightColor = value
                Invalidate()
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "240, 240, 240"),
    System.ComponentModel.Category("Colors"),
    System.ComponentModel.Description("color to use to highlight selected items when listview is not focused (and HideSelection set to false)")>
    Public Property ItemNotFocusedHighlighColor As Color
        Get
            Return _itemNotFocusedHighlighColor
        End Get
        Set(value As Color)
            If value <> _itemNotFocusedHighlighColor Then
                _itemNotFocusedHighlighColor = value
                Invalidate()
            End If
        End Set
    End Property

    Private ReadOnly Property DrawCustomGridLines() As Boolean
        Get
            Return _gridLines And Not _useDefaultGridLines
        End Get
    End Property

    <System.ComponentModel.Category("Colors"), System.ComponentModel.Description("shadows the original property, has same result, however when true custom draws the grid"), System.ComponentModel.DefaultValue(False)>
    Public Shadows Property GridLines As Boolean
        Get
            Return _gridLines
        End Get
        Set(value As Boolean)
            _gridLines = value
        End Set
    End Property

    ''' <summary>
    ''' When set, the native grid lines are used and owner drawing is switched off, so OnDrawSubItem
    ''' and the custom colors stop applying. When cleared, owner drawing is switched back on.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False), System.ComponentModel.Category("Colors"), System.ComponentModel.Description("Set to true to bypass custom gridlines and use original ones")>
    Public Property UseDefaultGridLines As Boolean
        Get
            Return _useDefaultGridLines
        End Get
        Set(value As Boolean)
            If _useDefaultGridLines <> value Then _useDefaultGridLines = value
            MyBase.GridLines = value
            OwnerDraw = Not value
        End Set
    End Property

    Protected Overrides Sub OnDrawColumnHeader(e As DrawListViewColumnHeaderEventArgs)
        ' Owner drawing also routes headers here, so this asks for the standard header rendering
        ' instead of a blank one.
        e.DrawDefault = True

        MyBase.OnDrawColumnHeader(e)
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        ' Selected rows are repainted so they switch to the unfocused color, or to no highlight
        ' when HideSelection is on.
        For Each index As Integer In SelectedIndices
            RedrawItems(index, index, False)
        Next

        MyBase.OnLostFocus(e)
    End Sub

    ''' <summary>
    ''' Picks a highlight brush from the selection and focus state. The focused color is used when
    ''' the list has focus. Without focus, the unfocused color is used, or no highlight when
    ''' HideSelection is on. Unselected items get the default background.
    ''' </summary>
    Protected Overrides Sub OnDrawSubItem(e As DrawListViewSubItemEventArgs)
        Dim cancelBackground As Boolean = False
        Dim rectItemSurface As Rectangle = New Rectangle()
        Dim brush As SolidBrush = Nothing

        If e.Item.Selected Then
            If Me.Focused Then
                brush = New SolidBrush(_itemHighlightColor)
            Else
                If (Me.HideSelection) Then
                    ' If the selection should be hidden when the ListView loses focus
                    cancelBackground = True
                Else
                    brush = New SolidBrush(_itemNotFocusedHighlighColor)
                End If
            End If
        Else
            cancelBackground = True
        End If

        If cancelBackground Then
            e.DrawBackground()
        Else
            ' Define default area to fill with background
            If Me.FullRowSelect Then
                ' Full row selection is turned ON
                rectItemSurface = e.Bounds
            Else
                ' Full row selection is turned OFF
                rectItemSurface = e.Item.GetBounds(System.Windows.Forms.ItemBoundsPortion.Label)
            End If

            If Me.FullRowSelect Then
                e.Graphics.FillRectangle(brush, rectItemSurface)
            Else
                ' Full row selection is turned OFF
                If e.ColumnIndex = 0 Then
                    ' Column index is 0 (first column)
                    e.Graphics.FillRectangle(brush, rectItemSurface)
                Else
                    ' Column index is not 0
                    e.DrawBackground()
                End If
            End If
        End If
        ' The brush exists only on the highlight paths, and it is disposed after use.
        If brush IsNot Nothing Then brush.Dispose()

        ' Draw standard SubItem text
        e.DrawText()

        If _gridLines Then
            Using gridPen As New Pen(_gridLineColor)
                ' Each cell outlines its own bounds, so neighboring cells together form the grid.
                e.Graphics.DrawRectangle(gridPen, e.Bounds)
            End Using
        End If

        If Me.FullRowSelect Then
            e.DrawFocusRectangle(e.Item.GetBounds(System.Windows.Forms.ItemBoundsPortion.Entire))
        Else
            e.DrawFocusRectangle(e.Item.GetBounds(System.Windows.Forms.ItemBoundsPortion.Label))
        End If

        MyBase.OnDrawSubItem(e)
    End Sub

End Class
End Namespace
