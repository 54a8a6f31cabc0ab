Imports System.ComponentModel

Namespace Components
    ''' <summary>
    ''' Lets a borderless form be moved by dragging one of its controls (a title bar panel or
    ''' label). With MaximiseOnDoubleClick a double-click on that control toggles the form between
    ''' maximised and normal. The handlers it adds to TargetControl keep it alive, so callers may
    ''' hold it in a local variable.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class DragControl
        Inherits Component

        Private _target As Control
        Private _dragging As Boolean
        Private _startMouse As Point
        Private _startForm As Point
        ''' <summary>The bounds to go back to when maximising had to be done by hand.</summary>
        Private _restoreBounds As Rectangle?

        <Category("Behavior")>
        Public Property MaximiseOnDoubleClick As Boolean

        <Category("Behavior")>
        Public Property TargetControl As Control
            Get
                Return _target
            End Get
            Set(value As Control)
                If _target IsNot Nothing Then
                    RemoveHandler _target.MouseDown, AddressOf Target_MouseDown
                    RemoveHandler _target.MouseMove, AddressOf Target_MouseMove
                    RemoveHandler _target.MouseUp, AddressOf Target_MouseUp
                    RemoveHandler _target.DoubleClick, AddressOf Target_DoubleClick
                End If
                _target = value
                If _target IsNot Nothing Then
                    AddHandler _target.MouseDown, AddressOf Target_MouseDown
                    AddHandler _target.MouseMove, AddressOf Target_MouseMove
                    AddHandler _target.MouseUp, AddressOf Target_MouseUp
                    AddHandler _target.DoubleClick, AddressOf Target_DoubleClick
                End If
            End Set
        End Property

        Private Sub Target_MouseDown(sender As Object, e As MouseEventArgs)
            Dim f = _target.FindForm()
            ' A maximised form stays where it is.
            If e.Button <> MouseButtons.Left OrElse f Is Nothing OrElse f.WindowState = FormWindowState.Maximized OrElse _restoreBounds.HasValue Then Return
            _dragging = True
            _startMouse = Control.MousePosition
            _startForm = f.Location
        End Sub

        Private Sub Target_MouseMove(sender As Object, e As MouseEventArgs)
            If Not _dragging Then Return
            Dim p = Control.MousePosition
            _target.FindForm().Location = New Point(_startForm.X + p.X - _startMouse.X, _startForm.Y + p.Y - _startMouse.Y)
        End Sub

        Private Sub Target_MouseUp(sender As Object, e As MouseEventArgs)
            _dragging = False
        End Sub

        Private Sub Target_DoubleClick(sender As Object, e As EventArgs)
            _dragging = False
            Dim f = _target.FindForm()
            If Not MaximiseOnDoubleClick OrElse f Is Nothing Then Return
            If f.WindowState = FormWindowState.Maximized OrElse _restoreBounds.HasValue Then
                f.WindowState = FormWindowState.Normal
                If _restoreBounds.HasValue Then f.Bounds = _restoreBounds.Value
                _restoreBounds = Nothing
            Else
                f.WindowState = FormWindowState.Maximized
                ' Without a window manager (a bare X server) the state stays Normal: the form then
                ' fills the screen's working area itself.
                If f.WindowState <> FormWindowState.Maximized Then
                    _restoreBounds = f.Bounds
                    f.Bounds = Screen.FromControl(f).WorkingArea
                End If
            End If
        End Sub

    End Class
End Namespace
