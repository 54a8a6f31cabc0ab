Imports System.ComponentModel

Namespace ProgressBar
''' <summary>
''' Thin flat bar in the Material Design look: a pale track in BGColor and the filled part in
''' BGColor itself, its width in proportion to Value between MinimumValue and MaximumValue.
''' </summary>
Public Class GoogleMDProgressBar : Inherits Control

#Region " Vars "
    Private _BGColor As String = "#508ef5"
    Private _Color As Color = ColorTranslator.FromHtml("#508ef5")
    Private _Value As Integer = 0
    Private _MinimumValue As Integer = 0
    Private _MaximumValue As Integer = 100
#End Region

#Region " Properties "
    ''' <summary>
    ''' An HTML colour such as "#508ef5" or "Red".
    ''' </summary>
    <Category("Base"), DefaultValue("#508ef5")>
    Public Property BGColor As String
        Get
            Return _BGColor
        End Get
        Set(value As String)
            _Color = ColorTranslator.FromHtml(value)
            _BGColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Kept within MinimumValue and MaximumValue.
    ''' </summary>
    <Category("Base"), DefaultValue(0)>
    Public Property Value As Integer
        Get
            Return _Value
        End Get
        Set(value As Integer)
            _Value = Math.Max(_MinimumValue, Math.Min(_MaximumValue, value))
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Changing either bound brings Value back within the new range.
    ''' </summary>
    <Category("Base"), DefaultValue(0)>
    Public Property MinimumValue As Integer
        Get
            Return _MinimumValue
        End Get
        Set(value As Integer)
            _MinimumValue = value
            If _MaximumValue < value Then _MaximumValue = value
            Me.Value = _Value
        End Set
    End Property

    <Category("Base"), DefaultValue(100)>
    Public Property MaximumValue As Integer
        Get
            Return _MaximumValue
        End Get
        Set(value As Integer)
            _MaximumValue = value
            If _MinimumValue > value Then _MinimumValue = value
            Me.Value = _Value
        End Set
    End Property
#End Region

#Region " Constructor "
    Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        Size = New Size(200, 4)
    End Sub
#End Region

#Region " Paint "
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The track is BGColor at a quarter strength over white.
        e.Graphics.Clear(Color.White)
        Using Track As New SolidBrush(Color.FromArgb(64, _Color)), Bar As New SolidBrush(_Color)
            e.Graphics.FillRectangle(Track, ClientRectangle)
            If _MaximumValue > _MinimumValue Then
                ' For example Value 40 of 0 to 100 on a 370 px bar fills 148 px.
                Dim W As Integer = CInt(Width * (_Value - _MinimumValue) / (_MaximumValue - _MinimumValue))
                e.Graphics.FillRectangle(Bar, 0, 0, W, Height)
            End If
        End Using
    End Sub
#End Region

End Class
End Namespace
