Imports Unique.Utilities

Namespace Schema
''' <summary>
''' Members within a Switch Intercom Group.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table.
''' </summary>
Partial Public Class SwitchIntercomGroupMemberProposed
	Inherits SwitchIntercomGroupMemberBase
	Private m_schLine As SwitchIntercomGroupBase

	''' <summary>
	''' The related schema is set here so SchemaIntercomGroup never returns Nothing once an instance
	''' exists.
	''' </summary>
	Public Sub New()
	    InitializeRelatedSchema()
	End Sub

	Private Sub InitializeRelatedSchema()
	    ' Member foreign keys go through this schema, so members relate to the Proposed intercom
	    ' group and its directory line table.
	    m_schLine = New SwitchIntercomGroupProposed
	End Sub

	Public Overrides ReadOnly Property SchemaIntercomGroup As SwitchIntercomGroupBase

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
            Return "Members within a Switch Intercom Group.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
        End Get
    End Property

    Protected Overrides Function CreateVersionStampField() As DBField
        ' The version stamp field is created under this class's TableName.
        Return Definition.General.VersionStamp.CreateField(TableName)
    End Function
End Class
End Namespace
