Imports Unique.CAIRS.Common.Schema.Interfaces
Namespace Actions
	''' <summary>
	''' Interface for all actions that change relationships between orgs.
	'''<para>
	''' Action classes that implement this interface are automatically added to the 
	''' Organization Associations Maintenance page.
	''' </para>
	''' </summary>
	Public Interface IActionOrgAssociation
		'Only define these keys here
		ReadOnly Property SelectOrgAssociationKey() As String
		ReadOnly Property UpdateOrgAssociationKey() As String
		''' <summary>
		''' Schema of the association that the select and update keys act on.
		''' </summary>
		ReadOnly Property OrgAssociationSchema() As IClsOrganizationAssociationSchema
	End Interface
End Namespace
