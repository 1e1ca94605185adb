Imports Unique.Utilities

Namespace Schema
''' <summary>
''' Switch Intercom Groups.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table.
''' </summary>
Partial Public Class SwitchIntercomGroupProposed
	Inherits SwitchIntercomGroupBase
	Private m_schLine As SetDirectoryLineBase

	''' <summary>
	''' The related schema is set here so SchemaDirectoryLine never returns Nothing once an instance
	''' exists.
	''' </summary>
	Public Sub New()
	    InitializeRelatedSchema()
	End Sub

	Private Sub InitializeRelatedSchema()
	    ' Intercom group members relate their DirectoryLineGUID through this schema, so they point
	    ' at the Proposed directory line table.
	    m_schLine = New SetDirectoryLineProposed
	End Sub

	Public Overrides ReadOnly Property SchemaDirectoryLine As SetDirectoryLineBase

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
            Return "Switch Intercom Groups.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
        End Get
    End Property

    Protected Overrides Function CreateVersionStampField() As DBField
        ' The version stamp field is created under this class's TableName.
        Return Definition.General.VersionStamp.CreateField(TableName)
    End Function
End Class
End Namespace
