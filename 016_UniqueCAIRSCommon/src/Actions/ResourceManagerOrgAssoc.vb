' Supplies the keys for linking resource managers to organizations, served through
' IActionOrganizationAssociation instead of the basic insert/update set. The constant named List
' holds "ResourceManagerOrgAssoc.SELECT" and is handed out as the select-association key, while
' the constant named Insert holds "ResourceManagerOrgAssoc.UPDATE" and is handed out as the
' update-association key. GetAllActions registers these through the organization-association
' helper and adds the begin key only when sub-actions are requested.
Option Explicit On
Option Strict On

Imports Unique.Configuration
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities 
Imports Unique.CAIRS.Common.Schema.Interfaces.Bases.Association.Organization

Namespace Actions
  
  ''' <summary>
  ''' Stateless; the association schema property returns Nothing rather than an object.
  ''' </summary>
  Public Class ResourceManagerOrgAssoc
    Implements IActionClass
    Implements IActionOrganizationAssociation

#Region "ACTIONS"
#Region "Constants"
    ''######################################################################
    ''   Usage:  Class Name 
    ''######################################################################
    Public Const ClassName As String = "ResourceManagerOrgAssoc"

    ''######################################################################
    ''   Usage:  ACTION DEFINTIONS 
    ''######################################################################
    Public Const [List] As String = ClassName & ".SELECT"
    ''' <summary>
    ''' The value ends in ".UPDATE", and this is the key UpdateOrganizationAssociationKey returns.
    ''' </summary>
    Public Const [Insert] As String = ClassName & ".UPDATE"
    ''' <summary>
    ''' Resolves to "ResourceManagerOrgAssoc.UPDATE.BEGIN" and enters the action table only through
    ''' the sub-action branch.
    ''' </summary>
    Public Const [InsertBegin] As String = ClassName & ".UPDATE.BEGIN"
#End Region

#Region "Keys"

    ''' <summary>
    ''' AddOrganizationAssocActionsToHashTable gets no includeSubActions flag, so its share of the
    ''' new table is the same whichever way the flag is set.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
      ''################################################################################################################################
      ''   Usage: 	Returns the keys and key descriptions for all of the actions in the class including sub-actions
      ''   Input:   {Boolean[]} includeSubActions determines if sub action are retrieved or not.
      ''	Output:    {Hashtable} containing the key and its description ACTIONKEY   Description of the action
      ''################################################################################################################################
      GetAllActions = New System.Collections.Hashtable

      ''Add Org Assoc actions
      AddOrganizationAssocActionsToHashTable(GetAllActions, Me)

      ''Subaction
      If includeSubActions Then
        ' Registers the begin key with the Client, Server and WebService targets.
        AddActionToHashTable(GetAllActions, InsertBegin, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
      End If

    End Function

#End Region

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
      Get
        Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
    End Property

    Public ReadOnly Property OrganizationAssociationSchema() As Schema.Interfaces.IClsOrganizationAssociationSchema Implements IActionOrganizationAssociation.OrganizationAssociationSchema
      Get
        ' Callers receive Nothing here; using the result without a null check would raise a
        ' NullReferenceException.
        Return Nothing
      End Get
    End Property

    Public ReadOnly Property SelectOrganizationAssociationKey() As String Implements IActionOrganizationAssociation.SelectOrganizationAssociationKey
      Get
        ' Returns "ResourceManagerOrgAssoc.SELECT", the value of the constant named List.
        Return [List]
      End Get
    End Property

    Public ReadOnly Property UpdateOrganizationAssociationKey() As String Implements IActionOrganizationAssociation.UpdateOrganizationAssociationKey
      Get
        Return [Insert]
      End Get
    End Property

#End Region

  End Class

End Namespace
