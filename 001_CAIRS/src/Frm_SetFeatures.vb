''' <summary>
''' Form whose constructor only calls InitializeComponent to build its controls.
''' </summary>
Public Class Frm_SetFeatures


    Public Sub New()

        InitializeComponent()

    End Sub
End Class
