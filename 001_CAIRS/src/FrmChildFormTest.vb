''' <summary>
''' Form class that declares no members or behavior of its own.
''' </summary>
Public Class FrmChildFormTest

End Class
