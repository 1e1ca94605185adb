''' <summary>
''' Paints a standard button, then on the first paint clips the control to a 17-pixel circle using
''' an ellipse-based region.
''' </summary>
Public Class RoundButton

    Protected Overrides Sub OnPaint(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(pevent)
        Using path As New System.Drawing.Drawing2D.GraphicsPath
        Dim g As Graphics = pevent.Graphics
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        path.AddEllipse(1, 1, 17, 17)
        If Me.Region Is Nothing Then Me.Region = New Region(path)
        End Using
    End Sub
End Class
