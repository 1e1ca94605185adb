Namespace Global.Unique.Framework.Generic
    ''' <summary>
    ''' Reads the parts of an action key: "WorkOrderMain.UPDATE" has the root action "WorkOrderMain".
    ''' </summary>
    Public Class ModelUtil
        ''' <summary>
        ''' The text before the first ActionDelim, which names the action class; a key without one is its own root.
        ''' </summary>
        Public Shared Function GetRootAction(ByVal actionKey As String) As String
            Dim iPos As Integer = actionKey.IndexOf(CoreBase.ActionBase.ActionDelim, StringComparison.Ordinal)
            If iPos < 0 Then
                Return actionKey
            End If
            Return actionKey.Substring(0, iPos)
        End Function
    End Class
End Namespace
