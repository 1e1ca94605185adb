' Supplies the action keys for associating supervising managers with accounts, as a partial basic
' set plus an account-search key. Insert, update, delete and list map to constants, while the
' insert-begin and select properties return String.Empty because the group defines no such keys.
' GetAllActions registers the basic keys and, on request, the search key, which is also what
' IActionAccountAssociation exposes as ListSearchAccountKey. Two display objects are created
' lazily and cached per instance, and the account schema is built anew on each read.
#Region "Imports"

Imports Unique.Configuration
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.Interfaces.Bases.Association.Account
Imports Unique.CAIRS.Common.Display

#End Region

Namespace Actions
  
  ''' <summary>
  ''' Exposes the same search key through both GetAllActions and the account-association interface.
  ''' </summary>
  Public Class SupervisingManagerAccountAssociation
    Implements IActionClass
    Implements IActionBasic
    Implements IActionAccountAssociation

#Region "Constants"
    ''######################################################################
    ''   Usage:  Class Name 
    ''######################################################################
    Public Const ClassName As String = "SupervisingManagerAccountAssociation"

    ''######################################################################
    ''   Usage:  ACTION DEFINTIONS 
    ''######################################################################
    Public Const [Insert] As String = ClassName & ".INSERT"
    ''' <summary>
    ''' Resolves to "SupervisingManagerAccountAssociation.UPDATE"; there are no InsertBegin or
    ''' Select constants here.
    ''' </summary>
    Public Const [Update] As String = ClassName & ".UPDATE"
    Public Const [Delete] As String = ClassName & ".DELETE"
    Public Const [List] As String = ClassName & ".LIST"

    ''' <summary>
    ''' Resolves to "SupervisingManagerAccountAssociation.LIST.Search"; it is both the registered
    ''' sub-action and the value of ListSearchAccountKey.
    ''' </summary>
    Public Const ListSearchAccount As String = ClassName & ".LIST.Search"
#End Region

#Region "Framework Interface"

#Region "KEYS"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
      Get
        Return Delete
      End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
      Get
        ' No insert-begin key exists for this group, so an empty string is returned instead.
        Return String.Empty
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
        ' No select key is defined, so String.Empty is returned rather than Nothing.
        Return String.Empty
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
        Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
    End Property

    ''' <summary>
    ''' Each call builds a new table; the search key is added only when includeSubActions is True.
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
        ' Registers the search key with the Client, Server and WebService targets.
        AddActionToHashTable(GetAllActions, ListSearchAccount, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
      End If
    End Function
#End Region

#Region "Attributes"

    Private m_displayList As Display.Keys.SupervisingManagerAccountAssociation.DisplayList
    ''' <summary>
    ''' Separate cache for the search display, filled on its own first read and independent of
    ''' m_displayList.
    ''' </summary>
    Private m_displayListSearch As Display.Keys.SupervisingManagerAccountAssociation.DisplayListSearch

    ''' <summary>
    ''' Creates the DisplayList on first read and returns that same object afterwards.
    ''' </summary>
    Public ReadOnly Property DisplayList() As Display.Keys.SupervisingManagerAccountAssociation.DisplayList
      Get
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.SupervisingManagerAccountAssociation.DisplayList
        End If
        Return m_displayList
      End Get
    End Property


    ''' <summary>
    ''' Same lazy pattern as DisplayList, but for the search display.
    ''' </summary>
    Public ReadOnly Property DisplayListSearch() As Display.Keys.SupervisingManagerAccountAssociation.DisplayListSearch
      Get
        If m_displayListSearch Is Nothing Then
          m_displayListSearch = New Display.Keys.SupervisingManagerAccountAssociation.DisplayListSearch
        End If
        Return m_displayListSearch
      End Get
    End Property

#End Region

#Region "Interface IActionAccountAssociation"
    Public ReadOnly Property AccountAssociationSchema() As Schema.Interfaces.IClsAccountAssociationSchema Implements IActionAccountAssociation.AccountAssociationSchema
      Get
        ' A new SupervisingManagerDirectAccountAssoc is built on every read, so callers do not
        ' share one schema object.
        Return New Schema.SupervisingManagerDirectAccountAssoc
      End Get

    End Property

    Public ReadOnly Property ListSearchAccountKey() As String Implements IActionAccountAssociation.ListSearchAccountKey
      Get
        Return ListSearchAccount
      End Get
    End Property
#End Region

  End Class

End Namespace
