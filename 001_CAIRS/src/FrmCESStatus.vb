''' <summary>
''' Form with only a private constructor, so only code inside this class can create it.
''' </summary>
Public Class FrmCESStatus

    Private Sub New()
        InitializeComponent()
    End Sub

End Class
