' Declares the full basic set of action keys for late payment notices and exposes them through
' IActionBasic. The key properties return the constants, and ActionGroupName comes from the
' runtime type name. GetAllActions fills a new Hashtable through
' ActionBase.AddBasicActionsToHashTable without adding sub-actions.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase

Namespace Actions
  Public Class LatePaymentNoticeMain
    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Prefix of every key here. The literals below repeat it, so a rename must update all of them.
    ''' </summary>
    Public Const ClassName As String = "LatePaymentNoticeMain"
    Public Const Insert As String = "LatePaymentNoticeMain.INSERT"
    ''' <summary>
    ''' Three-segment key: the Insert key plus ".BEGIN".
    ''' </summary>
    Public Const InsertBegin As String = "LatePaymentNoticeMain.INSERT.BEGIN"
    Public Const Update As String = "LatePaymentNoticeMain.UPDATE"
    Public Const Delete As String = "LatePaymentNoticeMain.DELETE"
    Public Const List As String = "LatePaymentNoticeMain.LIST"
    Public Const [Select] As String = "LatePaymentNoticeMain.SELECT"

    '--------------------------------------------------
    Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
      Get
        Return List
      End Get
    End Property
    Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
      Get
        Return Delete
      End Get
    End Property
    Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
      Get
        Return Insert
      End Get
    End Property
    Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
      Get
        Return InsertBegin
      End Get
    End Property
    Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
      Get
        Return [Select]
      End Get
    End Property
    Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
      Get
        Return Update
      End Get
    End Property
    Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
      Get
        Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
      Dim tbl As New Hashtable

      ' Each call creates and fills its own table; nothing is cached between calls.
      ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions) ' This could be configurable if deemed necessary

      Return tbl
    End Function

  End Class
End Namespace
