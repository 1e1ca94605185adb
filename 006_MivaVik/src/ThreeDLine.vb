''' <summary>
''' A 3D separator line drawn across the control, with optional header text at its left end;
''' Spacing is the gap between the text and the line.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> Public Class ThreeDLine
    Inherits Control

    Private m_HeaderText As String = ""
    Private m_LineStyle As Border3DStyle = Border3DStyle.Etched
    Private m_Spacing As Integer = 0

    Public Sub New()
        ' ResizeRedraw repaints the whole control on resize, because both the text and the line
        ' are centred on its height.
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Public Property HeaderText() As String
        Get
            Return m_HeaderText
        End Get
        Set(ByVal value As String)
            m_HeaderText = value
            Me.Invalidate()
        End Set
    End Property

    Public Property LineStyle() As Border3DStyle
        Get
            Return m_LineStyle
        End Get
        Set(ByVal value As Border3DStyle)
            m_LineStyle = value
            Me.Invalidate()
        End Set
    End Property

    Public Property Spacing() As Integer
        Get
            Return m_Spacing
        End Get
        Set(ByVal value As Integer)
            m_Spacing = value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim left As Integer = 0
        ' With no header text, the line starts at the left edge.
        If Not String.IsNullOrEmpty(m_HeaderText) Then
            Dim textSize As Size = TextRenderer.MeasureText(e.Graphics, m_HeaderText, Me.Font)
            TextRenderer.DrawText(e.Graphics, m_HeaderText, Me.Font, New Point(0, Math.Max(0, (Me.Height - textSize.Height) \ 2)), Me.ForeColor)
            ' The line starts after the measured text plus Spacing. For example, text 60 pixels
            ' wide with Spacing 4 starts the line at 64.
            left = textSize.Width + m_Spacing
        End If
        ' When the text and spacing fill the whole width, only the text is drawn.
        If left < Me.Width Then
            ' This is a two-pixel band at mid-height, and only its top edge is drawn, in the
            ' chosen 3D style.
            Dim lineRect As New Rectangle(left, Math.Max(0, Me.Height \ 2 - 1), Me.Width - left, 2)
            ControlPaint.DrawBorder3D(e.Graphics, lineRect, m_LineStyle, Border3DSide.Top)
        End If
    End Sub
End Class
