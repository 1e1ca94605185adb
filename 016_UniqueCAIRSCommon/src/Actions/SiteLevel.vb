' Declares the action keys for site levels, a group that has only the six standard keys exposed
' through IActionBasic. GetAllActions has no sub-action branch and passes the flag straight to
' AddBasic.AddBasicActionsToHashTable, so any difference between the two modes comes from that
' helper alone.
Namespace Actions

Public Class SiteLevel
   Implements CoreBase.ActionBase.IActionClass
   Implements CoreBase.ActionBase.IActionBasic

#Region "Declarations"

   Public Const ClassName = "SiteLevel"
   ''' <summary>
   ''' Keys are the class name and an upper-case verb, with a .BEGIN suffix for the begin step, so
   ''' InsertBegin reads SiteLevel.INSERT.BEGIN.
   ''' </summary>
   Public Const Insert As String = "SiteLevel.INSERT"
   Public Const InsertBegin As String = "SiteLevel.INSERT.BEGIN"
   Public Const Update As String = "SiteLevel.UPDATE"
   Public Const Delete As String = "SiteLevel.DELETE"
   Public Const List As String = "SiteLevel.LIST"
   Public Const [Select] As String = "SiteLevel.SELECT"

#End Region

#Region "Implemented Functions"

#Region "IActionBasic"

   Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
      Get
         Return [Update]
      End Get
   End Property

   Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
   End Property

#End Region

#End Region

   Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      ' A new table is built on every call, so the caller owns the result and no state is kept
      ' between calls.
      Dim allActions As New System.Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)

      Return allActions
   End Function

End Class
End Namespace
