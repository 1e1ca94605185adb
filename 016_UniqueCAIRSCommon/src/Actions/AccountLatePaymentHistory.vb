' Declares the action keys for the account late payment history group, which offers only a list
' operation. The IActionBasic key properties return the List constant for listing and String.Empty
' for delete, insert, insert-begin, select and update. GetAllActions passes this instance to
' ActionBase.AddBasicActionsToHashTable to build the group's action table.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase

Namespace Actions
  Public Class AccountLatePaymentHistory
    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Group prefix. Every key here is this name followed by a dot and the operation, e.g.
    ''' "AccountLatePaymentHistory.LIST".
    ''' </summary>
    Public Const ClassName As String = "AccountLatePaymentHistory"
    Public Const List As String = "AccountLatePaymentHistory.LIST"

    '--------------------------------------------------
    Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
      Get
        Return List
      End Get
    End Property
    Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
      Get
        Return String.Empty
      End Get
    End Property
    Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
      Get
        Return String.Empty
      End Get
    End Property
    Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
      Get
        Return String.Empty
      End Get
    End Property
    Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
      Get
        Return String.Empty
      End Get
    End Property
    Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
      Get
        Return String.Empty
      End Get
    End Property
    Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
      Get
        ' Uses the runtime type name, not ClassName, so a subclass or a rename changes the
        ' displayed group name while the key constants stay the same.
        Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
      Dim tbl As New Hashtable

      ' A new table is built on each call. includeSubActions is forwarded, but this group adds no
      ' sub-actions of its own.
      ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions) ' This could be configurable if deemed necessary

      Return tbl
    End Function
  End Class
End Namespace
