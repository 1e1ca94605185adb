' Declares the one-time-by-vendor bill report view class as both a database view and a data
' definition, with an empty parameterless constructor.
Option Strict On
Option Explicit On

Imports Unique.Utilities

Namespace Schema

    Partial Public Class View
        Partial Public Class BillReportOneTimeByVendor
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            Sub New()

            End Sub
        End Class

    End Class
End Namespace
