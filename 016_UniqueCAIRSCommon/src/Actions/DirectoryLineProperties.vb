' Declares the action keys for the directory line properties group and exposes the six standard
' ones through IActionBasic. It also has three extra keys that are registered only when
' sub-actions are requested. GetAllActions first lets AddBasic.AddBasicActionsToHashTable fill a
' new table from this instance. It then appends the import and class-change actions, each marked
' with the same Client, Server and WebService Execute values.
Namespace Actions

Public Class DirectoryLineProperties
   Implements CoreBase.ActionBase.IActionClass
   Implements CoreBase.ActionBase.IActionBasic

#Region "Declarations"

   Public Const ClassName = "DirectoryLineProperties"
   Public Const Insert As String = "DirectoryLineProperties.INSERT"
   Public Const InsertBegin As String = "DirectoryLineProperties.INSERT.BEGIN"
   Public Const Update As String = "DirectoryLineProperties.UPDATE"
   Public Const Delete As String = "DirectoryLineProperties.DELETE"
   Public Const List As String = "DirectoryLineProperties.LIST"
   Public Const [Select] As String = "DirectoryLineProperties.SELECT"

   ''' <summary>
   ''' Built by extending InsertBegin with a further segment, so a key that starts with the
   ''' InsertBegin text does not always mean the plain insert-begin action.
   ''' </summary>
   Public Const InsertBeginImport As String = "DirectoryLineProperties.INSERT.BEGIN.InsertBeginImport"

   ''' <summary>
   ''' Unlike the other keys, these two have no INSERT, UPDATE, DELETE, LIST or SELECT segment, only
   ''' the class name and the action name.
   ''' </summary>
   Public Const ChangeClassOfService As String = "DirectoryLineProperties.ChangeClassOfService"
   Public Const ChangeClassOfRestriction As String = "DirectoryLineProperties.ChangeClassOfRestriction"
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
      Dim allActions As New System.Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
      ' With includeSubActions False the result holds only what the basic helper added, so the
      ' three extra keys are absent in that mode.
      If includeSubActions Then
         AddBasic.AddActionToHashTable(allActions, InsertBeginImport, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, ChangeClassOfRestriction, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, ChangeClassOfService, Execute.Client, Execute.Server, Execute.WebService)

      End If

      Return allActions
   End Function


End Class
End Namespace
