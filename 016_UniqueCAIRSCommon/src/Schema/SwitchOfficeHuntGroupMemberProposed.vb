Imports Unique.Utilities

Namespace Schema
''' <summary>
''' Members within an Office Hunt Group.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table.
''' </summary>
Partial Public Class SwitchOfficeHuntGroupMemberProposed
	Inherits SwitchOfficeHuntGroupMemberBase
	Private m_schLine As SwitchOfficeHuntGroupBase

	''' <summary>
	''' The related schema is set here so SchemaHuntGroup never returns Nothing once an instance
	''' exists.
	''' </summary>
	Public Sub New()
	    InitializeRelatedSchema()
	End Sub

	Private Sub InitializeRelatedSchema()
	    ' Member foreign keys go through this schema, so members relate to the Proposed hunt group
	    ' and its directory lines.
	    m_schLine = New SwitchOfficeHuntGroupProposed
	End Sub

	Public Overrides ReadOnly Property SchemaHuntGroup As SwitchOfficeHuntGroupBase

	    Get
	        Return m_schLine
	    End Get

	End Property

    Public Overrides ReadOnly Property TableName As String
        Get
            Return TblName
        End Get
    End Property

    Public Overrides ReadOnly Property Description As String
        Get
            Return "Members within an Office Hunt Group.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
        End Get
    End Property

    Protected Overrides Function CreateVersionStampField() As DBField
        ' The version stamp field is created under this class's TableName.
        Return Definition.General.VersionStamp.CreateField(TableName)
    End Function
End Class
End Namespace
