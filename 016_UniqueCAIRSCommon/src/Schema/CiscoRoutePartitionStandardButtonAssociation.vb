' Describes a link table that pairs standard buttons with route partitions. Because
' StandardButtonGuid is unique, each button links to at most one partition, while one partition
' can be linked from many buttons. CreateForeignKeyConstraints ties both columns to their parent
' tables using CiscoRoutePartition.RelateToGUID and the matching StandardButton helper. Field
' definitions are built lazily, and all column names come from the Fields enum through Fn.
Imports Unique.CairsAPIBase
Imports Unique.CUtil
Imports Unique.Utilities

Namespace Schema

    Partial Public Class CiscoRoutePartitionStandardButtonAssociation
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' For example, button B can appear in only one row; adding a second row for B with
            ' another partition is rejected.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.StandardButtonGuid)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on delete removes the association rows when the button or partition is
            ' deleted. Rule.None on update means a changed parent GUID is not carried into these
            ' rows.
            StandardButton.RelateToGUID(dsNew, TableName, Fn(Fields.StandardButtonGuid), System.Data.Rule.Cascade, System.Data.Rule.None)
            CiscoRoutePartition.RelateToGUID(dsNew, TableName, Fn(Fields.CiscoRoutePartitionGuid), System.Data.Rule.Cascade, System.Data.Rule.None)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oReturn As New Unique.Meta.DBSchema.MetaSchemaProperties
            oReturn.ActionClass.Add("SetManagement")
            Return oReturn
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))
            ' Unlike SwitchGUID in CiscoRoutePartition, these two reference columns carry no
            ' relationship in their field definitions; their links come only from
            ' CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.StandardButtonGuid.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.CiscoRoutePartitionGuid.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built once, on the first read, and the cached instance is
                ' returned after that.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                ' For example, Fn(Fields.StandardButtonGuid, True) returns TableName &
                ' ".StandardButtonGuid".
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Association table to relate StandardButton and CiscoRoutePartition"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The member names are the column names that Fn, GetFields and the constraints all use, so
        ''' a rename changes all of them together.
        ''' </summary>
        Public Enum Fields
            GUID
            StandardButtonGuid
            CiscoRoutePartitionGuid
        End Enum
    End Class

End Namespace
