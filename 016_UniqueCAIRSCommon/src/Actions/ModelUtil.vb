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

        ''' <summary>
        ''' The action that saves what a loaded model holds: its root action with INSERT for an added
        ''' row, UPDATE for a changed one and DELETE for a deleted one (the first changed row of its
        ''' DataSet decides); empty when the model has no action key or nothing to save.
        ''' </summary>
        Public Shared Function GetSaveActionKey(ByVal modelState As Utilities.ModelState) As String
            If modelState Is Nothing OrElse String.IsNullOrEmpty(modelState.ActionKey) Then Return String.Empty
            Dim ds As System.Data.DataSet = TryCast(modelState.HashTable("DataSet"), System.Data.DataSet)
            If ds Is Nothing Then Return String.Empty
            For Each dt As System.Data.DataTable In ds.Tables
                For Each dr As System.Data.DataRow In dt.Rows
                    Select Case dr.RowState
                        Case System.Data.DataRowState.Added : Return GetRootAction(modelState.ActionKey) & CoreBase.ActionBase.ActionDelim & CoreBase.ActionBase.ActionInsert
                        Case System.Data.DataRowState.Modified : Return GetRootAction(modelState.ActionKey) & CoreBase.ActionBase.ActionDelim & CoreBase.ActionBase.ActionUpdate
                        Case System.Data.DataRowState.Deleted : Return GetRootAction(modelState.ActionKey) & CoreBase.ActionBase.ActionDelim & CoreBase.ActionBase.ActionDelete
                    End Select
                Next
            Next
            Return String.Empty
        End Function
    End Class
End Namespace
