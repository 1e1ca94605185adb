' Defines and registers the action keys for configuration packages. Besides the basic CRUD keys,
' the class exposes a summary-list key and select/update keys for both site and organization
' associations through the matching IAction interfaces. GetAllActions always adds the basic
' actions first, then the site-association and organization-association actions through AddAssoc,
' whatever includeSubActions is. It adds ListSummary and SelectOrgAssocBegin only when sub-actions
' are requested. The site-association schema is created once per instance and cached, while the
' organization-association schema is built anew on every read.
Imports Unique.CoreBase
Imports Unique.Utilities.StringManip
Imports Unique.CoreBase.CRUD
Imports Unique.Utilities.EnumerationDescriptions
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class ConfigurationPackage
    Implements IActionClass
    Implements IActionBasic
    Implements IActionSummaryList
    Implements IActionSiteAssociation
    Implements IActionOrganizationAssociation

#Region " Constants "

    Public Const ClassName As String = "ConfigurationPackage"
    Public Const Insert As String = ClassName & crud.Insert
    Public Const InsertBegin As String = ClassName & crud.insertBegin
    Public Const Update As String = ClassName & crud.UPDATE
    Public Const Delete As String = ClassName & crud.DELETE
    Public Const List As String = ClassName & crud.LIST
    Public Const [Select] As String = ClassName & crud.SELECT
    ''' <summary>
    ''' Same class prefix and list suffix as List, with ".Summary" appended, so it is always the
    ''' List key plus ".Summary"; ListSummaryKey returns it.
    ''' </summary>
    Public Const ListSummary As String = ClassName & CRUD.List & ".Summary"
    ''' <summary>
    ''' Association keys use literal suffixes instead of crud members, so SelectSiteAssoc is exactly
    ''' "ConfigurationPackage.SelectSiteAssoc".
    ''' </summary>
    Public Const SelectSiteAssoc As String = ClassName & ".SelectSiteAssoc"
    Public Const UpdateSiteAssoc As String = ClassName & ".UpdateSiteAssoc"
    Public Const SelectOrgAssoc As String = ClassName & ".SelectOrgAssoc"
    Public Const UpdateOrgAssoc As String = ClassName & ".UpdateOrgAssoc"
    ''' <summary>
    ''' Built on SelectOrgAssoc, giving "ConfigurationPackage.SelectOrgAssoc.BEGIN"; it is
    ''' registered only as a sub-action in GetAllActions.
    ''' </summary>
    Public Const SelectOrgAssocBegin As String = SelectOrgAssoc & ".BEGIN"

#End Region

#Region "IActionBasic implementation"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return ConfigurationPackage.Delete
        End Get
    End Property
    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return ConfigurationPackage.InsertBegin
        End Get
    End Property
    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return ConfigurationPackage.Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return ConfigurationPackage.List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return ConfigurationPackage.Select
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return ConfigurationPackage.Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions

        ' create a temporary hashtable for use in adding items to the global hashtable
        Dim _hstAllActions As New Hashtable

        ' ADD BASIC ACTIONS (INSERT, UPDATE, DELETE, LIST & SELECT)
        AddBasic.AddBasicActionsToHashTable(_hstAllActions, Me, includeSubActions)
        ' The site and organization association actions are added on every call, even when
        ' includeSubActions is False, and receive this instance as their source.
        AddAssoc.AddSiteAssocActionsToHashTable(_hstAllActions, Me)
        AddAssoc.AddOrganizationAssocActionsToHashTable(_hstAllActions, Me)

        If includeSubActions Then
            ' ListSummary and SelectOrgAssocBegin can each run on Client, Server and WebService,
            ' and appear only when sub-actions are requested.
            AddBasic.AddActionToHashTable(_hstAllActions, ConfigurationPackage.ListSummary, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
            AddBasic.AddActionToHashTable(_hstAllActions, ConfigurationPackage.SelectOrgAssocBegin, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        End If
        Return _hstAllActions

    End Function

#End Region

#Region " Summary List "

    Public ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
        Get
            Return ConfigurationPackage.ListSummary
        End Get
    End Property

#End Region

#Region "Site Association"

    Public ReadOnly Property SiteAssociationSchema() As Schema.Interfaces.IClsSiteAssociationSchema Implements IActionSiteAssociation.SiteAssociationSchema
        Get
            ' Lazy creation: the first read builds the ConfigurationPackageSiteAssoc schema
            ' object, and later reads on the same instance return that same object.
            If m_schSiteAssoc Is Nothing Then
                m_schSiteAssoc = New DTO.Table.ConfigurationPackageSiteAssoc.SchemaName
            End If
            Return m_schSiteAssoc
        End Get
    End Property
    Private m_schSiteAssoc As Schema.Interfaces.IClsSiteAssociationSchema

    Public ReadOnly Property SelectSiteAssociationKey As String Implements IActionSiteAssociation.SelectSiteAssociationKey
        Get
            Return ConfigurationPackage.SelectSiteAssoc
        End Get
    End Property

    Public ReadOnly Property UpdateSiteAssociationKey As String Implements IActionSiteAssociation.UpdateSiteAssociationKey
        Get
            Return ConfigurationPackage.UpdateSiteAssoc
        End Get
    End Property

#End Region

#Region " Organization Association "

    Public ReadOnly Property OrganizationAssociationSchema As Schema.Interfaces.IClsOrganizationAssociationSchema Implements IActionOrganizationAssociation.OrganizationAssociationSchema
        Get
            ' Unlike SiteAssociationSchema, nothing is cached here, so each read returns a new
            ' schema object and two reads never give the same reference.
            Return New Schema.ConfigurationPackageOrgAssoc
        End Get
    End Property

    Public ReadOnly Property SelectOrganizationAssociationKey As String Implements IActionOrganizationAssociation.SelectOrganizationAssociationKey
        Get
            Return ConfigurationPackage.SelectOrgAssoc
        End Get
    End Property

    Public ReadOnly Property UpdateOrganizationAssociationKey As String Implements IActionOrganizationAssociation.UpdateOrganizationAssociationKey
        Get
            Return ConfigurationPackage.UpdateOrgAssoc
        End Get
    End Property

#End Region

End Class
End Namespace
