' Makes the hunt group schema concrete for its proposed table. The constructor creates a
' SetDirectoryLineProposed, so the pilot member foreign key targets that table. The version stamp
' is built by CreateField with this table's name.
Imports Unique.Utilities

Namespace Schema
Partial Public Class SwitchHuntGroupProposed
    Inherits SwitchHuntGroupBase
    ''' <summary>
    ''' Set once by the constructor and returned by SchemaDirectoryLine, which the base class uses
    ''' when creating foreign keys.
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
