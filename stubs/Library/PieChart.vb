' Stand-in for System.Drawing.PieChart, the outside pie chart control LogViewer shows: a flat
' GDI+ pie of Values in Colors, with Texts on the slices and ToolTips over them (no 3D).
Namespace System.Drawing.PieChart
    Public Enum EdgeColorType
        NoEdge
        SurfaceColor
        DarkerThanSurface
        LighterThanSurface
    End Enum

    Public Enum ShadowStyle
        NoShadow
        UniformShadow
        GradualShadow
    End Enum

    Public Class PieChartControl
        Inherits UserControl

        Private _values As Decimal()
        Private _colors As Color()
        Private _texts As String()
        Private _toolTips As String()
        Private _displacements As Single()
        Private _initialAngle As Single
        Private _leftMargin, _topMargin, _rightMargin, _bottomMargin As Single
        Private _fitChart As Boolean = True
        Private _edgeColorType As EdgeColorType = EdgeColorType.SurfaceColor
        Private _edgeLineWidth As Single = 1.0F
        Private _sliceRelativeHeight As Single
        Private _shadowStyle As ShadowStyle = ShadowStyle.NoShadow
        Private ReadOnly _tip As New ToolTip()
        Private _tipSlice As Integer = -1

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Values As Decimal()
            Get
                Return _values
            End Get
            Set(value As Decimal())
                _values = value
                Invalidate()
            End Set
        End Property

        Public Property Colors As Color()
            Get
                Return _colors
            End Get
            Set(value As Color())
                _colors = value
                Invalidate()
            End Set
        End Property

        Public Property Texts As String()
            Get
                Return _texts
            End Get
            Set(value As String())
                _texts = value
                Invalidate()
            End Set
        End Property

        Public Property ToolTips As String()
            Get
                Return _toolTips
            End Get
            Set(value As String())
                _toolTips = value
                _tipSlice = -1
            End Set
        End Property

        ''' <summary>How far each slice is pulled out, as a part of the radius.</summary>
        Public Property SliceRelativeDisplacements As Single()
            Get
                Return _displacements
            End Get
            Set(value As Single())
                _displacements = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Where the first slice starts, in degrees clockwise from three o'clock.</summary>
        Public Property InitialAngle As Single
            Get
                Return _initialAngle
            End Get
            Set(value As Single)
                _initialAngle = value
                Invalidate()
            End Set
        End Property

        Public Property LeftMargin As Single
            Get
                Return _leftMargin
            End Get
            Set(value As Single)
                _leftMargin = value
                Invalidate()
            End Set
        End Property

        Public Property TopMargin As Single
            Get
                Return _topMargin
            End Get
            Set(value As Single)
                _topMargin = value
                Invalidate()
            End Set
        End Property

        Public Property RightMargin As Single
            Get
                Return _rightMargin
            End Get
            Set(value As Single)
                _rightMargin = value
                Invalidate()
            End Set
        End Property

        Public Property BottomMargin As Single
            Get
                Return _bottomMargin
            End Get
            Set(value As Single)
                _bottomMargin = value
                Invalidate()
            End Set
        End Property

        ''' <summary>True: the pie is as large as the space inside the margins allows.</summary>
        Public Property FitChart As Boolean
            Get
                Return _fitChart
            End Get
            Set(value As Boolean)
                _fitChart = value
                Invalidate()
            End Set
        End Property

        Public Property EdgeColorType As EdgeColorType
            Get
                Return _edgeColorType
            End Get
            Set(value As EdgeColorType)
                _edgeColorType = value
                Invalidate()
            End Set
        End Property

        Public Property EdgeLineWidth As Single
            Get
                Return _edgeLineWidth
            End Get
            Set(value As Single)
                _edgeLineWidth = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The pie's thickness as a part of the radius; drawn flat, it sets how far the shadow falls.</summary>
        Public Property SliceRelativeHeight As Single
            Get
                Return _sliceRelativeHeight
            End Get
            Set(value As Single)
                _sliceRelativeHeight = value
                Invalidate()
            End Set
        End Property

        Public Property ShadowStyle As ShadowStyle
            Get
                Return _shadowStyle
            End Get
            Set(value As ShadowStyle)
                _shadowStyle = value
                Invalidate()
            End Set
        End Property

        ' The pie's centre and radius, and each slice's start and sweep in degrees.
        Private Function PieLayout(ByRef center As PointF, ByRef radius As Single, ByRef starts As Single(), ByRef sweeps As Single()) As Boolean
            If _values Is Nothing OrElse _values.Length < 1 Then Return False
            Dim total As Decimal = 0
            For Each v As Decimal In _values
                If v > 0 Then total += v
            Next
            If total <= 0 Then Return False
            Dim w As Single = ClientSize.Width - _leftMargin - _rightMargin
            Dim h As Single = ClientSize.Height - _topMargin - _bottomMargin
            If w <= 2 OrElse h <= 2 Then Return False
            Dim maxDisp As Single = 0
            If _displacements IsNot Nothing Then
                For Each d As Single In _displacements
                    If d > maxDisp Then maxDisp = d
                Next
            End If
            radius = Math.Min(w, h) / 2.0F / (1 + maxDisp + If(_shadowStyle = ShadowStyle.NoShadow, 0, _sliceRelativeHeight))
            If Not _fitChart Then radius *= 0.9F
            center = New PointF(_leftMargin + w / 2.0F, _topMargin + h / 2.0F)
            ReDim starts(_values.Length - 1)
            ReDim sweeps(_values.Length - 1)
            Dim a As Single = _initialAngle
            For i As Integer = 0 To _values.Length - 1
                starts(i) = a
                sweeps(i) = If(_values(i) > 0, CSng(_values(i) / total * 360D), 0)
                a += sweeps(i)
            Next
            Return True
        End Function

        Private Function Displacement(ByVal i As Integer) As Single
            If _displacements Is Nothing OrElse i >= _displacements.Length Then Return 0
            Return _displacements(i)
        End Function

        Private Function SliceColor(ByVal i As Integer) As Color
            If _colors Is Nothing OrElse _colors.Length < 1 Then Return Color.SteelBlue
            Return _colors(i Mod _colors.Length)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim center As PointF, radius As Single, starts As Single() = Nothing, sweeps As Single() = Nothing
            If Not PieLayout(center, radius, starts, sweeps) Then Return
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            If _shadowStyle <> ShadowStyle.NoShadow Then
                Dim off As Single = Math.Max(2.0F, radius * _sliceRelativeHeight)
                Using sb As New SolidBrush(Color.FromArgb(If(_shadowStyle = ShadowStyle.GradualShadow, 50, 80), Color.Black))
                    g.FillEllipse(sb, center.X - radius + off, center.Y - radius + off, radius * 2, radius * 2)
                End Using
            End If

            For i As Integer = 0 To sweeps.Length - 1
                If sweeps(i) <= 0 Then Continue For
                Dim mid As Double = (starts(i) + sweeps(i) / 2) * Math.PI / 180
                Dim d As Single = Displacement(i) * radius
                Dim cx As Single = center.X + CSng(Math.Cos(mid)) * d
                Dim cy As Single = center.Y + CSng(Math.Sin(mid)) * d
                Dim c As Color = SliceColor(i)
                Using b As New SolidBrush(c)
                    g.FillPie(b, cx - radius, cy - radius, radius * 2, radius * 2, starts(i), sweeps(i))
                End Using
                If _edgeColorType <> EdgeColorType.NoEdge AndAlso _edgeLineWidth > 0 Then
                    Dim ec As Color = c
                    If _edgeColorType = EdgeColorType.LighterThanSurface Then ec = ControlPaint.Light(Color.FromArgb(255, c))
                    If _edgeColorType = EdgeColorType.DarkerThanSurface Then ec = ControlPaint.Dark(Color.FromArgb(255, c))
                    Using p As New Pen(ec, _edgeLineWidth)
                        g.DrawPie(p, cx - radius, cy - radius, radius * 2, radius * 2, starts(i), sweeps(i))
                    End Using
                End If
                If _texts IsNot Nothing AndAlso i < _texts.Length AndAlso Not String.IsNullOrEmpty(_texts(i)) Then
                    Dim tx As Single = cx + CSng(Math.Cos(mid)) * radius * 0.6F
                    Dim ty As Single = cy + CSng(Math.Sin(mid)) * radius * 0.6F
                    Dim sz As SizeF = g.MeasureString(_texts(i), Font)
                    Using tb As New SolidBrush(ForeColor)
                        g.DrawString(_texts(i), Font, tb, tx - sz.Width / 2, ty - sz.Height / 2)
                    End Using
                End If
            Next
        End Sub

        ' The slice under a point, or -1.
        Private Function SliceAt(ByVal pt As Point) As Integer
            Dim center As PointF, radius As Single, starts As Single() = Nothing, sweeps As Single() = Nothing
            If Not PieLayout(center, radius, starts, sweeps) Then Return -1
            For i As Integer = 0 To sweeps.Length - 1
                If sweeps(i) <= 0 Then Continue For
                Dim mid As Double = (starts(i) + sweeps(i) / 2) * Math.PI / 180
                Dim d As Single = Displacement(i) * radius
                Dim dx As Double = pt.X - (center.X + Math.Cos(mid) * d)
                Dim dy As Double = pt.Y - (center.Y + Math.Sin(mid) * d)
                If dx * dx + dy * dy > radius * radius Then Continue For
                Dim ang As Double = Math.Atan2(dy, dx) * 180 / Math.PI - starts(i)
                ang = ((ang Mod 360) + 360) Mod 360
                If ang <= sweeps(i) Then Return i
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim i As Integer = SliceAt(e.Location)
            If i = _tipSlice Then Return
            _tipSlice = i
            If i >= 0 AndAlso _toolTips IsNot Nothing AndAlso i < _toolTips.Length Then
                _tip.SetToolTip(Me, _toolTips(i))
            Else
                _tip.SetToolTip(Me, String.Empty)
            End If
        End Sub
    End Class
End Namespace
