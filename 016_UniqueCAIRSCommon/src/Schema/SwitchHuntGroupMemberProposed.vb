' Makes the member schema concrete for its proposed table. The constructor creates a
' SwitchHuntGroupProposed, so the member foreign keys target that hunt group table and, through
' it, the SetDirectoryLineProposed table. The version stamp uses CreateField with this table's
' name.
Imports Unique.Utilities

Namespace Schema

Partial Public Class SwitchHuntGroupMemberProposed
    Inherits SwitchHuntGroupMemberBase
    ''' <summary>
    ''' Holds the related hunt group schema, typed as SwitchHuntGroupBase; it is set once in the
    ''' constructor and returned by SchemaHuntGroup.
    ''' </summary>
    Private m_schLine As SwitchHuntGroupBase

    Public Overrides ReadOnly Property TableName As String
        Get

            Return TblName

        End Get
    End Property

    Public Overrides ReadOnly Property Description As String

        Get

            Return "Members within a Switch Hunt Group.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."

        End Get

    End Property

    Protected Overrides Function CreateVersionStampField() As DBField

        Return Definition.General.VersionStamp.CreateField(TableName)

    End Function

    Public Sub New()

        InitializeRelatedSchema()

    End Sub

    Private Sub InitializeRelatedSchema()

        m_schLine = New SwitchHuntGroupProposed()

    End Sub

    Public Overrides ReadOnly Property SchemaHuntGroup As SwitchHuntGroupBase
        Get
            Return m_schLine
        End Get
    End Property

End Class

End Namespace
