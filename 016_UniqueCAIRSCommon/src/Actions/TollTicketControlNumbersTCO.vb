' Supplies a reduced key set for TCO control numbers: only a list key and a summary-list key are
' defined. The IActionBasic properties return the list key and String.Empty for every other
' operation, ListSummaryKey returns the summary key, and GetAllActions adds that summary key only
' when sub-actions are requested. DisplayList is built lazily and cached in a field for the
' instance.
Option Explicit On
Option Strict On

Imports Unique.Configuration
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.CAIRS.Common.Display

Namespace Actions

  ''' <summary>
  ''' Only List and ListSummary are real keys; every other basic role is empty.
  ''' </summary>
  Public Class TollTicketControlNumbersTCO
    Implements IActionClass
    Implements IActionBasic
    Implements IActionSummaryList

#Region "Constants"
    ''######################################################################
    ''   Usage:  Class Name 
    ''######################################################################
    Public Const ClassName As String = "TollTicketControlNumbersTCO"

    ''######################################################################
    ''   Usage:  ACTION DEFINTIONS 
    ''######################################################################

    Public Const ListSummary As String = ClassName & ".LIST.Summary"
    ''' <summary>
    ''' Resolves to "TollTicketControlNumbersTCO.LIST"; the summary key is
    ''' "TollTicketControlNumbersTCO.LIST.Summary".
    ''' </summary>
    Public Const [List] As String = ClassName & ".LIST"


#End Region

#Region "Framework Interface"
#Region "KEYS"
    ''########################################################################################
    ''   Usage: Class Interface
    ''   Description:
    ''	
    ''########################################################################################
    Public ReadOnly Property ListSummaryKey() As String Implements IActionSummaryList.ListSummaryKey
      Get
        ' Returns "TollTicketControlNumbersTCO.LIST.Summary", the same value registered as a
        ' sub-action in GetAllActions.
        Return ListSummary
      End Get
    End Property

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
      Get
        ' No delete operation exists here, so an empty string is returned; the same holds for the
        ' insert, insert-begin, select and update properties.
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
        ' The only basic property that returns a real key.
        Return List
      End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
      Get
        Return String.Empty
      End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
      Get
        Return String.Empty
      End Get
    End Property

#End Region

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
      Get
        Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
    End Property

    ''' <summary>
    ''' Builds a new table per call; AddBasicActionsToHashTable sees this instance, whose only
    ''' non-empty basic key is ListKey.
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
        ' Adds the summary key with the Client, Server and WebService targets; with the flag False
        ' it is left out.
        AddActionToHashTable(GetAllActions, ListSummary, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
      End If
    End Function

#End Region

#Region "Framework Attributes"

    ''' <summary>
    ''' Backing field for DisplayList; stays Nothing until the property is first read.
    ''' </summary>
    Private m_displayList As Display.Keys.TollTicketControlNumbersTCO.DisplayList
    ''' <summary>
    ''' Creates the DisplayList on first read and then returns that same object.
    ''' </summary>
    Public ReadOnly Property DisplayList() As Display.Keys.TollTicketControlNumbersTCO.DisplayList
      Get
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.TollTicketControlNumbersTCO.DisplayList
        End If
        Return m_displayList
      End Get
    End Property

#End Region

  End Class

End Namespace
