' Supplies the six standard action keys for the ControlNumbersAssigned group, each formed as the
' class name plus an operation suffix such as ".LIST". The IActionBasic properties map one to one
' onto those constants, ActionGroupName derives a label from the type name, and GetAllActions
' gathers the keys into a new Hashtable. No sub-actions are defined, so the table's contents
' depend only on AddBasicActionsToHashTable.
#Region "Imports"

Imports Unique.DTO
Imports Unique.Configuration
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.CAIRS.Common.Display

#End Region


Namespace Actions
  
  ''' <summary>
  ''' Holds no state; every member returns a constant or a value derived from the type.
  ''' </summary>
  Public Class ControlNumbersAssigned
    Implements IActionClass
    Implements IActionBasic

#Region "Constants"
    ''######################################################################
    ''   Usage:  Class Name 
    ''######################################################################
    Public Const ClassName As String = "ControlNumbersAssigned"

    ''######################################################################
    ''   Usage:  ACTION DEFINTIONS 
    ''######################################################################
    Public Const [Insert] As String = ClassName & ".INSERT"
    ''' <summary>
    ''' Resolves to "ControlNumbersAssigned.INSERT.BEGIN"; the other keys follow the same pattern,
    ''' for example Update is "ControlNumbersAssigned.UPDATE".
    ''' </summary>
    Public Const [InsertBegin] As String = ClassName & ".INSERT.BEGIN"
    Public Const [Update] As String = ClassName & ".UPDATE"
    Public Const [Delete] As String = ClassName & ".DELETE"
    Public Const [List] As String = ClassName & ".LIST"
    ''' <summary>
    ''' Bracketed because Select is a VB keyword; the value is "ControlNumbersAssigned.SELECT".
    ''' </summary>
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
        ' The label comes from the runtime type name, so it follows the class name rather than the
        ' ClassName constant if the two ever differ.
        Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
    End Property

    ''' <summary>
    ''' A new table is made per call; since the includeSubActions block adds nothing, the flag takes
    ''' effect only through AddBasicActionsToHashTable, which receives it together with this
    ''' instance.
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
      End If

    End Function

#End Region

  End Class

End Namespace
