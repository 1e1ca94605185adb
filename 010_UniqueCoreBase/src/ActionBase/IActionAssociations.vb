' Five interfaces of the same shape, one for each kind of record an action class can associate its
' records with: sites, organizations, profiles, switches and work centers. Each one exposes that
' association's schema and two string keys, one for selecting associations and one for updating
' them. Only the schema type and the member names differ between them.
Imports Unique.CAIRS.Common.Schema.Interfaces

Namespace Global.Unique.CAIRS.Common.Actions
''' <summary>
''' An action class whose records are associated with sites: the association schema and its select/update keys.
''' </summary>
Public Interface IActionSiteAssociation
    ReadOnly Property SiteAssociationSchema As IClsSiteAssociationSchema
    ReadOnly Property SelectSiteAssociationKey As String
    ReadOnly Property UpdateSiteAssociationKey As String
End Interface

''' <summary>
''' Each interface uses its own member names, so one class can implement several of them and be
''' associated with more than one kind of record.
''' </summary>
Public Interface IActionOrganizationAssociation
    ReadOnly Property OrganizationAssociationSchema As IClsOrganizationAssociationSchema
    ReadOnly Property SelectOrganizationAssociationKey As String
    ReadOnly Property UpdateOrganizationAssociationKey As String
End Interface

Public Interface IActionProfileAssociation
    ReadOnly Property ProfileAssociationSchema As IClsProfileAssociationSchema
    ReadOnly Property SelectProfileAssociationKey As String
    ReadOnly Property UpdateProfileAssociationKey As String
End Interface

Public Interface IActionSwitchAssociation
    ReadOnly Property SwitchAssociationSchema As IClsSwitchAssociationSchema
    ReadOnly Property SelectSwitchAssociationKey As String
    ReadOnly Property UpdateSwitchAssociationKey As String
End Interface

Public Interface IActionWorkCenterAssociation
    ReadOnly Property WorkCenterAssociationSchema As IClsWorkCenterAssociationSchema
    ReadOnly Property SelectWorkCenterAssociationKey As String
    ReadOnly Property UpdateWorkCenterAssociationKey As String
End Interface
End Namespace
