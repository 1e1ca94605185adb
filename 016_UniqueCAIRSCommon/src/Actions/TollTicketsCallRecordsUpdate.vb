' Defines the action keys for updating call records on toll tickets: the six standard keys plus
' one list key for call records tied to toll tickets. GetAllActions hands the basic keys to the
' shared helper and adds the call-record key when sub-actions are requested. The IActionBasic
' properties each return their matching constant, and DisplayList is created lazily and cached per
' instance.
#Region "Imports"

Imports Unique.Configuration
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.CAIRS.Common.Display

#End Region

Namespace Actions

  ''' <summary>
  ''' Holds only the cached display list as state; every other member returns a constant or a
  ''' type-derived value.
  ''' </summary>
  Public Class TollTicketsCallRecordsUpdate
    Implements IActionClass
    Implements IActionBasic

#Region "Constants"

    ''' <summary>
    ''' All keys below start with "TollTicketsCallRecordsUpdate.", so this name decides every key
    ''' value.
    ''' </summary>
    Public Const ClassName As String = "TollTicketsCallRecordsUpdate"

    Public Const [Insert] As String = ClassName & ".INSERT"
    Public Const [InsertBegin] As String = ClassName & ".INSERT.BEGIN"
    Public Const [Update] As String = ClassName & ".UPDATE"
    Public Const [Delete] As String = ClassName & ".DELETE"
    Public Const [List] As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    ''' <summary>
    ''' Resolves to "TollTicketsCallRecordsUpdate.LIST.CallRecordsAssociatedWithTollTickets" and is
    ''' not exposed through any interface property, only through GetAllActions.
    ''' </summary>
    Public Const [CallRecordsAssociatedWithTollTickets] As String = ClassName & ".LIST.CallRecordsAssociatedWithTollTickets"

#End Region


    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
      Get
        Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
    End Property

    ''' <summary>
    ''' Builds a new table per call, held in the function-name variable that VB returns at End
    ''' Function.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
      ''################################################################################################################################
      ''   Usage: 	    Returns the keys and key descriptions for all of the actions in the class including sub-actions
      ''   Input:         {Boolean[]} includeSubActions determines if sub action are retrieved or not.
      ''	  Output:        {Hashtable} containing the key and its description ACTIONKEY   Description of the action
      ''################################################################################################################################
      GetAllActions = New System.Collections.Hashtable
      ' Receives this instance and the flag, so the basic keys are in the table before the
      ' sub-action is added.
      AddBasicActionsToHashTable(GetAllActions, Me, includeSubActions)

      If includeSubActions Then
        ' Adds the call-record key with the Client, Server and WebService targets; with the flag
        ' False it is left out.
        AddActionToHashTable(GetAllActions, [CallRecordsAssociatedWithTollTickets], New Execute() {Execute.Client, Execute.Server, Execute.WebService})
      End If
    End Function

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

    ''' <summary>
    ''' Backing field for DisplayList; stays Nothing until first read.
    ''' </summary>
    Private m_displayList As Display.Keys.TollTicketsCallRecordsUpdate.DisplayList
    ''' <summary>
    ''' Creates the DisplayList on first read and returns that same object on later reads.
    ''' </summary>
    Public ReadOnly Property DisplayList() As Display.Keys.TollTicketsCallRecordsUpdate.DisplayList
      Get
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.TollTicketsCallRecordsUpdate.DisplayList
        End If
        Return m_displayList
      End Get
    End Property

  End Class

End Namespace
