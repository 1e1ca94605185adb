''' <summary>
''' Declares the class; this declaration itself adds no members or behavior.
''' </summary>
Public Class CAIRSCustomReportMenuFormBase

End Class
