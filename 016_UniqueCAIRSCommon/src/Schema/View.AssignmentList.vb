' Declares the query schema for the assignment list view, covering assignment, circuit, segment,
' set, port, directory and phone sources. Each field creates its schema-name object when
' QuerySchema is constructed, so every instance carries a fixed set of table references that
' query-building code reads by member name.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class AssignmentList
        Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

        Private Class QuerySchema
            Public Sub New()
            End Sub

            ''' <summary>
            ''' These members use the DTO SchemaName types, not the Schema classes used by the other
            ''' views in this namespace.
            ''' </summary>
            Public ReadOnly Assignment As New Unique.DTO.Table.Assignment.SchemaName
            Public ReadOnly Circuit As New Unique.DTO.Table.Circuit.SchemaName
            Public ReadOnly PrimaryNumber As New Unique.DTO.View.PrimaryNumberOnSet.SchemaName

            Public ReadOnly CiscoMenuListPrimary As New Unique.DTO.View.CiscoMenuListPrimary.SchemaName
            Public ReadOnly As5300Phone As New Unique.DTO.Table.AS5300Phone.SchemaName
            Public ReadOnly PortDetail As New Unique.DTO.Table.PortDetail.SchemaName
            Public ReadOnly Segment As New Unique.DTO.Table.Segment.SchemaName
            Public ReadOnly SetMain As New Unique.DTO.Table.SetMain.SchemaName
            Public ReadOnly StandardDirectory As New Unique.DTO.Table.StandardDirectory.SchemaName

            Public ReadOnly StandardSetDevice As New Unique.DTO.Table.StandardSetDevice.SchemaName
        End Class


    End Class
End Class
End Namespace
