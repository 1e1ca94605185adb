' Exposes constant string keys for loading and saving every report, each built from one shared
' prefix.
Namespace DataModelKey
    Partial Public Class SpecialAction
        Partial Public Class Report
            ''' <summary>
            ''' Gives keys "Core.Action.Report.LoadAll" and "Core.Action.Report.SaveAll".
            ''' </summary>
            Private Const mc_ClassName As String = "Core.Action.Report."

            ''' <summary>
            ''' Joining two constants still yields a constant, so these keys work in attributes and
            ''' Select Case.
            ''' </summary>
            Public Const LoadAll As String = mc_ClassName & "LoadAll"
            Public Const SaveAll As String = mc_ClassName & "SaveAll"
        End Class

    End Class
End Namespace
