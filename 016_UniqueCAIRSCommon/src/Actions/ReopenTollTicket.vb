' Describes an action group with a single real operation, the update key
' "ReopenTollTicket.UPDATE". IActionBasic is still implemented in full, but every property other
' than UpdateKey returns String.Empty, which marks that operation as absent for this group.
' GetAllActions passes this instance to AddBasicActionsToHashTable and adds no sub-actions of its
' own.
Option Explicit On
Option Strict On

Imports Unique.Configuration
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.Utilities  

Namespace Actions
  
  ''' <summary>
  ''' Stateless; the only constant besides ClassName is Update.
  ''' </summary>
  Public Class ReopenTollTicket
    Implements IActionClass
    Implements IActionBasic

#Region "Constants"
    ''######################################################################
    ''   Usage:  Class Name 
    ''######################################################################
    Public Const ClassName As String = "ReopenTollTicket"

    ''######################################################################
    ''   Usage:  ACTION DEFINTIONS 
    ''######################################################################
    Public Const [Update] As String = ClassName & ".UPDATE"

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
        ' No delete key exists for this group, so an empty string is returned; callers get
        ' String.Empty, never Nothing, from each of these five properties.
        Return String.Empty
      End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
      Get
        Return String.Empty
      End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
      Get
        Return String.Empty
      End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
      Get
        Return String.Empty
      End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
      Get
        Return String.Empty
      End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
      Get
        ' The only property that returns a real key, "ReopenTollTicket.UPDATE".
        Return Update
      End Get
    End Property

#End Region

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
      Get
        ' The label is derived from the runtime type name, not from ClassName.
        Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
    End Property

    ''' <summary>
    ''' Builds a new table per call; its contents come from AddBasicActionsToHashTable working on
    ''' this instance, whose one non-empty basic key is UpdateKey, and the empty includeSubActions
    ''' block changes nothing.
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
