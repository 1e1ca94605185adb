' Declares the action keys for sites: the six standard keys exposed through IActionBasic, plus
' association variants of select and update. GetAllActions lets
' AddBasic.AddBasicActionsToHashTable fill a new table from this instance, then adds the
' association keys only when sub-actions are requested.
Namespace Actions

Public Class Site
   Implements CoreBase.ActionBase.IActionClass
   Implements CoreBase.ActionBase.IActionBasic

#Region "Declarations"

   Public Const ClassName = "Site"
   Public Const Insert As String = "Site.INSERT"
   Public Const InsertBegin As String = "Site.INSERT.BEGIN"
   Public Const Update As String = "Site.UPDATE"
   Public Const Delete As String = "Site.DELETE"
   Public Const List As String = "Site.LIST"
   Public Const [Select] As String = "Site.SELECT"

   ''' <summary>
   ''' Each association key extends its base verb key with .ByAssoc, so the variants share a prefix
   ''' with the plain select and update keys. For example, Select plus .ByAssoc gives
   ''' Site.SELECT.ByAssoc.
   ''' </summary>
   Public Const SelectByAssociation As String = "Site.SELECT.ByAssoc"
   Public Const UpdateByAssociation As String = "Site.UPDATE.ByAssoc"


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
         ' The helper receives the runtime type name, so for this class it formats the text Site.
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
   End Property

#End Region

#End Region

   Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim allActions As New System.Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
      ' Without sub-actions the association keys are left out, so a caller that asks only for
      ' basic actions does not see them.
      If includeSubActions Then
         AddBasic.AddActionToHashTable(allActions, SelectByAssociation, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, UpdateByAssociation, Execute.Client, Execute.Server, Execute.WebService)
      End If

      Return allActions
   End Function

End Class
End Namespace
