' Defines the six standard action keys for toll-ticket operator-station phone numbers, each formed
' as the class name plus an operation suffix such as ".DELETE". The IActionBasic properties each
' return their matching constant; they are listed in a different order from other groups, which
' has no effect. GetAllActions fills a new Hashtable through AddBasicActionsToHashTable and adds
' no sub-actions of its own. DisplayList is created on first read and cached in a field.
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
  ''' Apart from the cached display list the class holds no state.
  ''' </summary>
  Public Class TollTicketOpStationPhnNum
    Implements IActionClass
    Implements IActionBasic

#Region "Constants"
    ''######################################################################
    ''   Usage:  Class Name 
    ''######################################################################
    Public Const ClassName As String = "TollTicketOpStationPhnNum"

    ''######################################################################
    ''   Usage:  ACTION DEFINTIONS 
    ''######################################################################
    Public Const [Insert] As String = ClassName & ".INSERT"
    ''' <summary>
    ''' Resolves to "TollTicketOpStationPhnNum.INSERT.BEGIN", distinct from Insert's
    ''' "TollTicketOpStationPhnNum.INSERT".
    ''' </summary>
    Public Const [InsertBegin] As String = ClassName & ".INSERT.BEGIN"
    Public Const [Update] As String = ClassName & ".UPDATE"
    Public Const [Delete] As String = ClassName & ".DELETE"
    Public Const [List] As String = ClassName & ".LIST"
    ''' <summary>
    ''' The brackets only allow the keyword as a name; the value is
    ''' "TollTicketOpStationPhnNum.SELECT".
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
    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
      Get
        ' Each property below returns the constant of the same role; none returns an empty string.
        Return InsertBegin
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

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
      Get
        Return Delete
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

#End Region

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
      Get
        ' The label follows the runtime type name rather than ClassName.
        Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
    End Property

    ''' <summary>
    ''' A new table per call; the includeSubActions block adds nothing, so the flag acts only
    ''' through AddBasicActionsToHashTable.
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

#Region "Attributes"
    ''' <summary>
    ''' Backing field for DisplayList; Nothing until the property is first read.
    ''' </summary>
    Private m_displayList As Display.Keys.TollTicketOpStationPhnNum.DisplayList
    ''' <summary>
    ''' Creates the DisplayList on first read and returns that same object afterwards for this
    ''' instance.
    ''' </summary>
    Public ReadOnly Property DisplayList() As Display.Keys.TollTicketOpStationPhnNum.DisplayList
      Get
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.TollTicketOpStationPhnNum.DisplayList
        End If
        Return m_displayList
      End Get
    End Property
#End Region

  End Class

End Namespace
