' Adds a bulk-import table's location columns (building reference, floor, room, jack) to a field
' collection. It then adds the building foreign key and a non-unique index on the building column
' to a DataSet. All three steps get column names through Fn, so they always agree. The two DataSet
' steps need tableName to be present in the DataSet already.
Imports System.Data
Imports Unique.Utilities
Imports Unique.DTO.Table
Imports Unique.DTO.View

Namespace Schema
    Public Class BulkImportBase_Location

#Region "Jack DB fields"

        ''' <summary>
        ''' Member names are used as the column names, so renaming a member renames its column.
        ''' </summary>
        Public Enum Fields
            BuildingGUID
            Alternate_Assigned_Building
            Floor
            Room
            Jack
        End Enum

        Public Sub AddDbFields(m_DbFields As DBFieldCollection, TableName As String, fnSiteGuid As String)
            ' The building reference is filtered include-only on the column named fnSiteGuid,
            ' joined through the building-site view's GUID relationship.
            Dim filter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.IncludeOnly, New String() {fnSiteGuid})
            filter.SecondarySchemaRelationship = View.BuildingSiteView.GUIDRelationship()
            m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString(), False, GetType(Guid), 0, DbFieldDefault._Sys, View.BuildingSiteView.GUIDRelationship(),, DBField.SqlAggregateType.None, "Reference to Building",,,, filter))

            ' Text lengths are taken from the jack schema, so imported floor, room and jack values
            ' fit its columns.
            Dim jackSchema As New CrossJack
            m_DbFields.Add(New DBField(TableName, Fields.Floor.ToString(), False, GetType(String), jackSchema(CrossJack.Fields.Floor).MaxLength, DbFieldDefault._Sys,,, DBField.SqlAggregateType.None, "The floor where the set device to import is located."))
            m_DbFields.Add(New DBField(TableName, Fields.Room.ToString(), False, GetType(String), jackSchema(CrossJack.Fields.Room).MaxLength, DbFieldDefault._Sys,,, DBField.SqlAggregateType.None, "The room where the set device to import is located."))
            m_DbFields.Add(New DBField(TableName, Fields.Jack.ToString(), False, GetType(String), jackSchema(CrossJack.Fields.Jack).MaxLength, DbFieldDefault._Sys,,, DBField.SqlAggregateType.None, "The jack where the set device to import is located."))
        End Sub

        Public Function Fn(WhichField As Fields) As String
            Return WhichField.ToString()
        End Function

#End Region

        Friend Sub CreateForeignKeyConstraints(dsNew As DataSet, tableName As String)
            Building.RelateToBuildingGUID(dsNew, tableName, Fn(Fields.BuildingGUID), Rule.SetNull, Rule.Cascade)
        End Sub

        Friend Sub CreateIndexes(dsNew As DataSet, tableName As String)
            ADOMod.CreateIndexNonUnique(dsNew.Tables(tableName), New String() {Fn(Fields.BuildingGUID)})
        End Sub
    End Class
End Namespace
