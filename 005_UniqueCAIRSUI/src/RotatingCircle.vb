' Draws a ring of spokes around the control's centre and animates a highlight around it. A
' WinForms timer, enabled only while Active is set outside the designer, moves m_progress on by
' one spoke per tick. OnPaint then sets each spoke's transparency from how far it lies behind that
' index. The shape properties clamp their input and mark the preset as Custom, while StylePreset
' writes all four shape fields at once through SetShape. Every setter that changes the picture
' invalidates the control, so the next paint shows the change.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' A busy indicator: spokes around a circle, one highlighted at a time; while Active the highlight
''' moves every RotationSpeed milliseconds. A style preset sets the radii, spoke count and thickness.
''' </summary>
Public Class RotatingCircle
    Inherits Control

    Public Enum StylePresets
        MacOSX
        Firefox
        IE7
        Star
        Custom
    End Enum

    ''' <summary>
    ''' This is a Windows Forms timer, so Tick runs on the UI thread. Its Interval is the only place
    ''' RotationSpeed is stored.
    ''' </summary>
    Private WithEvents m_timer As New Timer()
    Private m_active As Boolean
    Private m_color As Color = Color.DarkGray
    Private m_innerRadius As Integer = 8
    Private m_outerRadius As Integer = 10
    Private m_spokes As Integer = 10
    Private m_thickness As Integer = 4
    Private m_progress As Integer
    Private m_stylePreset As StylePresets = StylePresets.Custom

    Public Sub New()
        ' Double buffering stops flicker on each tick. ResizeRedraw is needed because the drawing
        ' is centred on the control's current size.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        m_timer.Interval = 80
    End Sub

    <DefaultValue(False)> _
    Public Property Active() As Boolean
        Get
            Return m_active
        End Get
        Set(ByVal value As Boolean)
            m_active = value
            ' The timer runs only at run time. When Active is set in the designer, the control
            ' shows the faded pattern but does not turn.
            m_timer.Enabled = value AndAlso Not Me.DesignMode
            Me.Invalidate()
        End Set
    End Property

    Public Property Color() As Color
        Get
            Return m_color
        End Get
        Set(ByVal value As Color)
            m_color = value
            Me.Invalidate()
        End Set
    End Property

    Public Property InnerCircleRadius() As Integer
        Get
            Return m_innerRadius
        End Get
        Set(ByVal value As Integer)
            m_innerRadius = Math.Max(0, value)
            m_stylePreset = StylePresets.Custom
            Me.Invalidate()
        End Set
    End Property

    Public Property OuterCircleRadius() As Integer
        Get
            Return m_outerRadius
        End Get
        Set(ByVal value As Integer)
            m_outerRadius = Math.Max(0, value)
            m_stylePreset = StylePresets.Custom
            Me.Invalidate()
        End Set
    End Property

    Public Property NumberSpoke() As Integer
        Get
            Return m_spokes
        End Get
        Set(ByVal value As Integer)
            ' There is at least one spoke, so the modulo in each step and the divisions in OnPaint
            ' never see zero.
            m_spokes = Math.Max(1, value)
            m_stylePreset = StylePresets.Custom
            Me.Invalidate()
        End Set
    End Property

    Public Property SpokeThickness() As Integer
        Get
            Return m_thickness
        End Get
        Set(ByVal value As Integer)
            m_thickness = Math.Max(1, value)
            m_stylePreset = StylePresets.Custom
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Milliseconds between two steps of the highlight.
    ''' </summary>
    Public Property RotationSpeed() As Integer
        Get
            Return m_timer.Interval
        End Get
        Set(ByVal value As Integer)
            m_timer.Interval = Math.Max(1, value)
        End Set
    End Property

    Public Property StylePreset() As StylePresets
        Get
            Return m_stylePreset
        End Get
        Set(ByVal value As StylePresets)
            ' Custom has no case, so choosing it keeps the current shape. SetShape writes the
            ' fields directly, which skips the clamping and the reset to Custom done by the
            ' property setters.
            Select Case value
                Case StylePresets.MacOSX
                    SetShape(13, 30, 12, 2)
                Case StylePresets.Firefox
                    SetShape(14, 14, 8, 4)
                Case StylePresets.IE7
                    SetShape(8, 9, 24, 4)
                Case StylePresets.Star
                    SetShape(0, 14, 8, 2)
            End Select
            m_stylePreset = value
            Me.Invalidate()
        End Set
    End Property

    Private Sub SetShape(ByVal inner As Integer, ByVal outer As Integer, ByVal spokes As Integer, ByVal thickness As Integer)
        m_innerRadius = inner
        m_outerRadius = outer
        m_spokes = spokes
        m_thickness = thickness
    End Sub

    ''' <summary>
    ''' Moves the highlight one step and repaints at once, for callers busy on the UI thread.
    ''' </summary>
    Public Sub ForceProgressUpdate()
        ' This is the same step as a timer tick, but Refresh paints at once instead of waiting for
        ' the message loop to reach a queued paint.
        m_progress = (m_progress + 1) Mod m_spokes
        Me.Refresh()
    End Sub

    Private Sub m_timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_timer.Tick
        m_progress = (m_progress + 1) Mod m_spokes
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        Dim center As New PointF(Me.Width / 2.0F, Me.Height / 2.0F)
        For i As Integer = 0 To m_spokes - 1
            ' Spoke i sits at i times 360/m_spokes degrees. Angle 0 points right, and because y
            ' grows downwards, higher indices go clockwise, so the highlight turns clockwise.
            Dim angle As Double = (360.0 / m_spokes) * i * Math.PI / 180.0
            ' The highlighted spoke is drawn in full colour and the ones behind it fade out.
            Dim age As Integer = (m_progress - i + m_spokes) Mod m_spokes
            ' For example, with 10 spokes and m_progress 3, spoke 3 has age 0 and alpha 255, spoke
            ' 2 has age 1 and alpha 235, and spoke 4 has age 9 and alpha 75. Since age is below
            ' m_spokes, alpha never drops below 55. When inactive, every spoke is drawn at a flat
            ' 80.
            Dim alpha As Integer = If(m_active, 255 - CInt(200.0 * age / m_spokes), 80)
            Using pen As New Pen(Color.FromArgb(alpha, m_color), m_thickness)
                pen.StartCap = LineCap.Round
                pen.EndCap = LineCap.Round
                Dim inner As New PointF(center.X + CSng(m_innerRadius * Math.Cos(angle)), center.Y + CSng(m_innerRadius * Math.Sin(angle)))
                Dim outer As New PointF(center.X + CSng(m_outerRadius * Math.Cos(angle)), center.Y + CSng(m_outerRadius * Math.Sin(angle)))
                e.Graphics.DrawLine(pen, inner, outer)
            End Using
        Next
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then m_timer.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
