' Holds shared numeric constants for the custom report header offset and Excel font sizing.
Namespace CustomReport.Base
    Public Class Constants

        'Constants
        Public Const OffsetForHeader As Short = 1
        Public Const ExcelPointSize As Integer = 20
        Public Const ExcelStandardFontSize As Integer = 8

    End Class
End Namespace
