' Makes the office hunt group schema concrete for its proposed table, with a CreateField version
' stamp built from this table's name. The constructor creates a SetDirectoryLineProposed schema
' and exposes it through SchemaDirectoryLine. The base class's foreign keys do not read that
' schema.
Imports Unique.Utilities

Namespace Schema
Partial Public Class SwitchOfficeHuntGroupProposed
    Inherits SwitchOfficeHuntGroupBase
    ''' <summary>
    ''' Set only in the constructor through InitializeRelatedSchema and returned unchanged by
    ''' SchemaDirectoryLine.
    ''' </summary>
    Private m_schLine As SetDirectoryLineBase

    Public Overrides ReadOnly Property TableName As String
        Get
            Return TblName
        End Get
    End Property

    Public Overrides ReadOnly Property Description As String

        Get

            Return "Switch Hunt Groups.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."

        End Get

    End Property

    Protected Overrides Function CreateVersionStampField() As DBField

        Return Definition.General.VersionStamp.CreateField(TableName)

    End Function

    Public Sub New()

        InitializeRelatedSchema()

    End Sub

    Private Sub InitializeRelatedSchema()

        m_schLine = New SetDirectoryLineProposed()

    End Sub

    Public Overrides ReadOnly Property SchemaDirectoryLine As SetDirectoryLineBase
        Get
            Return m_schLine
        End Get
    End Property

End Class
End Namespace
