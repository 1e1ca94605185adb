' Shared string constants naming the template GUID, returned data and returned set.
Namespace CustomReport.Transfer

    Public Class Keys
        Public Const TemplateGUID As String = "TemplateGUID"
        Public Const ReturnData As String = "ReturnData"
        Public Const ReturnSet As String = "ReturnSet"
    End Class
End Namespace
