' Defines the action keys for toll-ticket control numbers: the six basic keys, a summary-list key
' and nine operation-specific keys. Each key is the class name, an operation word such as
' ".SELECT" and, for the specific ones, a name suffix. GetAllActions registers the basic keys
' through the shared helper and, when sub-actions are requested, adds all ten non-basic keys with
' the Client, Server and WebService targets. The IActionBasic and IActionSummaryList properties
' return the matching constants, and DisplayList is created once per instance on first read.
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
  ''' Implements IActionSummaryList in addition to the basic set, exposing ListSummary through
  ''' ListSummaryKey.
  ''' </summary>
  Public Class TollTicketControlNumbers
    Implements IActionClass
    Implements IActionBasic
    Implements IActionSummaryList

#Region "Constants"

    ''' <summary>
    ''' Every key below is built from this name, so renaming it changes every key value.
    ''' </summary>
    Public Const ClassName As String = "TollTicketControlNumbers"

    ''' <summary>
    ''' Resolves to "TollTicketControlNumbers.LIST.Summary"; it is both a sub-action and the value
    ''' of ListSummaryKey.
    ''' </summary>
    Public Const ListSummary As String = ClassName & ".LIST.Summary"
    Public Const [Insert] As String = ClassName & ".INSERT"
    Public Const [InsertBegin] As String = ClassName & ".INSERT.BEGIN"
    Public Const [Update] As String = ClassName & ".UPDATE"
    Public Const [Delete] As String = ClassName & ".DELETE"
    Public Const [List] As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"
    ''' <summary>
    ''' Resolves to "TollTicketControlNumbers.DELETE.DeleteVIPControlNumber", filed under the DELETE
    ''' word.
    ''' </summary>
    Public Const [DeleteVIPControlNumber] As String = ClassName & ".DELETE.DeleteVIPControlNumber"
    Public Const [CreateManualControlNumbers] As String = ClassName & ".INSERT.CreateManualControlNumbers"
    ''' <summary>
    ''' Filed under the SELECT word even though its name speaks of creation:
    ''' "TollTicketControlNumbers.SELECT.CreateVIPControlNumber".
    ''' </summary>
    Public Const [CreateVIPControlNumber] As String = ClassName & ".SELECT.CreateVIPControlNumber"
    Public Const [ListOfControlNumbersOfVariousTypes] As String = ClassName & ".LIST.ListOfControlNumbersOfVariousTypes"
    Public Const [ValidateControlNumber] As String = ClassName & ".SELECT.ValidateControlNumber"
    Public Const [ChangeControlNumberStatus] As String = ClassName & ".UPDATE.ChangeControlNumberStatus"
    ''' <summary>
    ''' Unlike its neighbours it has no brackets, which makes no difference to the value,
    ''' "TollTicketControlNumbers.UPDATE.SaveControlNumberAssignedRecord".
    ''' </summary>
    Public Const SaveControlNumberAssignedRecord As String = ClassName & ".UPDATE.SaveControlNumberAssignedRecord"
    Public Const [ExpiredControlNumbersForParticularMonthOrNot] As String = ClassName & ".SELECT.ExpiredControlNumbersForParticularMonthOrNot"
    Public Const [AddMoreControlNumbersForTCO] As String = ClassName & ".INSERT.AddMoreControlNumbersForTCO"

#End Region

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
      Get
        Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
    End Property

    ''' <summary>
    ''' Builds a new table per call; with includeSubActions True it receives ten extra keys, one for
    ''' each constant beyond the six basic ones.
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
        ' Each of the ten calls passes a new Execute array with Client, Server and WebService, so
        ' every sub-action gets the same three targets.
        AddActionToHashTable(GetAllActions, [CreateManualControlNumbers], New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        AddActionToHashTable(GetAllActions, [CreateVIPControlNumber], New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        AddActionToHashTable(GetAllActions, [ListOfControlNumbersOfVariousTypes], New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        AddActionToHashTable(GetAllActions, [ValidateControlNumber], New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        AddActionToHashTable(GetAllActions, SaveControlNumberAssignedRecord, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        AddActionToHashTable(GetAllActions, [ExpiredControlNumbersForParticularMonthOrNot], New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        AddActionToHashTable(GetAllActions, [AddMoreControlNumbersForTCO], New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        AddActionToHashTable(GetAllActions, [ListSummary], New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        AddActionToHashTable(GetAllActions, [ChangeControlNumberStatus], New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        ' Last sub-action; with the flag False none of these ten keys appear.
        AddActionToHashTable(GetAllActions, [DeleteVIPControlNumber], New Execute() {Execute.Client, Execute.Server, Execute.WebService})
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
    ''' Returns "TollTicketControlNumbers.LIST.Summary", the same key added as a sub-action above.
    ''' </summary>
    Public ReadOnly Property ListSummaryKey() As String Implements IActionSummaryList.ListSummaryKey
      Get
        Return ListSummary
      End Get
    End Property
#Region "Attributes"


    ''' <summary>
    ''' Backing field for DisplayList; Nothing until first read.
    ''' </summary>
    Private m_displayList As Display.Keys.TollTicketControlNumbers.DisplayList
    ''' <summary>
    ''' Creates the DisplayList on first read and returns that same object on later reads from this
    ''' instance.
    ''' </summary>
    Public ReadOnly Property DisplayList() As Display.Keys.TollTicketControlNumbers.DisplayList
      Get
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.TollTicketControlNumbers.DisplayList
        End If
        Return m_displayList
      End Get
    End Property

#End Region

  End Class

End Namespace
