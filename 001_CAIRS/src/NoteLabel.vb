''' <summary>
''' Paints a date string in its top-left corner and raises CloseButtonClick when its round button is
''' clicked.
''' </summary>
Public Class NoteLabel

    Public Event CloseButtonClick(ByVal sender As Object, ByVal e As EventArgs)
    Private m_dateLabel As String = New DateTime(2008, 6, 27).ToString
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        RoundButton1.Location = New Point(RoundButton1.Location.X + 2, RoundButton1.Location.Y + 2)
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.DrawString(m_dateLabel, Displays.ApplyStandardFont(8, FontStyle.Regular), Brushes.Black, 2.0F, 2.0F)
    End Sub

    Private Sub RoundButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RoundButton1.Click
        RaiseEvent CloseButtonClick(sender, e)
    End Sub

    <System.ComponentModel.Browsable(False)> _
    Public Property LabelDate() As DateTime
        Get
            ' The date is parsed back from stored text, so anything the default format drops, such
            ' as fractional seconds, is lost.
            Return DateTime.Parse(m_dateLabel)
        End Get
        Set(ByVal value As DateTime)
            m_dateLabel = value.ToString
            Me.Invalidate()
        End Set
    End Property

End Class
