' Stand-in for StarRateControl.StarRate, an outside star-rating control that no package registry
' serves. Written from the program's callers: StarCount stars in a row, the first Value of them gold;
' a click on a star sets Value to it (a click on the star of the current value sets it to 0), unless
' DisplayOnly. StarGold/StarGray are the star images; Nothing draws plain gold and gray stars.
Namespace StarRateControl

    Public Class StarRate
        Inherits Control

        Private _value As Integer
        Private _starCount As Integer = 5
        Private _starWidth As Integer = 16
        Private _starHeight As Integer = 16
        Private _starGold As Image
        Private _starGray As Image

        ''' <summary>Raised when Value changes; UserChanged is True when a click changed it.</summary>
        Public Event ValueChanged(Value As Integer, UserChanged As Boolean)

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        ''' <summary>When True the rating only shows and clicks change nothing.</summary>
        Public Property DisplayOnly As Boolean

        Public Property StarCount As Integer
            Get
                Return _starCount
            End Get
            Set(value As Integer)
                _starCount = Math.Max(1, value)
                If _value > _starCount Then SetValue(_starCount, False)
                Invalidate()
            End Set
        End Property

        Public Property StarWidth As Integer
            Get
                Return _starWidth
            End Get
            Set(value As Integer)
                _starWidth = Math.Max(1, value)
                Invalidate()
            End Set
        End Property

        Public Property StarHeight As Integer
            Get
                Return _starHeight
            End Get
            Set(value As Integer)
                _starHeight = Math.Max(1, value)
                Invalidate()
            End Set
        End Property

        Public Property StarGold As Image
            Get
                Return _starGold
            End Get
            Set(value As Image)
                _starGold = value
                Invalidate()
            End Set
        End Property

        Public Property StarGray As Image
            Get
                Return _starGray
            End Get
            Set(value As Image)
                _starGray = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The rating, 0 to StarCount.</summary>
        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(value As Integer)
                SetValue(value, False)
            End Set
        End Property

        Private Sub SetValue(value As Integer, userChanged As Boolean)
            value = Math.Max(0, Math.Min(_starCount, value))
            If value = _value Then Return
            _value = value
            Invalidate()
            RaiseEvent ValueChanged(_value, userChanged)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If DisplayOnly OrElse e.Button <> MouseButtons.Left OrElse e.Y >= _starHeight Then Return
            Dim star As Integer = e.X \ _starWidth + 1
            If star > _starCount Then Return
            SetValue(If(star = _value, 0, star), True)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            For i As Integer = 0 To _starCount - 1
                Dim box As New Rectangle(i * _starWidth, 0, _starWidth, _starHeight)
                Dim gold As Boolean = i < _value
                Dim img As Image = If(gold, _starGold, _starGray)
                If img IsNot Nothing Then
                    e.Graphics.DrawImage(img, box)
                Else
                    Dim pts(9) As PointF
                    Dim cx As Single = box.X + box.Width / 2.0F
                    Dim cy As Single = box.Y + box.Height / 2.0F
                    For p As Integer = 0 To 9
                        Dim r As Single = If(p Mod 2 = 0, 1.0F, 0.4F)
                        Dim a As Double = -Math.PI / 2 + p * Math.PI / 5
                        pts(p) = New PointF(cx + CSng(Math.Cos(a)) * r * (box.Width / 2.0F - 1), cy + CSng(Math.Sin(a)) * r * (box.Height / 2.0F - 1))
                    Next
                    Using b As New SolidBrush(If(gold, Color.Gold, Color.LightGray))
                        e.Graphics.FillPolygon(b, pts)
                    End Using
                    e.Graphics.DrawPolygon(If(gold, Pens.DarkGoldenrod, Pens.Gray), pts)
                End If
            Next
        End Sub
    End Class

End Namespace
