''' <summary>
''' A slider drawn by the control itself, so that it accepts a transparent or half-transparent
''' BackColor. Value runs from 0 to Maximum; Logaritmicity is the exponent between the thumb
''' position and the value (1 is linear).
''' </summary>
Public Class MyTrackBar
    Inherits Control

    Public Event ValueChanged As EventHandler

    ''' <summary>
    ''' Kept between 0 and _Maximum by the Value setter.
    ''' </summary>
    Private _Value As Integer = 0
    Private _Maximum As Integer = 100
    Private _Logaritmicity As Single = 1
    Private _Orientation As Orientation = Orientation.Horizontal
    Private _TickStyle As TickStyle = TickStyle.TopLeft
    Private _BorderRoundRectSize As New Size(8, 8)
    Private _ThumbRoundRectSize As New Size(12, 12)
    Private _ThumbOuterColor As Color = Color.DarkGray
    Private _TextColor As Color = Color.Black

    ''' <summary>
    ''' Unsigned, so OnKeyDown widens to Long before adding or subtracting.
    ''' </summary>
    Public Property SmallChange As UInteger = 1
    Public Property LargeChange As UInteger = 5
    Public Property DefaultValue As Integer = 0

    Public Sub New()
        ' SupportsTransparentBackColor lets BackColor take a transparent colour without WinForms
        ' rejecting it. UserPaint, AllPaintingInWmPaint and OptimizedDoubleBuffer leave all
        ' drawing to OnPaint without flicker. ResizeRedraw repaints after every resize, and
        ' Selectable lets the slider take focus for the keys.
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or _
                 ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or _
                 ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
    End Sub

    Public Property Value As Integer
        Get
            Return _Value
        End Get
        Set(ByVal v As Integer)
            ' Values out of range are clamped, not refused. An unchanged value raises no
            ' ValueChanged.
            v = Math.Max(0, Math.Min(_Maximum, v))
            If v = _Value Then Exit Property
            _Value = v
            Invalidate()
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Property Maximum As Integer
        Get
            Return _Maximum
        End Get
        Set(ByVal v As Integer)
            _Maximum = Math.Max(0, v)
            ' Goes through Value so that ValueChanged reports the clamped value.
            If _Value > _Maximum Then Value = _Maximum
            Invalidate()
        End Set
    End Property

    Public Property Logaritmicity As Single
        Get
            Return _Logaritmicity
        End Get
        Set(ByVal v As Single)
            ' Values of zero or less are ignored, because ValueToPosition divides by this
            ' exponent.
            If v > 0 Then _Logaritmicity = v
            Invalidate()
        End Set
    End Property

    Public Property Orientation As Orientation
        Get
            Return _Orientation
        End Get
        Set(ByVal v As Orientation)
            _Orientation = v
            Invalidate()
        End Set
    End Property

    Public Property TickStyle As TickStyle
        Get
            Return _TickStyle
        End Get
        Set(ByVal v As TickStyle)
            _TickStyle = v
            Invalidate()
        End Set
    End Property

    Public Property BorderRoundRectSize As Size
        Get
            Return _BorderRoundRectSize
        End Get
        Set(ByVal v As Size)
            _BorderRoundRectSize = v
            Invalidate()
        End Set
    End Property

    Public Property ThumbRoundRectSize As Size
        Get
            Return _ThumbRoundRectSize
        End Get
        Set(ByVal v As Size)
            _ThumbRoundRectSize = v
            Invalidate()
        End Set
    End Property

    Public Property ThumbOuterColor As Color
        Get
            Return _ThumbOuterColor
        End Get
        Set(ByVal v As Color)
            _ThumbOuterColor = v
            Invalidate()
        End Set
    End Property

    Public Property TextColor As Color
        Get
            Return _TextColor
        End Get
        Set(ByVal v As Color)
            _TextColor = v
            Invalidate()
        End Set
    End Property

#Region "Position and value"
    Private Const ThumbLength As Integer = 10

    ''' <summary>Length in pixels that the thumb's centre can travel along the track</summary>
    Private Function TrackLength() As Integer
        Dim l As Integer = If(_Orientation = Orientation.Horizontal, Width, Height)
        ' At least 1, so PositionToValue never divides by zero when the control is no longer than
        ' the thumb.
        Return Math.Max(1, l - ThumbLength)
    End Function

    ''' <summary>Thumb offset along the track, from 0 to TrackLength</summary>
    Private Function ValueToPosition(ByVal v As Integer) As Integer
        If _Maximum = 0 Then Return 0
        ' Example: Maximum 100, Logaritmicity 2, Width 200, so TrackLength is 190. Value 25 gives
        ' 0.25^0.5 = 0.5 and position 95. An exponent above 1 gives small values more of the
        ' track.
        Dim f As Double = (v / _Maximum) ^ (1 / _Logaritmicity)
        Dim p As Integer = CInt(f * TrackLength())
        ' A vertical slider has its maximum at the top.
        If _Orientation = Orientation.Vertical Then p = TrackLength() - p
        Return p
    End Function

    Private Function PositionToValue(ByVal p As Integer) As Integer
        ' Mirrors the flip in ValueToPosition, so the two functions stay inverse:
        ' PositionToValue(95) gives 100 * 0.5^2 = 25.
        If _Orientation = Orientation.Vertical Then p = TrackLength() - p
        ' The mouse can be dragged past either end, so the fraction is clamped to 0..1.
        Dim f As Double = Math.Max(0, Math.Min(1, p / TrackLength()))
        Return CInt(_Maximum * f ^ _Logaritmicity)
    End Function
#End Region

#Region "Mouse and keys"
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Focus()
        ' Taking focus here lets the arrow keys reach OnKeyDown after a click.
        If e.Button = MouseButtons.Left Then MoveThumbTo(e.Location)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If e.Button = MouseButtons.Left Then MoveThumbTo(e.Location)
    End Sub

    Private Sub MoveThumbTo(ByVal p As Point)
        ' The position is the thumb's leading edge, so half the thumb is subtracted to put its
        ' centre under the pointer.
        Dim offset As Integer = If(_Orientation = Orientation.Horizontal, p.X, p.Y) - ThumbLength \ 2
        Value = PositionToValue(offset)
    End Sub

    Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
        MyBase.OnDoubleClick(e)
        ' Goes through Value, so a DefaultValue above Maximum is clamped.
        Value = DefaultValue
    End Sub

    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Select Case keyData
            ' keyData includes modifiers, so only the plain arrows are claimed from focus
            ' navigation; Shift+Left is not.
            Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                Return True
        End Select
        Return MyBase.IsInputKey(keyData)
    End Function

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        Select Case e.KeyCode
            Case Keys.Right, Keys.Up
                ' The sum is clamped while it is still a Long, so CInt cannot overflow even with a
                ' huge SmallChange. Up raises the value, which fits a vertical slider whose
                ' maximum is at the top.
                Value = CInt(Math.Min(CLng(_Value) + SmallChange, _Maximum))
            Case Keys.Left, Keys.Down
                Value = CInt(Math.Max(CLng(_Value) - SmallChange, 0))
            Case Keys.PageUp
                Value = CInt(Math.Min(CLng(_Value) + LargeChange, _Maximum))
            Case Keys.PageDown
                Value = CInt(Math.Max(CLng(_Value) - LargeChange, 0))
            Case Else
                Exit Sub
        End Select
        e.Handled = True
    End Sub
#End Region

#Region "Paint"
    Private Function RoundRect(ByVal r As Rectangle, ByVal corner As Size) As Drawing2D.GraphicsPath
        Dim path As New Drawing2D.GraphicsPath()
        ' The corner size is limited to the rectangle and kept at least 1 pixel.
        Dim w As Integer = Math.Max(1, Math.Min(corner.Width, r.Width))
        Dim h As Integer = Math.Max(1, Math.Min(corner.Height, r.Height))
        ' The four corner arcs go clockwise from the top-left; CloseFigure adds the straight edges
        ' between them.
        path.AddArc(r.Left, r.Top, w, h, 180, 90)
        path.AddArc(r.Right - w, r.Top, w, h, 270, 90)
        path.AddArc(r.Right - w, r.Bottom - h, w, h, 0, 90)
        path.AddArc(r.Left, r.Bottom - h, w, h, 90, 90)
        path.CloseFigure()
        Return path
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim horizontal As Boolean = (_Orientation = Orientation.Horizontal)
        ' Measures across the track: the thickness of the control.
        Dim across As Integer = If(horizontal, Height, Width)
        Dim middle As Integer = across \ 2

        ' Track
        Dim track As Rectangle
        If horizontal Then
            ' A 6-pixel track centred across the control; Width - 1 keeps the right edge of the
            ' pen inside.
            track = New Rectangle(0, middle - 3, Width - 1, 6)
        Else
            track = New Rectangle(middle - 3, 0, 6, Height - 1)
        End If
        Using path As Drawing2D.GraphicsPath = RoundRect(track, _BorderRoundRectSize), pen As New Pen(ForeColor)
            g.DrawPath(pen, path)
        End Using

        ' Ticks
        Using pen As New Pen(ForeColor)
            ' Draws one tick for each value from 0 to Maximum, offset by half the thumb so each
            ' tick lines up with the thumb's centre at that value. With Logaritmicity other than 1
            ' the ticks are spaced unevenly.
            For v As Integer = 0 To _Maximum
                Dim p As Integer = ValueToPosition(v) + ThumbLength \ 2
                If _TickStyle = TickStyle.TopLeft Or _TickStyle = TickStyle.Both Then
                    If horizontal Then g.DrawLine(pen, p, 0, p, 3) Else g.DrawLine(pen, 0, p, 3, p)
                End If
                If _TickStyle = TickStyle.BottomRight Or _TickStyle = TickStyle.Both Then
                    ' A 3-pixel tick at the far edge, ending on the last pixel of the thickness.
                    If horizontal Then g.DrawLine(pen, p, across - 4, p, across - 1) Else g.DrawLine(pen, across - 4, p, across - 1, p)
                End If
            Next
        End Using

        ' Thumb
        Dim thumbPos As Integer = ValueToPosition(_Value)
        Dim thumb As Rectangle
        If horizontal Then
            ' The thumb is inset 4 pixels from the near edge and is 9 pixels thinner than the
            ' control.
            thumb = New Rectangle(thumbPos, 4, ThumbLength, Math.Max(1, across - 9))
        Else
            thumb = New Rectangle(4, thumbPos, Math.Max(1, across - 9), ThumbLength)
        End If
        Using path As Drawing2D.GraphicsPath = RoundRect(thumb, _ThumbRoundRectSize), _
              brush As New SolidBrush(Color.WhiteSmoke), pen As New Pen(_ThumbOuterColor)
            g.FillPath(brush, path)
            g.DrawPath(pen, path)
        End Using

        ' Value
        Using brush As New SolidBrush(_TextColor)
            ' The number is drawn to the right of the thumb at the top in both orientations.
            g.DrawString(_Value.ToString, Font, brush, thumb.Right + 2, 0)
        End Using
    End Sub
#End Region

End Class
