Option Explicit On
Option Strict On

Imports Unique.Configuration
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities 

Namespace Actions
  
  ''' <summary>
  ''' Action keys for ResourceManager. It has the basic keys plus two sub-actions declared at the
  ''' bottom of the class.
  ''' </summary>
  Public Class ResourceManager
    Implements IActionClass
    Implements IActionBasic

#Region "Constants"
    ''######################################################################
    ''   Usage:  Class Name 
    ''######################################################################
    Public Const ClassName As String = "ResourceManager"

    ''######################################################################
    ''   Usage:  ACTION DEFINTIONS 
    ''######################################################################
    Public Const [Insert] As String = ClassName & ".INSERT"
    Public Const [InsertBegin] As String = ClassName & ".INSERT.BEGIN"
    Public Const [Update] As String = ClassName & ".UPDATE"
    Public Const [Delete] As String = ClassName & ".DELETE"
    Public Const [List] As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

#End Region

#Region "Framework Interface"
#Region "KEYS"
    ''########################################################################################
    ''   Usage: Class Interface
    ''   Description:
    ''	
    ''########################################################################################

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
      Get
        Return Delete
      End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
      Get
        Return InsertBegin
      End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
      Get
        Return Insert
      End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
      Get
        Return List
      End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
      Get
        Return [Select]
      End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
      Get
        Return Update
      End Get
    End Property

#End Region

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
      Get
        ' Uses the runtime type name rather than ClassName, so the two can differ if only one is
        ' renamed.
        Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
    End Property

    ''' <summary>
    ''' Returns a new table on every call. The two sub-actions are added only with includeSubActions.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
      ''################################################################################################################################
      ''   Usage: 	Returns the keys and key descriptions for all of the actions in the class including sub-actions
      ''   Input:   {Boolean[]} includeSubActions determines if sub action are retrieved or not.
      ''	Output:    {Hashtable} containing the key and its description ACTIONKEY   Description of the action
      ''################################################################################################################################
      GetAllActions = New System.Collections.Hashtable

      ''Add basic actions
      AddBasicActionsToHashTable(GetAllActions, Me, includeSubActions)

      ''Subaction
      If includeSubActions Then
      AddActionToHashTable(GetAllActions, [ListManagingSubscribers], New Execute() {Execute.Client, Execute.Server, Execute.WebService})
      ' These two calls sit inside the includeSubActions check, so neither key is listed when
      ' the flag is False.
      AddActionToHashTable(GetAllActions, [UpdateManagingSubscribers], New Execute() {Execute.Client, Execute.Server, Execute.WebService})
      End If

    End Function

#End Region

#Region "Actions"
    ''' <summary>
    ''' Declared below GetAllActions. Class-level constants can be used before their declaration.
    ''' The value is "ResourceManager.LIST.Managers".
    ''' </summary>
    Public Const [ListManagingSubscribers] As String = ClassName & ".LIST.Managers"
    ''' <summary>
    ''' Evaluates to "ResourceManager.UPDATE.Managers". It is separate from Update despite the
    ''' shared prefix.
    ''' </summary>
    Public Const [UpdateManagingSubscribers] As String = ClassName & ".UPDATE.Managers"
#End Region

  End Class

End Namespace
