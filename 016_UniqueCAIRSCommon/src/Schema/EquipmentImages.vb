' Describes the equipment images table to the schema layer as three columns: a GUID key, a
' BillableCostGuid link and a binary Image. The field list is built once, on the first read of
' DBFields, and every lookup by name goes through that cached collection: DBFieldItem, then Fn,
' then SQLJoin. When a DataSet is built, CreateTableConstraints and CreateForeignKeyConstraints
' both look up a table named TableName in dsNew, so that table must already be there.
Imports System.Data.SqlTypes
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema


    Partial Public Class EquipmentImages : Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Enum Fields
            GUID
            BillableCostGuid
            Image
        End Enum

#Region "IClsDatabaseSchema Implementation"

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties()
            GetMetaProperties.ActionClass.Add("EquipmentServiceMain")
        End Function

        ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds a new collection, stores it in m_DbFields itself and returns it, so calling this
        ''' directly replaces any cached list. Each column name is the Fields member's name, which
        ''' is what DBFieldItem looks up.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            With m_DbFields
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0))
                .Add(New DBField(TableName, Fields.BillableCostGuid.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NullGuid, , , , "BillableItemGuid."))
                ' SqlBinary is the reason System.Data.SqlTypes is imported.
                .Add(New DBField(TableName, Fields.Image.ToString, True, GetType(SqlBinary), 0, DbFieldDefault.NullGuid, , , , "Equipment Image."))
            End With
            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Built lazily: only the first read calls GetFields, and later reads return that same
        ''' collection.
        ''' </summary>
        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub


        Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' BillableCostGuid is handed to EquipmentServiceMain.RelateToBillableCost with
            ' Rule.None as both the delete and the update rule.
            EquipmentServiceMain.RelateToBillableCost(dsNew,
                                                      TableName,
                                                      Fn(EquipmentImages.Fields.BillableCostGuid),
                                                      Rule.None, Rule.None)
        End Sub


        Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub


        ''' <summary>
        ''' Looks a field up by its enum member name, so each Fields member needs a matching entry
        ''' in GetFields.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim sReturn As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then sReturn = TableName & "." & sReturn
                Return sReturn
            End Get
        End Property

        ''' <summary>
        ''' Adds no spaces and inserts Value verbatim: SQLJoin(Fields.GUID, " = ", "x.Id") gives
        ''' TableName, a dot, the GUID field's PermName, then " = x.Id".
        ''' </summary>
        Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

#End Region

        ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class


End Namespace
