' Describes the work-center table to the schema layer: its GUID and Work_Center_Name columns,
' unique constraints on both, and shared helpers that other schema classes use to point foreign
' keys and relationships at its GUID. The column definitions are built once, on the first read of
' DBFields, and cached. DBFieldItem, Fn and SQLJoin all resolve names through that cache.
' CreateTableConstraints expects the DataSet it receives to already contain this table. GetChanges
' reports one named schema change item.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
    Partial Public Class WorkCenter
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

        ''' <summary>
        ''' Tags the table with a single action class, WorkOrder.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim o As New MetaSchemaProperties()
            o.ActionClass.Add("WorkOrder")
            Return o

        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' The lookup key is the enum member's name, so a member resolves only if GetFields added a
        ''' field under exactly that name.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Lazily built: the first read calls GetFields, and every later read returns that same
        ''' cached collection.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If (m_DbFields Is Nothing) Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName. With IncludeTableInName it becomes TableName &amp; "."
        ''' &amp; PermName, which is the qualified form SQLJoin uses.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = Me.DBFieldItem(WhichField).PermName
                If (IncludeTableInName) Then
                    strName = Me.TableName & "." & strName
                End If
                Return strName
            End Get
        End Property

        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Assigns m_DbFields itself as well as returning it, so the cache is set even when this
        ''' runs outside DBFields.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.Work_Center_Name.ToString(), True, GetType(String), 50, DbFieldDefault.Empty, Nothing, Nothing, Nothing, _
                                          "Provides the Name of the selected Work Center."))

            Return m_DbFields
        End Function

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints


        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Unique constraints on both columns, so a second row with the same work-center name
            ' or GUID is rejected within the DataSet.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Work_Center_Name))

            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Adds a foreign key from the caller's column to this table's GUID column. A throwaway
        ''' instance supplies the instance-only TableName and Fn.
        ''' </summary>
        Friend Shared Sub RelateToWorkCenterGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim o As New WorkCenter()
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, o.TableName, p_FieldToRelate, o.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Pairs the GUID key column with Work_Center_Name, for use in other tables' DBField
        ''' definitions.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
            Dim o As New WorkCenter()
            Return New DBField.SchemaRelationship(o, Fields.GUID.ToString(), _
                          Fields.Work_Center_Name.ToString())
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Provides identification information regarding the Work Center. Provides the capability to convert the Work Center ID."
            End Get
        End Property

        ''' <summary>
        ''' Returns a list holding a single change item, identified by a name and a fixed date.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

            Dim list As New List(Of Utility.ChangeSchemaItem)()
            list.Add(New Utility.ChangeSchemaItem("ConvertWorkCenterID", New Date(2009, 8, 19)))
            Return list
        End Function
        Public Enum Fields
            GUID
            Work_Center_Name
            WorkCenterName
            Description
            Name
        End Enum
    End Class
End Namespace
