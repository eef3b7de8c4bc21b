' A plain stand-in for the commercial gauge control (Dundas.Gauges.WinControl), which can't be had here.
' It holds only the types, members and enum values that frmMain's designer code and its ThreadLoop use.
' GaugeContainer is a Control that draws, with System.Drawing, each circular gauge (an arc scale from
' Minimum to Maximum, its ranges and a needle at the pointer's Value), each linear gauge (a horizontal
' scale with a bar up to the pointer's Value), then the numeric indicators' values and the labels' text.
' Positions and sizes are percentages of the parent (the container, or the gauge named in Parent).
' Angles run clockwise from the 6 o'clock position. Properties that only style the look (images,
' glass, hatching, dampening, shadows) are simply stored.
Namespace Global.Dundas.Gauges.WinControl

    Public Enum BackFrameShape
        AutoShape
        Circular
        Rectangular
    End Enum

    Public Enum BackFrameStyle
        None
        Edged
    End Enum

    Public Enum GaugeHatchStyle
        DarkUpwardDiagonal
    End Enum

    Public Enum GaugeOrientation
        Horizontal
    End Enum

    Public Enum GlassEffect
        Simple
    End Enum

    Public Enum GradientType
        None
    End Enum

    Public Enum MarkerStyle
        None
    End Enum

    Public Enum NeedleStyle
        Style4
    End Enum

    Public Enum NumericIndicatorStyle
        Mechanical
    End Enum

    Public Enum Placement
        Cross
        Outside
    End Enum

    Public Enum RangeGradientType
        None
    End Enum

    Public Enum ResizeMode
        None
    End Enum

    Public Enum ShowSign
        NegativeOnly
    End Enum

    ''' <summary>Anything kept in a gauge collection: found by Name, and knows what holds it.</summary>
    Public MustInherit Class GaugeElement
        Public Property Name As String = ""
        Friend Property Owner As Object

        ''' <summary>The container this element sits in, through its parents; Nothing before it is added.</summary>
        Friend Function FindContainer() As GaugeContainer
            Dim o As Object = Owner
            Do While TypeOf o Is GaugeElement
                o = DirectCast(o, GaugeElement).Owner
            Loop
            Return TryCast(o, GaugeContainer)
        End Function

        Protected Sub Changed()
            Dim c = FindContainer()
            If c IsNot Nothing Then c.RequestRepaint()
        End Sub
    End Class

    ''' <summary>A list of elements, indexed by position or by Name.</summary>
    Public Class GaugeCollection(Of T As GaugeElement)
        Inherits Collection(Of T)

        Private ReadOnly _owner As Object

        Friend Sub New(owner As Object)
            _owner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                For Each e As T In Me
                    If String.Equals(e.Name, name, StringComparison.OrdinalIgnoreCase) Then Return e
                Next
                Throw New ArgumentException("No element named '" & name & "'.", NameOf(name))
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            item.Owner = _owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>An X/Y position in percent (Location, PivotPoint).</summary>
    Public Class GaugeLocation
        Public Property X As Single
        Public Property Y As Single
        Public Sub New(x As Single, y As Single)
            Me.X = x : Me.Y = y
        End Sub
    End Class

    ''' <summary>A width/height in percent.</summary>
    Public Class GaugeSize
        Public Property Width As Single
        Public Property Height As Single
        Public Sub New(width As Single, height As Single)
            Me.Width = width : Me.Height = height
        End Sub
    End Class

    Public Class BackFrame
        Public Property FrameColor As Color = Color.Gray
        Public Property Shape As BackFrameShape = BackFrameShape.AutoShape
        Public Property Style As BackFrameStyle = BackFrameStyle.Edged
        Public Property GlassEffect As GlassEffect
    End Class

    ''' <summary>An element placed by Location and Size (percent of its parent).</summary>
    Public MustInherit Class PlacedElement
        Inherits GaugeElement
        Public Property Location As New GaugeLocation(0, 0)
        Public Property Size As New GaugeSize(100, 100)

        Friend Function Bounds(parent As RectangleF) As RectangleF
            Return New RectangleF(parent.X + Location.X * parent.Width / 100, parent.Y + Location.Y * parent.Height / 100,
                                  Size.Width * parent.Width / 100, Size.Height * parent.Height / 100)
        End Function
    End Class

    ' ---- scales, pointers, ranges ----

    Public Class GaugeTickMark
        Public Property FillColor As Color = Color.WhiteSmoke
        Public Property Length As Single
        Public Sub New(length As Single)
            Me.Length = length
        End Sub
    End Class

    Public Class ScaleLabelStyle
        Public Property AllowUpsideDown As Boolean
        Public Property Placement As Placement
    End Class

    Public MustInherit Class GaugeScale
        Inherits GaugeElement
        Public Property Minimum As Double = 0
        Public Property Maximum As Double = 100
        Public Property Interval As Double = Double.NaN
        Public Property FillColor As Color = Color.CornflowerBlue
        Public Property Width As Single = 3
        Public Property LabelStyle As New ScaleLabelStyle
        Public Property MajorTickMark As New GaugeTickMark(14)
        Public Property MinorTickMark As New GaugeTickMark(7)

        ''' <summary>Where v lies on the scale, 0 at Minimum to 1 at Maximum (clamped).</summary>
        Friend Function Fraction(v As Double) As Single
            If Maximum <= Minimum OrElse Double.IsNaN(v) Then Return 0
            Return CSng(Math.Max(0, Math.Min(1, (v - Minimum) / (Maximum - Minimum))))
        End Function

        ''' <summary>The values of the major tick marks, at Interval (or a fifth of the span).</summary>
        Friend Function MajorValues() As List(Of Double)
            Dim span = Maximum - Minimum, stp = If(Interval > 0, Interval, span / 5)
            Dim list As New List(Of Double)
            If span <= 0 OrElse stp <= 0 OrElse span / stp > 100 Then Return list
            Dim v = Minimum
            Do While v <= Maximum + stp * 0.001
                list.Add(v) : v += stp
            Loop
            Return list
        End Function

        Friend Function MinorStep() As Double
            Dim stp = If(Interval > 0, Interval, (Maximum - Minimum) / 5)
            Return stp / 5
        End Function
    End Class

    Public Class CircularScale
        Inherits GaugeScale
        Public Property Radius As Single = 42
        Public Property StartAngle As Single = 20
        Public Property SweepAngle As Single = 320

        ''' <summary>The GDI+ angle (clockwise from 3 o'clock) of value v.</summary>
        Friend Function GdiAngle(v As Double) As Single
            Return 90 + StartAngle + Fraction(v) * SweepAngle
        End Function
    End Class

    Public Class LinearScale
        Inherits GaugeScale
    End Class

    Public MustInherit Class GaugePointer
        Inherits GaugeElement
        Private _value As Double
        Public Property DampeningEnabled As Boolean
        Public Property Image As String = ""
        Public Property MarkerLength As Single

        Public Property Value As Double
            Get
                Return _value
            End Get
            Set(v As Double)
                _value = v
                Changed()
            End Set
        End Property
    End Class

    Public Class CircularPointer
        Inherits GaugePointer
        Public Property CapImage As String = ""
        Public Property CapImageTransColor As Color
        Public Property CapOnTop As Boolean = True
        Public Property CapReflection As Boolean
        Public Property CapVisible As Boolean = True
        Public Property CapWidth As Single = 26
        Public Property DistanceFromScale As Single
        Public Property NeedleStyle As NeedleStyle
        Public Property ShadowOffset As Single
        Public Property Width As Single = 10
    End Class

    Public Class LinearPointer
        Inherits GaugePointer
        Public Property MarkerStyle As MarkerStyle
        Public Property Placement As Placement
        Public Property ThermometerBackColor As Color
        Public Property ThermometerBackGradientEndColor As Color
    End Class

    Public Class CircularRange
        Inherits GaugeElement
        Public Property BorderWidth As Integer
        Public Property DistanceFromScale As Single
        Public Property StartValue As Double
        Public Property EndValue As Double
        Public Property EndWidth As Single = 10
        Public Property FillColor As Color = Color.LimeGreen
        Public Property FillGradientType As RangeGradientType
        Public Property FillHatchStyle As GaugeHatchStyle
    End Class

    ' ---- gauges ----

    Public MustInherit Class GaugeBase(Of TScale As GaugeScale, TPointer As GaugePointer)
        Inherits PlacedElement
        Public Property BackFrame As New BackFrame
        Public ReadOnly Property Scales As GaugeCollection(Of TScale)
        Public ReadOnly Property Pointers As GaugeCollection(Of TPointer)

        Protected Sub New()
            Scales = New GaugeCollection(Of TScale)(Me)
            Pointers = New GaugeCollection(Of TPointer)(Me)
        End Sub

        ''' <summary>The scale a pointer reads on: the one named "Default", else the first.</summary>
        Friend Function MainScale() As TScale
            For Each s In Scales
                If s.Name = "Default" Then Return s
            Next
            Return If(Scales.Count > 0, Scales(0), Nothing)
        End Function

        Friend MustOverride Sub Paint(g As Graphics, r As RectangleF)

        Protected Shared ReadOnly FaceColor As Color = Color.FromArgb(45, 45, 50)
    End Class

    Public Class CircularGauge
        Inherits GaugeBase(Of CircularScale, CircularPointer)
        Public Property PivotPoint As New GaugeLocation(50, 50)
        Public Property ZOrder As Integer
        Public ReadOnly Property Ranges As GaugeCollection(Of CircularRange)

        Public Sub New()
            Ranges = New GaugeCollection(Of CircularRange)(Me)
        End Sub

        Friend Overrides Sub Paint(g As Graphics, r As RectangleF)
            Dim unit = Math.Min(r.Width, r.Height) / 100.0F          ' one percent of the gauge
            Dim c As New PointF(r.X + PivotPoint.X * r.Width / 100, r.Y + PivotPoint.Y * r.Height / 100)
            Dim main = MainScale()
            Dim outer = If(Scales.Count = 0, 42 * unit, Scales.Max(Function(s) s.Radius) * unit)

            ' back frame: a circle, a rectangle, or (AutoShape) a sector around the main scale's sweep
            If BackFrame.Style <> BackFrameStyle.None Then
                Using path As New GraphicsPath(FillMode.Winding)
                    Dim fr = outer * 1.16F
                    If BackFrame.Shape = BackFrameShape.Rectangular Then
                        path.AddRectangle(r)
                    ElseIf BackFrame.Shape = BackFrameShape.AutoShape AndAlso main IsNot Nothing AndAlso main.SweepAngle <= 270 Then
                        path.AddPie(c.X - fr, c.Y - fr, 2 * fr, 2 * fr, 90 + main.StartAngle - 12, main.SweepAngle + 24)
                        path.AddEllipse(c.X - fr * 0.25F, c.Y - fr * 0.25F, fr * 0.5F, fr * 0.5F)
                    Else
                        path.AddEllipse(c.X - fr, c.Y - fr, 2 * fr, 2 * fr)
                    End If
                    Using b As New SolidBrush(FaceColor), p As New Pen(BackFrame.FrameColor, Math.Max(2, 2 * unit))
                        g.FillPath(b, path)
                        g.DrawPath(p, path)
                    End Using
                End Using
            End If

            ' ranges: coloured bands along the main scale
            If main IsNot Nothing Then
                Dim rad = main.Radius * unit
                For Each rg In Ranges
                    If rg.FillColor.A = 0 Then Continue For
                    Dim thick = Math.Max(1, rg.EndWidth * rad / 100)
                    Dim mid = rad * (1 - rg.DistanceFromScale / 100) - thick / 2
                    Dim a1 = main.GdiAngle(rg.StartValue), a2 = main.GdiAngle(rg.EndValue)
                    If mid > 0 AndAlso a2 > a1 Then
                        Using p As New Pen(rg.FillColor, thick)
                            g.DrawArc(p, c.X - mid, c.Y - mid, 2 * mid, 2 * mid, a1, a2 - a1)
                        End Using
                    End If
                Next
            End If

            ' scales: bar, tick marks, value labels
            For Each s In Scales
                Dim rad = s.Radius * unit
                If rad <= 0 Then Continue For
                Using f As New Font(FontFamily.GenericSansSerif, Math.Max(6, rad * 0.14F), GraphicsUnit.Pixel)
                    If s.Width > 0 Then
                        Using p As New Pen(s.FillColor, s.Width * unit)
                            g.DrawArc(p, c.X - rad, c.Y - rad, 2 * rad, 2 * rad, 90 + s.StartAngle, s.SweepAngle)
                        End Using
                    End If
                    If s.MinorTickMark.Length > 0 AndAlso s.MinorStep() > 0 AndAlso (s.Maximum - s.Minimum) / s.MinorStep() <= 500 Then
                        Dim v = s.Minimum
                        Using p As New Pen(s.MinorTickMark.FillColor, 1)
                            Do While v <= s.Maximum
                                Tick(g, p, c, s.GdiAngle(v), rad, rad * (1 - s.MinorTickMark.Length / 100))
                                v += s.MinorStep()
                            Loop
                        End Using
                    End If
                    Dim inner = rad * (1 - s.MajorTickMark.Length / 100)
                    Using p As New Pen(s.MajorTickMark.FillColor, Math.Max(1.5F, unit * 0.8F)), tb As New SolidBrush(s.MajorTickMark.FillColor)
                        For Each v In s.MajorValues()
                            Dim a = s.GdiAngle(v)
                            Tick(g, p, c, a, rad, inner)
                            Dim lr = inner - f.Size * 0.9F
                            Dim t = v.ToString("0.##")
                            Dim sz = g.MeasureString(t, f)
                            Dim ang = a * Math.PI / 180
                            g.DrawString(t, f, tb, c.X + CSng(lr * Math.Cos(ang)) - sz.Width / 2, c.Y + CSng(lr * Math.Sin(ang)) - sz.Height / 2)
                        Next
                    End Using
                End Using
            Next

            ' pointers: a needle from the pivot towards the scale, and a cap over the pivot
            If main Is Nothing Then Return
            For Each pt In Pointers
                Dim len = main.Radius * unit * (1 - pt.DistanceFromScale / 100)
                Dim a = main.GdiAngle(pt.Value) * Math.PI / 180
                Using p As New Pen(Color.OrangeRed, Math.Max(2, pt.Width * unit * 0.4F))
                    p.EndCap = LineCap.Triangle
                    g.DrawLine(p, c, New PointF(c.X + CSng(len * Math.Cos(a)), c.Y + CSng(len * Math.Sin(a))))
                End Using
                If pt.CapVisible Then
                    Dim cr = Math.Max(3, pt.CapWidth * unit * 0.15F)
                    g.FillEllipse(Brushes.DimGray, c.X - cr, c.Y - cr, 2 * cr, 2 * cr)
                End If
            Next
        End Sub

        Private Shared Sub Tick(g As Graphics, p As Pen, c As PointF, gdiAngle As Single, r1 As Single, r2 As Single)
            Dim a = gdiAngle * Math.PI / 180, cos = CSng(Math.Cos(a)), sin = CSng(Math.Sin(a))
            g.DrawLine(p, c.X + r1 * cos, c.Y + r1 * sin, c.X + r2 * cos, c.Y + r2 * sin)
        End Sub
    End Class

    ''' <summary>A linear gauge, drawn horizontally: each scale is a line with ticks, the pointer a bar.</summary>
    Public Class LinearGauge
        Inherits GaugeBase(Of LinearScale, LinearPointer)
        ''' <summary>
        ''' Orientation is stored but never read by Paint, so this stub always draws the gauge
        ''' horizontally; the real control can also lay out a vertical linear gauge, and its enum
        ''' has more values than Horizontal.
        ''' </summary>
        Public Property Orientation As GaugeOrientation

        Friend Overrides Sub Paint(g As Graphics, r As RectangleF)
            If BackFrame.Style <> BackFrameStyle.None Then
                Using b As New SolidBrush(FaceColor), p As New Pen(BackFrame.FrameColor, 3)
                    g.FillRectangle(b, r)
                    g.DrawRectangle(p, r.X + 1, r.Y + 1, r.Width - 3, r.Height - 3)
                End Using
            End If
            Dim x0 = r.X + r.Width * 0.08F, x1 = r.Right - r.Width * 0.08F
            Dim main = MainScale()
            Dim i = 0
            Using f As New Font(FontFamily.GenericSansSerif, Math.Max(7, r.Height * 0.1F), GraphicsUnit.Pixel)
                For Each s In Scales
                    Dim y = r.Y + r.Height * (0.42F + 0.27F * i)
                    If s.Width > 0 Then
                        Using b As New SolidBrush(s.FillColor)
                            Dim h = Math.Max(1, s.Width * r.Height / 100)
                            g.FillRectangle(b, x0, y - h / 2, x1 - x0, h)
                        End Using
                    End If
                    If s Is main Then
                        ' the pointer: a bar from the scale's start to its value
                        For Each pt In Pointers
                            Dim h = Math.Max(4, r.Height * 0.12F)
                            g.FillRectangle(Brushes.Orange, x0, y - h / 2, s.Fraction(pt.Value) * (x1 - x0), h)
                        Next
                    End If
                    Dim tl = Math.Max(3, s.MajorTickMark.Length * r.Height / 200)
                    Using p As New Pen(s.MajorTickMark.FillColor), tb As New SolidBrush(s.MajorTickMark.FillColor)
                        For Each v In s.MajorValues()
                            Dim x = x0 + s.Fraction(v) * (x1 - x0)
                            g.DrawLine(p, x, y - tl / 2, x, y + tl / 2)
                            Dim t = v.ToString("0.##"), sz = g.MeasureString(t, f)
                            g.DrawString(t, f, tb, x - sz.Width / 2, y + tl / 2)
                        Next
                    End Using
                    i += 1
                Next
            End Using
        End Sub
    End Class

    ' ---- text elements ----

    Public Class GaugeLabel
        Inherits PlacedElement
        Public Property BackColor As Color = Color.Empty
        Public Property BackGradientEndColor As Color = Color.Empty
        Public Property Font As New Font("Microsoft Sans Serif", 8.25F)
        Public Property Parent As String = ""
        Public Property ResizeMode As ResizeMode
        Public Property Text As String = ""
        Public Property TextAlignment As ContentAlignment = ContentAlignment.TopLeft

        Friend Sub Paint(g As Graphics, r As RectangleF, foreColor As Color)
            If Not BackColor.IsEmpty Then
                Using b As New SolidBrush(BackColor)
                    g.FillRectangle(b, r)
                End Using
            End If
            Dim sf As New StringFormat()
            Dim a = CInt(TextAlignment)
            ' ContentAlignment: 1,2,4 = top; 16,32,64 = middle; 256,512,1024 = bottom (left, center, right)
            sf.LineAlignment = If(a < 16, StringAlignment.Near, If(a < 256, StringAlignment.Center, StringAlignment.Far))
            Dim col = If(a < 16, a, If(a < 256, a \ 16, a \ 256))
            sf.Alignment = If(col = 1, StringAlignment.Near, If(col = 2, StringAlignment.Center, StringAlignment.Far))
            Using b As New SolidBrush(foreColor)
                g.DrawString(Text, Font, b, r, sf)
            End Using
        End Sub
    End Class

    Public Class NumericIndicator
        Inherits PlacedElement
        Private _value As Double
        Public Property BackColor As Color = Color.Black
        Public Property BackGradientType As GradientType
        Public Property BorderWidth As Integer = 1
        Public Property Decimals As Integer
        Public Property DigitColor As Color = Color.Lime
        Public Property Digits As Integer = 6
        Public Property Font As New Font("Arial", 12.0F, FontStyle.Bold)
        Public Property LedDimColor As Color
        Public Property Parent As String = ""
        Public Property ShowSign As ShowSign
        Public Property Style As NumericIndicatorStyle

        Public Property Value As Double
            Get
                Return _value
            End Get
            Set(v As Double)
                _value = v
                Changed()
            End Set
        End Property

        Friend Sub Paint(g As Graphics, r As RectangleF)
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, r)
            End Using
            If BorderWidth > 0 Then
                Using p As New Pen(Color.DimGray, BorderWidth)
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                End Using
            End If
            Using b As New SolidBrush(DigitColor), sf As New StringFormat()
                sf.Alignment = StringAlignment.Far : sf.LineAlignment = StringAlignment.Center
                g.DrawString(Value.ToString("F" & Math.Max(0, Decimals)), Font, b, r, sf)
            End Using
        End Sub
    End Class

    Public Class NamedImage
        Inherits GaugeElement
        Public Property Image As Image
    End Class

    ''' <summary>
    ''' In this stub an input value carries only a Name. The real control's input values hold a
    ''' value that pointers can take as their source, so nothing set through Values moves a pointer
    ''' here; pointers move only when their Value is assigned directly.
    ''' </summary>
    Public Class InputValue
        Inherits GaugeElement
    End Class

    ' ---- the control ----

    Public Class GaugeContainer
        Inherits Control
        Implements ISupportInitialize

        Public Property AutoLayout As Boolean = True
        Public Property BackFrame As New BackFrame With {.Style = BackFrameStyle.None}
        Public Property ShadowIntensity As Single = 25
        Public ReadOnly Property CircularGauges As GaugeCollection(Of CircularGauge)
        Public ReadOnly Property LinearGauges As GaugeCollection(Of LinearGauge)
        Public ReadOnly Property Labels As GaugeCollection(Of GaugeLabel)
        Public ReadOnly Property NamedImages As GaugeCollection(Of NamedImage)
        Public ReadOnly Property NumericIndicators As GaugeCollection(Of NumericIndicator)
        Public ReadOnly Property Values As GaugeCollection(Of InputValue)

        Public Sub New()
            CircularGauges = New GaugeCollection(Of CircularGauge)(Me)
            LinearGauges = New GaugeCollection(Of LinearGauge)(Me)
            Labels = New GaugeCollection(Of GaugeLabel)(Me)
            NamedImages = New GaugeCollection(Of NamedImage)(Me)
            NumericIndicators = New GaugeCollection(Of NumericIndicator)(Me)
            Values = New GaugeCollection(Of InputValue)(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>Repaint after a value changed; safe to call from a worker thread.</summary>
        Friend Sub RequestRepaint()
            If Not IsHandleCreated OrElse IsDisposed Then Return
            If InvokeRequired Then
                BeginInvoke(New MethodInvoker(AddressOf Invalidate))
            Else
                Invalidate()
            End If
        End Sub

        ''' <summary>The rectangle of a parent given as "" (the container) or "CircularGauges.Name" / "LinearGauges.Name".</summary>
        Private Function ParentBounds(parent As String) As RectangleF
            Dim whole As RectangleF = ClientRectangle
            If String.IsNullOrEmpty(parent) OrElse Not parent.Contains(".") Then Return whole
            Dim kind = parent.Substring(0, parent.IndexOf("."c)), name = parent.Substring(parent.IndexOf("."c) + 1)
            Dim gauges As IEnumerable(Of PlacedElement) =
                If(kind = "LinearGauges", LinearGauges.Cast(Of PlacedElement)(), CircularGauges.Cast(Of PlacedElement)())
            Dim found = gauges.FirstOrDefault(Function(e) String.Equals(e.Name, name, StringComparison.OrdinalIgnoreCase))
            Return If(found Is Nothing, whole, found.Bounds(whole))
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim whole As RectangleF = ClientRectangle
            If BackFrame.Style <> BackFrameStyle.None Then
                Using p As New Pen(BackFrame.FrameColor, 3)
                    g.DrawRectangle(p, 1, 1, Width - 3, Height - 3)
                End Using
            End If
            For Each cg In CircularGauges.OrderBy(Function(x) x.ZOrder)
                cg.Paint(g, cg.Bounds(whole))
            Next
            For Each lg In LinearGauges
                lg.Paint(g, lg.Bounds(whole))
            Next
            For Each ni In NumericIndicators
                ni.Paint(g, ni.Bounds(ParentBounds(ni.Parent)))
            Next
            For Each lb In Labels
                ' light text on a framed gauge face, the control's ForeColor elsewhere
                lb.Paint(g, lb.Bounds(ParentBounds(lb.Parent)), If(String.IsNullOrEmpty(lb.Parent), ForeColor, Color.WhiteSmoke))
            Next
        End Sub
    End Class

End Namespace
