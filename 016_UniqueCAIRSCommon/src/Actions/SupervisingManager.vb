' Defines the action keys for supervising managers across three roles: the six basic operations,
' organization association and site association. Each interface property returns one of the class
' constants, and the two schema properties build a new schema object on every read. GetAllActions
' fills one Hashtable through three helpers in turn, and DisplayList is created lazily on first
' read and kept in a field for that instance.
Option Explicit On
Option Strict On

#Region "Imports"

Imports Unique.Configuration
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.CAIRS.Common.Display
Imports Unique.DTO.Table.SupervisingManagerSiteAssoc
#End Region

Namespace Actions
  
  ''' <summary>
  ''' Implements four interfaces, so the same instance is handed to the basic, organization and site
  ''' helpers in GetAllActions.
  ''' </summary>
  Public Class SupervisingManager
    Implements IActionClass
    Implements IActionBasic
    Implements IActionSiteAssociation
    Implements IActionOrganizationAssociation

#Region "Constants"
    ''######################################################################
    ''   Usage:  Class Name 
    ''######################################################################
    Public Const ClassName As String = "SupervisingManager"

    ''######################################################################
    ''   Usage:  ACTION DEFINTIONS 
    ''######################################################################
    Public Const [Insert] As String = ClassName & ".INSERT"
    ''' <summary>
    ''' Resolves to "SupervisingManager.INSERT.BEGIN"; the basic keys all use a dot and an
    ''' upper-case suffix.
    ''' </summary>
    Public Const [InsertBegin] As String = ClassName & ".INSERT.BEGIN"
    Public Const [Update] As String = ClassName & ".UPDATE"
    Public Const [Delete] As String = ClassName & ".DELETE"
    Public Const [List] As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    ''' <summary>
    ''' The association keys append a mixed-case suffix with a single dot, for example
    ''' "SupervisingManager.ListOrgAssoc", and are served only through the two association
    ''' interfaces.
    ''' </summary>
    Public Const ListOrgAssoc As String = ClassName & ".ListOrgAssoc"
    Public Const UpdateOrgAssoc As String = ClassName & ".UpdateOrgAssoc"
    Public Const ListSiteAssoc As String = ClassName & ".ListSiteAssoc"
    Public Const UpdateSiteAssoc As String = ClassName & ".UpdateSiteAssoc"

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
        Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
    End Property

    ''' <summary>
    ''' The three helpers fill the same table in order: basic keys first, which alone receive
    ''' includeSubActions, then organization keys, then site keys; the association keys go in
    ''' whatever the flag is.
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

      ''Add Org Assoc actions
      AddOrganizationAssocActionsToHashTable(GetAllActions, Me)

      ''Add Site Assoc actions
      AddSiteAssocActionsToHashTable(GetAllActions, Me)

      ''Subaction
      If includeSubActions Then

      End If

      ' Returns the same table object the helpers filled; the function-name variable already holds
      ' it.
      Return GetAllActions
    End Function

#End Region

#Region "Framework Attributes"

    ''' <summary>
    ''' Backing field for DisplayList; stays Nothing until the property is first read.
    ''' </summary>
    Private m_displayList As Display.Keys.SupervisingManager.DisplayList
    ''' <summary>
    ''' Creates the DisplayList on first read and returns that same object on every later read from
    ''' this instance.
    ''' </summary>
    Public ReadOnly Property DisplayList() As Display.Keys.SupervisingManager.DisplayList
      Get
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.SupervisingManager.DisplayList
        End If
        Return m_displayList
      End Get
    End Property
#End Region

#Region "Interface IActionOrganizationAssociation"

    Public ReadOnly Property OrganizationAssociationSchema() As Schema.Interfaces.IClsOrganizationAssociationSchema Implements IActionOrganizationAssociation.OrganizationAssociationSchema
      Get
        ' A new SupervisingManagerOrgAssoc is built on every read, so two reads never return the
        ' same object.
        Return New Schema.SupervisingManagerOrgAssoc
      End Get
    End Property

    Public ReadOnly Property SelectOrganizationAssociationKey() As String Implements IActionOrganizationAssociation.SelectOrganizationAssociationKey
      Get
        ' Returns "SupervisingManager.ListOrgAssoc"; UpdateOrganizationAssociationKey returns its
        ' update pair.
        Return ListOrgAssoc
      End Get
    End Property

    Public ReadOnly Property UpdateOrganizationAssociationKey() As String Implements IActionOrganizationAssociation.UpdateOrganizationAssociationKey
      Get
        Return UpdateOrgAssoc
      End Get
    End Property

#End Region

#Region "Interface IActionSiteAssociation"

    Public ReadOnly Property SelectSiteAssociationKey() As String Implements IActionSiteAssociation.SelectSiteAssociationKey
      Get
        Return ListSiteAssoc
      End Get
    End Property

    Public ReadOnly Property SiteAssociationSchema() As Schema.Interfaces.IClsSiteAssociationSchema Implements IActionSiteAssociation.SiteAssociationSchema
      Get
        ' SchemaName resolves through the imported Unique.DTO.Table.SupervisingManagerSiteAssoc
        ' namespace; like the organization schema, a new instance is made on each read.
        Return New SchemaName
      End Get
    End Property

    Public ReadOnly Property UpdateSiteAssociationKey() As String Implements IActionSiteAssociation.UpdateSiteAssociationKey
      Get
        ' Returns "SupervisingManager.UpdateSiteAssoc", the update partner of ListSiteAssoc.
        Return UpdateSiteAssoc
      End Get
    End Property

#End Region

  End Class

End Namespace
