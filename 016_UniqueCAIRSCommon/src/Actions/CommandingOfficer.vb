' Publishes the action keys for the CommandingOfficer group: each key is the class name joined to
' an operation suffix, so every value starts with "CommandingOfficer.". The IActionBasic
' properties hand those constants out by role, ActionGroupName builds a display label from the
' runtime type name, and GetAllActions builds a new Hashtable from the basic keys plus, when
' asked, the managed-subscriber list key. The class holds no fields, so every instance answers the
' same way and the members can be called in any order.
#Region "Imports"

Imports Unique.Configuration
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities 
Imports Unique.CAIRS.Common.Schema.Interfaces

#End Region

Namespace Actions

  ''' <summary>
  ''' Stateless holder of action keys; the framework reaches them through the two implemented
  ''' interfaces rather than through the constants directly.
  ''' </summary>
  Public Class CommandingOfficer
    Implements IActionClass
    Implements IActionBasic

#Region "Constants"
    ''######################################################################
    ''   Usage:  Class Name 
    ''######################################################################
    Public Const ClassName As String = "CommandingOfficer"

    ''######################################################################
    ''   Usage:  ACTION DEFINTIONS 
    ''######################################################################
    Public Const [Insert] As String = ClassName & ".INSERT"
    ''' <summary>
    ''' Resolves to "CommandingOfficer.INSERT.BEGIN", a key of its own even though it starts with
    ''' the whole text of Insert.
    ''' </summary>
    Public Const [InsertBegin] As String = ClassName & ".INSERT.BEGIN"
    Public Const [Update] As String = ClassName & ".UPDATE"
    Public Const [Delete] As String = ClassName & ".DELETE"
    Public Const [List] As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    'List Actions
    Public Const [ListManagedSubscribers] As String = ClassName & ".LIST.Managed"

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
        ' The brackets only let the keyword Select be used as a name; the value returned is
        ' "CommandingOfficer.SELECT".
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
        ' Me.GetType().Name is the runtime type name without its namespace, so a derived class
        ' would be labelled with its own name.
        Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
    End Property

    ''' <summary>
    ''' Each call builds a new table held in the function-name variable, which VB returns at End
    ''' Function, so a caller can change its copy without affecting later calls.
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
        ' Adds "CommandingOfficer.LIST.Managed" with the Client, Server and WebService targets;
        ' with includeSubActions False the table holds only what AddBasicActionsToHashTable put
        ' there.
        AddActionToHashTable(GetAllActions, ListManagedSubscribers, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
      End If

    End Function

#End Region

  End Class

End Namespace
