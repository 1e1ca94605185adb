' Describes the equipment report category table: a GUID key, a unique category name of up to 50
' characters, and a Byte column whose choices come from the IncludedData enum. DBFields builds the
' field list on first read and caches it, and Fn and SQLJoin resolve column names through it.
' CreateTableConstraints adds unique constraints on GUID and Report_Category to the table named
' TableName in dsNew. Other schema classes call the shared RelateToGUID and GUIDRelationship to
' point their own columns at this table's GUID key.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema


    Partial Public Class EquipmentReportCategory : Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' These members take VB's default values Both = 0, Inventory_Only = 1 and Checkout_Only =
        ''' 2, all of which fit the Byte column. Reordering or inserting members changes which
        ''' number each name stands for.
        ''' </summary>
        Enum IncludedData
            Both
            Inventory_Only
            Checkout_Only
        End Enum

        Enum Fields
            GUID
            Report_Category
            Included_Data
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
        ''' Builds the dropdown for Included_Data from the IncludedData enum type. A new instance is
        ''' made on each call, and GetFields is its only caller.
        ''' </summary>
        Private Function DropdownIncludedData() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(IncludedData))
        End Function

        ''' <summary>
        ''' Stores the new collection in m_DbFields as well as returning it, so a direct call
        ''' replaces the cached list.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            With m_DbFields
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0))
                .Add(New DBField(TableName, Fields.Report_Category.ToString, True, GetType(System.String), 50, DbFieldDefault.NullGuid, , , , "The name of the report category."))
                ' Included_Data is the only field here that passes a dropdown manager, and it does
                ' so as the final argument.
                .Add(New DBField(TableName, Fields.Included_Data.ToString, True, GetType(Byte), 0, DbFieldDefault.NullGuid, , , , "Determines what type of data to report for this category.", , DropdownIncludedData))

            End With
            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Only the first read calls GetFields; every later read returns the same cached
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
            ' The second unique constraint means two rows cannot share a Report_Category value.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Report_Category))
        End Sub


        Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub


        Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub


        ''' <summary>
        ''' Looks the field up by the enum member's name, so each Fields member must have been added
        ''' under that name in GetFields.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName, with "TableName." in front of it when IncludeTableInName
        ''' is True.
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim sReturn As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then sReturn = TableName & "." & sReturn
                Return sReturn
            End Get
        End Property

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

        ''' <summary>
        ''' Builds a throwaway instance only to read TableName and the GUID column's PermName. It
        ''' then calls ADOmod.CreateForeignKey from p_GUIDFieldToRelate in p_TableToRelate to that
        ''' column, and both rules default to Rule.None.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, _
                                       ByVal p_TableToRelate As String, _
                                       ByVal p_GUIDFieldToRelate As String, _
                                       Optional ByVal DeleteRule As Rule = Rule.None, _
                                       Optional ByVal UpdateRule As Rule = Rule.None)
            Dim c As New EquipmentReportCategory
            ADOmod.CreateForeignKey(p_dsNew, p_TableToRelate, c.TableName, p_GUIDFieldToRelate, c.Fn(EquipmentReportCategory.Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        ''' <summary>
        ''' Passes the enum names of GUID and Report_Category as plain strings rather than going
        ''' through Fn and PermName, as RelateToGUID does.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim c As New EquipmentReportCategory
            GUIDRelationship = New DBField.SchemaRelationship(c, EquipmentReportCategory.Fields.GUID.ToString, EquipmentReportCategory.Fields.Report_Category.ToString)
        End Function
    End Class


End Namespace
