' Concrete set device table stored as SetDevice_Proposed. It supplies the name, description and
' version stamp column that SetDeviceBase asks for, and inherits every column, key and index from
' it.
Imports Unique.Utilities

Namespace Schema
    Public Class SetDeviceProposed
        Inherits SetDeviceBase

        Public Const TblName = "SetDevice_Proposed"
        Public Overrides ReadOnly Property TableName As String
            Get
                Return TblName
            End Get
        End Property

        Public Overrides ReadOnly Property Description As String
            Get
                Return "General Information related to the Set.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
            End Get
        End Property

        ''' <summary>
        ''' Builds the stamp for this table's name; SetDeviceBase appends it after the enum columns.
        ''' </summary>
        Protected Overrides Function CreateVersionStampField() As DBField
            Return Definition.General.VersionStamp.CreateField(TableName)
        End Function
    End Class
End Namespace
